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

    ''' <summary>
    ''' Asks the accounting program for the custom transaction detail report from the start to the
    ''' end date and to display it (the columns ticked under Columns, else the report routine's
    ''' own); a range without transactions is told in a message.
    ''' </summary>
    Private Sub cmdCreateReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreateReport.Click
        Dim ColumnsAR() As Interop.QBFC16.ENIncludeColumn = Nothing
        Dim ReportRet As Interop.QBFC16.IReportRet
        Dim t As Integer
        Dim n As Integer
        Dim reason As String
        Try
            fnDebug("frm Report cmdCreateReport_Click Entered ", 5, False, True, True, False, False, False, 3000000)
            ' A ticked column names its include-column value without the prefix, e.g. "Amount" for icAmount.
            If lstOptsReports.CheckedItems.Count > 0 Then
                ReDim ColumnsAR(lstOptsReports.CheckedItems.Count - 1)
                For t = 0 To lstOptsReports.CheckedItems.Count - 1
                    ColumnsAR(t) = [Enum].Parse(GetType(Interop.QBFC16.ENIncludeColumn), "ic" & Replace(lstOptsReports.CheckedItems(t).ToString, " ", ""), True)
                Next
            End If
            lblMsg.Text = "Creating report" : lblMsg.Refresh()
            ' The type list and the columns go as Nothing when there are none: the routine's "" defaults are no arrays.
            If Not CustomDetailReportQuerySub("", "", "", "", dtpStartDate.Value.Date, dtpEndDate.Value.Date, "", "", "", "", Nothing, "", True, 0, True, ColumnsAR) Then
                lblMsg.Text = "Report not created"
                Exit Sub
            End If
            ReportRet = ResponseMsgSet.ResponseList.GetAt(0).Detail
            n = 0
            If Not ReportRet.ReportData Is Nothing Then
                For t = 0 To ReportRet.ReportData.ORReportDataList.Count - 1
                    If Not ReportRet.ReportData.ORReportDataList.GetAt(t).DataRow Is Nothing Then n = n + 1
                Next
            End If
            If n = 0 Then
                lblMsg.Text = "No transactions from " & dtpStartDate.Text & " to " & dtpEndDate.Text
                MsgBox(lblMsg.Text, MsgBoxStyle.Information, "MeterBillingMgr")
            Else
                lblMsg.Text = "Report shown in " & AccntAp & ": " & n & " transaction lines"
            End If
        Catch ex As Exception
            reason = "Create Report Err=" & Err.Number & " " & ex.Message
            lblMsg.Text = reason
            DoErrorsNoReturn(reason, "Critical" & vbTab & vbTab & reason)
        End Try
    End Sub

    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
        fnDebug("frm Report cmdQuit_Click Entered ", 5, False, True, True, False, False, False, 3000000)
        Me.Hide()
    End Sub

    Private Sub frmReports_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim tabIdx As Short
        lblCopyright.Text = My.Application.Info.Copyright
        If Not MyTesting Then
            For tabIdx = SSTab1.TabPages.Count - 1 To 0 Step -1
                ' For example, "Tab 1" and "Tab 2" match the four-character test.
                If Strings.Left(SSTab1.TabPages(tabIdx).Text, 4) = "Tab " Or Strings.Left(SSTab1.TabPages(tabIdx).Text, 8) = "Internal" Then SSTab1.TabPages.RemoveAt(tabIdx)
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
        Logical_Form_Load = True
    End Function
End Class
