Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Diagnostics.Eventing.Reader
Imports System.IO
Imports System.Reflection
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.CompilerServices
Imports Microsoft.Win32
Imports Word = Microsoft.Office.Interop.Word
Imports word2 = Microsoft.Office.Interop.Word

Partial Module CommonM

    ''' <summary>
    ''' Returns True after all controls and menus are processed. It returns False when the form has
    ''' no collection, and also when the error handler reports an error and falls through to the
    ''' end.
    ''' </summary>
    Public Function SetPVEnables_2022_04_06(ByRef pForm As System.Windows.Forms.Form, Optional ByRef pTesting As String = "for testing", Optional ByRef pSetOff As Boolean = True, Optional ByRef pVisibleTesting As Boolean = False, Optional ByRef pVisibleInternal As Boolean = False, Optional ByRef pInternal As String = "internal use", Optional ByVal pToolTip As ToolTip = Nothing) As Boolean
        Dim myCnt As Integer
        Dim pThisPV As Short
        Dim LIdx As Short
        Dim RIdx As Short
        Dim bIdx As Short
        Dim eIdx As Short
        Dim EqIdx As Short
        '//////////////////////////////////////////
        On Error GoTo PgmExit
        Dim pToolTip2, tVarS, tParse As String
        Dim paramStr As Object
        Dim EnbV As Short
        Dim tvParms As Object
        Dim paramStrUCase As String
        Dim CollNdx As Short
        Dim myCollection As Collection
        Dim mnuAR, aMIArray As Object
        Dim aMIElement As ToolStripMenuItem
        '//////////////////////////////////////////
        fnDebug("Set PV Enables " & pForm.Name & ", thisPV=" & thisPV, 5, False, True, True, False, False, False, 3000000)
        '//////////////////////////////////////////
        WhereAT = "SetPVE,  Entry "
        If pForm.Name = "frmMain" Then
            LIdx = LIdx
        End If
        '//////////////////////////////////////////
        CollNdx = GetARCollNdxFromFormName(pForm.Name, "")
        ' GetARCollNdxFromFormName gives a 1-based index where 0 means not found, so the array
        ' slot is CollNdx - 1.
        If CollNdx = 0 Then
            Msg = "Set PV Enables Cannot find name in collection " & pForm.Name
            fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
            retB = 0
            Return False
        End If
        '//////////////////////////////////////////
        If CollNdx - 1 > UBound(CtlCollectionAR) Then
            Msg = "Set PV Enables Cannot Index > collection count " & pForm.Name
            fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
            retB = 0
            Return False
        End If
        '//////////////////////////////////////////
        myCollection = CtlCollectionAR(CollNdx - 1)
        For Each Ctl In CtlCollectionAR(CollNdx - 1)
            myCnt = myCnt + 1
            WhereAT = ("Set PVs myCnt=" & myCnt & " " & "CollNdx=" & CollNdx)
            '//////////////////////////////////////////
            Dim tTag, cName As String
            Dim cEnb, cVis As Boolean
            Dim tDefer As String
            tTag = ""
            tVarS = ""
            cName = ""
            ' Per-control values are reset so nothing carries over from the previous control. EnbV
            ' = -2 means no level matched.
            pThisPV = -34
            cVis = True
            cEnb = True
            paramStr = ""
            EnbV = -2
            tvParms = ""
            '//////////////////////////////////////////
            cEnb = Ctl.Enabled
            cName = Ctl.Name
            tVarS = Ctl.Tag
            cVis = Ctl.Visible
            If Ctl.Name = "optDupOrdErr" Then
                If pForm.Name = "frmMain" Then
                    LIdx = LIdx
                End If
            End If
            tTag = ""
            tParse = ""
            ' The upper-cased Tag is kept whole, and the text after its first backslash is kept
            ' separately as tTag.
            If Not Ctl.Tag Is Nothing Then
                tParse = UCase(Ctl.Tag)
                LIdx = InStr(tParse, "\")
                If LIdx > 0 Then
                    tTag = Trim(Mid(tParse, LIdx + 1))
                End If
            End If
            ' The tooltip text is appended, so a level, testing or internal marker in the tooltip
            ' works the same as one in the Tag.
            pToolTip2 = ""
            If pToolTip IsNot Nothing Then pToolTip2 = pToolTip.GetToolTip(Ctl).ToString
            tParse = tParse & pToolTip2 & tTag
            tTag = tParse
            '//////////////////////////////////////////
            On Error GoTo PgmExit
            '//////////////////////////////////////////
            If cName = frmMain.cmdTest.Name AndAlso pForm.Name = "frmMain" Then
                LIdx = LIdx
            End If
            '//////////////////////////////////////////
            If Len(tTag) = 0 Then
                ' An empty combined text still jumps to CntinueForNext, but the testing, internal
                ' and brace checks then find nothing to match.
                GoTo CntinueForNext
            End If
            '//////////////////////////////////////////
            If cName = "opts" Or cName = "chks" Or cName = "dtps" Or cName = "cmds" Or cName = "cbos" Or cName = "lbls" Then
                ' OPTS AND CHKS have grouping which makes this work
                GoTo CntinueForNext
            End If
            '//////////////////////////////////////////
            If cName = "chkAddItem" Then
                LIdx = LIdx
            End If
            '//////////////////////////////////////////
            WhereAT = ("SetPVE,  aaaaaaaa ")
            ' Parses "(level keyword)". For "(PRO EDITION)", "(" is at 1 and the first space is at
            ' 5, so RIdx becomes 6. No space follows, so EqIdx is the ")" at 13, and paramVal =
            ' Mid(6, 7) = "EDITION".
            LIdx = InStr(tTag, "(")
            If LIdx > 0 Then
                RIdx = InStr(LIdx + 1, tTag, " ")
                '//////////////////////////////////////////
                If RIdx = 0 Then GoTo CntinueForNext
                RIdx = RIdx + 1
                EqIdx = InStr(RIdx, tTag, " ")
                If EqIdx = 0 Then
                    EqIdx = InStr(RIdx, tTag, ")")
                End If
                Dim paramVal As String
                paramVal = ""
                If EqIdx - RIdx >= 0 Then
                    paramVal = UCase(Trim(Mid(tTag, RIdx, EqIdx - RIdx)))
                End If
                '//////////////////////////////////////////
                If paramVal <> "EDITION" And paramVal <> "VERSION" Then
                    ' Only EDITION or VERSION as the keyword makes the parenthesised text a level
                    ' tag.
                    GoTo CntinueForNext
                End If
                LIdx = LIdx
                '//////////////////////////////////////////
                paramStr = Trim(Mid(tTag, LIdx + 1, RIdx - LIdx - 1))
                '//////////////////////////////////////////
            Else
                ' Without "(", a "{word" marker is read instead. The word ends at the first space or
                ' "}", so "{DESKTOP}", "{DESKTOP} ..." and "{DESKTOP}tooltip" all give "DESKTOP".
                LIdx = InStr(tTag, "{")
                If LIdx > 0 Then
                    eIdx = InStr(LIdx + 1, tTag, " ")
                    bIdx = InStr(LIdx + 1, tTag, "}")
                    If bIdx > 0 And (eIdx = 0 Or bIdx < eIdx) Then eIdx = bIdx
                    If eIdx = 0 Then
                        eIdx = Len(tTag)
                    End If
                    tvParms = UCase(Trim(Mid(tTag, LIdx + 1, eIdx - LIdx - 1)))
                End If
            End If
            '//////////////////////////////////////////
            If Len(tTag) = 0 Then GoTo CntinueForNext
            '//////////////////////////////////////////
            paramStrUCase = UCase(paramStr)
            '//////////////////////////////////////////
            For LIdx = 0 To UBound(pvLevelsAR)
                tDefer = UCase(pvLevelsAR(LIdx))
                If Len(tDefer) > 0 Then
                    If Len(tTag) > 0 Then
                        If Len(paramStr) > 0 And UCase(paramStr) <> UCase(pvLevelsAR(1)) Then
                            If paramStrUCase = tDefer Then
                                EnbV = LIdx
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next
            '//////////////////////////////////////////
            WhereAT = ("SetPVE,  bbbbbbbbb ")
            ' Example: with thisPV = 1 and a tag matching index 2, EnbV = 2 > 1, so the control is
            ' disabled. A checkbox is unchecked only when pSetOff, but a radio button is always
            ' unchecked.
            If EnbV > thisPV And EnbV > -1 Then
                Ctl.Enabled = False
                If TypeOf Ctl Is CheckBox Then
                    CHK = Ctl
                    If pSetOff = True Then
                        CHK.Checked = False
                    End If
                ElseIf TypeOf Ctl Is RadioButton Then
                    OPT = Ctl
                    OPT.Checked = False
                End If
            End If
CntinueForNext:
            '//////////////////////////////////////////
            If Len(pTesting) > 0 Then
                If InStr(UCase(tTag), (UCase(pTesting))) > 0 Then
                    If MyTesting Then
                        Ctl.Enabled = True
                        Ctl.Visible = True
                    Else
                        Ctl.Enabled = False
                        Ctl.Visible = pVisibleTesting
                    End If
                Else
                End If
            End If
            '//////////////////////////////////////////
            If Len(pInternal) > 0 Then
                If InStr(UCase(tTag), (UCase(pInternal))) > 0 Then
                    If MyTesting Then
                        Ctl.Enabled = True
                        Ctl.Visible = True
                    Else
                        Ctl.Enabled = False
                        Ctl.Visible = pVisibleInternal
                    End If
                Else
                End If
            End If
            '//////////////////////////////////////////
            If Len(tvParms) > 0 Then
                ' A DESKTOP marker disables and unchecks the control when DoingQBOE is set and not
                ' testing, and the loop goes on with the next control.
                If tvParms = "DESKTOP" AndAlso DoingQBOE And Not MyTesting Then
                    Ctl.Enabled = False
                    If TypeOf Ctl Is RadioButton Then
                        OPT = Ctl
                        OPT.Checked = False
                    ElseIf TypeOf Ctl Is CheckBox Then
                        CHK = Ctl
                        CHK.Checked = False
                    Else
                    End If
                    Continue For
                End If
            End If
        Next
        '//////////////////////////////////////////
        mnuAR = Nothing
        aMIArray = Nothing
        aMIElement = Nothing
        ' Menu visibility is handled only for frmMain, using the same testing and internal markers
        ' matched lower-case against each item's ToolTipText.
        If pForm.Name <> frmMain.Name Then
        Else
            If frmMain.MainMenu1 Is Nothing Then
            Else
                For Each mnuAR In frmMain.MainMenu1.Items
                    tParse = mnuAR.Name
                    If mnuAR.ToolTipText IsNot Nothing Then
                        tParse = LCase(mnuAR.ToolTipText)
                        If InStr(tParse, LCase(pTesting)) > 0 OrElse InStr(tParse, LCase(pInternal)) > 0 Then
                            mnuAR.Visible = MyTesting
                        End If
                    End If
                    '//////////////////////////////////////////
                    If mnuAR.DropDownItems Is Nothing Then
                        LIdx = LIdx
                    Else
                        ' Dropdown items are read late-bound through an Object, so each one needs
                        ' Name, ToolTipText and Visible members.
                        For Each aMIArray In mnuAR.DropDownItems
                            pToolTip2 = aMIArray.Name
                            tParse = LCase(aMIArray.ToolTipText)
                            If InStr(tParse, LCase(pTesting)) > 0 OrElse InStr(tParse, LCase(pInternal)) > 0 Then
                                aMIArray.Visible = MyTesting
                            End If
                            LIdx = LIdx
                        Next
                    End If
                    '//////////////////////////////////////////
                Next
            End If
        End If
        '//////////////////////////////////////////
        fnDebug("Set PV Enables Exit " & pForm.Name & ", thisPV=" & thisPV, 5, False, True, True, False, False, False, 3000000)
        Return True
        '//////////////////////////////////////////
PgmExit:
        ' Error number and text go to the module fields, so callers can read them after the call.
        Ern = Err.Number
        Erd = Err.Description
        '//////////////////////////////////////////
        Msg = "Set PV Enables Err=" & Ern & " " & Erd
        ' In testing, execution stops in the debugger, and Resume then retries the failing
        ' statement.
        If MyTesting Then Stop : Resume
        '//////////////////////////////////////////
        If Erd.Contains( _
                "Unable to cast object of type 'System.Windows.Forms.ToolStripSeparator' " &
                "to type 'System.Windows.Forms.ToolStripMenuItem'.") Then
            Resume Next
        End If
        '//////////////////////////////////////////
        DoErrorsNoReturn(Msg, "INFO" & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        '//////////////////////////////////////////
        If MyTesting Then Stop : Resume

    End Function
    '//////////////////////////////////////////////

    Public Function GetDateTimeString(Optional ByRef pDate As Object = "", Optional ByRef pTime As Object = "") As Object
        Dim tPos, tRet, tDateStr As Object
        Dim tDate As Date = Today
        Dim tTime As Date = TimeOfDay
        If IsDate(pTime) Then tTime = CDate(pTime)
        ' pDate is used only if it is non-empty and parses as a date; otherwise today's date is
        ' kept.
        If CStr(pDate) <> "" And IsDate(pDate) Then tDate = CDate(pDate)
        tRet = Format(Year(tDate), "0000") & Format(Month(tDate), "00") & Format(DateAndTime.Day(tDate), "00")
        ' A Date with a non-zero time converts to text with a space before the time, so the space
        ' shows that pDate carried its own time.
        tDateStr = CStr(tDate)
        tPos = InStr(CStr(tDateStr), " ")
        ' With a space, the time comes from tDate itself. With no pDate, it comes from pTime if
        ' pTime parses, else the current time. A pDate with no time part gives only the
        ' eight-digit date.
        If tPos > 0 Then
            tRet = tRet & "_" & Format(Hour(tDate), "00") & Format(Minute(tDate), "00") & Format(Second(tDate), "00")
        ElseIf CStr(pDate) = "" Then
            tRet = tRet & "_" & Format(Hour(tTime), "00") & Format(Minute(tTime), "00") & Format(Second(tTime), "00")
        End If
        Return tRet
    End Function
    '//////////////////////////////////////////////

    Public Function DeleteOldFiles(Optional ByVal pPath As String = "", Optional ByVal pFn As String = "", Optional pDays As Short = 7, _
                      Optional ByVal pFFN As String = "", Optional ByVal pUnhide As Boolean = False, _
                        Optional ByVal pMaxErrs As Integer = 50, Optional ByVal pMaxConsecutiveErrs As Integer = 10, _
                        Optional ByRef pOutFiles2BDeleted As Integer = 0, Optional ByRef pOutFilesDeleted As Integer = 0, _
                        Optional ByRef pOutErrs As Integer = 0, Optional ByRef pOutConsecutiveErrs As Integer = 0, _
                        Optional ByRef pOutReason As String = "") As Boolean

        '//////////////////////////////////////////
        Dim Msg As String
        Dim i As Integer
        ' Output counters start at zero for every call, whatever the caller passed in.
        pOutFilesDeleted = 0
        pOutFiles2BDeleted = 0
        pOutErrs = 0
        pOutConsecutiveErrs = 0
        '//////////////////////////////////////////
        Msg = "Delete Old Files Entered " & pDays & ", " & pPath & ", " & (pFn) & " MaxErrs=" & pMaxErrs & _
                  " MaxConErrs=" & pMaxConsecutiveErrs
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
        '//////////////////////////////////////////
        If pDays > 998 Then
            DeleteOldFiles = True
            GoTo PgmExit
        End If
        If CInt(pDays) <= 0 Then
            DeleteOldFiles = True
            GoTo PgmExit
        End If
        ' Empty or missing paths return False, with pOutReason set.
        If pPath = "" Then
            pOutReason = "Path Empty"
            GoTo PgmExit
        End If
        '//////////////////////////////////////////
        pPath = SlashAdd(pPath)
        If Not System.IO.Directory.Exists(pPath) Then
            pOutReason = "Path not found " & pPath
            GoTo PgmExit
        End If

        Dim dirMain As New System.IO.DirectoryInfo(pPath)
        ' pFn is used as the GetFiles search pattern, for example "*.log"; only the top directory
        ' is searched.
        Dim filesMain() As System.IO.FileInfo = dirMain.GetFiles(pFn)

        Dim Num As Integer
        For Each foundFile As System.IO.FileInfo In filesMain
            ' Age counts whole calendar days between dates, so the time of day is ignored. With
            ' pDays = 7, a file last written seven days ago is deleted and one written six days
            ' ago is kept.
            Num = DateDiff(DateInterval.Day, foundFile.LastWriteTime.Date, Today)
            If Num >= pDays Then
                Msg = ("Deleting Old file " & foundFile.FullName & " Age in days=" & CStr(Num) & " date=" & foundFile.LastWriteTime.ToString("yyyy-MM-dd HH:mm:ss"))
                fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
                Try
                    foundFile.Delete()
                    pOutFilesDeleted = pOutFilesDeleted + 1
                    ' A successful delete resets the consecutive-error run, so only an unbroken
                    ' string of failures reaches pMaxConsecutiveErrs.
                    pOutConsecutiveErrs = 0
                Catch ex As Exception
                    Dim tstr As String
                    tstr = ("Unable to delete old file " & foundFile.FullName & Err.Number & " " & ex.Message)
                    If Not (ex.InnerException Is Nothing) Then
                        tstr = tstr & " " & ex.InnerException.Message
                    End If
                    pOutConsecutiveErrs = (pOutConsecutiveErrs + 1)
                    pOutErrs = pOutErrs + 1
                    fnDebug(tstr, 5, False, True, True, False, False, False, 3000000)
                    ' Stops when either the total failures or the consecutive run reaches its
                    ' limit. Example: with limits 50 and 10, ten failures in a row stop the loop.
                    ' The function then returns False, with the reason set.
                    If pOutErrs >= pMaxErrs OrElse pOutConsecutiveErrs >= pMaxConsecutiveErrs Then
                        pOutReason = "Max number of errors reached"
                        GoTo PgmExit
                    End If
                End Try
            End If
        Next
        ' Reached only when every matching file was tried without hitting an error limit.
        DeleteOldFiles = True
        '//////////////////////////////////////////
PgmExit:
        '//////////////////////////////////////////
        Msg = "Delete Old Files Exit " & DeleteOldFiles & " " & pDays & " Files to be deleted=" & pOutFiles2BDeleted & _
            " Files Deleted=" & pOutFilesDeleted & " MaxErrs=" & pOutErrs & " MaxConErrs=" & pOutConsecutiveErrs
        ' Logs the result and counters on every exit path, including the early returns.
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
        '//////////////////////////////////////////
    End Function
End Module
