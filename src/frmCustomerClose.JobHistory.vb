Option Strict Off
Option Explicit On
Imports Microsoft.office.Interop
Imports Microsoft.VisualBasic.Compatibility
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic
Imports Excel = Microsoft.office.Interop.Excel
Imports Interop.QBFC16
Partial Friend Class frmCustomerClose
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records a dated history entry for pCustomerRet in one of two ways. With the notes option and
    ''' a meter customer, it adds a line to the meter customer's Notes. Otherwise it adds a new
    ''' customer that copies pCustomerRet's bill and ship addresses and its custom fields. Returns
    ''' True only when one of these paths completes, and puts any failure text in pOutReason.
    ''' </summary>
    Public Function CreateJobDateHistory(ByRef pCustomerRet As ICustomerRet, ByRef pMeterCustomerRet As ICustomerRet, Optional ByRef pOutReason As String = "") As Boolean
        Dim sList As String
        Dim sCustName As String
        Dim sParentCustomerName As String
        Dim ParentCustomerRet As ICustomerRet
        Dim ParentCustFName As String
        Dim ParentCustFSubName As String
        pOutReason = ""
        CreateJobDateHistory = False
        Try
            fnDebug("Creat Job Date Histor Entered ")
            ' With no customer there is nothing to record, so the result stays False and only the
            ' reason is set.
            If pCustomerRet Is Nothing Then
                pOutReason = "Customer Ret is nothing "
            Else
                Dim sdate As String = ""
                Dim stime As String = ""
                Dim sJobStartDate As String
                sJobStartDate = GetDateTimeString(sdate, stime)
                Dim I As Integer
                Dim sFileToMod As String
                Dim sEdit As String
                Dim J As Short
                Dim fnRetCode As Boolean
                ' Keeps only the text before the first underscore of the date-time string. For
                ' example, an underscore at position 9 makes Left keep the first 8 characters.
                I = InStr(sJobStartDate, "_")
                If I > 0 Then
                    sJobStartDate = Trim(Strings.Left(sJobStartDate, I - 1))
                End If
                ' The by-date option names the new record after the customer, and the by-name
                ' option names it after the date stamp. If neither option is checked, sCustName
                ' stays Nothing.
                If optCustHistoryInMeterByDate.Checked Then
                    sCustName = pCustomerRet.Name.GetValue
                ElseIf optCustHistoryInMeterByName.Checked = True Then
                    sCustName = sJobStartDate
                End If
                ' The notes path needs a meter customer. If the notes option is checked but there
                ' is no meter customer, the code takes the sub-customer path below.
                If optCustHistoryInMeterNotes.Checked = True AndAlso pMeterCustomerRet IsNot Nothing Then
                    Dim sCustomerFullName As String
                    Dim sCustomerListID As String
                    Dim sCustomerEditSeq As String
                    Dim sStatus As String
                    ' Despite its name, sCustomerFullName holds the customer's ListID, which is
                    ' written into the note line.
                    sCustomerFullName = pCustomerRet.ListID.GetValue
                    sCustomerEditSeq = pCustomerRet.EditSequence.GetValue
                    qbCommon.QBGetVal(pMeterCustomerRet.Notes, sList)
                    ' Puts a new tab-separated line (timestamp, full name, ListID) in front of the
                    ' existing notes, so the newest entry is always first.
                    sList = GetDateTimeString(, ) & vbTab &
                            pCustomerRet.FullName.GetValue & vbTab &
                            sCustomerFullName & vbCrLf & sList
                    ' Queries the meter customer again by its ListID, so the modify below can use
                    ' its current edit sequence and not the possibly stale one in
                    ' pMeterCustomerRet.
                    fnRetCode = qbCommon.CustomerQuerySub("", "", pMeterCustomerRet.ListID.GetValue, "0", qbCommonQBOV3.ENActiveStatus.asAll, False, True, 50, "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet")
                    If fnRetCode Then
                        sEdit = pMeterCustomerRet.EditSequence.GetValue
                        ' The edit sequence comes from the record just queried, held in
                        ' qbCommon.CustomerRet.
                        sStatus = qbCommon.CustomerRet.EditSequence.GetValue
                        sCustomerListID = pMeterCustomerRet.ListID.GetValue
                        ' The notes are rewritten only when the query succeeded. Either way the
                        ' function still reports True on this path.
                        qbCommon.CustomerModSub(sCustomerListID, sStatus, Nothing, Nothing, True, , , sList)
                    End If
                    CreateJobDateHistory = True
                Else
                    ' With a meter customer, the new record is tied to it by full name and ListID.
                    ' Without one, the parent name is blank and sList carries the customer's own
                    ' ListID.
                    If pMeterCustomerRet IsNot Nothing Then
                        sParentCustomerName = pMeterCustomerRet.FullName.GetValue
                        sList = pMeterCustomerRet.ListID.GetValue
                    Else
                        sParentCustomerName = ""
                        sList = pCustomerRet.ListID.GetValue
                    End If
                    ReDim BAddrAR(16)
                    iAD = 0
                    If pCustomerRet.BillAddress IsNot Nothing Then
                        qbCommon.QBSetVal(pCustomerRet.BillAddress.Addr1, BAddrAR(iAD))
                        iAD = iAD + 1
                        qbCommon.QBSetVal(pCustomerRet.BillAddress.Addr2, BAddrAR(iAD))
                        iAD = iAD + 1
                        qbCommon.QBSetVal(pCustomerRet.BillAddress.Addr3, BAddrAR(iAD))
                        iAD = iAD + 1
                        qbCommon.QBSetVal(pCustomerRet.BillAddress.Addr4, BAddrAR(iAD))
                        iAD = iAD + 1
                        qbCommon.QBSetVal(pCustomerRet.BillAddress.Addr5, BAddrAR(iAD))
                        iAD = iAD + 1
                        qbCommon.QBSetVal(pCustomerRet.BillAddress.Note, BAddrAR(10))
                        qbCommon.QBSetVal(pCustomerRet.BillAddress.City, BAddrAR(12))
                        qbCommon.QBSetVal(pCustomerRet.BillAddress.State, BAddrAR(13))
                        qbCommon.QBSetVal(pCustomerRet.BillAddress.Country, BAddrAR(15))
                        qbCommon.QBSetVal(pCustomerRet.BillAddress.PostalCode, BAddrAR(14))
                    End If
                    ' The ship address array is always cleared to 17 empty slots, so no earlier
                    ' ship address carries over when the customer has none.
                    ReDim SAddrAR(16)
                    iAD = 0
                    If pCustomerRet.ShipAddress IsNot Nothing Then
                        qbCommon.QBSetVal(pCustomerRet.ShipAddress.Addr1, SAddrAR(iAD))
                        iAD = iAD + 1
                        qbCommon.QBSetVal(pCustomerRet.ShipAddress.Addr2, SAddrAR(iAD))
                        iAD = iAD + 1
                        qbCommon.QBSetVal(pCustomerRet.ShipAddress.Addr3, SAddrAR(iAD))
                        iAD = iAD + 1
                        qbCommon.QBSetVal(pCustomerRet.ShipAddress.Addr4, SAddrAR(iAD))
                        iAD = iAD + 1
                        qbCommon.QBSetVal(pCustomerRet.ShipAddress.Addr5, SAddrAR(iAD))
                        iAD = iAD + 1
                        qbCommon.QBSetVal(pCustomerRet.ShipAddress.Note, SAddrAR(10))
                        qbCommon.QBSetVal(pCustomerRet.ShipAddress.City, SAddrAR(12))
                        qbCommon.QBSetVal(pCustomerRet.ShipAddress.State, SAddrAR(13))
                        qbCommon.QBSetVal(pCustomerRet.ShipAddress.Country, SAddrAR(15))
                        qbCommon.QBSetVal(pCustomerRet.ShipAddress.PostalCode, SAddrAR(14))
                    End If
                    ' Starts with one empty slot, so the loop at the end has something to walk
                    ' even when there are no custom fields.
                    Dim sData(0) As String
                    If pCustomerRet.DataExtRetList IsNot Nothing Then
                        I = pCustomerRet.DataExtRetList.Count
                        ' Sizing to Count gives Count+1 slots, so the last slot stays empty. For
                        ' example, 2 custom fields fill indexes 0 and 1 and leave index 2 empty.
                        ReDim sData(I)
                        For J = 0 To I - 1
                            qbCommon.DataExtRet = pCustomerRet.DataExtRetList.GetAt(J)
                            ' Each custom field is kept as its name and value joined by a tab,
                            ' then split again after the add.
                            sFileToMod = qbCommon.DataExtRet.DataExtName.GetValue & vbTab & qbCommon.DataExtRet.DataExtValue.GetValue
                            sData(J) = sFileToMod
                        Next
                    End If
                    ' The custom fields are replayed only if this add succeeds, so a failed add
                    ' leaves no orphan field entries.
                    fnRetCode = qbCommon.CustomerAddSub(sCustName, ParentCustomerRet, ParentCustFName, ParentCustFSubName, BAddrAR, SAddrAR, , , , , , , , , , , , , , , , , , , , , sParentCustomerName, sList, True, pOutReason)
                    If fnRetCode Then
                        For J = 0 To UBound(sData)
                            sAR = Split(sData(J), vbTab)
                            sarCnt = UBound(sAR)
                            ' An entry is used only if it splits into exactly a name and a value,
                            ' both non-blank. Empty slots split to one element and are skipped,
                            ' and a value containing a tab gives three parts and is skipped too.
                            If sarCnt = 1 AndAlso sAR(0) <> "" AndAlso sAR(1) <> "" Then
                                If qbCommon.DataExtAddListSub(sAR(0), sAR(1), ParentCustFName, , ENListDataExtType.ldetCustomer) = False Then
                                    ' A failed field add does not change the result. It only
                                    ' pauses the debugger when MyTesting is set.
                                    If MyTesting Then Stop
                                End If
                            End If
                        Next
                    End If
                    CreateJobDateHistory = fnRetCode
                End If
            End If
            fnDebug("Create Job Date History Exit " & CStr(CreateJobDateHistory) & " " & pOutReason)
            Exit Function
        Catch ex As Exception
            ' The result stays False for any error raised before a success assignment. The reason
            ' combines the error number, the message, any inner message and the stack trace.
            pOutReason = "Create Job Date Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
        End Try
    End Function

    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
        ' Only Yes ends the program through CloseEnd. No leaves the form as it is.
        retB = MsgBox("Are you sure you want to end the program and not save any settings", MsgBoxStyle.YesNo)

        If retB = MsgBoxResult.Yes Then
            CloseEnd()
        End If

    End Sub

    Private Sub cmdRefreshCust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefreshCust.Click
        Dim sList As String
        ' The label has no handling, so the list refresh ends the same way whether or not it
        ' succeeds.
        If PopulateLstCustomers(sList, MeterTypesAR) = False Then GoTo cmdRefreshCustErr

        Exit Sub
cmdRefreshCustErr:

    End Sub

    Private Sub cmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        ' Hides the form rather than closing it, so the form and its filled lists stay in memory
        ' for the next show.
        Me.Hide()
    End Sub

    Private Sub frmCustomerClose_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim iCnt As Integer
        Dim bOK As Boolean
        Dim bDone As Boolean
        Dim sErr As String = ""
        Try
            fnDebug("frm Customer close entered ")
            Me.lblCustomerViewing.Text = ""
            ' Designer extension, the control collection, ini settings and enables are set up only
            ' once per form instance.
            If iniRead = False Then
                Me.DesignerExtension()
                CreateCtlCollection(Me, -3)

                ReadIni(Me, True)
                iniRead = True
                SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use")
            End If
            SetCtls(False)
            lblCopyRight.Text = My.Application.Info.Copyright
            lblReadingPrev.Text = ""
            lblReadingPrevDate.Text = ""
            ThisCustomerFreeNdx = -98
            lblGarbage.Visible = False
            Me.txtGarbageAmt.Visible = False
            ' The garbage amount field is shown only if at least one reading amount box on
            ' FormReadings has text.
            For Each CBO In FormReadings.cboReadingsAmt
                If CBO.Text <> "" Then
                    lblGarbage.Visible = True
                    Me.txtGarbageAmt.Visible = True
                    Exit For
                End If
            Next
            dtpReadingFinal.Value = Today
            ' Customers are fetched from the accounting system only if no collection is loaded
            ' yet. If that fetch fails, the code jumps to the label and skips the list filling,
            ' leaving bDone False.
            If QBCommonBoth.CustomerCollection Is Nothing Then
                WhereAT = "frm Customer close Nothing  041307  "
                frmMain.lblMsg.Text = "Getting Customers  from " & AccntAp
                frmMain.lblMsg.Refresh()
                bOK = frmMain.SetUpCustomers(sErr)
                If bOK = False Then GoTo LoadFrmCustomerCloseErr
            End If
            lstCustomers.Items.Clear()
            ' Holds 11 slots, of which up to three are filled, in this order: customer type,
            ' profile, company. Blank entries are skipped, so the filled ones sit together from
            ' index 0. For example, with an empty profile, the type goes to 0 and the company to
            ' 1.
            ReDim MeterTypesAR(10)
            iCnt = 0
            Dim sComp As String
            sComp = frmMain.cboCustomerTypeMeter.Text
            If Len(sComp) > 0 Then
                MeterTypesAR(iCnt) = sComp
                iCnt += 1
            End If
            sComp = frmMain.cboMeterProfile.Text
            If Len(sComp) > 0 Then
                MeterTypesAR(iCnt) = sComp
                iCnt += 1
            End If
            sComp = frmMain.cboMeterCompany.Text
            If Len(sComp) > 0 Then
                MeterTypesAR(iCnt) = sComp
                iCnt += 1
            End If
            Dim sList As String
            frmMain.lblMsg.Text = "Getting Customers  "
            frmMain.lblMsg.Refresh()
            WhereAT = "frm Customer close Customer Collection  041307  "
            ' The result is not checked here, unlike in the refresh button. Any error text lands
            ' in sErr for the final debug line.
            PopulateLstCustomers(sList, MeterTypesAR, sErr)
            WhereAT = "frm Customer close 041307 Nxt Cust Done  "
            frmMain.lblMsg.Text = "Getting Customers Msgs  "
            frmMain.lblMsg.Refresh()
            ' The blank first item lets the user choose no customer message.
            Me.cboCustMsg.Items.Add("")
            For Each CustomerMsgRet As ICustomerMsgRet In QBCommonBoth.CustomerMsgCollection
                qbCommon.CustomerMsgRet = CustomerMsgRet
                cboCustMsg.Items.Add(qbCommon.CustomerMsgRet.Name.GetValue)
            Next
            frmMain.lblMsg.Text = "Getting Templates from " & AccntAp
            frmMain.lblMsg.Refresh()
            WhereAT = "frm Customer close 041307 Tmplate  "
            ' The blank first item lets the user choose no template.
            cboTemplateFinal.Items.Add("")
            For Each TemplateRet As ITemplateRet In qbCommon.TemplateCollection
                qbCommon.TemplateRet = TemplateRet
                ' Ern is cleared for each template, so one unreadable template does not hide the
                ' ones after it.
                Ern = 0
                Erd = ""
                Dim TestType As Integer
                Try
                    boL = qbCommon.TemplateRet.IsActive.GetValue
                    TestType = qbCommon.TemplateRet.TemplateType.GetValue
                Catch exErr As Exception
                    Ern = Err.Number
                    Erd = exErr.Message
                End Try
                ' Lists only templates whose flags could be read, that are active, and whose type
                ' value is 3.
                If Ern = 0 AndAlso boL AndAlso TestType = 3 Then
                    Dim sTemplate As String
                    sTemplate = qbCommon.TemplateRet.Name.GetValue
                    cboTemplateFinal.Items.Add(sTemplate)
                End If
            Next
            fnDebug("frm Customer close exit ")
            bDone = True
' Reached both by the normal path and by the customer setup failure. bDone tells the two apart in
' the final debug line.
LoadFrmCustomerCloseErr:

        Catch ex As Exception
            sErr = "frm Customer close Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then sErr &= " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then sErr = sErr & " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(sErr, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & sErr, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)
        End Try
        ' Runs after every path, including errors. It logs whether loading finished, any error
        ' text, and how many customers were listed ("none" when the list is missing).
        Dim sCust As String = " none"
        If Me.lstCustomers IsNot Nothing AndAlso lstCustomers.Items IsNot Nothing Then
            sCust = " " & lstCustomers.Items.Count
        End If
        fnDebug("frm Customer close exit " & CStr(bDone) & " " & sErr & sCust)
    End Sub
End Class
