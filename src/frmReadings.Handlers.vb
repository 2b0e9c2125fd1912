Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmReadings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call pairs the first designer control with its list and a count of 100 or 20.
    ''' AddHandlers runs last so that cboExtraItem has been filled before its combos get the
    ''' Validating handler.
    ''' </summary>
    Private Sub PopulateListOFs()
        Call CommonM.MakeCtlArray(_txtMaxBlankRows_0, txtMaxBlankRows, 100, Me, False)
        Call CommonM.MakeCtlArray(_txtReadingMaxDigits_0, txtReadingMaxDigits, 100, Me, False)
        Call CommonM.MakeCtlArray(_txtRowStart_0, txtRowStart, 100, Me, False)
        Call CommonM.MakeCtlArray(_lbl_0, lbl, 20, Me, False)
        Call CommonM.MakeCtlArray(_lblReadings_0, lblReadings, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboCustomerCol_0, cboCustomerLO, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboExtraItem_0, cboExtraItem, 20, Me, False)

        Call CommonM.MakeCtlArray(_cboReadingsAmt_0, cboReadingsAmt, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboReadingsAmtBase_0, cboReadingsAmtBase, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboReadingsIgnoreIf0_0, cboReadingsIgnoreIf0, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboReadingsPrevCol_0, cboReadingsPrevCol, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboUnitsCol_0, cboUnitsCol, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboUsage_0, cboUsage, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboReadingsCol_0, cboReadingsCol, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboReadingsCol_0, cboReadingsCol, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboReadingsDate_0, cboReadingsDate, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboReadingsDatePrev_0, cboReadingsDatePrev, 20, Me, False)
        Call CommonM.MakeCtlArray(_cboReadingName_0, cboReadingName, 20, Me, False)
        AddHandlers() 'for the extra gems
    End Sub

    ''' <summary>
    ''' Every extra-item combo shares one Validating handler, which finds its own slot through
    ''' GetCTLIndex. The loop variable is the shared field CommonM.CBO, not a local.
    ''' </summary>
    Private Sub AddHandlers()
        For Each CommonM.CBO In cboExtraItem
            AddHandler CommonM.CBO.Validating, AddressOf cboExtraItem_Validating
        Next
    End Sub

    ''' <summary>
    ''' Runs the same once-only setup as frmReadings_Load without showing the form, so DoExtraItems
    ''' can read the saved cboExtraItem values. pOutReason is cleared, and the function always
    ''' returns True.
    ''' </summary>
    Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean

        pOutReason = ""

        If iniRead = False Then
            Call CommonM.CreateCtlCollection(Me, -3, "")
            Call PopulateListOFs()
            Call LoadCOLsIntoCBOs()
            Call ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            ' On this path SetPVEnables runs only with the first setup, while frmReadings_Load
            ' calls it on every Load.
            Call CommonM.SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")  'search for [Call CommonM.SetPVEnables(fF, vToolTip1)]
        End If

        Logical_Form_Load = True

    End Function
    ''' <summary>
    ''' Accepts a blank entry, a single column, or "Pos,Len". For "3,5", sAR is {"3","5"} and sarCnt
    ''' is 1; both values are non-negative, so it passes. "A,B,C" gives sarCnt 2 and is rejected.
    ''' "-1,4" is rejected because Val("-1") &lt; 0. "AB" gives sarCnt 0 and is kept as a column.
    ''' </summary>
    Private Sub cboExtraItem_Validating(ByVal eventSender As Object, ByVal eventArgs As CancelEventArgs)
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim s As String
        '    Validate entry on textbox
        Dim index As Short = GetCTLIndex(eventSender, "")
        ' The text is normalised before the checks, so " ab " is validated and kept as "AB".
        cboExtraItem(index).Text = UCase(Trim(cboExtraItem(index).Text))
        s = cboExtraItem(index).Text
        If s = "" Then Exit Sub
        ' sAR and sarCnt are not declared here, so this handler writes to shared state.
        sAR = Split(s, ",")
        sarCnt = UBound(sAR)
        If sarCnt > 1 Then
            MsgBox("invalid format is either Column or Pos,Len")
            Cancel = True
            GoTo EventExitSub
        End If
        If sarCnt = 1 Then
            If Not IsNumeric(sAR(0)) Or Val(sAR(0)) < 0 Or Val(sAR(1)) < 0 Then
                MsgBox("invalid format is either Column or Pos,Len as positeve numbers ")
                Cancel = True
                GoTo EventExitSub
            End If
        End If
' Cancel is written back to eventArgs because setting it True during Validating keeps focus on the
' invalid combo.
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub
    ''' <summary>
    ''' iniChanged is set before SaveSettings. The form is hidden rather than closed, so the
    ''' instance and iniRead survive and the next show skips setup.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
        iniChanged = True
        SaveSettings(Nothing)
        frmMain.lblMsg.Text = "Settings Saved"
        Me.Hide()
    End Sub

    ''' <summary>
    ''' The checkbox state is mirrored onto both this form's lblMsg and frmMain's, and is then
    ''' logged through fnDebug.
    ''' </summary>
    Private Sub cmdExtraItemDisabled_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdExtraItemDisabled.CheckStateChanged
        If cmdExtraItemDisabled.Checked Then
            lblMsg.Text = "Extra Items Disabled "
            frmMain.lblMsg.Text = lblMsg.Text
            cmdExtraItemDisabled.BackColor = System.Drawing.Color.Red
        Else
            lblMsg.Text = "Extra Items Enabled  "
            frmMain.lblMsg.Text = lblMsg.Text
            ' Restores the normal colour by copying it from lbl(0), so the checkbox matches the
            ' labels.
            cmdExtraItemDisabled.BackColor = lbl(0).BackColor
        End If
        fnDebug((lblMsg.Text), 5, False, True, True, False, False, False, 3000000)
    End Sub

    ''' <summary>
    ''' Hides without calling SaveSettings; the edited values stay in the controls of the hidden
    ''' form.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdQuit.Click
        Me.Hide()
    End Sub


    ''' <summary>
    ''' Same save as cmdClose, but the form stays open and the message goes only to this form's
    ''' lblMsg.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSaveSettings.Click
        iniChanged = True
        SaveSettings(Nothing)
        lblMsg.Text = "Settings Saved"
    End Sub

    ''' <summary>
    ''' Stop breaks into the debugger, then the first two reading labels are cut to 13 and 70
    ''' characters.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdTest.Click
        Stop
        lblReadings(0).Text = VB.Left(lblReadings(0).Text, 13)
        lblReadings(1).Text = VB.Left(lblReadings(1).Text, 70)
        Dim I As Short
        Dim s As String
    End Sub

    ''' <summary>
    ''' In a release run (MyTesting False), the tab pages are removed and the previous-column,
    ''' usage, date, units and amount combos are hidden. The customer, readings, ignore-if-0 and
    ''' extra-item combos stay visible.
    ''' </summary>
    Private Sub frmReadings_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Dim i As Short
        lblCopyright.Text = My.Application.Info.Copyright

        If MyTesting = False Then
            ' disable tabs for release compile
            Call CommonM.RemoveTabPages(SSTab1, False, False)
            For Each CommonM.CBO In cboReadingsPrevCol : CommonM.CBO.Visible = False : Next
            For Each CommonM.CBO In cboUsage : CommonM.CBO.Visible = False : Next
            For Each CommonM.CBO In cboReadingsDate : CommonM.CBO.Visible = False : Next
            For Each CommonM.CBO In cboUnitsCol : CommonM.CBO.Visible = False : Next
            For Each CommonM.CBO In cboReadingsAmt : CommonM.CBO.Visible = False : Next
            For Each CommonM.CBO In cboReadingsAmtBase : CommonM.CBO.Visible = False : Next
            For Each CommonM.CBO In cboReadingsDatePrev : CommonM.CBO.Visible = False : Next
        End If

        If iniRead = False Then
            Call CommonM.CreateCtlCollection(Me, -3, "")
            Call PopulateListOFs()
            Call LoadCOLsIntoCBOs()
            Call ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            ' Because this sits inside the iniRead block, it also runs when MyTesting is True on
            ' the first load.
            Call CommonM.RemoveTabPages(SSTab1, False, False) 'This removes Meter and weahter tabes from complied frmReading form until release!
        End If
        Call CommonM.SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "") 'search for [Call CommonM.SetPVEnables(fF, vToolTip1)]
    End Sub

    ''' <summary>
    ''' Every column list gets the same arguments. cboReadingName is filled separately, by
    ''' PopulateReadingNames.
    ''' </summary>
    Private Sub LoadCOLsIntoCBOs()
        Call CommonM.LoadColsIntoCBOArray(cboCustomerLO, True, -2, "")
        Call CommonM.LoadColsIntoCBOArray(cboReadingsCol, True, -2, "")
        Call CommonM.LoadColsIntoCBOArray(cboExtraItem, True, -2, "")
        Call CommonM.LoadColsIntoCBOArray(cboReadingsPrevCol, True, -2, "")
        Call CommonM.LoadColsIntoCBOArray(cboReadingsAmt, True, -2, "")
        Call CommonM.LoadColsIntoCBOArray(cboReadingsAmtBase, True, -2, "")
        Call CommonM.LoadColsIntoCBOArray(cboUnitsCol, True, -2, "")
        Call CommonM.LoadColsIntoCBOArray(cboReadingsIgnoreIf0, True, -2, "")
        Call CommonM.LoadColsIntoCBOArray(cboUsage, True, -2, "")
        Call CommonM.LoadColsIntoCBOArray(cboReadingsDate, True, -2, "")
        Call CommonM.LoadColsIntoCBOArray(cboReadingsDatePrev, True, -2, "")

        Call dravaLorMeterBillingM.PopulateReadingNames(cboReadingName, "")

    End Sub

    ''' <summary>
    ''' Cancel is copied back unchanged, so closing is never blocked here.
    ''' </summary>
    Private Sub frmReadings_FormClosing(ByVal eventSender As Object, ByVal eventArgs As FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        eventArgs.Cancel = Cancel
    End Sub
    ''' <summary>
    ''' Adds extra invoice lines from the shared field array Flds, one line per group of iRowsToDo
    ''' fields. Slots in cboExtraItem map to roles: 0 is the description column, 1 is pos, 2 is
    ''' amount, 3 is quantity, 4 is UOM, and 11 is an optional stop column. Early exits through L1
    ''' leave the result False, with pOutReason naming the cause.
    ''' </summary>
    Public Function DoExtraItems(Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo L2
        Dim i As Integer
        Dim ifromCol As String
        Dim ifromPos As String
        Dim w As Short
        Dim iColNo As Integer
        Dim iAmtCol As String
        Dim iRowCntr As Short
        Dim iGemCnt As Short
        Dim iaCol(11) As Short
        Dim iRowsToDo As Short
        Dim ccCol As String
        Dim ixExtraItemsFirstCol As Short
        Dim idebugUom As String

        Dim lStr As String

        If cmdExtraItemDisabled.Checked = True Then
            pOutReason = "Disabled "
            GoTo L1
        End If

        ' Extra items require thisPV of at least 7.
        If thisPV < 7 Then
            pOutReason = "Not Supported "
            GoTo L1
        End If
        If Trim(cboExtraItem(0).Text) = "" Then
            pOutReason = "Not Set "
            GoTo L1
        End If
        iRowsToDo = Val(txtExtraItemsRowsInGroup.Text)

        ' A 0 in iaCol means the slot is unused, so stale values must be cleared first.
        For i = 0 To 11
            iaCol(i) = 0
        Next
        ' Slot 11 is optional; when it is blank, ixExtraItemsFirstCol stays 0 and no stop column
        ' applies.
        lStr = cboExtraItem(11).Text
        If lStr <> "" Then
            ixExtraItemsFirstCol = Col2Int(lStr, Nothing, "")   'get the int for the first extra Item Col
        End If
        ' Blank slots, and columns that Col2Int turns into 0 or less, stay 0 and are skipped
        ' below.
        For iGemCnt = 0 To 10
            lStr = cboExtraItem(0 + iGemCnt).Text
            If lStr <> "" Then
                iColNo = Col2Int(lStr, Nothing, "")
                If iColNo > 0 Then
                    iaCol(iGemCnt) = iColNo
                End If
            End If
        Next

        iRowCntr = 0
        iFlds = UBound(Flds)
        ' w and iaCol(0)+iRowCntr advance together. Example: iaCol(0)=10, iaCol(2)=12,
        ' iRowsToDo=3, UBound(Flds)=20. w=10 reads Flds(10) and Flds(12); w=13 reads Flds(13) and
        ' Flds(15); w=16 reads Flds(16) and Flds(18); w=19 exits because its last field, 21, is past 20.
        For w = iaCol(0) To iFlds Step iRowsToDo
            ' Stops before a group whose fields would run past the end of Flds.
            If w + iRowsToDo - 1 > UBound(Flds) Then
                Exit For ' can't get there from here
            End If
            ccCol = "" 'groups combined column for all multi item amounts
            iAmtCol = "" 'itterating amount column for each group line items
            ifromPos = "" ' quantities position
            ifromCol = "" ' quantities column
            idebugUom = ""

            iColNo = iaCol(0) + iRowCntr
            ' In the example above, if slot 11 names column 16, the loop stops at iColNo 16 after
            ' two groups.
            If ixExtraItemsFirstCol > 0 Then
                If iColNo >= ixExtraItemsFirstCol Then
                    Exit For
                End If
            End If

            ccCol = Flds(iColNo)
            ' A group with an empty description adds no line, but iRowCntr still advances to the
            ' next group.
            If ccCol <> "" Then
                iColNo = iaCol(2)
                If iColNo > 0 Then
                    iAmtCol = Flds(iColNo + iRowCntr)
                End If
                iColNo = iaCol(3)
                If iColNo > 0 Then
                    ifromCol = Flds(iColNo + iRowCntr)  'quantity
                End If
                iColNo = iaCol(1)
                If iColNo > 0 Then
                    ifromPos = Flds(iColNo + iRowCntr)  ' it would only be amount if there were no qty + rate
                End If
                iColNo = iaCol(4)
                If iColNo > 0 Then
                    idebugUom = Flds(iColNo + iRowCntr)  'quantity UOM
                End If

                ' Each field is taken at its slot's column offset by iRowCntr. A False return
                ' stops the remaining groups, keeps InvoiceLineAddSub's pOutReason and leaves the
                ' result False.
                If InvoiceLineAddSub("", "", "", ccCol, iAmtCol,
                                      ifromCol, "", ifromPos, "",
                                      "", "", "", False,
                                      idebugUom, "", "", "", pOutReason) = False Then
                    GoTo L1
                End If

            Else
                iColNo = iColNo
            End If
            iRowCntr = iRowCntr + iRowsToDo

            ' bStop is checked after each group so a cancel takes effect between invoice lines.
            ' retB is set to 2 on that exit.
            If bStop Then
                bStopIgnore = False
                frmMain.lblMsg.Text = "User cancelled (DEI0000173) "
                DoExtraItems = False
                retB = 2
                pOutReason = frmMain.lblMsg.Text
                GoTo L1
            End If
        Next
        ' Covers loop exits through Exit For. Only a pass with no cancel returns True.
        If bStop Then
            bStopIgnore = False
            frmMain.lblMsg.Text = "User cancelled (DEI0000173A) "
            DoExtraItems = False
            retB = 2
            pOutReason = frmMain.lblMsg.Text
        Else
            DoExtraItems = True
        End If
' Common exit: every path logs the result and the reason.
L1:
        fnDebug("Do Extra Items Exit " & CStr(DoExtraItems) & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Exit Function
L2:
        Ern = Err.Number : Erd = Err.Description : Msg = "Do Extra Items Err=" & CStr(Ern) & " " & Erd
        ' On error 70 the user is asked; No (7) calls CloseEnd, and otherwise Resume retries the
        ' failing statement.
        If Ern = 70 Then 'Permission denied.....resume will try again.
            retB = MsgBox("A file is locked by another process. Please release the file then hit Yes or No to Terminate", MsgBoxStyle.YesNo)
            If retB = 7 Then 'no - terminate
                CloseEnd()
            End If
            Resume
        End If
        ' In testing, Stop breaks into the debugger and Resume retries the statement.
        If MyTesting Then
            Stop
            Resume
        End If
        ' Otherwise the error is reported and execution resumes at L1, returning whatever result
        ' has been set so far.
        DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume L1
    End Function

End Class
