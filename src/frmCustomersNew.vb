' Lets the user pair customers that have no meter link with meter records, which are themselves
' customer entries whose customer type marks them as meters. Logical_Form_Load fills both lists
' from the shared CustomerCollection. If that collection is still Nothing, it fetches it through
' frmMain first. It must run before the form is shown so that the lists and CustColNdxAR exist.
' The Add button runs DoMetersStuff, which checks the selections, has frmMain copy the customer's
' address to each chosen meter, tags and then removes the linked entries, and can set a customer
' type. MainComplete is turned off while list items are rewritten, so DoMeterFreeSelected, which
' auto-selects matching meters, ignores those changes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Interop.QBFC16
Friend Class frmCustomersNew
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Appended after five spaces, with the customer name, to a meter entry once it is linked;
    ''' DoMetersStuff treats any meter entry containing it as already assigned.
    ''' </summary>
    Const SetDlm As String = "="
    ''' <summary>
    ''' Sized to the customer count plus one in Logical_Form_Load. Slot n holds the one-based
    ''' position in CustomerCollection of the nth entry added to lstCustomersFree, so if the first
    ''' free customer is third in the collection, CustColNdxAR(0) = 3.
    ''' </summary>
    Dim CustColNdxAR() As Short
    ''' <summary>
    ''' Set once the control collection and ini settings are loaded, so Load and Logical_Form_Load,
    ''' whichever runs first, do that work only once.
    ''' </summary>
    Dim iniRead As Boolean
    Private Sub DesignerExtension()
        Call PopulateListOFs()
    End Sub
    Private Sub PopulateListOFs()
    End Sub
    ''' <summary>
    ''' Asks for a name and creates the customer through CustomerAddSub with every optional field
    ''' blank. On success it registers the customer in the shared collection and offers it straight
    ''' away as a free customer. A blank name or a failed add leaves the lists unchanged, and the
    ''' reason goes to the exit log line.
    ''' </summary>
    Private Sub cmdAddCust_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddCust.Click
        Dim pOutReason As String = ""
        Dim Success As Boolean
        Dim WorkStr As String
        Dim NewCustNm As String
        Dim NewCustRet As ICustomerRet
        Try
            WorkStr = "cmd Add Customer Entered "
            Call fnDebug(WorkStr, 5, False, True, True, False, False, False, 3000000)
            NewCustNm = InputBox("Enter customer name ")
            ' InputBox also returns an empty string when the user presses Cancel, so both cases
            ' end here without calling CustomerAddSub.
            If NewCustNm = "" Then
                pOutReason = "NewCustNm is blank"
                Exit Try
            End If

            Dim OutListId As String, OutEditSeq As String
            Dim InDataExtNameAR() As String
            Dim InDataExtValAR() As String
            Dim InBillAddr() As String
            Dim InShipAddr() As String
            Dim InParentFullName As String
            Dim InCompanyName As String
            Dim InSalutation As String
            Dim InFirstName As String
            Dim InMiddleName As String
            Dim InLastName As String
            Dim InCustomerTypeListId As String
            Dim InCustomerTypeFullName As String
            Dim InSalesRepListId As String
            Dim InSalesRepFullName As String
            Dim InTermsListId As String
            Dim InTermsFullName As String
            Dim InPrintAs As String
            Dim InPhone As String
            Dim InMobile As String
            Dim InPager As String
            Dim InAltPhone As String
            Dim InFax As String
            Dim InEmail As String
            Dim InContact As String
            Dim InAltContact As String
            Dim InNotes As String

            InParentFullName = ""
            InCompanyName = ""
            InSalutation = ""
            InFirstName = ""
            InMiddleName = ""
            InLastName = ""
            InCustomerTypeListId = ""
            InCustomerTypeFullName = ""
            InSalesRepListId = ""
            InSalesRepFullName = ""
            InTermsListId = ""
            InTermsFullName = ""
            InPrintAs = ""
            InPhone = ""
            InMobile = ""
            InPager = ""
            InAltPhone = ""
            InFax = ""
            InEmail = ""
            InContact = ""
            InAltContact = ""
            InNotes = ""
            Dim DefaultsOK As Boolean = True
            Dim pOutReason2 As String = ""
            ' DefaultsOK is passed as True; on failure the label and the logged reason come from
            ' the shared StatusMessage, not from pOutReason2.
            If CustomerAddSub(NewCustNm, NewCustRet, OutListId, OutEditSeq, InDataExtNameAR, InDataExtValAR, InParentFullName, InCompanyName, InSalutation, InFirstName, InMiddleName, InLastName, InCustomerTypeListId, InCustomerTypeFullName, InSalesRepListId, InSalesRepFullName, InTermsListId, InTermsFullName, InPrintAs, InPhone, InMobile, InPager, InAltPhone, InFax, InEmail, InContact, InAltContact, InNotes, DefaultsOK, pOutReason2) = False Then
                lblMsg.Text = StatusMessage
                pOutReason = lblMsg.Text
                Exit Try
            End If
            ' Adds the shared CustomerRet to the collection; the same object is what
            ' AddCustomerObjTo receives below.
            CustomerCollection.Add(CustomerRet)
            lblMsg.Text = NewCustNm & " added "

            Call QBCache.CheckCustomerBounds(False, 500, 100, Nothing, False)
            Call AddCustomerObjTo(CustomerRet, "")
            ' A new customer has no meter link yet, so it belongs in the free customer list.
            lstCustomersFree.Items.Add(NewCustNm)
            If ListDisplayModSub(OutListId, ENListDataExtType.ldetCustomer) Then
            End If
            Success = True
        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "cmd Add Cust Err=" & CStr(Err.Number) & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            Dim sTackTrace = Microsoft.VisualBasic.Right(ex.StackTrace, 10)
            If MyTesting Then
                System.Diagnostics.Debugger.Break()
            End If
            ' Errors go to DoErrorsNoReturn with a Yes/No prompt, after a debugger break when
            ' MyTesting is set. Success stays False, so the exit log records the failure.
            Call DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
        Call fnDebug("cmd Add Customer Exit " & CStr(Success) & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Exit Sub

    End Sub
    Private Sub cmdAddMeters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddMeters.Click
        If frmAddMeter.Logical_Form_Load Then ' if successful then show it
            frmAddMeter.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Deselects every item in both lists. Each SetSelected on lstMetersFree raises its
    ''' SelectedIndexChanged, which DoMeterFreeSelected handles under its own guards.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
        Dim i As Short
        Dim li As Short

        li = CShort(lstCustomersFree.Items.Count - 1)

        For i = 0 To li
            lstCustomersFree.SetSelected(i, False)
        Next
        li = CShort(lstMetersFree.Items.Count - 1)
        For i = 0 To li
            lstMetersFree.SetSelected(i, False)
        Next
    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
        ' No leaves the form open; Yes calls CloseEnd straight away, with no settings saved here.
        retB = MsgBox("Are you sure you want to Quit and NOT save any settings?", MsgBoxStyle.YesNo)
        If retB = MsgBoxResult.No Then
            Exit Sub

        End If
        Call CloseEnd()
    End Sub
    Private Sub frmCustomersNew_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load

        If iniRead = False Then
            CreateCtlCollection(Me, -3, "")
            Call ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If
        lblCopyRight.Text = My.Application.Info.Copyright

        Call fnDebug("frm Customers New load Entered ", 5, False, True, True, False, False, False, 3000000)
    End Sub
    ''' <summary>
    ''' Builds both lists and returns True only when it reaches the end. A failed
    ''' frmMain.SetUpCustomers, or an error passed to DoErrorsNoReturn, leaves the result False, so
    ''' a caller can decline to show the form.
    ''' </summary>
    Public Function Logical_Form_Load() As Boolean
        Dim rCustomerType As String
        Dim rJ As Short
        Dim rdataextvalue As String
        Dim rDataExtNm As String
        Dim I As Integer
        Dim J As Short
        Dim Cnt As Integer
        Dim CustNdx As Integer
        Dim WorkStr As String
        Dim WorkStr2 As String
        Dim ARLEn As Integer
        Dim LastWasGood As Boolean
        Dim rDSetItems() As String

        On Error GoTo DiaErr1
        WhereAT = "FCN, 041307 Entered "
        If iniRead = False Then
            CreateCtlCollection(Me, -3, "")
            Call ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If
        lblCopyRight.Text = My.Application.Info.Copyright
        Call fnDebug("frm customers new Logical form load  ", 5, False, True, True, False, False, False, 3000000)
        With frmMain
            ' Customers are fetched only once; later loads reuse CustomerCollection as it stands,
            ' including entries added by cmdAddCust.
            If CustomerCollection Is Nothing Then
                Cursor.Current = Cursors.WaitCursor
                .lblMsg.Text = "Getting Customers from " & AccntAp
                .lblMsg.Refresh()
                If .SetUpCustomers("") Then
                Else
                    Call fnDebug("frm Customers new LFL setup customers failed ", 5, False, True, True, False, False, False, 3000000)
                    Exit Function
                End If
            End If
            WhereAT = "Frm Customers New LFL Enter "
            ReDim CustColNdxAR(CustomerCollection.Count)
            ' The auto-multi-select box is shown only for multiple readings; when hidden it is
            ' also unchecked.
            If DoingMultipleReadings = True Then
                chkAutoMultiSelectOff.Visible = True
            Else
                chkAutoMultiSelectOff.Visible = False
                chkAutoMultiSelectOff.Checked = False
            End If
            lstCustomersFree.Items.Clear()
            lstMetersFree.Items.Clear()
            ' Holds the meter type names from three frmMain boxes, packed from slot 0 with blanks
            ' skipped. If only the profile and company boxes have text, they land in slots 0 and
            ' 1, and the empty slot 2 ends the match loop below.
            ReDim rDSetItems(10)
            rJ = CShort(0)
            WorkStr = .cboCustomerTypeMeter.Text
            If Len(WorkStr) > 0 Then
                rDSetItems(rJ) = WorkStr
                rJ = CShort(rJ + 1)
            End If
            WorkStr = .cboMeterProfile.Text
            If Len(WorkStr) > 0 Then
                rDSetItems(rJ) = WorkStr
                rJ = CShort(rJ + 1)
            End If
            WorkStr = .cboMeterCompany.Text
            If Len(WorkStr) > 0 Then
                rDSetItems(rJ) = WorkStr
                rJ = CShort(rJ + 1)
            End If

            .lblMsg.Text = "Getting Customers"
            .lblMsg.Refresh()
            WhereAT = "FCN, 041307 111111111111111  "

            Cnt = 0
            CustNdx = 0
            rJ = CShort(CustomerCollection.Count)
            lstCustomerTypes.Items.Clear()
            ' Non-blank customer types from frmMain are offered here so DoMetersStuff can assign
            ' one to a linked customer.
            For Each CBO In frmMain.cboCustType
                If CBO.Text <> "" Then
                    lstCustomerTypes.Items.Add(CBO.Text)
                End If
            Next
            WhereAT = "Frm Customers New LFL Cust Loop "

            ' Each customer ends up as a free customer, a free meter, or in neither list.
            For Each CustomerRet In CustomerCollection
                I = I + 1 'using k.i.s.s.

                WorkStr2 = CustomerRet.FullName.GetValue
                If WorkStr2 Like "ZZ???0106" Then
                    J = J
                End If
                J = InStr(WorkStr2, " ")
                If J > 0 Then
                    'get the meter #
                    WorkStr = Trim(VB.Left(WorkStr2, J - 1))
                    If WorkStr = "1" Then
                        J = J
                    End If
                End If
                ' Cleared for each customer so a link found on the previous one cannot carry over.
                ' It stays empty when the customer has no data extensions or none named as in
                ' frmMain.cboCFCustMeterLink.
                DataExtValue = ""
                Call QBGetValFN(CustomerRet.CustomerTypeRef, rCustomerType)
                WhereAT = "FCN, 041307 CT " & rCustomerType
                If CustomerRet.DataExtRetList Is Nothing Then
                Else
                    rJ = CShort(CustomerRet.DataExtRetList.Count)
                    For rJ = 0 To CustomerRet.DataExtRetList.Count - 1

                        WhereAT = "FCN, 041307 DE " & CStr(rJ)
                        DataExtRet = CustomerRet.DataExtRetList.GetAt(rJ)
                        DataExtName = DataExtRet.DataExtName.GetValue
                        ' The first extension whose name matches the link field supplies the
                        ' value.
                        If DataExtName = .cboCFCustMeterLink.Text Then
                            DataExtValue = DataExtRet.DataExtValue.GetValue
                            Exit For
                        End If
                    Next

                    WhereAT = "FCN, 041307 444444444444444 "
                    WorkStr = CustomerRet.Name.GetValue
                    If WorkStr = "ZC08" Then
                        J = J
                    End If
                End If
                WhereAT = "FCN, 041307 5555555555555 "
                ' An error from UBound is recorded in Ern and Erd instead of jumping to DiaErr1,
                ' and normal handling is restored right after.
                On Error Resume Next ' for ubound

                J = UBound(rDSetItems)
                Ern = Err.Number
                Erd = Err.Description
                On Error GoTo DiaErr1
                If Ern <> 0 Then
                    J = J
                End If

                ' A customer whose type equals one of the meter names jumps to ContinueFor and is
                ' treated as a meter. A blank type or no match makes it a customer candidate.
                If Len(rCustomerType) > 0 Then
                    For J = 0 To UBound(rDSetItems)
                        If Len(rDSetItems(J)) = 0 Then Exit For
                        If rDSetItems(J) = rCustomerType Then GoTo ContinueFor
                    Next
                End If
                WhereAT = "FCN, 555555BBBBBBB "
                ' Only customers without a link value are free; customers already linked appear in
                ' neither list.
                If Len(DataExtValue) = 0 Then
                    CustColNdxAR(Cnt) = CustNdx + 1
                    Cnt = Cnt + 1
                    lstCustomersFree.Items.Add(CustomerRet.FullName.GetValue)
                End If


                GoTo ContinueNxt
ContinueFor:
                WorkStr = CustomerRet.FullName.GetValue
                If WorkStr Like "ZZ???0107" Then
                    J = J
                End If
                ' A meter is listed only if it has no link value itself. Because And binds tighter
                ' than Or, the skip test reads: type blank, or (type differs from both company and
                ' profile, and profile is set). The type is never blank here. Example: profile
                ' "P", company "C", type "T" from the customer-type box: T differs from both and
                ' the profile is set, so it is skipped; with the profile blank, the same meter is
                ' listed.
                If Len(DataExtValue) = 0 Then
                    If rCustomerType = "" _
                                Or rCustomerType <> .cboMeterCompany.Text _
                                And rCustomerType <> .cboMeterProfile.Text _
                                And .cboMeterProfile.Text <> "" Then

                        J = J
                    Else
                        WorkStr = CustomerRet.FullName.GetValue
                        lstMetersFree.Items.Add(WorkStr)
                    End If
                End If

ContinueNxt:
                ' Counts every customer, listed or not, which is what lets CustColNdxAR map back
                ' to collection positions.
                CustNdx = CustNdx + 1

            Next
            Call fnDebug("frm Customers New Exit ", 5, False, True, True, False, False, False, 3000000)
            .lblMsg.Text = ""
            .lblMsg.Text = "Adding customers"
            .lblMsg.Refresh()
            lblMsg.Text = "Please select a customer name"
            Cursor.Current = Cursors.Default
            Logical_Form_Load = True
        End With
        Exit Function

' Under MyTesting the debugger breaks and Resume retries the failing statement. Otherwise the
' error is reported and the function ends with its default False result.
DiaErr1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = Me.Name & " load err=" & Ern & " " & Erd
        If MyTesting = True Then
            System.Diagnostics.Debugger.Break()
            Resume

        End If
        Call DoErrorsNoReturn(Msg, Msg & vbTab & "Critical", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

    End Function
    ''' <summary>
    ''' DoMetersStuff re-enables the controls on its own exit; the SetCtls call here repeats that.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim WorkStr As String
        WorkStr = "cmd Add Entered "
        Call fnDebug(WorkStr, 5, False, True, True, False, False, False, 3000000)
        WorkStr = ""
        Call DoMetersStuff(WorkStr)
        Call SetCtls(True)
        WorkStr = "cmd Add Exit "
        Call fnDebug(WorkStr, 5, False, True, True, False, False, False, 3000000)
    End Sub
    Private Sub lstMetersFree_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstMetersFree.SelectedIndexChanged
        Call DoMeterFreeSelected()
    End Sub

    ''' <summary>
    ''' Runs on every selection change in lstMetersFree, but only in multiple-reading mode with
    ''' auto-select not switched off. Selecting one meter then also selects every other meter whose
    ''' text matches it from a fixed position past the default prefix, so related meters can be
    ''' linked together.
    ''' </summary>
    Private Sub DoMeterFreeSelected()
        ' Busy blocks reentry, since SetSelected below raises SelectedIndexChanged again.
        ' MainComplete is False while DoMetersStuff rewrites or removes items, so those changes
        ' are ignored.
        Static Busy As Boolean
        On Error GoTo DiaErr1
        If Busy = True Then
            Exit Sub

        End If
        If MainComplete = False Then
            Exit Sub

        End If
        Busy = True
        If DoingMultipleReadings = False Then
            GoTo ExitSub
        End If
        ' Emptying the selection disables Add; leaving through ExitSub still resets Busy.
        If lstMetersFree.SelectedItems.Count = 0 Then
            cmdAdd.Enabled = False
            GoTo ExitSub
        End If
        If chkAutoMultiSelectOff.Checked = True Then
            GoTo ExitSub

        End If
        Dim J As Integer
        Dim I As Integer
        Dim txt2 As String
        Dim txt1 As String
        Dim Len1 As Integer

        Dim LstI As Integer
        Dim LbCnt As Integer
        Dim R As Integer

        LstI = lstMetersFree.SelectedIndex
        txt1 = lstMetersFree.SelectedItem
        txt2 = lstMetersFree.Text
        txt1 = lstMetersFree.Items(LstI)
        ' Example: a default prefix text of length 2 gives a Mid start of 6, so the first five
        ' characters are dropped and the rest is compared.
        txt1 = Mid(txt1, Len(frmSettings.txtMeterPrefixDefault.Text) + 4)
        LbCnt = lstMetersFree.Items.Count
        For J = 0 To LbCnt - 1
            If J = LstI Then
                GoTo ContinueFor

            End If
            txt2 = lstMetersFree.Items(J)
            Len1 = Len(FormSettings.txtMeterPrefixDefault.Text) + 4
            ' An entry shorter than that start position is compared whole.
            If Len1 > Len(txt2) Then
                J = J
            Else
                txt2 = Mid(txt2, Len1)
            End If
            If txt1 = txt2 Then
                lstMetersFree.SetSelected(J, True)
            End If
ContinueFor:

        Next
        cmdAdd.Enabled = True
ExitSub:
        Busy = False
        Exit Sub
' Under MyTesting, Resume retries the statement. Otherwise Resume ExitSub resets Busy so later
' selection changes are handled again.
DiaErr1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "lst Meters Free Selected Index Change Err=" & Ern & " " & Erd
        If MyTesting = True Then
            System.Diagnostics.Debugger.Break()
            Resume
        End If
        Call DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume ExitSub

    End Sub

    ''' <summary>
    ''' Links the first selected free customer to the selected meters. It returns True only after
    ''' the linking block completes. Any failed check jumps to ExitFunc and leaves False, sometimes
    ''' with a reason in pOutReason.
    ''' </summary>
    Private Function DoMetersStuff(Optional ByRef pOutReason As String = "") As Boolean
        Dim OutCustomerType As String
        Dim rCustomerRet As ICustomerRet,
            CustomerType As String
        Dim CustomerTypeNdx As Short
        Dim responseExists As Boolean
        Dim rlistcount As Integer
        Dim rListSize As Integer
        Dim I As Short
        Dim J As Integer
        Dim rS As String
        Dim rs2 As String
        Dim MtrsAR() As String
        Dim rCustomersFreeCnt As Short
        Dim Cnt As Short
        Dim WorkStr As String
        Dim dI As Short
        Dim dJ As Short
        Dim FoundNdx As Integer
        Dim CustNdx As Integer
        Dim rStrsAr() As String
        Dim rNdxSel() As Short
        Dim DataExtValue As String
        Dim DataExtName As Integer
        Try
            rs2 = ""

            For J = 0 To lstCustomerTypes.Items.Count - 1
                lstCustomerTypes.SetSelected(J, False)
            Next

            If frmMain.CheckRequirements(pOutReason) = False Then
                GoTo ExitFunc
            End If

            J = lstCustomersFree.SelectedItems.Count
            If lstCustomersFree.SelectedItems.Count = 0 Then
                MsgBox("Select customer first")
                lstCustomersFree.Focus()
                GoTo ExitFunc

            End If

            If lstMetersFree.SelectedItems.Count = 0 Then
                MsgBox("No Meter Selected")
                GoTo ExitFunc
            End If


            J = lstMetersFree.SelectedIndex
            If J < 0 Then
                J = 0
            End If
            For I = CShort(J) To CShort(lstMetersFree.Items.Count - 1)
                If lstMetersFree.GetSelected(I) And InStr(lstMetersFree.Items(I), SetDlm) = 0 Then Exit For
            Next

            If I >= lstMetersFree.Items.Count Then
                MsgBox("Meter already assigned to a customer")
                GoTo ExitFunc

            End If
            ' When thisPV is below 7, only one meter may be chosen.
            If thisPV < 7 And lstMetersFree.SelectedItems.Count > 1 Then
                MsgBox("Only 1 Meter can be assigned to a customer")
                GoTo ExitFunc

            End If

            ' MtrsAR is indexed by list position, and unselected slots stay Nothing. For each
            ' selected meter it keeps the three characters after the default prefix; with a prefix
            ' of length 2, that is characters 3 to 5. Two selected meters with the same three
            ' characters stop the add.
            ReDim MtrsAR(lstMetersFree.Items.Count)

            J = lstMetersFree.SelectedIndex
            If J < 0 Then
                J = 0
            End If
            For J = J To lstMetersFree.Items.Count - 1
                If lstMetersFree.GetSelected(J) = True Then
                    rS = lstMetersFree.Items(J)
                    rS = Mid(rS, Len(FormSettings.txtMeterPrefixDefault.Text) + 1, 3)
                    MtrsAR(J) = rS
                    If J > 0 Then
                        ' The type was just stored at J, so a match before J is another meter of that type.
                        FoundNdx = Array.IndexOf(MtrsAR, rS)
                        If FoundNdx < J Then
                            For dJ = 0 To J - 1
                                If rS = MtrsAR(dJ) Then
                                    Msg = "Meters must be of different types " & rS
                                    MsgBox(Msg)
                                    GoTo ExitFunc

                                End If

                            Next
                        End If
                    End If

                End If

            Next

            J = J
            ' From here Add and both lists are disabled; ExitFunc re-enables them on every way
            ' out.
            SetCtls(False)
            rCustomersFreeCnt = CShort(lstCustomersFree.Items.Count)


            rs2 = Compatibility.VB6.GetItemString(lstMetersFree, I)

            If DoingMultipleReadings = True Then
                ReDim rStrsAr(lstMetersFree.SelectedItems.Count - 1)
                ReDim rNdxSel(lstMetersFree.SelectedItems.Count - 1)
                Cnt = 0
                J = lstMetersFree.SelectedIndex
                If J < 0 Then
                    J = 0
                End If
                For J = J To lstMetersFree.Items.Count - 1
                    If lstMetersFree.GetSelected(J) = True Then
                        rNdxSel(Cnt) = J
                        rStrsAr(Cnt) = lstMetersFree.Items(J)
                        Cnt = Cnt + 1
                    End If
                Next
                rs2 = Join(rStrsAr, "~")

            Else
                ' one reading: the one meter rs2, at I
                ReDim rStrsAr(0)
                ReDim rNdxSel(0)
                rStrsAr(0) = rs2
                rNdxSel(0) = I
            End If
            lblMsg.Text = Compatibility.VB6.GetItemString(lstCustomersFree, lstCustomersFree.SelectedIndex) & " Customer added and linked to  Meter(s) "

            If rCustomersFreeCnt < 1 Then
                lblMsg.Text = "No Free customers - Should not occur "
                GoTo ExitFunc
            Else

                If lstCustomersFree.SelectedIndex < 0 Then
                    pOutReason = "No Customer selected "
                    GoTo ExitFunc

                End If
                dI = CShort(lstCustomersFree.SelectedIndex)
                If dI < 0 Then
                    dI = 0
                End If
                ' Only the first selected customer at or after SelectedIndex is processed; the
                ' Exit For after its work ends the loop.
                For dI = dI To CShort(rCustomersFreeCnt - 1)
                    If lstCustomersFree.GetSelected(dI) = True Then
                        For dJ = 0 To UBound(rStrsAr)
                            With FormMain
                                ' CopyCustAddrToMeter receives the customer name, the whole meter
                                ' string, the meter's position dJ, and whether that is the last
                                ' meter. A False result only changes the label; the meter is still
                                ' removed from the list below.
                                If .CopyCustAddrToMeter(lstCustomersFree.Items(dI), rs2, dJ, dJ >= UBound(rStrsAr), True, "") = False Then
                                    lblMsg.Text = "error occured trying to add customer " & Msg
                                Else
                                    lblMsg.Text = lblMsg.Text & lstMetersFree.Items(rNdxSel(dJ)) & " "

                                    ' Do above for every selected meter
                                    For J = 0 To lstMetersFree.Items.Count - 1
                                        If rStrsAr(dJ) = lstMetersFree.Items(J) Then
                                            Exit For

                                        End If

                                    Next
                                    ' MainComplete is off while the item text changes, so
                                    ' DoMeterFreeSelected ignores it. An entry "M01" linked to
                                    ' "Cust1" becomes "M01     =Cust1".
                                    MainComplete = False
                                    lstMetersFree.Items(rNdxSel(dJ)) = lstMetersFree.Items(rNdxSel(dJ)) & Space(5) & SetDlm & lstCustomersFree.Items(dI)
                                    lstMetersFree.Refresh()
                                    MainComplete = True
                                    CustNdx = CustColNdxAR(dI)
                                    If CustNdx > 0 Then

                                    End If
                                End If
                            End With

                        Next
                        rS = lstCustomersFree.Items(dI)
                        ' The customer is removed, then the meters in reverse index order so
                        ' earlier indexes stay valid. With meters at 2 and 5, removing 5 first
                        ' leaves item 2 where it was.
                        lstCustomersFree.Items.RemoveAt(dI)
                        MainComplete = False
                        For J = UBound(rStrsAr) To 0 Step -1
                            lstMetersFree.Items.RemoveAt(rNdxSel(J))
                        Next
                        MainComplete = True

                        ' -4 means no type chosen; only the first selected type in
                        ' lstCustomerTypes is used.
                        CustomerTypeNdx = -4
                        WorkStr = ""
                        If lstCustomerTypes.SelectedItems.Count > 0 Then
                            For J = 0 To lstCustomerTypes.Items.Count - 1
                                If lstCustomerTypes.GetSelected(J) = True Then
                                    CustomerTypeNdx = CShort(J)
                                    WorkStr = Compatibility.VB6.GetItemString(lstCustomerTypes, J)
                                    Exit For

                                End If

                            Next
                        End If

                        If WorkStr <> "" Then ' a type chosen for the customer just linked (rS)
                            ' The just-linked customer is read back by its name rS. When its
                            ' current type is blank, the user is asked to confirm: Cancel (2)
                            ' leaves without changing the type, No (7) keeps it untyped, and Yes
                            ' goes on.
                            If CustomerQuerySub(rS, "", "", "0", qbCommonQBOV3.ENActiveStatus.asAll, False, True, 50, "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet", Nothing, rCustomerRet, "") = True Then
                                QBGetValFN(rCustomerRet.CustomerTypeRef, CustomerType)
                                If CustomerType = "" AndAlso WorkStr <> "" Then
                                    retB = MsgBox("Replace customer type " & CustomerType & " with " & OutCustomerType & "?", MsgBoxStyle.YesNoCancel)
                                    If retB = 2 Then GoTo ExitFunc
                                    If retB = 7 Then
                                        WorkStr = ""
                                        CustomerTypeNdx = -1
                                    End If
                                End If
                            Else
                            End If

                            ' The update uses the ListID and EditSequence read back from the query
                            ' and sets WorkStr as the customer type. Its result is not acted on,
                            ' and any reason stays in pOutReason.
                            If WorkStr <> "" AndAlso Not rCustomerRet Is Nothing Then
                                CustomerType = rCustomerRet.ListID.GetValue
                                OutCustomerType = rCustomerRet.EditSequence.GetValue
                                If CustomerModSub(CustomerType, OutCustomerType, Nothing, Nothing, True, "", "", "", WorkStr, "", "", pOutReason) = False Then
                                End If
                            End If
                        End If

                        Exit For
                    End If
                Next
            End If
            DoMetersStuff = True
        Catch ex As Exception
            ' The reason collects the message, the inner message and the stack trace. The function
            ' stays False and continues to ExitFunc after the report.
            pOutReason = "Do Meter Stuff Err=" & CStr(Err.Number) & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If ex.StackTrace IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then System.Diagnostics.Debugger.Break()
            Call DoErrorsNoReturn(pOutReason, "Critical" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try


' Every way out arrives here, including the early GoTo exits and the Catch: the outcome is logged,
' the list is refreshed and the controls are re-enabled.
ExitFunc:

        Call fnDebug("Do Meter Stuff " & CStr(DoMetersStuff) & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)

        lstCustomersFree.Refresh()

        Call SetCtls(True)

    End Function

    ''' <summary>
    ''' Enables or disables Add and both lists together and shows the wait cursor while they are
    ''' disabled; the return value is never set.
    ''' </summary>
    Private Function SetCtls(ByRef pTF As Boolean) As Boolean
        cmdAdd.Enabled = pTF
        lstCustomersFree.Enabled = pTF
        lstMetersFree.Enabled = pTF
        If pTF = True Then
            Cursor.Current = Cursors.Default
        Else
            Cursor.Current = Cursors.WaitCursor

        End If
    End Function


End Class
