Option Explicit On
Option Strict Off
Imports System.IO
Imports Microsoft.Office.Interop
Imports MiscSupport
Imports Newtonsoft.Json

Partial Module CommonM

    '----------------------------------------------------------------------------
    '                           Debug routines
    '----------------------------------------------------------------------------

    ''' <summary>
    ''' Light trace to the debugger output with a time stamp; writes no log file (fnDebug does that).
    ''' </summary>
    Public Sub Dbg(ByVal pMsg As String)
        System.Diagnostics.Debug.WriteLine(Format(Now, "HH:mm:ss.fff") & " " & pMsg)
    End Sub
    Public Function fnDebug(ByRef pID As String, Optional pLevel As Short = 5,
                   Optional pJustData As Boolean = False,
                   Optional pOpen As Boolean = True, Optional pClose As Boolean = True,
                   Optional pMayBeOpened As Boolean = False, Optional pReset As Boolean = False,
                   Optional pForceNewSuffix As Boolean = False, Optional pMaxRecsPerFile As Integer = 3000000) As Boolean
        '========================================================================================
        '   be aware that  this can be a try catch in here around any code
        'if called from the catch in your program, and the application is not running yet
        'then get this error "An unhandled exception of type 'System.InvalidOperationException'
        'occurred in system.windows.form.dll" use break mode to see exactly what type
        'and it is happening in the catch of the startup function
        'if there is an onerror without a goto 0 anywhere in your app, then the stopon
        'errors will not work, will exist in exit function etc, and will always go to the
        'catch code-
        '========================================================================================
        ' returns 0 if supressed, 1 if written, 101-Error first time, 102-error retrying
        '-----------------------------------------------------------------------------------------
        Static DataCache As String = ""
        ' Holds the Timer reading (seconds since midnight) from the previous call. It stays 0
        ' until the first call finishes, and the elapsed column and the gap marker both depend on
        ' it.
        Static TraceTimer As Double
        ' Tracks whether file number 111 is currently open by this routine.
        Static DebugOpen As Boolean
        ' Set while a line is being written, so a call made from inside a failing write returns
        ' False instead of recursing.
        Static InDebug As Boolean
        ' Once set after retries run out, every call returns False. Only a call with pReset = True
        ' clears it.
        Static TurnOff As Boolean
        ' Sequence number in the file name. It goes up by one each time the log rolls to a new
        ' file.
        Static SFileNo As Integer
        ' Built once per run as "_" plus a date-time string and then reused, so rolled files keep
        ' the same suffix. It stays empty under MyTesting.
        Static SuffixToUse As String
        Static FirstDebugWritten As Boolean
        ' Counts lines written since the last roll. It is compared with pMaxRecsPerFile.
        Static DebugCntWritten As Integer
        Dim ElapsedInTraceTimer As Double
        Dim s As String
        Dim X As Integer
        Dim Y As Integer
        Dim Z As Integer
        Dim x1 As String
        Dim Y1 As String
        Dim SaveMsg As String
        Dim ElapsedT As Double
        Dim LocalID As String
        Dim SAVESUFFIX As String
        ' This local starts at 0 on each call. Retries counted here come from Resume inside this
        ' one call, which is why the wait grows with each retry.
        Dim DebugRetryCnt As Short 'count of retries in case user has the file open


        '-----------------------------------------------------------------------------------
        '  on first call, close the file to flush anything we missed
        ' the TurnOff stops exact recursion - usually caused by ondegubfail failing.
        '
        Dim AFive As String = ""


        X = 0
        Y = 0
        Z = 0
        '------------------------------------------------------------------------
        If pReset Then TurnOff = False


        s = pID
        ' Checked before On Error is set, so a turned-off log costs nothing and cannot raise
        ' errors.
        If TurnOff Then Return False 'just in case ondebugfail failed
        If InDebug Then Return False 'block recursion
        On Error GoTo ErrorHandler
        ModName = pID : 'just in case we get an error, needs to be set now
        ' Level filtering happens before InDebug is set, so an early return leaves nothing to
        ' undo.
        If pLevel > DebugLevel Then Return False

        ElapsedT = Microsoft.VisualBasic.DateAndTime.Timer()
        ElapsedInTraceTimer = ElapsedT - TraceTimer
        ' The first call shows 0000.00. Later calls show the seconds since the previous call; for
        ' example, a previous call at 100.5 and now 103.25 gives 0002.75000.
        If TraceTimer = 0 Then
            Y1 = "0000.00"
        Else
            Y1 = Format$(ElapsedT - TraceTimer, "0000.00000")
        End If 'add time marker since last debug call
        InDebug = True
        ' Closing handle 111 and ignoring any error puts the file into a known closed state before
        ' the open logic below.
        If pMayBeOpened Then
            On Error Resume Next 'in case we reset to true in the middle of writing
            FileClose(111) : DebugOpen = False 'saves an error maybe
            On Error GoTo ErrorHandler
        End If

        LocalID = Format$(Microsoft.VisualBasic.DateAndTime.Now, FormatDateTimeyyyy) & " " & Y1 & "-" &
                  pID &
                  " whereat=" & WhereAT &
                  "//" & SkipSPLs &
                  "//" & bAnyTransErrs &
                  " Store Ndx=" & ThisStoreNdx &
                  x1 & " row=" & InCntWorkingOn &
                  " Skip Order=" & SkipOrder &
                  " ItemXNdx=" & ThisItemNdx


        ' On the first call of a run there is no name yet. With SFileNo 0 the name becomes
        ' Debug_<datetime>_0.Log in DebugPath, and the header line is written first.
        If Not DebugOpen Then
            'firsttime this job make a new filename and open it
            If TheDebugFFN = "" Then
                If Not MyTesting Then
                    If SuffixToUse = "" Then
                        SuffixToUse = "_" & GetDateTimeString()
                    End If
                End If
                If DebugPath <> "" Then
                    TheDebugFN = "Debug" & SuffixToUse & "_" & SFileNo & ".Log"
                    TheDebugFFN = DebugPath & TheDebugFN
                    FileOpen(111, TheDebugFFN, OpenMode.Output) ' Open file. (can create dbs also)
                    PrintLine(111, Format$(Microsoft.VisualBasic.DateAndTime.Now, FormatDateTimeyyyy) & " MeterBillingMgr Debug Log Version " & AppVer & " " & My.Application.Info.AssemblyName & " " & My.Application.Info.DirectoryPath & vbTab & "Testing=" & MyTesting & vbTab & "PP=" & ProdPath) ' write record.
                    FirstDebugWritten = True
                    DebugOpen = True 'succeeded on open and should never continue to try even if error
                Else
                    ' With no DebugPath nothing can be opened. The line is kept in DataCache and
                    ' control skips to GoOneKnockOut, so it is written by the first later call
                    ' that manages to open the file.
                    DataCache = DataCache + LocalID & NL 'save it to see what's wrong and data won't be written this run
                    GoTo GoOneKnockOut
                End If
            End If

        End If

        ' The file has a name but is closed, so it is reopened for Append. With pOpen = False,
        ' errors from this open are ignored.
        If Not DebugOpen Then 'try to open it
            If Not pOpen Then
                On Error Resume Next
            End If
            FileOpen(111, TheDebugFFN, OpenMode.Append) ' Try to open the file again.
            If pOpen Then
                On Error GoTo ErrorHandler
            End If
            DebugOpen = True
        Else
            ' When the file is already marked open and pOpen is True, it is opened again. A "file
            ' already open" error is ignored so the write goes on to the existing handle.
            If pOpen Then
                On Error Resume Next 'just in case it's opened by other gp running at same time
                FileOpen(111, TheDebugFFN, OpenMode.Append) ' Try to open the file again.
                DebugOpen = True
                On Error GoTo ErrorHandler
            Else 'already opened from previous call
                X = X
            End If
        End If

        On Error GoTo ErrorHandler
        ' Lines cached while the file could not be opened are written first, preceded by the
        ' header if this run has not written one yet.
        If DataCache <> "" Then
            If Not FirstDebugWritten Then
                PrintLine(111, Format$(Microsoft.VisualBasic.DateAndTime.Now, FormatDateTimeyyyy) & " MeterBillingMgr Debug Log Version " & AppVer & " " & My.Application.Info.AssemblyName & " " & My.Application.Info.DirectoryPath & vbTab & "Testing=" & MyTesting & vbTab & "PP=" & ProdPath) ' write record.
                FirstDebugWritten = True
            End If
            PrintLine(111, DataCache) ' first write what we have been saving away
            DebugCntWritten = DebugCntWritten + 1
            DataCache = ""
        End If
        ' With pJustData, pID is written as it stands, without the timestamp prefix and the gap
        ' marker, and the routine goes straight to the close step.
        If pJustData Then
            PrintLine(111, pID) 'just write the data
            DebugCntWritten = DebugCntWritten + 1
            GoTo ShortHop
        End If


        s = ""
        If DebugRetryCnt > 0 Then s = s & " ---DebugRetryCnt=" & DebugRetryCnt
        If pReset Then s = s & "---DEBUGRESET---"

        PrintLine(111, LocalID & s)
        DebugCntWritten = DebugCntWritten + 1

        If MainComplete Then 'from maindebugger-
            If SAVESUFFIX = "" Then
                X = X
            End If
            ' stuff we did within the debug
        End If


        ' A row of arrows marks a pause of more than 5 seconds since the previous call, but only
        ' after the first call.
        If ElapsedInTraceTimer > 5 And TraceTimer > 0 Then
            PrintLine(111, ">>>>>>>>>>>>>>>>>>>||||||||||<<<<<<<<<<<<<<<<<<<<<<<") 'alert for gap in time 
            DebugCntWritten = DebugCntWritten + 1
        End If


' By default the file is closed after every line, so the log on disk stays complete even if the
' program dies.
ShortHop: If pClose Then
            AFive = "Closing "
            Dim ChangeNum As Boolean = False
            ' The log rolls once more than pMaxRecsPerFile lines (3,000,000 by default) have been
            ' written. For example, SFileNo goes from 0 to 1, the name is cleared, and the next
            ' call opens Debug<suffix>_1.Log.
            If DebugCntWritten > pMaxRecsPerFile And Not pJustData And pClose = True Then ChangeNum = True
            If pForceNewSuffix Then 'someone died and we need to start a new log
                ChangeNum = True
            End If
            If ChangeNum Then
                SFileNo = SFileNo + 1
                PrintLine(111, Format$(Microsoft.VisualBasic.DateAndTime.Now, FormatDateTimeyyyy) & " " & Y1 & "- Switching Debug log to Suffix=" & SFileNo)
                DebugCntWritten = 0 'reset
                DebugOpen = False
                TheDebugFN = ""
                TheDebugFFN = ""
            End If
            FileClose(111) : DebugOpen = False
        Else
            ' With pClose False the handle stays open. A following call with pOpen False writes to
            ' it without reopening.
            X = X 'leaves the file open, this is here to set breakpoints on
        End If

GoOneKnockOut: InDebug = False : 'allow recursion again
' The timer is updated on every path that returns True, including the cached no-path case. The
' next call's elapsed time is measured from here.
GetOut: TraceTimer = ElapsedT
        Return True
' Errors from any statement between On Error GoTo and here land at this label.
ErrorHandler: Ern = Err.Number : Erd = Err.Description

        DebugRetryCnt += 1
        Msg = "Fndebug Err=" & Ern & " " & Erd & " File#=" & 111 & " name=" & TheDebugFFN
        ' Only for companies whose name starts with "Testing", a Yes/No box appears, and No ends
        ' the program through CloseEnd.
        If Left(QBCompanyName, 7) = "Testing" Then
            retB = MsgBox("FindMeTesting " & Msg, vbYesNo)
            If retB = 7 Then CloseEnd() 'appends a last record and ends program
        End If


        Dim maxDebugRetry As Integer = 30
        Dim debugWaitSecs As Integer = 3
        If maxDebugRetry > 30 Then maxDebugRetry = 30
        If debugWaitSecs > 10 Then debugWaitSecs = 10
        If debugWaitSecs < 0 Then debugWaitSecs = 1
        'allow only up to 30 tries
        If Ern = 56 Or Ern = 55 Or
      InStr(Erd, "File already open") > 0 Then
            'this file is already opened-very rare
            PrintLine(111, Today & " " & TimeOfDay & " " & Y1 & "-**********Debug already opened***************** whereat=" & WhereAT & "//" & SkipSPLs & "//" & bAnyTransErrs & " Store Ndx=" & ThisStoreNdx & x1)
            Resume Next
        End If

        If Ern = 76 Then 'as happens when someone is deb=ugging the dbs
            If DebugPath <> "" Then
            End If
        End If


        ' For error 75 the routine sleeps debugWaitSecs*1000*DebugRetryCnt milliseconds (3 s, then
        ' 6 s, then 9 s) and then repeats the failed statement, while DebugRetryCnt is below 30.
        If Ern = 75 Then
            If DebugRetryCnt < maxDebugRetry Then
                Msg = "Debug File is locked " & Msg
                SaveMsg = frmMain.lblMsg.Text : frmMain.lblMsg.Text = "Debug file locked - sleep " & DebugRetryCnt & " seconds then will retry" : frmMain.lblMsg.Refresh()
                'wait and retry
                Sleep(debugWaitSecs * 1000 * DebugRetryCnt)
                frmMain.lblMsg.Text = SaveMsg : frmMain.lblMsg.Refresh()
                Resume
            End If
        End If

        ' Reached for any other error, or once the error 75 retries are used up.
        Msg = Msg & vbCrLf & vbCrLf & "Debug log tracing turned off"
        InDebug = False
        If MyTesting Then Stop
        ' The failed line and its message are cached, so the next successful call writes them into
        ' the log.
        DataCache = DataCache + LocalID & "===" & Msg & NL : 'save it to see what's wrong
        ' Tracing stays on until DebugRetryCnt reaches maxDebugRetry. At that point TurnOff blocks
        ' all later calls and the message is shown.
        If DebugRetryCnt < maxDebugRetry Then
        Else 'gotta turn it off-tried long enough
            TurnOff = True
            MyMsgBox(Msg, 16, "", Nothing, "", 0, "", Nothing)
        End If

        Return False


    End Function
    ''' <summary>
    ''' Returns the company's license level. The level comes from the MyCustAR entry whose text is
    ''' contained in pCust, ignoring case, and is read from MyCustLevelAR at the same index. Returns
    ''' -9999 when no entry matches and -3 when nothing sets a level.
    ''' </summary>
    Public Function CustomerSetup(ByRef pCust As String, Optional ByRef pReportErr As Boolean = False, Optional ByRef pOutReason As String = "") As Short 'called in beginning of mybp and pagent
        ' Returns PayAsYouGo as 7  is complete, 3=Development, 1 =Trial, <0 as error code for not set up or out of compliance
        ' NOTE: Must do differently in other app-
        Dim t As Short
        Dim u As Short
        Dim s As String
        Dim X As String
        Dim Version As Short = -3

        pOutReason = ""
        Dim s1 As String
        Try
            s1 = "CSUP Entered " & pCust : Call fnDebug(s1)
            ' This is set before any check, so even a failed lookup leaves thisPV at 3 in
            ' development.
            If DoingForIntuitBol Then thisPV = 3 ' development

            ' The sample company skips the license list entirely and returns 7, or 3 in
            ' development.
            If IsSampleCompany Then
                pvTrial = False
                thisPV = 7
                If DoingForIntuitBol Then thisPV = 3 ' development
                Version = thisPV

                s1 = "CSUP, IsSample " & 7 : Call fnDebug(s1)

                GoTo GetOut
            End If

            ' Under MyTesting the lookup is skipped and control falls into Gotcust with t still 0,
            ' so MyCustLevelAR(0) is read first.
            If MyTesting Then
            Else


                X = UCase(pCust)


                ' Empty entries are skipped and the first match wins. For example, the entry
                ' "water" matches pCust "Smith Water District" because InStr finds "WATER" in the
                ' uppercased name.
                u = UBound(MyCustAR) 'if the pdts are wrong, handle that on input- use inStr to get name
                For t = 0 To u
                    If MyCustAR(t) <> "" Then
                        s = UCase(MyCustAR(t)) 'allow any case
                        If InStr(X, s) > 0 Then
                            GoTo GotCust
                        End If
                    End If
                Next
                ' If no entry matches, the program is closed with a message unless pReportErr is
                ' True, in which case -9999 is returned to the caller.
                Version = -9999 : If Not pReportErr Then CloseWmsg("MeterBillingMgr is not licensed for " & pCust)
                GoTo GetOut
            End If
Gotcust:    s1 = "CSUP G C " : Call fnDebug(s1)
            ' Val returns 0 for a level string with no leading number.
            Version = Val(MyCustLevelAR(t)) 'this is 1 to 10 for pdt versions or 7 for aspayasyousig
            thisPV = Version
            pvTrial = False : MyDate = ""
            pvTrial = False
            ' Companies named with "Test Utility" or "Test TownShip" override the licensed level
            ' with 9 (3 in development) and set pvTestDemoCompany.
            If InStr(UCase(QBCompanyName), UCase("Test Utility")) > 0 Then ' also in 3 spots in cmdChangeCompnay click - careful if changing
                thisPV = 9 : pvTrial = False : MyDate = "" : If DoingForIntuitBol Then thisPV = 3 ' development
                Version = thisPV
                pvTestDemoCompany = True
            ElseIf InStr(UCase(QBCompanyName), UCase("Test TownShip")) > 0 Then ' also in 3 spots in cmdChangeCompnay click - careful if changing
                thisPV = 9 : pvTrial = False : MyDate = "" : If DoingForIntuitBol Then thisPV = 3 ' development
                pvTestDemoCompany = True
                Version = thisPV
            End If

            ' This changes only the returned Version; thisPV keeps the value set above.
            If MyTesting Then
                MyDate = "" : pvTrial = False
                Version = 3
            End If


        Catch ex As Exception
            ' Any exception builds pOutReason, adding the inner message and, under MyTesting, the
            ' stack trace, and then closes through CloseWmsg. Version keeps whatever it had
            ' reached, -3 if nothing was set yet.
            Ern = Err.Number : Erd = ex.Message
            pOutReason = "Customer Set up Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            Dim sSt As String = Right(ex.StackTrace, 20)
            If MyTesting Then
                If Not ex.StackTrace Is Nothing Then
                    pOutReason = pOutReason & " " & ex.StackTrace.ToString
                End If
            End If
                If MyTesting Then Stop 'trap these for testing before releasing
                'only put up inreason if false return
                CloseWmsg(pOutReason)

        End Try

' Every path, including the catch, logs the result here before returning Version.
GetOut:
        s1 = "CSUP Exit " & Version & " " & pOutReason & " trial=" & pvTrial
        Call fnDebug(s1)
        Return Version

    End Function
    ''' <summary>
    ''' Writes a last debug line, calls qbCommon.CloseAll, and then End stops the process, so the
    ''' Return that follows does not run.
    ''' </summary>
    Public Function CloseEnd() As Boolean 'closes and terminates app
        ' clearing some big variables like inventory to release memory for future runs
        If Not MyTesting Then On Error Resume Next
      

        Dim s1 As String = "Close End Entered " : Call fnDebug(s1)
        qbCommon.CloseAll()

        End 'exit instead
        Return True
    End Function
    ''' <summary>
    ''' pCol is ByRef so that a Nothing collection is replaced by a new one the caller then holds.
    ''' An existing collection is emptied in place.
    ''' </summary>
    Public Sub CollectionClear(ByRef pCol As Collection)
        If pCol Is Nothing Then
            pCol = New Collection
        Else
            pCol.Clear()
        End If
    End Sub
    Public Sub WriteIni()
        ' When the program is closing, save user options
        '   and the UPC, UNSPSC.lastMDBVTUsed to the Windows Registry.
        '   It would be better to use and INI file or a structure outside Windows, like SQL

        SaveSettings()
    End Sub
    ''' <summary>
    ''' Saves each window's settings in a fixed order through SaveSettingsDoIt, setting iniChanged
    ''' to True before each one. An exception stops the remaining forms and is reported through
    ''' DoErrorsNoReturn with a Yes/No prompt.
    ''' </summary>
    Public Sub SaveSettings(Optional ByRef pForm As System.Windows.Forms.Form = Nothing)
        ' This is in the 6/2017 version but interoduced in the 11/2018 one
        ''   Save user options

        Dim Msg As String = ""
        Dim s1 As String
        Dim p1 As String
        Dim X As Object
        Try


            ' Main Form
            iniChanged = True
            ' The main form is saved first and is the only one passed True as the second argument.
            SaveSettingsDoIt(frmMain, True)


            ''Following code is from the import form


            iniChanged = True : SaveSettingsDoIt(frmSpecialBilling)


            If thisPV >= 9 And frmSettings.chkMoreTypes.Checked Then
            End If
         
            iniChanged = True : SaveSettingsDoIt(frmSettings)

            iniChanged = True : SaveSettingsDoIt(frmInternal)

            iniChanged = True : SaveSettingsDoIt(frmCustomFlds)

            iniChanged = True : SaveSettingsDoIt(frmCustomerClose)

            iniChanged = True : SaveSettingsDoIt(frmReadings)

            iniChanged = True : SaveSettingsDoIt(frmSettingsBase)

            iniChanged = True : SaveSettingsDoIt(frmHTTPSettings)

            iniChanged = True : SaveSettingsDoIt(frmQBFiles)

            ' frmMeterProbes is the only form given False, True as extra arguments.
            iniChanged = True : SaveSettingsDoIt(frmMeterProbes, False, True)

        Catch ex As Exception
            Ern = Err.Number : Erd = ex.Message
            Msg = "Save Settings Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then Msg = Msg & " " & ex.InnerException.Message
            Dim sSt As String = Right(ex.StackTrace, 20)
            If MyTesting Then Stop 'trap these for testing before releasing
            s1 = "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & Msg
            p1 = MsgYesNo
            Call DoErrorsNoReturn(Msg, s1, p1, vbYesNo, 7)


        End Try
        ' This label is set even when the catch above ran.
        frmMain.lblMsg.Text = "Settings Saved"
        Try
            ' Closing file number 59 is wrapped in its own Try, so an error from it is swallowed
            ' and does not escape SaveSettings.
            FileClose(59) ' this is the existing workbook passed by lastyear to this year
        Catch ex As Exception
            X = X
        End Try
    End Sub

End Module
