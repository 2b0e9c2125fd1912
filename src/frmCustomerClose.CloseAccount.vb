Partial Friend Class frmCustomerClose
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Closes the customer account picked in lstCustomers and, when meter links are used, finalises
    ''' each linked meter. The customer record is found in CustomerCollection or by query, and its
    ''' meter-link extension value is split on "~" into meter names. For each meter, the method
    ''' resolves the meter's ListID, settles the final reading, optionally generates a final
    ''' invoice, writes the final reading and date into the meter's previous-reading field, and
    ''' removes the meter's link. It then refreshes the customer record, optionally marks it
    ''' inactive with an account-number suffix, deletes its link field, and prefixes the list entry
    ''' with "CLOSED ". State passes through shared fields such as CustomerRet, MeterListID and the
    ''' per-reading arrays, and every exit path ends at exit_here, which re-enables the controls.
    ''' </summary>
    Private Sub cmdCloseAccount_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseAccount.Click
        Dim bok As Boolean
        Dim MeterNameStopString As String
        Dim MeterName As String = ""
        Dim CustomerName As String = ""
        Dim MeterNames() As String
        Dim UtilName As String
        Dim NewFinal As String
        Dim FinalC As String
        Dim OldFinal As String
        Dim itm1stMeter As String
        Dim rsft As Integer
        Dim ndxAR As Integer
        Dim newDC As String
        Dim WhichReading As Short
        Dim WhichCustomer As Short
        Dim rcsi As Short
        Dim MetersAR() As String
        Dim UtilName1St As String
        Dim Ndx As Integer
        Dim Indx As Integer
        Dim cnt As Short
        Dim Meter1stCustNdx As Integer
        Dim listCNt As Integer
        Dim msgStr As String
        Dim default6Vendors As String
        Dim ErrMsg As String = ""
        Dim NewAcntNo As String = ""
        Try
            msgStr = "cmd Close Account Entered "
            Call CommonM.fnDebug(msgStr) 'open CO OK
            ' The prorate defaults to 1.0, meaning a full period; a percent entered in the visible
            ' box is divided by 100, so a FixAmt result of 50 gives 0.5.
            CloseProRateDbl = 1.0
            Row = 0
            If txtProRatePC.Visible = True Then
                If txtProRatePC.Text <> "" Then
                    msgStr = txtProRatePC.Text
                    CloseProRateDbl = CommonM.FixAmt(msgStr) / 100.0
                End If
            End If
            ' MetersAR starts with one element, so it is a valid array before any meter link is
            ' read.
            ReDim MetersAR(0)
            ' Leaving through exit_here still logs and calls SetCtls(True), so the form is never
            ' left disabled.
            If lstCustomers.SelectedItems.Count = 0 Then
                MsgBox("Nothing selected")
                GoTo exit_here
            End If

            ' Controls stay disabled for the whole close, and exit_here turns them back on. The
            ' shared IDs and records are cleared so values from an earlier close can't leak in;
            ' MeterListID must start empty for the meter lookup below.
            Call SetCtls(False)
            CustomerListID = ""
            CustomerEditSequence = ""
            MeterListID = ""
            MeterEditSequence = ""
            MeterCustomerRet = Nothing
            CustCustomerRet = Nothing
            ' The rollback arrays get 101 slots (0 to 100) and their index is reset to 0 before
            ' any change is made.
            ndxAR = 100
            rbNdx = 0
            ReDim RollBackTxnAR(ndxAR)
            ReDim RollBackEditSequenceAR(ndxAR)
            ReDim RollBackRefNoAR(ndxAR)
            ' The garbage amount is taken only when its box is shown; otherwise it stays an empty
            ' string.
            CloseGarbageAmtStr = ""
            If txtGarbageAmt.Visible = True Then
                CloseGarbageAmtStr = Trim(txtGarbageAmt.Text)
            End If
            cnt = lstCustomers.Items.Count - 1
            lblMsg.Text() = "Processing Close "
            'Before gets back to top, lstCust.SelectedIndex has gone to -1
            rcsi = lstCustomers.SelectedIndex
            If rcsi < 0 Then rcsi = 0
            ' Scans forward from the first selected entry. The Exit For at the end of a confirmed
            ' close means one click closes at most one customer.
            For rcsi = rcsi To cnt
                If lstCustomers.GetSelected(rcsi) = True Then
                    If Len(lstCustomers.Items.Item(rcsi)) > 0 Then
                        ' The cached collection is searched first by FullName; a match jumps to
                        ' CustFound with CustomerRet holding that record.
                        For Each CustomerRet In CustomerCollection
                            CustomerName = CustomerRet.FullName.GetValue
                            If lstCustomers.Items.Item(rcsi) = CustomerName Then
                                GoTo CustFound
                            End If
                        Next
                        ' On a cache miss, the customer is queried by name with asAll, so inactive
                        ' customers are found too. The return list includes DataExtRet, which the
                        ' meter-link scan needs, and the code then reads the result from
                        ' CustomerRet.
                        If Not CustomerQuerySub(lstCustomers.Items.Item(rcsi), "", "", "0", qbCommonQBOV3.ENActiveStatus.asAll, False, True, 50,
                                                     "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet") Then
                            Call CommonM.DoErrorsNoReturn("Customer Not found. May be Inactive (close account)", "Critical", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            GoTo exit_here
                        End If
                        CustomerName = CustomerRet.FullName.GetValue
CustFound:
                        ' The list index and the matched record are kept in shared fields, and the
                        ' ListID and EditSequence are taken here for later modify calls.
                        WhichCustomer = rcsi
                        CustCustomerRet = CustomerRet
                        CustomerListID = CustomerRet.ListID.GetValue
                        CustomerEditSequence = CustomerRet.EditSequence.GetValue
                        lblMsg.Text() = "Processing Close for " + CustomerName + " on meter "
                        UtilsInCustomerAbvAR = GetUtilsAbvARFromCustRet(CustCustomerRet, ReadingsInCustomerAR)   'set prev readings

                        ' Looks for the extension field named in cboCFCustMeterLink. Its value
                        ' holds meter names joined by "~", so "M1~M2" gives MeterNames
                        ' {"M1","M2"}, Indx 1, and MetersAR resized to two slots.
                        If Not CustomerRet.DataExtRetList Is Nothing Then
                            listCNt = CustomerRet.DataExtRetList.Count
                            For rsft = 0 To CustomerRet.DataExtRetList.Count - 1
                                DataExtRet = CustomerRet.DataExtRetList.GetAt(rsft)            'get abbrev and IDs from data ext 
                                DataExtName = DataExtRet.DataExtName.GetValue
                                If FormMain.cboCFCustMeterLink.Text() = DataExtName Then
                                    MeterName = DataExtRet.DataExtValue.GetValue
                                    MeterNames = Split(MeterName, "~")
                                    Indx = UBound(MeterNames)
                                    ReDim MetersAR(Indx)
                                    Exit For
                                End If
                            Next
                        End If
                        ' When the meter-link option (chks(0)) is on and the customer has no link
                        ' value, the close stops here.
                        If MeterName = "" AndAlso FormMain.chks(0).Checked = True Then
                            MsgBox("Customer " + CustomerName + " is not linked to any meters to be closed")
                            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                            GoTo exit_here
                        End If
                        'For Non Specific, can see diff units in different customers w different number of meters in each cust. (VBN 26)
                        'if the one is the Customer with no links, can just put in settings like "D 50 miles". Or put in Note
                        UtilName = "Customer " + CustomerName + " Closing on Meter(s) " + vbCrLf + Replace(MeterName, "~", " ")
                        Call CommonM.fnDebug("Please confirm closing customer " + UtilName)
                        CommonM.retB = MsgBox("Please confirm closing customer " + vbCrLf + UtilName, MsgBoxStyle.YesNo)
                        'where or before is it looping back to do on all meters?
                        If CommonM.retB = MsgBoxResult.Yes Then
                            msgStr = "Please confirm closing customer " + UtilName + " Confirmed"
                            Call CommonM.fnDebug(msgStr)
                            ' With the link option off, or with no meter names, the customer goes
                            ' through CloseOpenAccntCreateNewCust instead of the per-meter loop.
                            ' If the option is off, the first test is already true, so MeterNames
                            ' is not touched.
                            If Not (FormMain.chks(0).Checked = True AndAlso MeterNames IsNot Nothing) OrElse MeterNames.Length = 0 Then             'true if Use Meter Name Links for Customer
                                bok = CloseOpenAccntCreateNewCust(CustomerName, "-- New Customer --", ErrMsg)
                            Else
                                ' WhichReading indexes MeterNames and also picks the matching
                                ' lblReading, so the label order must follow the order of the link
                                ' value.
                                For WhichReading = 0 To UBound(MeterNames)
                                    ThisReadingPerCustNdx = WhichReading
                                    ' Clearing the meter record stops a previous meter's record
                                    ' from being used for this one.
                                    MeterCustomerRet = Nothing          'required
                                    If WhichReading > UBound(MeterNames) Then
                                        Exit For
                                    End If
                                    MeterName = MeterNames(WhichReading)
                                    TheMeterName1stOf = MeterName
                                    ' The utility shown on the reading label is mapped to its
                                    ' index in settings. That index selects the txtFinalReading
                                    ' box, while ThisReadingPerCustNdx indexes the per-customer
                                    ' arrays.
                                    UtilName = lblReading(WhichReading).Text   'util from load of readings array form main cluster at loadform Main (Readings X Utils not as important on close as Non Specific has to be a Meter named, not an Account Number
                                    ThisReadingAsPerSettingsNdx = GetReadingsNdxInSettings(UtilName)
                                    lblMsg.Text() = "Processing Close for " + CustomerName + " on meter " + MeterName
                                    ' A link entry beginning with "{" carries the ListID itself;
                                    ' Mid from position 2 drops the brace, so "{ABC" gives "ABC"
                                    ' and skips the name search.
                                    If Strings.Left(MeterName, 1) = "{" Then MeterListID = Mid(MeterName, 2)
                                    'next if condition is for version 4, MUEs
                                    If Strings.Left(MeterName, Len(MeterPrefix)) <> MeterPrefix AndAlso MeterPrefix <> "" Then
                                        MeterName = MeterPrefix + MeterName    'prefix should come from Settings if used
                                    End If
                                    ' Without a ListID, the meter is found as a record in
                                    ' CustomerCollection whose FullName equals the prefixed meter
                                    ' name.
                                    If MeterListID = "" Then               'Will be able to use Meter Ref ListID when using link on customer
                                        Meter1stCustNdx = 1
                                        Ndx = 0
                                        For Each CustomerRet In CustomerCollection  'looking for meter in the customer collection
                                            UtilName = CustomerRet.FullName.GetValue  'not necessary but will see if meter in collection will do it
                                            If UtilName = MeterName Then
                                                MeterListID = CustomerRet.ListID.GetValue   'set to skip previous and next loop
                                                MeterCustomerRet = CustomerRet
                                                Exit For
                                            End If
                                            Meter1stCustNdx = Meter1stCustNdx + 1   'not used???
                                        Next
                                        ndxAR = ndxAR
                                    End If
                                    ' The meter update and the link delete both need the meter's
                                    ' ListID, so a blank ID stops the close.
                                    If Len(MeterListID) = 0 Then
                                        MsgBox("Meter List ID is blank , close account")
                                        GoTo exit_here
                                    End If
                                    'Rank Ic(L)
                                    If txtFinalReading(ThisReadingAsPerSettingsNdx).Text = "" Then 'not sure this path work in DC and these others
                                        If chkAcceptBlankReading.Checked = True Then
                                            If TheMeterName1stOf = "" Then 'now why?     'don't need this for close
                                                ndxAR = ndxAR
                                            End If
                                            If My.Forms.frmMain.GetPreviousReading(CustCustomerRet, CustomerName, ThisReadingPerCustNdx, "") Then
                                                CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx) = PrevReadingStrAR(ThisReadingPerCustNdx)
                                            Else
                                                If CommonM.retB = 2 Then
                                                    GoTo exit_here
                                                End If
                                            End If
                                        End If
                                        txtFinalReading(ThisReadingAsPerSettingsNdx).Text = PrevReadingStrAR(ThisReadingPerCustNdx)
                                    End If
                                    ndxAR = ThisReadingAsPerSettingsNdx
                                    ' When blanks are not accepted, a non-blank reading still goes
                                    ' through FinalReadingVal, and the operator can accept it with
                                    ' OK or stop with Cancel.
                                    If txtFinalReading(ThisReadingAsPerSettingsNdx).Text <> "" Then
                                        If chkAcceptBlankReading.Checked = False Then   '???did Not need this before. When not accept blank rdg, then bills for prev rdg???
                                            If Not FinalReadingVal(ThisReadingAsPerSettingsNdx) Then
                                                CommonM.Msg = "The Final Reading is not valid (0 or blank). Enter Ok to accept no Final Reading"
                                                CommonM.retB = MsgBox(CommonM.Msg, MsgBoxStyle.OkCancel)
                                                If CommonM.retB = MsgBoxResult.Cancel Then
                                                    GoTo exit_here
                                                End If
                                            End If
                                        End If
                                    End If
                                    Dim ReadingOK As Boolean = True
                                    ' The reading is kept three ways for this meter: the text, an
                                    ' untouched copy, and Val of the text. "1234.5" gives 1234.5
                                    ' and non-numeric text gives 0.
                                    CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx) = txtFinalReading(ThisReadingAsPerSettingsNdx).Text              'current initial txt field setting is prev date, but this is to be the initialization for all final readings
                                    CurrReadingOrigStrByCustNdxAR(ThisReadingPerCustNdx) = CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx)
                                    CurrReadingDblByCustNdxAR(ThisReadingPerCustNdx) = Val(CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx))
                                    CurrReadingDateStrByCustNdxAR(ThisReadingPerCustNdx) = Format(dtpReadingFinal.Value, "MM/dd/yyyy") ' the final bill's service date
                                    If ThisUtilNdx > -1 Then UtilCurReadingAR(ThisUtilNdx, ThisReadingPerCustNdx) = CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx) 'we dont need this
                                    TheName = CustomerName
                                    ' DoingFinalInvoice is raised only around
                                    ' GenInvoiceForAllReadings and is cleared on every path out,
                                    ' including failure.
                                    If chkCreateFinalInvoice.Checked = True Then
                                        DoingFinalInvoice = True
                                        default6Vendors = lstCustomers.Text
                                        If Not FormMain.GenInvoiceForAllReadings(CustomerName, cboTemplateFinal.Text, cboCustMsg.Text, True, ErrMsg) Then
                                            'QBUt (use queries arrays etc)
                                            Call CommonM.DoErrorsNoReturn("Error from Gen Invoice " + ErrMsg, "ERROR", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
                                            DoingFinalInvoice = False
                                            GoTo exit_here
                                        End If
                                    Else
                                        ' Without a final invoice, the customer ID is still
                                        ' fetched; failure stops the close.
                                        If Not FormMain.GetCustomerID(CustomerName, True, ErrMsg) Then
                                            ndxAR = ndxAR
                                            DoingFinalInvoice = False
                                            GoTo exit_here
                                        End If
                                        TheName = CustomerName
                                    End If
                                    DoingFinalInvoice = False
                                    ' UtilName is reused to carry this meter's reading date into
                                    ' FixDateMDY; a conversion failure stops the close.
                                    If ThisReadingPerCustNdx > -1 Then UtilName = CurrReadingDateStrByCustNdxAR(ThisReadingPerCustNdx)
                                    ' DoEvents lets a Stop click set bStop, which is checked right
                                    ' after so the close can end between meters.
                                    Call System.Windows.Forms.Application.DoEvents()
                                    If bStop = True Then
                                        bStopIgnore = False
                                        GoTo exit_here
                                    End If
                                    If Not CommonM.FixDateMDY(UseReadingDateStr, UtilName, "", "", Nothing, "US") Then
                                        'QBUt (use queries arrays etc)
                                        Call CommonM.DoErrorsNoReturn("Failure in FixDatemdy", "Critical", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
                                        Call SetCtls(True)
                                        GoTo exit_here
                                    End If
                                    'is getting a lock. exp Meter. no matter which customers selected  w 2 on one and 0 others In different Util unit
                                    'when more than one in selected cust, locks same meter, even if diff customers selected. not sure which is first. (1)was different meter
                                    UtilName = FormMain.cboCFCustPrevious(0).Text
                                    UtilName1St = txtFinalReading(ThisReadingAsPerSettingsNdx).Text     'old stuff
                                    OldFinal = FormMain.cboCFCustPrevious(0).Text    'seems wrong, but should list   x x x__ x__ of previous readings to save
                                    NewFinal = txtFinalReading(ThisReadingAsPerSettingsNdx).Text
                                    ' The date stamp is built from dtpReadingFinal. For March 7, 2026,
                                    ' UtilName is first "2026", then "03" & "07" & Right("2026",2) =
                                    ' "030726" (MMddyy, as the billing run stores readings).
                                    UtilName = Format(Year(dtpReadingFinal.Value), "0000")
                                    UtilName = Format(Month(dtpReadingFinal.Value), "00") & Format(DateAndTime.Day(dtpReadingFinal.Value), "00") & Strings.Right(UtilName, 2)
                                    ndxAR = ndxAR
                                    ' A job-date history entry for the meter is written unless the
                                    ' "None" option is chosen; a failure here doesn't stop the
                                    ' close.
                                    If optCustHistoryInMeterNone.Checked = False Then
                                        If Not CreateJobDateHistory(CustCustomerRet, MeterCustomerRet, "") Then ndxAR = ndxAR
                                    End If
                                    ' The meter's previous-reading field is replaced with the
                                    ' final reading, the stamp and the options, trimmed. For
                                    ' example, "1234", "030703" and empty options give "1234
                                    ' 030703".
                                    If Not DataExtModListSub(FormMain.cboCFCustPrevious(0).Text, Trim(NewFinal + " " + UtilName + " " + MeterPrevReadingOpts), MeterListID, "", Interop.QBFC16.ENListDataExtType.ldetCustomer, DataExtOwner, True, Nothing, True, True, False, False, False, "") Then    'for close of acct, replace prev (and curr) w final rdg
                                        'QBUt (use queries arrays etc)
                                        Call CommonM.DoErrorsNoReturn("Could not update meter. No Previous Reading" & vbCrLf & StatusMessage, "Critical", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
                                        GoTo exit_here
                                    End If
                                    'Rank Ic(D) see notes
                                    'got here because form_load had no text in the cbo and the cboBox is hid
                                    If Not DataExtDelListSub(FormMain.cboCFCustMeterLink.Text, MeterListID, Interop.QBFC16.ENListDataExtType.ldetCustomer, DataExtOwner, "") Then
                                        ndxAR = ndxAR
                                    Else
                                        'meterNam is not used here but lower down and the new code only has one.
                                        MeterNameStopString = MeterNameStopString & MeterName + " "
                                    End If
                                    lblMsg.Text() = CustomerName & " Closed on Meter(s) " & MeterNameStopString
                                    lblMsg.Refresh()
                                    ' MeterListID is cleared so the next meter is resolved again
                                    ' rather than reusing this ID.
                                    MeterListID = ""
                                Next WhichReading     'where is this check with the cbo selection
                            End If      'end looping on meters link if CustMeterLinkToMeterSelected: the ends if are before the marking inactive

                            ' Runs when inactivation is requested or the link option is off. The
                            ' customer is queried again by ListID, so the EditSequence and Balance
                            ' used below come from the current record rather than from the one
                            ' read before the meters were updated.
                            If chkMarkCustInactive.Checked = True OrElse FormMain.chks(0).Checked = False Then
                                If Not CustomerQuerySub("", "", CustomerListID, DataExtOwner, qbCommonQBOV3.ENActiveStatus.asAll, False, True, 50, "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet", Nothing, Nothing, ErrMsg) Then
                                    Call CommonM.DoErrorsNoReturn("Cannot find Customer by listid", "Critical", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)  'same as above except for message
                                    GoTo exit_here
                                End If
                                QBGetVal(CustomerRet.AccountNumber, NewAcntNo)
                                Dim CustericName As String = CustomerRet.FullName.GetValue()       'Now Customer variable
                                Dim DedBalance As Decimal = CustomerRet.Balance.GetValue
                                Dim CustericToBeCreated As Boolean = False
                                Dim CustVendorName As String = ""
                                Dim CustomerVendor As String = ""
                                ' MeterListID is empty after the meter loop, so this branch runs
                                ' whenever the customer ListID is known. The lookup returns an
                                ' index and a suffix, and a negative index or an empty suffix
                                ' stops the close. The suffix is appended to the account number,
                                ' so "1001" with "A" becomes "1001A".
                                If MeterListID = "" AndAlso CustomerListID <> "" Then
                                    ndxAR = GetCustomerNdxBasedOnHighAccntNo(NewAcntNo, default6Vendors, CustomerVendor, -9, ErrMsg)
                                    If ndxAR < 0 OrElse CustomerVendor = "" Then
                                        ndxAR = ndxAR
                                        ErrMsg = "Customer Account (" & NewAcntNo & ") lookup failed "
                                        lblMsg.Text() = ErrMsg
                                        MsgBox(ErrMsg)
                                        GoTo exit_here
                                    End If
                                    ' With chks(5) checked, a new name of full name plus suffix is
                                    ' also sent; otherwise an empty name is passed.
                                    If FormMain.chks(5).Checked = True Then '!!473
                                        CustVendorName = CustomerRet.FullName.GetValue & CustomerVendor '!!473
                                    End If
                                    NewAcntNo = NewAcntNo & CustomerVendor
                                Else
                                    ' Otherwise the customer's address is copied to the meter, and
                                    ' a failure stops the close.
                                    If Not FormMain.CopyCustAddrToMeter(CustomerName, "", 0, False, True, ErrMsg) Then GoTo exit_here
                                End If
                                CustCustomerRet = CustomerRet 'just in case did not go into above loop
                                CustomerEditSequence = CustomerRet.EditSequence.GetValue
                                ' KillMsg starts from the inactive checkbox. A non-zero balance
                                ' needs the operator's Yes, where 6 is the Yes reply, or the
                                ' customer stays active.
                                Dim KillMsg As Boolean = chkMarkCustInactive.Checked
                                If KillMsg = True AndAlso DedBalance <> 0 Then
                                    msgStr = "Customer (" & CustericName & ") has a balance Of " & DedBalance.ToString(CommonM.FormatAmt) & " Continue To make inactive?"
                                    Call CommonM.fnDebug(msgStr) 'open CO OK
                                    CommonM.retB = MsgBox("Customer (" + CustericName + ") has a balance of " + DedBalance.ToString(CommonM.FormatAmt) + " continue to make inactive?", MsgBoxStyle.YesNo)
                                    KillMsg = CommonM.retB = vbYes
                                End If

                                ' The negation of KillMsg is passed as text, so a confirmed
                                ' inactivation sends "False" and anything else sends "True". A
                                ' failed modify does not stop the close.
                                If Not CustomerModSub(CustomerListID, CustomerEditSequence, Nothing, Nothing, True, CStr(Not KillMsg), "", "", "", NewAcntNo, CustVendorName, ErrMsg) Then
                                    ndxAR = ndxAR
                                End If
                            End If          'end of kill account if checked
                            ' The link field is also removed from the customer record. The loop
                            ' runs once, because the counter goes from 0 to 1. Only Cancel stops
                            ' the close; Yes or No carries on.
                            If FormMain.cboCFCustMeterLink.Text() <> "" Then
                                ndxAR = 0
                                Do
                                    If qbCommon.DataExtDelListSub(FormMain.cboCFCustMeterLink.Text, CustomerListID, Interop.QBFC16.ENListDataExtType.ldetCustomer, DataExtOwner, "") = False Then
                                        'must handle cancel differently
                                        Call CommonM.DoErrorsNoReturnCancel("Could not delete meter link for customer " & CustomerName & vbCrLf & StatusMessage, "WARNING", vbTab + vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7)
                                        If CommonM.retB = MsgBoxResult.Cancel Then
                                            lblMsg.Text() = "Canceled (fCC0002236)" & CommonM.Msg  '2/23/22
                                            GoTo exit_here
                                        End If
                                    End If
                                    ndxAR = ndxAR + 1
                                Loop Until ndxAR > 0
                            End If
                            ' The 7-character check keeps the "CLOSED " prefix from being added
                            ' twice to the same entry.
                            If Strings.Left(lstCustomers.Items.Item(rcsi), 7) <> "CLOSED " Then
                                lstCustomers.Items.Item(rcsi) = "CLOSED " & lstCustomers.Items.Item(rcsi)
                            End If
                            ' Leaving after the first confirmed customer means other selected
                            ' entries need another click.
                            Exit For  'exit for rcsi loop lstCustomers.Selected processing changing the next loop
                        End If
                    End If
                End If                'lstCustomers.GetSelected(rcsi) = True)
            Next rcsi
            ' ProcessInit runs once after the scan; a failure is reported and the method exits.
            If Not My.Forms.frmMain.ProcessInit("") Then
                'QBUt (use queries arrays etc)
                Call CommonM.DoErrorsNoReturn("Error from Process Init", "Critical", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
                GoTo exit_here
            End If
            lstCustomers.Refresh()  'startup form_load for CloseCustomers

        Catch ex As Exception
            ' The error text gathers Err.Number, the exception and inner messages, and the stack
            ' trace. The context line also carries InCntWorkingOn and TheName, the customer being
            ' closed.
            ErrMsg = "cmd Close Account Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then ErrMsg = ErrMsg & " " & ex.InnerException.Message
            If Not ex.StackTrace Is Nothing Then ErrMsg += " " + ex.StackTrace.ToString
            If MyTesting Then Stop
            'QBUt (use queries arrays etc)
            Call CommonM.DoErrorsNoReturn(ErrMsg, "Critical" + vbTab + CStr(InCntWorkingOn) + vbTab & TheName & vbTab + ErrMsg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
        End Try
' Every path, normal or error, ends here. It logs bok and ErrMsg and re-enables the controls that
' SetCtls(False) turned off.
exit_here:
        Call CommonM.fnDebug("cmd Close Account Exit " & bok & " " & ErrMsg) 'open CO OK
        Call SetCtls(True)
    End Sub
End Class
