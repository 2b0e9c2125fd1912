Module WebCommon
    ''' <summary>
    ''' Path checked by client_DownloadFileCompleted after an asynchronous download. GetWebFile does
    ''' not assign it, so callers must set it to the target file before the download finishes.
    ''' </summary>
    Public FileBegingDownloaded As String
    ''' <summary>
    ''' Text appended to the progress bar tooltip by client_DownloadProgressChanged. It is only read
    ''' in this module.
    ''' </summary>
    Public HTTPURLRinUse As String
    ''' <summary>
    ''' Downloads pURL to the local file pFFn, backing up any existing file first, and returns True
    ''' unless an early exit is taken; pOutReason carries the failure text. With pAsync the call
    ''' returns as soon as the request starts, so True then only means the download began, and the
    ''' real outcome comes through the WebClient event handlers below.
    ''' </summary>
    Public Function GetWebFile(pURL As String, pFFn As String, Optional pUser As String = "", Optional pPW As String = "", Optional pAsync As Boolean = False, Optional pReportErr As Boolean = True, Optional ByRef pGetDownloadedData As Boolean = False, Optional ByRef pOutDownloadedData As String = "", Optional ByRef pOutReason As String = "") As Boolean
        ''https://docs.microsoft.com/en-us/dotnet/visual-basic/developing-apps/programming/computer-resources/how-to-download-files-asynchronously
        Dim Ndx As Integer = 0
        Dim BKFFn As String = ""
        Dim ExtFrFFn As String = ""
        Dim myURI As Uri
        Dim myWebClient As Net.WebClient = Nothing
        ' Cleared before the Try so every exit path, including failures, leaves no data from an
        ' earlier call.
        pOutDownloadedData = ""

        Try
            pOutReason = ""
            retB = 0
            ' Refresh repaints the label at once, since a synchronous download blocks the UI
            ' thread and the text would otherwise not appear until it ends.
            FormMain.lblMsg.Text = "Downloading " & pURL
            FormMain.lblMsg.Refresh()
            ' Only absolute URLs pass. A relative one such as files/rates.csv fails here, and the
            ' function returns False with a Bad URL reason.
            If Not Uri.TryCreate(pURL, UriKind.Absolute, myURI) Then
                pOutReason = "Bad URL " & pURL
                ' INFO lines use three tabs, leaving the two middle columns empty where ERROR
                ' lines put InCntWorkingOn and TheName. With pReportErr False the text only goes
                ' to fnDebug.
                If pReportErr Then DoErrorsNoReturn(pOutReason, "INFO" & vbTab & vbTab & vbTab & pOutReason) Else fnDebug(pOutReason)
                GoTo L0
            End If

            ' Credentials are always attached, with an empty user name and password when none are
            ' passed.
            myWebClient = New Net.WebClient With {
                .Credentials = New Net.NetworkCredential(pUser, pPW)
            }
            ' An existing target is copied to pFFn plus .BAK and then deleted, for example
            ' C:\data\rates.csv to C:\data\rates.csv.BAK. After a synchronous download, the file's
            ' presence then shows that this download wrote it.
            If My.Computer.FileSystem.FileExists(pFFn) Then
                sAR = Split(pFFn, ".")
                If sAR.Length > 0 Then
                    ExtFrFFn = sAR(sAR.Length - 1)
                    ExtFrFFn = Join(sAR, ".")
                End If
                BKFFn = pFFn & ".BAK"
                ' The old backup is deleted first because CopyFile without overwrite throws when
                ' the destination exists.
                If My.Computer.FileSystem.FileExists(BKFFn) Then Kill(BKFFn)
                My.Computer.FileSystem.CopyFile(pFFn, BKFFn)
                Kill(pFFn)
            End If
            If pAsync Then
                ' A new WebClient is made on every call, so each handler pair is attached once to
                ' its own client.
                AddHandler myWebClient.DownloadProgressChanged, AddressOf client_DownloadProgressChanged
                AddHandler myWebClient.DownloadFileCompleted, AddressOf client_DownloadFileCompleted
                Try
                    ' This Catch only sees errors raised while starting the request. Failures
                    ' during the transfer arrive later in the completed event's Error property.
                    myWebClient.DownloadFileAsync(New Uri(pURL), pFFn)
                Catch ex As Exception
                    pOutReason = ex.Message
                    If pReportErr Then DoErrorsNoReturn(pOutReason, "INFO" & vbTab & vbTab & vbTab & pOutReason) Else fnDebug(pOutReason)
                    GoTo L0
                End Try
            Else
                Try
                    ' Blocks until the whole response is written to pFFn.
                    myWebClient.DownloadFile(New Uri(pURL), pFFn)
                Catch ehttp As Net.WebException
                    BKFFn = ehttp.Status
                    pOutReason = ehttp.Message
                    If pReportErr Then DoErrorsNoReturn(pOutReason, "INFO" & vbTab & vbTab & vbTab & pOutReason) Else fnDebug(pOutReason)
                    GoTo L0
                Catch ex As Exception
                    Ndx = Ndx
                    pOutReason = "Unknown Error "
                    If pReportErr Then DoErrorsNoReturn(pOutReason, "INFO" & vbTab & vbTab & vbTab & pOutReason) Else fnDebug(pOutReason)
                    GoTo L0
                End Try
                ' With pGetDownloadedData set, the whole file is read back as text into
                ' pOutDownloadedData. On the failed branch it stays empty.
                If My.Computer.FileSystem.FileExists(pFFn) Then
                    FormMain.lblMsg.Text = "Downloading " & pURL & " complete"
                    FormMain.lblMsg.Refresh()
                    If pGetDownloadedData Then pOutDownloadedData = My.Computer.FileSystem.ReadAllText(pFFn)
                Else
                    FormMain.lblMsg.Text = "Downloading " & pURL & " failed "
                    FormMain.lblMsg.Refresh()
                End If
                fnDebug(FormMain.lblMsg.Text)
            End If
        Catch ex As Exception
            ' The reason joins Err.Number, the message, any inner exception message and the stack
            ' trace, so it can be long.
            pOutReason = "Get Web File Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If ex.StackTrace IsNot Nothing Then
                pOutReason &= " " & ex.StackTrace.ToString
            End If
            ' When MyTesting is set, execution halts here in the debugger.
            If MyTesting Then Stop
            If pReportErr Then
                DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason)
            Else
                fnDebug(pOutReason)
            End If
            GoTo L0
        End Try
        ' Reached after normal completion only. Every GoTo L0, including the one from the outer
        ' Catch, skips this line, and the function then returns its default False.
        GetWebFile = True
L0:
        ' All exits pass through here and log the result, the reason and the reporting flag.
        If myWebClient IsNot Nothing AndAlso Not myWebClient.IsBusy Then myWebClient.Dispose()
        fnDebug("Get Web File Exit " & GetWebFile & " " & pOutReason & " Report Err=" & pReportErr)
        Exit Function
    End Function
    ''' <summary>
    ''' Follows the same backup, download and exit rules as GetWebFile, but cannot return the file
    ''' text. On the synchronous path the final complete or failed status is also sent to
    ''' DoErrorsNoReturn when pReportErr is True.
    ''' </summary>
    Public Function GetWebFile_2020_11_25(pURL As String, pFFn As String, Optional pUser As String = "", Optional pPW As String = "", Optional pAsync As Boolean = False, Optional pReportErr As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean
        ''https://docs.microsoft.com/en-us/dotnet/visual-basic/developing-apps/programming/computer-resources/how-to-download-files-asynchronously
        Dim Ndx As Integer = 0
        Dim BKFFn As String = ""
        Dim ExtFrFFn As String = ""
        Dim myURI As Uri
        Dim myWebClient As Net.WebClient = Nothing

        Try
            pOutReason = ""
            retB = 0
            FormMain.lblMsg.Text = "Downloading " & pURL
            FormMain.lblMsg.Refresh()
            If Not Uri.TryCreate(pURL, UriKind.Absolute, myURI) Then
                pOutReason = "Bad URL " & pURL
                If pReportErr Then DoErrorsNoReturn(pOutReason, "INFO" & vbTab & vbTab & vbTab & pOutReason) Else fnDebug(pOutReason)
                GoTo L0
            End If

            myWebClient = New Net.WebClient With {
                .Credentials = New Net.NetworkCredential(pUser, pPW)
            }
            If My.Computer.FileSystem.FileExists(pFFn) Then
                sAR = Split(pFFn, ".")
                If sAR.Length > 0 Then
                    ExtFrFFn = sAR(sAR.Length - 1)
                    ExtFrFFn = Join(sAR, ".")
                End If
                BKFFn = pFFn & ".BAK"
                If My.Computer.FileSystem.FileExists(BKFFn) Then Kill(BKFFn)
                My.Computer.FileSystem.CopyFile(pFFn, BKFFn)
                Kill(pFFn)
            End If
            If pAsync Then
                AddHandler myWebClient.DownloadProgressChanged, AddressOf client_DownloadProgressChanged
                AddHandler myWebClient.DownloadFileCompleted, AddressOf client_DownloadFileCompleted
                Try
                    myWebClient.DownloadFileAsync(New Uri(pURL), pFFn)
                Catch ex As Exception
                    pOutReason = ex.Message
                    If pReportErr Then DoErrorsNoReturn(pOutReason, "INFO" & vbTab & vbTab & vbTab & pOutReason) Else fnDebug(pOutReason)
                    GoTo L0
                End Try
            Else
                Try
                    myWebClient.DownloadFile(New Uri(pURL), pFFn)
                Catch ehttp As Net.WebException
                    BKFFn = ehttp.Status
                    pOutReason = ehttp.Message
                    If pReportErr Then DoErrorsNoReturn(pOutReason, "INFO" & vbTab & vbTab & vbTab & pOutReason) Else fnDebug(pOutReason)
                    GoTo L0
                Catch ex As Exception
                    Ndx = Ndx
                    pOutReason = "Unknown Error "
                    If pReportErr Then DoErrorsNoReturn(pOutReason, "INFO" & vbTab & vbTab & vbTab & pOutReason) Else fnDebug(pOutReason)
                    GoTo L0
                End Try
                If My.Computer.FileSystem.FileExists(pFFn) Then
                    FormMain.lblMsg.Text = "Downloading " & pURL & " complete"
                    FormMain.lblMsg.Refresh()
                Else
                    FormMain.lblMsg.Text = "Downloading " & pURL & " failed "
                    FormMain.lblMsg.Refresh()
                End If
                If pReportErr Then
                    DoErrorsNoReturn(FormMain.lblMsg.Text, "INFO" & vbTab & vbTab & vbTab & FormMain.lblMsg.Text)
                Else
                    fnDebug(FormMain.lblMsg.Text)
                End If
            End If
        Catch ex As Exception
            pOutReason = "Get Web File Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If ex.StackTrace IsNot Nothing Then
                pOutReason &= " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            If pReportErr Then
                DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason)
            Else
                fnDebug(pOutReason)
            End If
            GoTo L0
        End Try
        GetWebFile_2020_11_25 = True
L0:
        If myWebClient IsNot Nothing AndAlso Not myWebClient.IsBusy Then myWebClient.Dispose()
        fnDebug("Get Web File Exit " & GetWebFile_2020_11_25 & " " & pOutReason & " Report Err=" & pReportErr)
        Exit Function
    End Function
    ''' <summary>
    ''' Returns True only when pFFn exists, is not empty and contains no &lt;!DOCTYPE in any letter
    ''' case, which catches an HTML page saved in place of the expected data.
    ''' </summary>
    Private Function GoodFileDownload(pFFn As String, Optional pURL As String = "", Optional pRenameBadFile As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean
        Const BadDataReceived As String = "<!DOCTYPE"
        Dim Ndx As Integer = 0
        Dim DownloadedData As String = ""
        Dim NewFFn As String = ""
        Dim nFFn As String = ""

        On Error GoTo L1

        If My.Computer.FileSystem.FileExists(pFFn) Then
            DownloadedData = My.Computer.FileSystem.ReadAllText(pFFn)
            ' ToUpper makes the check case-insensitive, so a file starting with <!doctype html>
            ' also fails.
            If DownloadedData = "" OrElse DownloadedData.ToUpper.Contains(BadDataReceived) Then
                pOutReason = " failed - incorrect data received - web page "
                If pRenameBadFile Then
                    ' A non-empty bad file is copied, not moved, to DownloadResults.htm in the
                    ' same folder. C:\data\rates.csv splits into C:, data and rates.csv, UBound is
                    ' 2, the last part is blanked, and the join gives C:\data\ followed by the new
                    ' name. A path with no backslash uses DataPath instead.
                    If DownloadedData <> "" Then
                        NewFFn = "DownloadResults.htm"
                        sAR2 = Split(pFFn, "\")
                        sar2Cnt = UBound(sAR2)
                        If sar2Cnt > 0 Then
                            Ndx = sar2Cnt
                            sAR2(sar2Cnt) = ""
                            nFFn = Join(sAR2, "\")
                        Else
                            nFFn = DataPath
                        End If
                        nFFn &= NewFFn
                        ' Any earlier results page is deleted first, since CopyFile will not
                        ' overwrite it.
                        If My.Computer.FileSystem.FileExists(nFFn) Then Kill(nFFn)
                        My.Computer.FileSystem.CopyFile(pFFn, nFFn)
                        pOutReason &= " see " & nFFn
                    End If
                End If
            Else
                GoodFileDownload = True
            End If
        Else
            pOutReason = "Failed target file not found " & pFFn
        End If
L0:
        fnDebug("Good FIle Download Exit " & GoodFileDownload & " " & pOutReason)
        Exit Function
L1:
        ' With MyTesting set, Stop breaks and Resume retries the failing line. Otherwise the error
        ' is reported and Resume L0 returns False through the normal exit.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Good FIle Download Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg)
        Resume L0
    End Function
    ''' <summary>
    ''' Shows the percent done on the main label and fills the frmHTTPSettings progress bar with
    ''' byte counts.
    ''' </summary>
    Private Sub client_DownloadProgressChanged(eventSender As Object, e As Net.DownloadProgressChangedEventArgs)
        Dim Ndx As Integer = 0
        Ndx = Ndx
        D = CDbl(e.BytesReceived) / CDbl(e.TotalBytesToReceive)
        D2 = e.ProgressPercentage
        ' ProgressPercentage is a whole percent, so 45 becomes 0.45 and formats as 45.00%.
        FormMain.lblMsg.Text = "Downloading Progress " & Format((e.ProgressPercentage / 100), "00.00%")
        FormMain.lblMsg.Refresh()
        With frmHTTPSettings
            .ToolTip1.SetToolTip(.PB, Format((e.ProgressPercentage / 100), "00.00% complete url=") & HTTPURLRinUse)
            If e.TotalBytesToReceive >= 0 AndAlso e.TotalBytesToReceive <= Integer.MaxValue Then
                .PB.Maximum = e.TotalBytesToReceive
                .PB.Value = e.BytesReceived
            End If
            .PB.Refresh()
        End With
    End Sub
    ''' <summary>
    ''' e is typed Object, so Error is read late-bound. An error only goes to the status label,
    ''' while success shows a message box.
    ''' </summary>
    Private Sub client_DownloadFileCompleted(eventSender As Object, e As Object)
        Dim rptDLErrMsg As String = ""
        Dim Ndx As Integer = 0
        Ndx = Ndx
        On Error GoTo L1
        If e IsNot Nothing Then
            Ndx = Ndx
            If e.error IsNot Nothing Then
                FormMain.lblMsg.Text = e.Error.Message
                Ndx = Ndx
            Else
                MsgBox("Downloaded Complete " & eventSender.baseaddress)
            End If
        End If

        Ndx = Ndx
        ' GoodFileDownload runs after both outcomes. Its result and rptDLErrMsg stay local, so a
        ' bad page only shows up as the DownloadResults.htm copy and the debug log line.
        If GoodFileDownload(FileBegingDownloaded, , True, rptDLErrMsg) Then
        End If
L0:
        If TypeOf eventSender Is Net.WebClient Then DirectCast(eventSender, Net.WebClient).Dispose()
        Exit Sub
L1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "client_DownloadFileCompleted Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & Msg)
        Resume L0
    End Sub
End Module
