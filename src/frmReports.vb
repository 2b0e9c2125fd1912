''' <summary>
''' Each Load hides tabs whose caption starts with "Tab " or "Internal" unless MyTesting is set,
''' then reads the ini settings into the controls once per instance. Logical_Form_Load performs the
''' same one-time read without the window being shown. Close and Quit both hide the form rather than
''' close it, so the instance and its iniRead flag survive for the next showing.
''' </summary>
Friend Class frmReports
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set after the first ReadIni by either load path, so a hidden and reshown form keeps the
    ''' user's current values instead of reloading them.
    ''' </summary>
    Dim iniRead As Boolean
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' Errors in the steps below are skipped, so the window still hides if saving fails.
        On Error Resume Next
        fnDebug("cmdClose_Click Entered ", 5)
        retB = MsgBox("Are your sure your want to save and close", MsgBoxStyle.YesNo)
        If retB = MsgBoxResult.No Then
            Exit Sub
        End If
        iniChanged = True
        SaveSettings()
        On Error Resume Next
        ' A value of -1 or below shows no message, while 0 shows "Trial Ends in 0 days".
        If iTrialDaysLeft > -1 Then
            MsgBox("Trial Ends in " & CStr(iTrialDaysLeft) & " days")
        End If
        Me.Hide()
    End Sub

    Private Sub cmdCreateReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreateReport.Click

    End Sub

    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
        fnDebug("frm Report cmdQuit_Click Entered ", 5, False, True, True, False, False, False, 3000000)
        Me.Hide()
    End Sub

    Private Sub frmReports_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim tabIdx As Short
        lblCopyright.Text = My.Application.Info.Copyright
        If Not MyTesting Then
            For tabIdx = 0 To SSTab1.TabPages.Count - 1
                ' For example, "Tab 1" and "Tab 2" match the four-character test.
                If Strings.Left(SSTab1.TabPages(tabIdx).Text, 4) = "Tab " Or Strings.Left(SSTab1.TabPages(tabIdx).Text, 8) = "Internal" Then SSTab1.TabPages(tabIdx).Visible = False
            Next
        End If
        If Not iniRead Then
            CreateCtlCollection(Me, -3, "")
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If
        ' This also runs on the first load, so SetPVEnables is called twice then.
        SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
    End Sub
    Public Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean

        pOutReason = ""

        If Not iniRead Then
            CreateCtlCollection(Me, -3, "")
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If
    End Function
End Class
