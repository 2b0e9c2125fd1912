Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VBNetUnique

''' <summary>
''' Settings form holding one row of controls per company file: an active flag, a company file
''' label, a company name label, an IIF folder label, a company code and a file pattern. Each row is
''' addressed by its position in the parallel lists below.
''' </summary>
Friend Class frmQBFiles
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The three sentinel texts match the designer's initial label texts. Code detects them only by
    ''' a leading "-", so any name or path typed with a leading dash is treated as never set.
    ''' </summary>
    Private Const NeverOpenedCon As String = "---- Never Opened ----- Company Name"
    Private Const NeverSetCon As String = "---- Never Set ----- Company File Name"
    Private Const NeverSetIIFCon As String = "---- Never Set ----- Folder for IIF files"
    ''' <summary>
    ''' Holds the company name labels' starting fore colour as an OLE integer, so Logical_load can
    ''' undo the red that cmdClose_Click paints on incomplete rows.
    ''' </summary>
    Dim OrigForeColor As Object
    ''' <summary>
    ''' Guards the one-time setup (control lists, handlers, ReadIni), so reopening the form neither
    ''' rebuilds the lists nor attaches the double-click handlers a second time.
    ''' </summary>
    Dim iniRead As Boolean
    ''' <summary>
    ''' The seven lists are parallel: item i of each belongs to the same screen row. cmdClose_Click
    ''' walks them with one shared counter, so they must be built in the same order.
    ''' </summary>
    Public txtQBCode As List(Of TextBox)
    Public txtQBPatternCode As List(Of TextBox)
    Public lblQBFile As List(Of Label)
    Public lblQBCompanyName As List(Of Label)
    Public lblQBIIFDir As List(Of Label)
    Public chkfilQBName As List(Of CheckBox)
    Public chkfilQBNameAct As List(Of CheckBox)

    ''' <summary>
    ''' Runs after the lists are filled. Each handler finds its row later through GetIndex on the
    ''' sender rather than through a captured index.
    ''' </summary>
    Private Sub AddHandlers()
        For Each J As Label In lblQBFile
            LBLCtl = J
            AddHandler LBLCtl.DoubleClick, AddressOf lblQBFile_DoubleClick
        Next
        For Each J As Label In lblQBIIFDir
            LBLCtl = J
            AddHandler LBLCtl.DoubleClick, AddressOf lblQBIIFdir_DoubleClick
        Next
        For Each J As Label In lblQBCompanyName
            LBLCtl = J
            AddHandler LBLCtl.DoubleClick, AddressOf lblQBCompanyName_DoubleClick
        Next
    End Sub

    Private Sub PopulateListOFs()
        ' Clamps the form to the primary screen before the control lists are built.
        If Me.Width > Screen.PrimaryScreen.Bounds.Width Then
            Me.Width = Screen.PrimaryScreen.Bounds.Width
        End If
        If Me.Height > Screen.PrimaryScreen.Bounds.Height Then
            Me.Height = Screen.PrimaryScreen.Bounds.Height
        End If

        ' Each list is built from its _0 control, so a row's controls share the same index across
        ' all lists.
        MakeCtlArray(_chkfilQBNameAct_0, chkfilQBNameAct, 10, Me, False)
        MakeCtlArray(_chkfilQBName_0, chkfilQBName, 10, Me, False)
        MakeCtlArray(_lblQBFile_0, lblQBFile, 10, Me, False)
        MakeCtlArray(_lblQBIIFdir_0, lblQBIIFDir, 10, Me, False)
        MakeCtlArray(_lblQBCompanyName_0, lblQBCompanyName, 10, Me, False)
        MakeCtlArray(_txtQBCode_0, txtQBCode, 10, Me, False)
        MakeCtlArray(_txtQBPatternCode_0, txtQBPatternCode, 10, Me, False)
        AddHandlers()
    End Sub

    ''' <summary>
    ''' Validates, then saves and hides. A row fails when its company name is not a sentinel, it is
    ''' active, and the IIF folder or file text is empty, unless the file text is still a sentinel.
    ''' Example: name "Acme", active, folder "", file "C:\Co\A.qbw" turns red and is listed.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Dim I As Short
        Dim idx As Short
        Dim act As Short
        Dim lbl As String
        Dim FN As String
        Dim PF As String
        I = 0
        Msg = ""
        For Each J As Label In lblQBCompanyName
            LBLCtl = J
            lblIndex = GetIndex(LBLCtl, "")
            ' CheckState.Checked is 1, so act = 1 means the row is active.
            act = chkfilQBNameAct(I).CheckState
            idx = I
            PF = lblQBIIFDir(idx).Text
            FN = lblQBFile(idx).Text
            lbl = LBLCtl.Text
            'If it starts with "-", then user may have been told not to set it
            If VB.Left(lbl, 1) <> "-" And act = 1 And (PF = "" Or FN = "") Then
                If VB.Left(FN, 1) <> "-" Then
                    LBLCtl.ForeColor = System.Drawing.Color.Red
                    Msg = Msg & LBLCtl.Text & vbCrLf
                End If
            End If
            I = I + 1
        Next
        ' Any failed row stops the close before anything is saved, and the form stays open for
        ' correction.
        If Msg <> "" Then
            Msg = "The following were not completed (QB File and/or IIF Folder)" & vbCrLf & vbCrLf & Msg
            MsgBox(Msg)
            Exit Sub
        End If

        iniChanged = True
        SaveSettings(Nothing)
        Me.Hide()
        Exit Sub
    End Sub

    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
        ' Yes ends the program through CloseEnd without saving. No leaves the form as it is.
        retB = MsgBox("Are your sure you want to terminate not saving the settings", MsgBoxStyle.YesNo)
        If retB = DialogResult.No Then
            Exit Sub
        End If
        CloseEnd()
    End Sub

    Private Sub cmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        ' Hiding keeps the edited controls in memory. A later save from this form still writes
        ' them, because Logical_load does not reread the ini once iniRead is set.
        Me.Hide()
        Exit Sub
    End Sub

    Private Sub cmdSaveSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveSettings.Click
        ' Saves without cmdClose_Click's completeness check and keeps the form open.
        iniChanged = True
        SaveSettings(Nothing)
        lblMsg.Text = "Settings Saved"
    End Sub

    Private Sub lblQBCompanyName_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = GetIndex(eventSender, "")
        Dim ans As String
        ' A sentinel label is replaced in the prompt by the current QBCompanyName. An empty
        ' answer, which Cancel also returns, leaves the label unchanged.
        If VB.Left(lblQBCompanyName(Index).Text, 1) = "-" Then
            ans = InputBox("Enter Company Names exactly as it is in the Company Info Display", "", QBCompanyName, -1, -1)
        Else
            ans = InputBox("Enter Company Names exactly as it is in the Company Info Display", "", lblQBCompanyName(Index).Text, -1, -1)
        End If

        If ans = "" Then Exit Sub
        lblQBCompanyName(Index).Text = ans
    End Sub

    Private Sub lblQBIIFdir_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = GetIndex(eventSender, "")
        Dim Pth As String
        Dim Fn As String
        ' The browse starts in the label's current folder, or in CommonM.Pth when the label is
        ' empty.
        Pth = lblQBIIFDir(Index).Text
        If Pth = "" Then
            Pth = CommonM.Pth
        End If
        Fn = "*.iif"

        Dim OutPth As String
        Dim origFtr As String
        Dim multi As Boolean
        Dim sel() As String = Nothing
        Dim replyCnt As Int16
        Dim pSetup As Boolean
        Dim Deflt As String
        Dim ub As Int16

        origFtr = "All IIF files (*.IIF)|*.IIF|All files (*.*)|*.*"
        replyCnt = 1
        multi = True
        Deflt = ""

        If DoBrowse(Pth, Fn, OutPth, origFtr, replyCnt, sel, True, Deflt) = False Then
            Exit Sub
        End If
        ' Drops the file name and keeps its folder. Example: "C:\Data\Imp\b.iif" splits to four
        ' parts, the last is blanked, and the join gives "C:\Data\Imp\".
        sAR = Split(OutPth, "\")
        ub = UBound(sAR)
        If ub > 0 Then sAR(ub) = ""
        Pth = Join(sAR, "\")
        If VB.Right(Pth, 1) <> "\" Then Pth = Pth & "\"
        lblQBIIFDir(Index).Text = Pth
    End Sub

    Private Sub lblQBFile_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = GetIndex(eventSender, "")
        Dim x As Boolean
        Dim ub As Int16
        Dim pth As String
        Dim Outpth As String
        Dim OutFN As String
        Dim Fn As String
        ' Disabled while the dialogs run, so a second double-click cannot re-enter. It is
        ' re-enabled at the end.
        lblQBFile(Index).Enabled = False
        Outpth = lblQBFile(Index).Text
        If Outpth <> "" Then
            sAR = Split(Outpth, "\")
            ub = UBound(sAR)
            If ub > 0 Then sAR(ub) = ""
            pth = Join(sAR, "\")
            If VB.Right(pth, 1) <> "\" Then pth = pth & "\"
        Else
            pth = CommonM.Pth
        End If
        ' On cancel SetQBFile leaves Outpth holding the old label text and OutFN empty, so the
        ' next line restores the label unchanged.
        SetQBFile(Index, pth, "", Outpth, OutFN)
        Fn = Fn
        lblQBFile(Index).Text = Outpth & OutFN
        x = False
        retB = MsgBox("Open this connection?" & vbCrLf & lblQBFile(Index).Text, MsgBoxStyle.YesNo)
        If retB = DialogResult.Yes Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Closes existing connections before QBOpenV3 opens the chosen file.
            CloseAll()
            Outpth = lblQBFile(Index).Text
            If QBOpenV3(Outpth, "", True, False, "", False, True, "") = True Then
                thisPV = API_QuickBooks
                ' The row's company name label is filled from QBCompanyName only when both the
                ' open and the authorization check succeed.
                If Not FormMain.SetUpAndDOAntiPiracy("", True, "") Then
                    lblMsg.Text = "Not Authorized "
                    MsgBox(lblMsg.Text & thisPV)
                Else
                    lblQBCompanyName(Index).Text = QBCompanyName
                    lblMsg.Text = AccntAp & " file opened " & Outpth
                    FormMain.SetUpCaption()
                End If
            End If
        End If
        If (FormMain.chkUnattendedEnabled.Checked) Then
            retB = MsgBox("Make this the default unattended company file?", MsgBoxStyle.YesNo)
            If retB = DialogResult.Yes Then
                sAR = Split(lblQBFile(Index).Text, "\")
                ub = UBound(sAR)
                Outpth = sAR(ub)
                If ub > 0 Then sAR(ub) = ""
                OutFN = Join(sAR, "\")
                If VB.Right(OutFN, 1) <> "\" Then OutFN = OutFN & "\"
                ' Path and file name give the file the unattended open uses.
                FormMain.txtQBFFn.Text = If(ub > 0, OutFN, "") & Outpth
            End If
        End If
        ' Yes saves the settings, starts a fresh copy of this program's exe from its own folder,
        ' and ends the current instance.
        retB = MsgBox("Use of this new file requires a restart, restart now?", MsgBoxStyle.YesNo)
        If retB = DialogResult.Yes Then
            iniChanged = True
            SaveSettings(Nothing)
            Shell(SlashAdd(My.Application.Info.DirectoryPath) & My.Application.Info.AssemblyName & ".exe")
            CloseEnd()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        lblQBFile(Index).Enabled = True
        Exit Sub
    End Sub

    Public Function SetQBFiles() As Boolean
        Return True
    End Function

    Private Function SetQBFile(ByRef index As Short, ByRef pPath As String, ByRef pFn As String, ByRef pOutPath As String, ByRef pOutFn As String) As Boolean
        On Error GoTo SetQBFileErr
        With FormMain.CDOpen
            If FormMain.DoOpen(pFn, pPath, "All QBW files (*.qbw)|*.qbw|All files (*.*)|*.*", ".qbw", 1) = True Then
                Dim FullFn As String
                Dim len1 As Short
                Dim I As Short
                FullFn = .FileName
                len1 = Len(FullFn)
                For I = len1 To 1 Step -1
                    If Mid(FullFn, I, 1) = "\" Then Exit For
                Next
                pOutPath = VB.Left(FullFn, I)
                pOutFn = VB.Mid(FullFn, I + 1)
                If VB.Right(pOutPath, 1) <> "\" Then pOutPath = pOutPath & "\"
                SetQBFile = True
            End If
        End With
        Exit Function
SetQBFileErr:
        Ern = Err.Number
        Erd = Err.Description

        Msg = "Set QB File err=" & Ern & " " & Erd & ", Rec#=" & InCnt
        ' For these two error numbers the request is logged and execution resumes at the next
        ' statement. Other errors go to DoErrorsNoReturnStd, and the function returns False.
        If Ern = &H8004030B Or Ern = 438 Then
            fnDebug("Do Auto Stax Not supported " & qbCommon.RequestMsgSet.ToXMLString(), 5, False, True, True, False, False, False, 3000000)
            If MyTesting Then Stop
            Resume Next
        End If
        If MyTesting Then Stop : Resume
        DoErrorsNoReturnStd(Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1)
    End Function

    Private Sub frmQBFiles_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lblCopyRight.Text = My.Application.Info.Copyright
        lblMsg.Text = ""
        If Not MyTesting Then
            ' Outside testing, tab pages are removed through RemoveTabPages.
            RemoveTabPages(SSTab1, False, False)
        End If

        If Not iniRead Then
            CreateCtlCollection(Me, -3, "")
            Call PopulateListOFs()
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
        End If
        ' Captures the colour that Logical_load restores to every company name label.
        OrigForeColor = System.Drawing.ColorTranslator.ToOle(lblQBCompanyName(0).ForeColor)
        Logical_load()
    End Sub

    ''' <summary>
    ''' Shared by Load and callers that reshow the form. It selects the first tab, repeats the
    ''' guarded setup, applies SetPVEnables, and clears the red marks left by a failed close.
    ''' </summary>
    Public Function Logical_load() As Object
        SSTab1.SelectedIndex = 0
        If Not iniRead Then
            CreateCtlCollection(Me, -3, "")
            Call PopulateListOFs()
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
        End If
        SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        For Each J As Label In lblQBCompanyName
            LBLCtl = J
            LBLCtl.ForeColor = System.Drawing.ColorTranslator.FromOle(CInt(OrigForeColor))
        Next
    End Function

    Private Sub frmQBFiles_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel is written back unchanged, so this handler never stops the form from closing.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtQBCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = GetIndex(eventSender, "")
        Dim pat As String
        ' Does nothing until MainComplete is set.
        If MainComplete = False Then Exit Sub
        With FormMain
            pat = .txtPattern.Text
            ' InStr on the lowercased pattern finds the token in any case, but Replace uses binary
            ' compare and swaps only the exact "%ccode%". Example: "??%ccode%*.iif" with code "AB"
            ' becomes "??AB*.iif". After that the token is gone, so later edits change nothing.
            Dim idx As Short = InStr(LCase(pat), "%ccode%")
            If idx > 0 Then
                pat = Replace(pat, "%ccode%", txtQBCode(Index).Text)
                .txtPattern.Text = pat
                .filXLS.Pattern = .txtPattern.Text
                .filXLS.Refresh()
            End If
        End With
        Exit Sub
    End Sub

    ''' <summary>
    ''' SetQBFile calls FormMain.DoOpen, not this method.
    ''' </summary>
    Public Function DoOpen(ByVal pFn As String, ByVal pFolder As String, ByVal pFilter As String, ByVal pFileExt As String, Optional ByVal pFilterIndex As Short = 1) As Boolean
        Dim reply As String
        Dim B As Boolean

        fnDebug("Do Open entered ", 5, False, True, True, False, False, False, 3000000)
        fnDebug("Do Open showopen returned OK " & reply & " " & B, 5, False, True, True, False, False, False, 3000000)
        Return B
    End Function

End Class
