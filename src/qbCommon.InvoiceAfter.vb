Partial Module qbCommon

    ''' <summary>
    ''' Walks every line of the module-level InvoiceRet. It totals the invoice, works out the amount
    ''' due after the late date, and hands each item line to DoInvoiceLineQBD, which adds tax items
    ''' and usage quantities into shared arrays. Returns True when the walk finishes. An exception
    ''' logs the error, shows a continue/terminate prompt, sets pOutReason and returns False. With
    ''' InvoiceRet Nothing it only formats the tax totals and returns True.
    ''' </summary>
    Public Function GetInvoiceAfterQBD(Optional ByRef pOutReason As String = "") As Boolean
        Dim j As Short
        Dim k As Short
        Dim z As Short
        Dim Tax1Pct As String
        Dim l As String
        Dim AcctRef As String
        Dim W As String
        Dim AcctNum As String
        Dim i As Short
        Dim UtilBillingGroupRef As String
        Dim UsageArray() As String
        Dim c As Short
        Dim TotalBillingGroupRef As String
        Dim s As String
        Dim Ret As Boolean
        Dim ThisOrLineItemName As String
        Dim J13 As Short
        Dim J87 As Short
        Try
            s = "Get Invoice After QBD Entered "
            fnDebug(s, 5, False, True, True, False, False, False, 3000000)

            ' Outputs are cleared first, so an invoice with no lines leaves empty strings and zero
            ' totals instead of the previous invoice's figures.
            InvRetTotalStr = "" : InvRetTax1Str = "" : InvRetTax2Str = "" : InvRetSubTotalStr = ""
            InvRetTotalDbl = 0 : AmtAfterLateDateDbl = 0
            WhereAT = "GIAQBD Entry "

            If Not InvoiceRet Is Nothing Then
                WhereAT = "GIAQBD InvoiceRet Do lines 6186 "
                For i = 0 To InvoiceRet.ORInvoiceLineRetList.Count - 1
                    WhereAT = "GIAQBD InvoiceRet Doing line 6189 " & CStr(i)
                    ' Every value except -31997 is reset to a negative index for each top-level
                    ' invoice line. Because the index is negative, DoInvoiceLineQBD looks the
                    ' service up again from the first line that has an item and a nonzero amount.
                    ' Later member lines of the same group reuse that index without a new lookup.
                    If Not ThisUtilNdx = -31997 Then ThisUtilNdx = -9123

                    OrInvoiceLineRet = InvoiceRet.ORInvoiceLineRetList.GetAt(i)

                    ThisOrLineItemName = ""

                    ' Subtotal, tax and rate belong to the whole invoice, so each pass reads the
                    ' same values and recomputes the same total.
                    QBGetVal(InvoiceRet.Subtotal, InvRetSubTotalStr, False)
                    QBGetVal(InvoiceRet.SalesTaxTotal, InvRetTax1Str, False)
                    QBGetVal(InvoiceRet.SalesTaxPercentage, Tax1Pct, False)

                    ' The total is the subtotal plus sales tax, rounded to cents. For example, a
                    ' subtotal of 100.00 with tax of 6.25 gives 106.25, formatted as "106.25".
                    D = System.Math.Round(Val(InvRetSubTotalStr) + Val(InvRetTax1Str), 2)
                    InvRetTotalDbl = D
                    InvRetTotalStr = Format(InvRetTotalDbl, "0.00")

                    'will break on late fee calc frame, change def late fee amount
                    If Not FormSpecialBilling.optLateFeeCalcOnly.Checked Then
                        ' The late fee is the first penalty rate times the invoice total, rounded
                        ' to cents. For example, 0.015 * 106.25 = 1.59375, which rounds to 1.59,
                        ' so the amount after the late date is 107.84. When the late-fee-only
                        ' option is checked this is skipped, and AmtAfterLateDateDbl keeps the 0
                        ' set on entry.
                        LateAfterNewChargesDbl = System.Math.Round(PenaltyValDblAR(0) * InvRetTotalDbl, 2)
                        AmtAfterLateDateDbl = D + LateAfterNewChargesDbl
                    End If

                    WhereAT = "GIAQBD InvoiceRet B4 DIL line 6202 " & CStr(i)
                    ' D is not local, and DoInvoiceLineQBD also writes it for line amounts, so D's
                    ' invoice total must be used above before this call. pOutReason is passed
                    ' here, so error text from this call reaches the caller. The per-line calls
                    ' below pass the local s instead.
                    InvoiceLineRet = Nothing
                    If Not InvoiceRet Is Nothing Then DoInvoiceLineQBD(pOutReason)

                    WhereAT = "GIAQBD InvoiceRet aft DIL line 6204 " & CStr(i)
                    If Not OrInvoiceLineRet Is Nothing Then
                        WhereAT = "GIAQBD InvoiceRet aft OILLR line 6206 " & CStr(i)
                        ' An invoice line is either a plain item line or a group. For a group, the
                        ' group's item name goes into ThisOrLineItemName and each member line is
                        ' loaded into InvoiceLineRet in turn, because DoInvoiceLineQBD reads the
                        ' line from that shared field rather than from a parameter.
                        If Not OrInvoiceLineRet.InvoiceLineRet Is Nothing Then
                            'always do this first to insure cust and acct nums 1-30-12
                            WhereAT = "GIAQBD InvoiceRet aft OILLR line 6208 " & CStr(i)
                            InvoiceLineRet = OrInvoiceLineRet.InvoiceLineRet
                            J13 = 1
                            s = ""
                            DoInvoiceLineQBD(s)
                        Else
                            WhereAT = "GIAQBD InvoiceRet else be Group Ret line 6214 " & CStr(i)
                            InvoiceLineGroupRet = OrInvoiceLineRet.InvoiceLineGroupRet
                            QBGetValFN(InvoiceLineGroupRet.ItemGroupRef, ThisOrLineItemName)
                            For k = 0 To InvoiceLineGroupRet.InvoiceLineRetList.Count - 1
                                InvoiceLineRet = InvoiceLineGroupRet.InvoiceLineRetList.GetAt(k)
                                J13 = 2
                                s = ""
                                DoInvoiceLineQBD(s)
                            Next
                        End If
                    End If
                Next
            End If

            WhereAT = "GIAQBD B4 Exit 6228 "
            ' Only tax totals above one cent in size get a string. For example, 12.5 becomes
            ' "12.5" and 0.5 becomes ".5", because "#.##" prints no leading zero. Smaller totals
            ' leave their TaxesStrAR entry unchanged.
            For J13 = 0 To UBound(UtilNamesAR)
                If Math.Abs(TaxesDblAR(J13)) > 0.01 Then TaxesStrAR(J13) = Format(TaxesDblAR(J13), "#.##")
            Next

            Ret = True

        Catch ex As Exception
            ' Err.Number is filled from the caught exception. The loop stops at the first failing
            ' line, so later lines are not processed and Ret stays False.
            Ern = Err.Number : Erd = ex.Message
            pOutReason = "Get Invoice After QBD Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            Dim trace As String = Right(ex.StackTrace, 10)
            ' Stop breaks into the debugger only when MyTesting is set.
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

        s = "Get Invoice After QBD exit " & CStr(Ret) & " " & pOutReason
        fnDebug(s, 5, False, True, True, False, False, False, 3000000)
        Return Ret

    End Function

    ''' <summary>
    ''' Processes the invoice line currently held in InvoiceLineRet. Tax items add their amount to
    ''' TaxesDblAR. When the second transaction-file checkbox is ticked, the line's quantity is also
    ''' recorded as additional usage for its service.
    ''' </summary>
    Private Sub DoInvoiceLineQBD(Optional ByRef pOutReason As String = "")
        Dim Amt2Str As String
        Dim Ret As Boolean
        Dim Item2Str As String
        Dim QtyStr As String
        Dim J87 As Short
        Dim s As String
        Dim UtilNdx As Integer = 0
        Dim Item As String = ""

        Try
            s = "Do Invoice Line QBD Entered "
            fnDebug(s, 5, False, True, True, False, False, False, 3000000)

            ' With no current line the sub only writes its entry and exit log lines.
            If Not InvoiceLineRet Is Nothing Then
                QBGetValFN(InvoiceLineRet.ItemRef, Item)

                Item = UCase(Item) 'key on item code   8-20-2010 253
                'check to see if this might be a tax item not otherwise common to both properties sb qty 1 or blank tax should be $ amt    
                'search through tax item list for itemcode and grab $ amt
                If Item = "" Then GoTo zzC254a

                WhereAT = "DILQBD InvoiceRet aft OILLR line 6252 "
                ' UtilNamesAR's upper bound is used to index TaxesItemsAR, so TaxesItemsAR must
                ' have at least that many entries. The comparison ignores case, and only the first
                ' matching tax item receives the amount. For example, an item "salestax" with
                ' amount 3.20 that matches TaxesItemsAR(2) = "SalesTax" adds 3.20 to
                ' TaxesDblAR(2). TaxesDblAR is added to and never reset in this module.
                For UtilNdx = 0 To UBound(UtilNamesAR)
                    If Item = UCase(TaxesItemsAR(UtilNdx)) Then
                        QBGetVal(InvoiceLineRet.Amount, D, False)
                        TaxesDblAR(UtilNdx) = TaxesDblAR(UtilNdx) + D
                        GoTo zzC254a
                    End If
                Next

zzC254a:


                ' If the box is unticked, tax accumulation above is the only effect of this call.
                WhereAT = "DILQBD InvoiceRet aft OILLR line 6262 "
                'skip these items for csv and xls
                If Not FormMain.chkWriteTxnFile(1).Checked Then GoTo zzC999

                QBGetValFN(InvoiceLineRet.ItemRef, Item2Str)

                ' Lines without an item, or with a blank or zero amount, are left out. Such a line
                ' never sets the service index or a usage quantity.
                If Item2Str = "" Then GoTo zzC603

                QBGetVal(InvoiceLineRet.Amount, Amt2Str, False)

                If Amt2Str = "" Or Val(Amt2Str) = 0 Then GoTo zzC999

                QBGetVal(InvoiceLineRet.Quantity, QtyStr, False)

                ' The lookup runs only while the shared index is negative. Once it succeeds, the
                ' index stays set until GetInvoiceAfterQBD resets it for the next top-level line.
                If ThisUtilNdx < 0 Then
                    'Adjust UtilNdx if service is in special array, under Quadrant
                    If Not ThisUtilNdx = -31997 Then ThisUtilNdx = -9211
                    ThisUtilNdx = FormMain.GetUtilNdx(Item2Str, True, "")
                End If

                WhereAT = "DILQBD InvoiceRet aft OILLR line 6276 "

                If ThisUtilNdx > -1 Then
                    ' This assignment overwrites rather than adds. If several lines map to the
                    ' same service, the last one's quantity is kept. A blank quantity stores 0,
                    ' because Val("") is 0.
                    UtilActualAddtlUsageDBLAR(ThisUtilNdx) = Val(QtyStr)

                    If QtyStr = "" Then
                    Else
                    End If
                End If
                WhereAT = "DILQBD InvoiceRet done 6286 "
                ' Ret is True only on this path. Skipped lines jump past it, so the exit log shows
                ' False for them even though no error occurred.
                Ret = True
zzC603:
zzC999:
            End If

        Catch ex As Exception
            Ern = Err.Number : Erd = ex.Message
            pOutReason = "Do Invoice Line QBD Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            Dim trace As String = Right(ex.StackTrace, 10)
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

        s = "Do Invoice Line QBD Exit " & CStr(Ret) & " " & pOutReason
        fnDebug(s, 5, False, True, True, False, False, False, 3000000)

    End Sub

    ''' <summary>
    ''' Adds the full name of each active class to the late-fee class list. The list is not cleared
    ''' first, so calling this twice lists each class twice. The loop uses the shared ClassRet
    ''' field, which holds the last class afterwards.
    ''' </summary>
    Public Sub FillCBOsWithClassSBQBD()

        For Each ClassRet In ClassCollection
            If ClassRet.IsActive.GetValue Then
                FormSpecialBilling.cboClassLateFee.Items.Add(ClassRet.FullName.GetValue)
            End If
        Next

    End Sub

    '--- Loading ComboBoxes -------------------------------------------
    Public Sub LoadBSCBOsClassMainQBD()
        Dim ThisClassName As String
        ' Unlike the late-fee list, inactive classes are included here. Each class name is
        ' appended to every combo box in the eight control arrays, in the order the classes appear
        ' in ClassCollection.
        For Each ClassRet In ClassCollection
            ThisClassName = ClassRet.FullName.GetValue
            For Each CBO In FormBS.cboClassTrns
                CBO.Items.Add(ThisClassName)
            Next
            For Each CBO In FormBS.cboClassForService1
                CBO.Items.Add(ThisClassName)
            Next
            For Each CBO In FormBS.cboClassForService2
                CBO.Items.Add(ThisClassName)
            Next
            For Each CBO In FormBS.cboClassForUsage1
                CBO.Items.Add(ThisClassName)
            Next
            For Each CBO In FormBS.cboClassForUsage2
                CBO.Items.Add(ThisClassName)
            Next
            For Each CBO In FormBS.cboClassForUsage3
                CBO.Items.Add(ThisClassName)
            Next
            For Each CBO In FormBS.cboClassForUsage4
                CBO.Items.Add(ThisClassName)
            Next
            For Each CBO In FormBS.cboClassForUsage5
                CBO.Items.Add(ThisClassName)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Fills the custom-fields form in one of three modes. If a customer name is typed, that
    ''' customer's data extensions are shown. If the find box is checked, every customer's
    ''' extensions are listed and can be copied. Otherwise the data-extension definitions for
    ''' DataExtOwner are queried. When CFsAreExternal is set nothing happens.
    ''' </summary>
    Private Sub DisplayItQBD()
        Dim J2 As Short
        Dim MyCollection As Collection
        Dim MoreStr As String

        ' Any runtime error jumps to zzErr, which shows the error text in the form's message
        ' label.
        On Error GoTo zzErr

        If Not CFsAreExternal Then
            Dim j As Short
            Dim i As Short

            Dim dataExtDefQuery As Interop.QBFC16.IDataExtDefQuery
            Dim respList As Interop.QBFC16.IResponseList
            Dim dataExtDefRetList As Interop.QBFC16.IDataExtDefRetList
            Dim dataExtDefRet As Interop.QBFC16.IDataExtDefRet
            Dim AcctRef As String = ""
            Dim l As String = ""
            'REM The QBfileName parameter would be "" in the company file you are working with
            QBOpen("", AcctRef)

            ' The shared request set is cleared so that only the definition query goes out. The
            ' two customer modes exit before sending it.
            RequestMsgSet.ClearRequests()

            'Set the query filter.
            dataExtDefQuery = RequestMsgSet.AppendDataExtDefQueryRq
            ' roeContinue lets the session process the remaining requests in the set when one
            ' request fails.
            RequestMsgSet.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeContinue


            FormCustomFlds.ClearFlds()

            If FormCustomFlds.cboCustomer.Text <> "" Then
                'REM Set the query filter.
                If CustomerQuerySub(FormCustomFlds.cboCustomer.Text, "", "", GuidGen, qbCommonQBOV3.ENActiveStatus.asAll, False, True, 50, "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet", Nothing, Nothing, "") Then
                    'fill form
                    If Not CFsAreExternal Then
                        If Not CustomerRet.DataExtRetList Is Nothing Then
                            j = CustomerRet.DataExtRetList.Count

                            ' Each data extension fills the form row with the same position: its
                            ' name, its value, its owner ID, and its type as text.
                            For j = 0 To CustomerRet.DataExtRetList.Count - 1
                                DataExtRet = CustomerRet.DataExtRetList.GetAt(j)
                                FormCustomFlds.cboCFName(j).Text = DataExtRet.DataExtName.GetValue
                                FormCustomFlds.txtCFData(j).Text = DataExtRet.DataExtValue.GetValue
                                FormCustomFlds.lblCFOwner(j).Text = DataExtRet.OwnerID.GetValue
                                FormCustomFlds.lblCFType(j).Text = DataExtRet.DataExtType.GetAsString
                            Next

                            FormCustomFlds.lblMsg.Text = CStr(CustomerRet.DataExtRetList.Count) & " Programmed Data Extents for " & FormCustomFlds.cboCustomer.Text
                        Else
                            FormCustomFlds.lblMsg.Text = "No Programmed Data Extents found for " & FormCustomFlds.cboCustomer.Text
                        End If
                    Else

                    End If
                Else
                    FormCustomFlds.lblMsg.Text = "Customer not found " & FormCustomFlds.cboCustomer.Text
                End If
                Exit Sub
            End If

            If FormCustomFlds.chkFind.Checked Then
                j = 0
                'REM Set the query filter.
                If CustomerQuerySub("", "", "", GuidGen, qbCommonQBOV3.ENActiveStatus.asAll, False, True, 50, "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet", MyCollection, Nothing, "") Then
                    FormCustomFlds.lblMsg.Text = "No customer records with Programmatic Data Extents found"
                    For Each CustomerRet In MyCollection
                        'fill form
                        If Not CFsAreExternal Then
                            If Not CustomerRet.DataExtRetList Is Nothing Then
                                J2 = J2 + 1
                                i = CustomerRet.DataExtRetList.Count

                                For i = 0 To CustomerRet.DataExtRetList.Count - 1
                                    DataExtRet = CustomerRet.DataExtRetList.GetAt(i)
                                    ' Each extension adds one line in the form name|value|customer
                                    ' full name. For example, "Meter|A12|Smith, J". All lines are
                                    ' gathered for the copy prompt below.
                                    MoreStr &= DataExtRet.DataExtName.GetValue & "|" & DataExtRet.DataExtValue.GetValue & "|" & CustomerRet.FullName.GetValue & vbCrLf
                                    j = j + 1
                                    If i < FormCustomFlds.cboCFName.Count Then
                                        FormCustomFlds.cboCFName(i).Text = DataExtRet.DataExtName.GetValue
                                        FormCustomFlds.txtCFData(i).Text = DataExtRet.DataExtValue.GetValue
                                        FormCustomFlds.lblCFOwner(i).Text = DataExtRet.OwnerID.GetValue
                                        FormCustomFlds.lblCFType(i).Text = DataExtRet.DataExtType.GetAsString
                                    End If
                                Next
                                FormCustomFlds.lblMsg.Text = CStr(CustomerRet.DataExtRetList.Count) & " Programmed Data Extents for " & FormCustomFlds.cboCustomer.Text
                            Else
                            End If
                        Else

                        End If
                    Next
                    FormCustomFlds.lblMsg.Text = CStr(J2) & " customer records found with Programmatic Data Extents found"
                Else
                    FormCustomFlds.lblMsg.Text = "Customer Q failed "
                End If

                If MoreStr <> "" Then
                    ' The Yes button makes the collected text
                    ' replaces the clipboard contents.
                    retB = MsgBox(MoreStr, MsgBoxStyle.YesNo)
                    If retB = vbYes Then My.Computer.Clipboard.Clear() : My.Computer.Clipboard.SetText(MoreStr)
                End If
                Exit Sub
            End If

            ' The filter limits the definition query to definitions owned by DataExtOwner.
            dataExtDefQuery.ORDataExtDefQuery.OwnerIDList.Add(DataExtOwner)
            If MyTesting Then
            End If

            'REM ResponseList
            ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet)
            ' Only the first response is read, since the set holds just the one definition query.
            respList = ResponseMsgSet.ResponseList
            Response = respList.GetAt(0)
            'REM Check the StatusCode of the response. Anything other than 0 is, at the least, a warning.
            FormCustomFlds.lblMsg.Text = "No dataexts found"
            ' A status other than 0 leaves the "No dataexts found" message in place.
            If Response.StatusCode = 0 Then
                If Not Response.Detail Is Nothing Then
                    Dim respType As Short
                    respType = Response.Type.GetValue
                    If Not CFsAreExternal Then
                        Dim dataExtRetMatchCount As Short
                        dataExtDefRetList = Response.Detail

                        dataExtRetMatchCount = dataExtDefRetList.Count
                        For j = 0 To dataExtDefRetList.Count - 1
                            dataExtDefRet = dataExtDefRetList.GetAt(j)
                            DataExtName = dataExtDefRet.DataExtName.GetValue
                            i = dataExtDefRet.AssignToObjectList.Count
                            For i = 0 To dataExtDefRet.AssignToObjectList.Count - 1
                                ' Each assigned object type overwrites the same type label, so the
                                ' row ends up showing the last object type in the list.
                                FormCustomFlds.lblCFType(j).Text = dataExtDefRet.AssignToObjectList.GetAtAsString(i)
                                V = dataExtDefRet.AssignToObjectList.GetAt(i)
                            Next
                            FormCustomFlds.cboCFName(j).Text = dataExtDefRet.DataExtName.GetValue
                            FormCustomFlds.lblCFOwner(j).Text = dataExtDefRet.OwnerID.GetValue
                        Next
                        FormCustomFlds.lblMsg.Text = "Test OK " & CStr(dataExtDefRetList.Count) & " entries found"
                    End If
                End If
            End If
        End If

        Exit Sub

zzErr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "cmd Test if there err=" & Erd & " Hex(" & Hex(Ern) & ") " & Erd
        ' In testing, Stop breaks into the debugger and Resume then retries the failing statement.
        ' Otherwise the message is shown and the sub ends.
        If MyTesting Then Stop : Resume
        FormCustomFlds.lblMsg.Text = Msg

    End Sub

End Module
