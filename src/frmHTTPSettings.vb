''' <summary>
''' Edits and runs a web download of an import file: a base address, an optional user and password,
''' an output folder and file name, and a date range. Logical_Form_Load reads the stored control
''' values once and picks a tab. The Download button passes the trimmed field values to
''' HTTPDoDownload, which works out the target file path, puts the date texts in place of the
''' %fromdate% and %todate% keywords and calls WebCommon.GetWebFile. Closing is cancelled and the
''' form only hidden, so one instance and its field values live across showings. Date pickers and
''' text boxes copy into each other: picker changes go to the text, and valid typed text goes back
''' into the picker.
''' </summary>
Public Class frmHTTPSettings
    ''' <summary>
    ''' Set after the first ReadIni and never cleared here, so later Logical_Form_Load calls keep
    ''' whatever is on screen instead of rereading stored values.
    ''' </summary>
    Public iniRead As Boolean
    ''' <summary>
    ''' Replace is a literal, case-sensitive match, so "%FromDate%" in the address would stay
    ''' unreplaced.
    ''' </summary>
    Const KWFromDate As String = "%fromdate%"
    Const KWToDate As String = "%todate%"
    Private Sub frmHTTPSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ctl As Control
        Dim i As Integer
        Dim nT As String = ""
        Dim nTemp As String = ""


        lblMsg.Text = ""
        lblCopyRight.Text = My.Application.Info.Copyright.ToString


        SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")


        ' Outside testing, tabs whose captions start with "Tab ", "Internal", "TabPage" or "Not
        ' Used" are removed; with the designer captions this drops TabPage3, TabPage4 and
        ' Internal, leaving General and Settings.
        If MyTesting = False Then
            For Each CommonM.TABPage In ssTab1.TabPages
                nT = CommonM.TABPage.Text
                If Microsoft.VisualBasic.Left$(nT, 4) = "Tab " _
                Or Microsoft.VisualBasic.Left$(nT, 8) = "Internal" _
                Or Microsoft.VisualBasic.Left$(nT, 7) = "TabPage" _
                Or Microsoft.VisualBasic.Left$(nT, 8) = "Not Used" Then
                    ssTab1.TabPages.Remove(CommonM.TABPage)
                End If
            Next CommonM.TABPage
        End If


    End Sub
    ''' <summary>
    ''' Returns True on success; on an error it returns False, with the message in pOutReason.
    ''' </summary>
    Public Function Logical_Form_Load(Optional ByVal pTab As Short = 0, Optional ByRef pOutReason As String = "") As Boolean
        Dim iColumn As Integer
        Dim TargetCol As String = 0
        '*************************************
        On Error GoTo ErrorHandler
        '*************************************
        '[Logical_Form_Load]


        If iniRead = False Then
            ' Runs before ReadIni, in this order, and only on the first call for this instance.
            CreateCtlCollection(Me)
            ReadIni(Me)
            iniRead = True

        End If

        ' With General and Settings left, pTab 0 or 1 selects a tab; any other value keeps the
        ' current selection.
        If pTab > -1 And pTab < ssTab1.TabCount Then ssTab1.SelectTab(pTab)



        Logical_Form_Load = True

TheExit:
        Exit Function
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "frm HTTP Settings LFL Err=" & Ern & " " & Erd

        ' In testing, Stop breaks into the debugger and Resume retries the failing statement.
        If MyTesting Then Stop : Resume  'Can Resume here Fall thru to MsgBox 

        ' Outside testing, the message is handed back and reported, then control leaves through
        ' TheExit with the result still False.
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg)
        Resume TheExit
    End Function


    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Dim xName As String = ""
        Dim iNext As Integer
        Dim sarCnt As Integer
        Dim tmpV As String = ""
        Dim IIFHdr As String = ""
        Dim RealIIFHdr As String = ""
        Dim pURL As String = ""
        Dim reason As String = ""


        Stop

        Dim ar(0) As String
        ar(0) = ""
        txtHTTPOutFn.PasswordChar = Nothing


    End Sub
    Private Sub chkShowPW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowPW.CheckedChanged
        If sender.Checked = True Then
            ' Nothing shows plain text; "*" restores the mask set in the designer.
            txtHTTPPw.PasswordChar = Nothing
        Else
            txtHTTPPw.PasswordChar = "*"c
        End If
        Exit Sub
    End Sub
    Private Sub lblWorkingFolder_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWorkingFolder.DoubleClick
        'http://support.microsoft.com/kb/810680
        'doesnt present correct at 125% (Large Fonts in Display Properties)
        Dim sTmp As String

        On Error Resume Next
        ' ProdPath is wrapped in quotes so a folder with spaces stays one argument; any launch
        ' failure is ignored by On Error Resume Next.
        sTmp = WinDir & "\Explorer.exe /e, """ & ProdPath & """"
        retB = Shell(sTmp, vbNormalFocus, False)

        Exit Sub

    End Sub

    Private Sub cmdDownloadAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownloadAll.Click
        Dim iNext As Integer
        Dim reason As String = ""
        ' The trimmed text is written back, so both the request and any later save see it without
        ' surrounding spaces.
        txtBaseURL.Text = Trim(txtBaseURL.Text)
        If txtBaseURL.Text = "" Then
            MsgBox("Base URL is blank ")
            Exit Sub
        End If
        ' lblMsg.Text goes in as the ByRef reason, so any reason text shows in the label; on
        ' success it is then replaced by the success message.
        If HTTPDoDownload(txtBaseURL.Text, txtHTTPOutPath.Text, txtHTTPOutFn.Text, txtHTTPUser.Text, txtHTTPPw.Text, lblMsg.Text) = True Then
            lblMsg.Text = "HTTP Downloads successful "
        Else

            iNext = iNext
        End If
        Exit Sub
    End Sub
    Public Function HTTPDoDownload(ByVal pURL As String,
                            ByVal pPathOut As String,
                            ByVal pFn As String,
                            Optional pUser As String = "",
                            Optional pPW As String = "",
                            Optional ByRef pOutReason As String = "") As Boolean
        Dim n As Integer
        Dim zi As Integer
        Dim tmpV As String = ""

        Dim sUser As String = ""
        Dim sPw As String = ""
        Dim Reason As String = ""

        'we store locally encoded - now decode
        sPw = Trim(pPW)
        sUser = Trim(pUser)

        On Error GoTo HTTPDoDownload_ERH

        pURL = Trim(pURL)
        If pURL = "" Then
            pOutReason = "Blank URL "
            GoTo HTTPDoDownload_XIT
        End If


        ' The stored password is decoded only when not blank; a password without a user stops
        ' here, before decoding, and returns False.
        If sPw <> "" Then 'encoded
            If sUser = "" Then
                pOutReason = "User is Blank but Password is blank"
                GoTo HTTPDoDownload_XIT
            End If
            sPw = CommonM.DecodePSWD(sPw)
        End If

        ' Cleared first so an early exit leaves TheFFN blank rather than holding an earlier path.
        TheFFN = ""


        ' A blank output folder falls back to DataPath.
        If pPathOut = "" Then
            pPathOut = DataPath
        End If

        ' Example: address "srv/exports/Data.IIF?from=%fromdate%" is cut at "?" to
        ' "srv/exports/Data.IIF", split on "/", and the first part containing ".IIF" in any case,
        ' "Data.IIF", becomes the file name.
        If pFn = "" Then
            tmpV = pURL
            n = InStr(tmpV, "?")
            If n > 0 Then
                tmpV = Trim(Microsoft.VisualBasic.Left(tmpV, n - 1))
            End If


            sAR = Split(tmpV, "/")
            sarCnt = UBound(sAR)
            For n = 0 To sarCnt
                zi = InStr(UCase(sAR(n)), ".IIF")
                If zi > 0 Then
                    pFn = sAR(n)
                    Exit For
                End If
            Next
        End If

        ' No given name and no ".IIF" part in the address ends the call with "No file Name" and a
        ' False result.
        If pFn = "" Then
            pOutReason = "No file Name"
            GoTo HTTPDoDownload_XIT
        End If

        TheFFN = SlashAdd(pPathOut) & pFn
        'replace Key Words before rcv download
        pURL = Replace(pURL, KWFromDate, txtFromDate.Text)
        ' The keywords are replaced only after the file name is taken from the address, so date
        ' text never becomes part of the file name.
        pURL = Replace(pURL, KWToDate, txtToDate.Text)

        ' The async choice comes from chkHTTPAsync; any reason from GetWebFile comes back in
        ' pOutReason.
        If WebCommon.GetWebFile(pURL, TheFFN, sUser, sPw, chkHTTPAsync.Checked, True, False, "", pOutReason) = False Then
            GoTo HTTPDoDownload_XIT
        Else
            n = n
        End If

        HTTPDoDownload = True
HTTPDoDownload_XIT:
        ' Every exit, early or not, logs the result and reason through fnDebug.
        Reason = "HTTP Do Download All Exit " & HTTPDoDownload & " " & pOutReason
        fnDebug(Reason, CommonM.DBLt.Info)

        Exit Function


HTTPDoDownload_ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "HTTP Do Download All Err=" & Ern & " " & Erd

        If MyTesting Then Stop : Resume  'Can Resume here Fall thru to MsgBox 


        If Ern = 70 Or Ern = 55 Then 'Permission denied File Locked 
            'Or type mismatch Empty is the likely problem
            Msg = "File is locked by another process - Please release the file then hit OK, or No to Terminate, Cancel to abort"
            ' The user's answer comes back in retB; Yes retries the failing statement, anything
            ' else falls through to the general error message.
            DoErrorsNoReturnCancelStop(Msg, "ERROR" & vbTab & Msg)
            If retB = vbYes Then Resume
        End If

        Msg = "An Internal program has occurred " & vbCrLf & vbCrLf & Msg
        pOutReason = Msg
        DoErrorsNoReturnStdCancel(Msg, "ERROR")
        ' Control goes to the exit label with the result still False.
        Resume HTTPDoDownload_XIT

    End Function


    Private Sub cmdReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReturn.Click
        'Your changes will not be saed but you can save using the Save button
        If pvTrial = True Then
            fnDebug("cmd return Trial ends in " & iTrialDaysLeft & " days", DBLt.Info, False, True, True, False, False, False, 3000000)
            MsgBox("Trial ends in " & iTrialDaysLeft & " days")
        End If
        ' Unsaved edits stay in the hidden instance's controls and show again the next time it is
        ' shown.
        Me.Hide()
        Exit Sub
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        If pvTrial = True Then
            fnDebug("cmd Close Trial ends in " & iTrialDaysLeft & " days", DBLt.Info, False, True, True, False, False, False, 3000000)
            MsgBox("Trial ends in " & iTrialDaysLeft & " days")
        End If
        'you have opted to save everything 
        iniChanged = True
        ' iniChanged is set just before, the same order as in cmdSaveSettings_Click.
        Call SaveSettings(Nothing)
        Me.Hide()
        Exit Sub
    End Sub
    Private Sub frmSettings_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        On Error Resume Next
        Me.Hide()
    End Sub
    Private Sub frmSettings_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' Cancelling the close keeps the instance alive; it is only hidden, so its fields and
        ' iniRead survive.
        eventArgs.Cancel = True
        Me.Hide()
    End Sub

    Private Sub dtpHTTPSourceSelectionFromDateLast_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpHTTPSourceSelectionFromDateLast.ValueChanged
        ' The picker's Format is Short, so its CustomFormat is not applied and the text box gets
        ' the Windows short date, which is then put into the address.
        txtFromDate.Text = dtpHTTPSourceSelectionFromDateLast.Text
    End Sub
    Private Sub dtpHTTPSourceSelectionToDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpHTTPSourceSelectionToDate.ValueChanged
        txtToDate.Text = dtpHTTPSourceSelectionToDate.Text
    End Sub
    Private Sub cmdSaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveSettings.Click
        iniChanged = True
        Call SaveSettings(Nothing)
        lblMsg.Text = "Settings have been saved "
    End Sub

    Private Sub txtFromDate_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFromDate.Validated
        If txtToDate.Text = "" Then Exit Sub

        If MainComplete = False Then
            'revalidate ToDt
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Blank is accepted, and nothing is checked until MainComplete. An invalid date cancels the
    ''' focus change. A valid one goes into the picker, whose ValueChanged writes its short date
    ''' back, so the typed text is reformatted.
    ''' </summary>
    Private Sub txtFromDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFromDate.Validating
        Dim tmp As String = ""
        txtFromDate.Text = Trim(txtFromDate.Text)
        If txtFromDate.Text = "" Then Exit Sub
        If MainComplete = False Then Exit Sub
        If IsDate(txtFromDate.Text) = False Then
            MsgBox("Invalid date format ")
            e.Cancel = True
        Else
            dtpHTTPSourceSelectionFromDateLast.Value = txtFromDate.Text
        End If
        tmp = dtpHTTPSourceSelectionFromDateLast.Text


    End Sub
    ''' <summary>
    ''' Follows the same steps as the from-date check, using the to-date picker.
    ''' </summary>
    Private Sub txtToDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtToDate.Validating
        txtToDate.Text = Trim(txtToDate.Text)
        If txtToDate.Text = "" Then Exit Sub
        If MainComplete = False Then Exit Sub
        If IsDate(txtToDate.Text) = False Then
            MsgBox("Invalid date format ")
            e.Cancel = True
        Else
            dtpHTTPSourceSelectionToDate.Value = txtToDate.Text
        End If

    End Sub

    Private Sub lblWorkingFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblWorkingFolder.Click

    End Sub
End Class
