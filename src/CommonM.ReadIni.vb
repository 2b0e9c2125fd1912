Option Strict Off
Option Explicit On
Imports DevDefined.OAuth.Framework
Imports Microsoft.VisualBasic.FileIO
Imports QBFC16Lib
Imports System.IO
Imports System.Math
Imports System.Net.Mail
Imports System.Web.HttpUtility
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.QueryFilter
Imports Newtonsoft.Json
Imports La = MiscSupport.Language
Imports Ls = MiscSupport.LogStream
Imports Sc = MiscSupport.SubClasses


Partial Module CommonM
    ''' <summary>
    ''' Restores one form's control values from the settings (ini) file and collects the lines that
    ''' no longer fit. The file is read once into the shared IniAR line cache, with iniNdx holding
    ''' the line count, after a legacy-file rename and an optional backup restore. Later calls reuse
    ''' that cache unless pNew is set. The second phase walks the cached lines and keeps those in
    ''' the form's [section] or outside any section. It splits each kept line into keyword, optional
    ''' [sub] or (n) subscript and value, matches the keyword against the Tag of every control in
    ''' the form's CtlCollectionAR entry, and assigns the value by control type. pOnlyKW limits the
    ''' pass to matching keywords, and three mismatch lists are shown at the end when pReportErr
    ''' allows.
    ''' </summary>
    Function ReadIni _
              (Optional ByRef pForm As Form = Nothing,
               Optional ByRef pReportErr As Boolean = True,
               Optional ByRef pReportIniValErr As Boolean = True,
               Optional ByRef pOnlyKW() As String = Nothing,
               Optional ByVal pNew As Boolean = False,
               Optional ByRef pStoreNdxINI As Short = -32,
               Optional ByRef pStoreNdxCTL As Short = -32,
               Optional ByRef pOutReason As String = "") As Boolean

        ' Counts the physical lines read, so IniAR(RecNdx - 1) holds line RecNdx; in the second
        ' phase it is reset to w + 1 so reports show 1-based line numbers.
        Dim RecNdx As Short
        Dim CtlFormName As String
        Dim HoldCtlFormName As String
        Dim SecurityCtlArrayNdxV2 As Object
        Dim ScreenFound As Boolean
        Dim NoItemReport As Boolean
        Dim CreateNew As Boolean = True
        Dim CtlNdx As Short = 0
        Dim KWNdx As Short = 0
        Dim CboCnt As Short = 0
        Dim LenKeyWord As Short = 0
        Dim HoldFileName As String = ""
        Dim TestFileWks As String = ""
        Dim IniSectionKW As String = ""
        Dim ItemText As String = ""
        Dim ArrayNameU As String = ""
        Dim KeyWordSubName As String
        Dim KeyWordArray As String
        Dim UKeyVal As String
        Dim CtlFound As Boolean
        Dim HoldFileNameTest As String = ""
        Dim KeyWordHold As String
        Dim KeyWordComment As String
        Dim CurForm As Form
        Dim CTLName As String = ""
        Dim CTLTag As String = ""     'control name
        Dim CTLText As String = ""
        Dim CTLIndex As Short
        Dim SearchFNOwn As String = ""
        Dim CtlArrayName As String = ""
        Dim NotValueFoundStr As String = ""
        Dim NotFoundStr As String = ""
        Dim KeyValHold As String = ""
        ' Counts the exact pOnlyKW entries still unmatched; -9, set below, means no keyword
        ' filter, and a negative value while a filter is present ends the scan early.
        Dim SecV2Ndx As Short = -3
        Dim NotFoundOtherStr As String = 0
        Dim Cctl As Control
        ' One counter shared by the checkbox, combo-box and keyword-not-found reports; entries are
        ' appended only while it is below 20, so those lists hold at most 19 entries between them.
        Dim RepErrCnt As Short = 0
        ' Static, so the answer to the backup-restore question outlives this call; -1 means not
        ' yet asked, and later calls reuse the first answer without prompting again.
        Static RetButton As MsgBoxResult = -1
        Dim CtlLoopNdx As Integer = 0
        Dim CtlColNdx As Integer = 0
        Dim CtlLastNdx As Integer = 0
        Dim CtlGrpPtr As Integer = 0
        Dim SearchFF As Short
        Dim w As Short
        Dim FormOverwrittenBy As String
        Dim FormNameSuffix As String
        Dim BVal As Boolean
        Dim SecV2CtlName As String
        Dim DontUpdate As Boolean
        Dim NupCtl As NumericUpDown
        Dim DirLst As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Dim KeyValLen As Short
        Dim DTP As DateTimePicker

        On Error GoTo Err_
        fnDebug("Read Ini Entered FFn=" & INIFFn, 5, False, True, True, False, False, False, 3000000)
        Cctl = Nothing
        CtlGrpPtr = 0
        NotFoundOtherStr = ""
        NotValueFoundStr = ""
        pOutReason = ""
        'open <program name>ini.txt first and rename if found
        If My.Computer.FileSystem.FileExists(ProdPath & "MeterBillingMgrini.txt") Then
            If My.Computer.FileSystem.FileExists(INIFFn) Then
                fnDebug("Read Ini both Ini and txt.ini found - renaming to " & INIFFn & ".BAK1", 5, False, True, True, False, False, False, 3000000)
                If My.Computer.FileSystem.FileExists(INIFFn & ".BAK1") Then
                    Kill(INIFFn & ".BAK1")
                End If
                ' My.Computer.FileSystem.RenameFile takes a bare new name rather than a path, so
                ' IniFN must be a file name only and the renamed file stays in its original
                ' folder.
                My.Computer.FileSystem.RenameFile(INIFFn, dravaLorMeterBillingM.IniFN & ".BAK1")
                My.Computer.FileSystem.RenameFile(ProdPath & "MeterBillingMgrini.txt", dravaLorMeterBillingM.IniFN)
                fnDebug("Read Ini.txt renamed to ini ", 5, False, True, True, False, False, False, 3000000)
            Else
                fnDebug("Read ini rename old ini to new " & dravaLorMeterBillingM.IniFN, 5, False, True, True, False, False, False, 3000000)
                My.Computer.FileSystem.RenameFile(ProdPath & "MeterBillingMgrini.txt", dravaLorMeterBillingM.IniFN)
                fnDebug("Read Ini.txt renamed to new ini ", 5, False, True, True, False, False, False, 3000000)
            End If
        End If
        ' The error handler uses TheFFN as the file name in its locked-file prompt.
        TheFFN = INIFFn
        If pForm IsNot Nothing AndAlso pForm.Name = "frmWebDownLoad" Then
            CtlNdx = CtlNdx
        End If

        ' SecurityCtlArrayNdxV2 refers to the same array object as pOnlyKW, so the ~ marks written
        ' during matching are visible to the caller afterwards. For example, {"txtA","chkB"}
        ' starts the counter at 2.
        SecV2Ndx = -9
        If Not IsNothing(pOnlyKW) Then
            SecV2Ndx = UBound(pOnlyKW) + 1
            SecurityCtlArrayNdxV2 = pOnlyKW
        End If

        On Error GoTo Err_

        If pForm IsNot Nothing Then
            CurForm = pForm
        Else
            CurForm = frmMain
        End If
        SearchFNOwn = CurForm.Name
        fnDebug("Read Ini form=" & SearchFNOwn, 5, False, True, True, False, False, False, 3000000)

        'find the form's position in the form array
        SearchFF = -9390
        KWNdx = 0
        For Each FRM In FormsAR
            If FRM IsNot Nothing Then
                If CurForm.Name = FRM.Name Then
                    SearchFF = KWNdx
                    Exit For
                End If
                KWNdx = KWNdx + 1
            End If
        Next
        If SearchFF < 0 Then
            retB = 0
            Return False
        End If
        ReDoIniSwt = False
        ' IniAR and iniNdx are module-level state, so a second call for another form skips the
        ' disk read and parses the cached lines again; pNew forces a fresh read into a new
        ' 500-slot array.
        If iniNdx = 0 Or pNew Then
            ReDim IniAR(500)    'pointer array to ini lines
            NotFoundStr = ""
        Else
            GoTo MakeupPhase
        End If

        'first section - read ini
ReadTheINI:
        'EMERGENCY restore. If the ini can not be found, the user is asked whether the backup file should be copied to the ini
        If Not My.Computer.FileSystem.FileExists(INIFFn) Then
            fnDebug("Read Ini not found FFn=" & INIFFn, 5, False, True, True, False, False, False, 3000000)
            ' The emergency backup is the ini path with "~" appended; without it, a missing ini
            ' simply returns False.
            HoldFileName = INIFFn & "~"
            If My.Computer.FileSystem.FileExists(HoldFileName) Then
                Msg = "Normal Ini file was not found but emergency backup file " &
                      "was found. Do you want to use it?. Cancel to terminate program."
                ' Only the first missing-ini event shows the Yes/No/Cancel prompt; every later one
                ' in the same run repeats that choice silently.
                If RetButton > -1 Then
                    retB = RetButton
                Else
                    retB = MsgBox(Msg, MsgBoxStyle.YesNoCancel, Nothing)
                    RetButton = retB
                End If
                If retB = MsgBoxResult.Cancel Then
                    fnDebug("Read ini canceled by user", 5, False, True, True, False, False, False, 3000000)
                    CloseEnd()
                ElseIf retB = MsgBoxResult.Yes Then
                    ' Yes copies the backup over the missing ini, then refreshes a second "~~"
                    ' copy from the same backup. The old "~~" is deleted first because CopyFile
                    ' without the overwrite flag fails on an existing target.
                    My.Computer.FileSystem.CopyFile(HoldFileName, INIFFn)
                    TestFileWks = HoldFileName & "~~"
                    If My.Computer.FileSystem.FileExists(TestFileWks) Then Kill(TestFileWks)
                    My.Computer.FileSystem.CopyFile(HoldFileName, TestFileWks)
                Else
                    ' No leaves the ini missing and ends the call with False; Cancel goes through
                    ' CloseEnd instead.
                    Return False
                End If
            Else
                Return False
            End If
        End If
        ' File number 59 is fixed; it is closed after the read loop and again in the error
        ' handler.
        FileOpen(59, INIFFn, OpenMode.Input)
        fnDebug("Read Ini - file opened", 5, False, True, False, False, False, False, 3000000)
        Do While Not EOF(59)
            HoldFileName = LineInput(59)
            RecNdx = RecNdx + 1
            ' Lines starting with ";" are dropped except the version line, so their IniAR slot
            ' stays Nothing and is treated as a blank line in the second phase.
            If Left(HoldFileName, 1) = ";" Then
                If Left(HoldFileName, 5) = iniVerCon Then
                    ' INIVer takes the text after the first five characters, while IniVerNo is
                    ' built from INIVer by padding each dot-separated part to four digits; "2.10"
                    ' gives "00020010".
                    INIVer = Trim(Mid(HoldFileName, 6))
                    'v2 version stored as 1.2.3.5. Convert to 0001000200030005
                    sAR = Split(INIVer, ".")
                    KWNdx = UBound(sAR)
                    TestFileWks = ""
                    If KWNdx > -1 Then
                        For CtlNdx = 0 To KWNdx
                            TestFileWks = TestFileWks & Format(Val(sAR(CtlNdx)), "0000")
                        Next
                    End If
                    IniVerNo = TestFileWks
                    IniAR(RecNdx - 1) = HoldFileName
                End If
            Else
                CtlNdx = InStr(HoldFileName, "=")
                ' The array grows by 100 slots beyond the current record once RecNdx reaches its
                ' upper bound, so long files keep every line.
                If RecNdx >= UBound(IniAR) Then
                    ReDim Preserve IniAR(RecNdx + 100)
                End If
                IniAR(RecNdx - 1) = HoldFileName
            End If
            fnDebug(HoldFileName, 5, True, False, False, False, False, False, 3000000)
        Loop
        fnDebug("Read Ini File Read", 5, True, False, False, False, False, False, 3000000)
        ' iniNdx is both the loop bound for the second phase and the flag that makes later calls
        ' skip the file; the array is then trimmed to RecNdx + 1 slots.
        iniNdx = RecNdx
        FileClose(59)
        ReDim Preserve IniAR(RecNdx)

        'second section - process the ini lines for this form
MakeupPhase:
        'IniAR can be
        '   [FormName]           section start
        '   cboCustomer(n)=value control value
        '   []                   section end
        fnDebug("Read Ini, Processing", 5, False, True, True, False, False, False, 3000000)
        If iniNdx > 0 Then
            ' Each cached line is kept three ways: raw in HoldFileNameTest, trimmed in TestFileWks
            ' and trimmed uppercase in KeyWordHold; the position of the first "=" is taken from
            ' the raw line.
            For w = 0 To iniNdx - 1
                HoldFileName = IniAR(w)
                RecNdx = w + 1
                HoldFileNameTest = HoldFileName
                CtlFound = False
                TestFileWks = Trim(HoldFileNameTest)
                KeyWordHold = UCase(Trim(HoldFileNameTest))
                KeyWordComment = ""
                KWNdx = InStr(HoldFileNameTest, "=")
                If KWNdx > 0 Then
                    KeyWordComment = Trim(Left(HoldFileNameTest, KWNdx - 1))
                End If
                If Left(KeyWordHold, 1) = "[" Then
                    ' Once this form's records have been applied, reaching "[]" inside another
                    ' form's section ends the scan, so only the first block of records for the
                    ' form is used.
                    If CtlFormName <> SearchFNOwn And CtlFormName <> "" And KeyWordHold = "[]" And ScreenFound Then
                        Exit For
                    End If
                    ' "[]" clears the section name, so the lines after it apply to whichever form
                    ' is being loaded; "[frmMain]" sets CtlFormName to "frmMain" and IniSectionKW
                    ' to "FRMMAIN".
                    If Mid(KeyWordHold, 2) = "]" Then
                        CtlFormName = ""
                        HoldCtlFormName = CtlFormName
                    Else
                        IniSectionKW = Mid(KeyWordHold, 2, Len(KeyWordHold) - 2)
                        CtlFormName = Mid(HoldFileNameTest, 2, Len(KeyWordHold) - 2)
                        HoldCtlFormName = CtlFormName
                    End If
                Else
                    ' These names are used only in report text and drop the first three
                    ' characters: "frmSettings" becomes "Settings", which is then shown as "Xtra
                    ' Settings".
                    FormOverwrittenBy = Mid(CtlFormName, 4)
                    FormNameSuffix = Mid(CurForm.Name, 4)
                    If FormOverwrittenBy = "Settings" Then
                        FormOverwrittenBy = "Xtra Settings"
                    End If
                    If FormNameSuffix = "Settings" Then
                        FormNameSuffix = "Xtra Settings"
                    End If

                    ' A record inside another form's section ends the loop if this form was
                    ' already found; otherwise it is ignored.
                    If CtlFormName <> SearchFNOwn And CtlFormName <> "" Then
                        If ScreenFound Then
                            Exit For
                        End If
                    Else
                        'skip blank and comment lines
                        If Len(KeyWordHold) < 1 Or Left(KeyWordHold, 1) = "*" Or Left(KeyWordHold, 1) = "#" _
                                Or Left(KeyWordHold, 1) = "!" Or Left(KeyWordHold, 1) = ";" Then GoTo NextCTLCheck1

                        ' A non-blank, non-comment line without "=" is reported with its record
                        ' number and text, then skipped.
                        CtlNdx = InStr(KeyWordHold, "=")
                        If CtlNdx = 0 Then
                            Msg = "MeterBillingMgr invalid ini record #=" & RecNdx & NL & HoldFileNameTest
                            DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                            GoTo NextCTLCheck1
                        End If

                        ' KeyWord and KeyVal come from the trimmed line, while KeyValHold comes
                        ' from the raw line and keeps trailing spaces: "txtNote=Paid  " gives
                        ' KeyVal "Paid" and KeyValHold "Paid  ".
                        KeyWordSubName = Left(KeyWordHold, CtlNdx - 1)
                        KeyWord = Left(TestFileWks, CtlNdx - 1)
                        KeyVal = Mid(TestFileWks, CtlNdx + 1)
                        If KeyWord = KeyVal Then
                            CtlNdx = CtlNdx
                        End If
                        UKeyVal = UCase(KeyVal)
                        KeyValHold = Mid(LTrim(HoldFileNameTest), CtlNdx + 1)

                        'value
                        KeyWordArray = ""
                        CtlArrayName = ""
                        SecV2CtlName = KeyWord
                        If HoldFileNameTest.StartsWith("cboItem") AndAlso KeyVal <> "" Then
                            CtlNdx = CtlNdx
                        End If

                        'v2 subscript named control  name[sub]
                        CtlNdx = InStr(KeyWord, "[")
                        If CtlNdx > 0 Then
                            KWNdx = InStr(CtlNdx + 1, KeyWord, "]")
                            If KWNdx = 0 Then
                                Msg = "Invalid Control KeySubName Ini=" & HoldFileName & ", rec#=" & RecNdx
                                DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                                GoTo NextCTLCheck1
                            End If
                            KeyWordArray = Trim(Mid(KeyWord, CtlNdx + 1, KWNdx - CtlNdx - 1))
                            KeyWord = Left(KeyWord, CtlNdx - 1)
                            KeyWordSubName = UCase(KeyWord)
                            CtlNdx = CtlNdx
                        End If
                        'control array  name(n)
                        CtlNdx = InStr(KeyWord, "(")
                        If CtlNdx > 0 Then
                            KWNdx = InStr(CtlNdx + 1, KeyWord, ")")
                            LenKeyWord = KWNdx
                            If KWNdx = 0 Then
                                Msg = "Invalid Control Array Ini=" & HoldFileName & ", rec#=" & RecNdx
                                DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                                GoTo NextCTLCheck1
                            End If
                            CtlArrayName = Mid(KeyWordSubName, CtlNdx + 1, KWNdx - CtlNdx - 1)
                            KeyWord = Left(KeyWord, CtlNdx - 1)
                            ' On frmWebDownload a keyword such as "_cboRate(1)" splits on "_" into
                            ' an empty first part and "cboRate", and the second part becomes the
                            ' keyword.
                            If KeyWord.StartsWith("_") AndAlso CurForm.Name = "frmWebDownload" Then
                                sAR = Split(KeyWord, "_")
                                sarCnt = UBound(sAR)
                                If sarCnt > 0 Then
                                    KeyWord = sAR(1)
                                End If
                            End If
                            KeyWordSubName = UCase(KeyWord)
                            CtlNdx = CtlNdx
                        End If

                        ' KeyWordSubName ends as the uppercase bare keyword with any subscript
                        ' removed, and that is the form compared with control tags.
                        KeyWordSubName = UCase(KeyWord)
                        DontUpdate = False
                        If CtlFormName <> SearchFNOwn And CtlFormName <> "" Then
                            GoTo NextCTLCheck1
                        End If
                        ' Set by the first record that applies to this form, including records
                        ' outside any section; the section checks above use it to stop scanning.
                        ScreenFound = True
                        'only process recs that match the pOnlyKW strings
                        If pOnlyKW IsNot Nothing Then
                            If SecV2Ndx > 0 Then
                                For LenKeyWord = 0 To UBound(SecurityCtlArrayNdxV2)
                                    HoldFileName = UCase(SecurityCtlArrayNdxV2(LenKeyWord))
                                    If HoldFileName = "" Then
                                        Exit For
                                    End If
                                    If KeyWordSubName Like HoldFileName Then
                                        If InStr(HoldFileName, "*") = 0 Then    'was matched exactly. No wildcard
                                            SecV2Ndx = SecV2Ndx - 1
                                            SecurityCtlArrayNdxV2(LenKeyWord) = "~" & SecurityCtlArrayNdxV2(LenKeyWord)
                                        End If
                                        GoTo SecurityOK
                                    End If
                                Next
                                GoTo NextCTLCheck1
                            End If
                            ' With a filter present and the counter already zero or below, it is
                            ' pushed negative, this record is skipped, and the exit checks end the scan.
                            SecV2Ndx = SecV2Ndx - 1
                            GoTo NextCTLCheck1
                        End If
SecurityOK:
                        If HoldFileNameTest.StartsWith("txtStoreName(0)") Then
                            CtlNdx = CtlNdx
                        End If
                        ' The collection is read at CtlLoopNdx + 1 because it is 1-based;
                        ' CtlColNdx is never changed from 0, so every record scans all of the
                        ' form's controls.
                        CtlLastNdx = CtlCollectionAR(SearchFF).Count - 1
                        For CtlLoopNdx = CtlColNdx To CtlLastNdx
                            Ctl = CtlCollectionAR(SearchFF)(CtlLoopNdx + 1)
                            If Ctl.Name.StartsWith("chkUnatten") OrElse Ctl.Name.StartsWith("txtQB") Then
                                CtlNdx = CtlNdx
                            End If
                            CTLTag = ""
                            CTLName = ""
                            CTLText = ""
                            CTLIndex = -3
                            CTLTag = Ctl.Tag
                            CTLName = Ctl.Name
                            ' Text and the control index are read under Resume Next, so a control
                            ' that throws on these does not stop the load; an empty Text falls
                            ' back to the Tag.
                            On Error Resume Next
                            Err.Clear()
                            CTLText = Ctl.Text
                            If SearchFNOwn = "frmMain" Then
                                If (CTLName.Contains("cboCustomer") OrElse CTLName.Contains("cboReading")) AndAlso
                                   (KeyWord.StartsWith("cboCustomer") OrElse KeyWord.StartsWith("cboReading")) Then
                                    CtlNdx = CtlNdx
                                End If
                            End If
                            CTLIndex = GetCTLIndex(Ctl, "")
                            Ern = Err.Number
                            Erd = Err.Description
                            If Len(CTLText) = 0 Then
                                CTLText = Ctl.Tag
                            End If
                            On Error GoTo Err_

                            If CTLIndex > -1 Then
                                CtlNdx = CtlNdx
                            End If

                            'ctl.tag may have more after a \
                            CtlNdx = InStr(CTLTag, "\")
                            If CtlNdx > 0 Then
                                CTLTag = Trim(Left(CTLTag, CtlNdx - 1))
                            End If
                            If Len(CTLTag) = 0 Then
                                GoTo NextCTLCheck
                            End If

                            KeyWordHold = UCase(CTLTag)
                            If CTLTag.StartsWith("cboItemForService") AndAlso HoldFileNameTest.StartsWith("cboItemForService") Then
                                CtlNdx = CtlNdx
                            End If

                            ' Both sides are uppercased, so matching ignores case. With an (n)
                            ' subscript, the index from GetCTLIndex must equal Val of the
                            ' subscript, so "cboCustomer(2)" fills only the control at index 2.
                            If KeyWordSubName = UCase(CTLTag) Then
                                If Len(CtlArrayName) > 0 Then
                                    If TypeOf Ctl Is ComboBox Then
                                        If CTLIndex <> Val(CtlArrayName) Then
                                            GoTo NextCTLCheck
                                        End If
                                    Else
                                        If CTLIndex <> Val(CtlArrayName) Then
                                            GoTo NextCTLCheck
                                        End If
                                    End If
                                    CtlNdx = CtlNdx
                                End If

                                CtlFound = True

                                ' An empty value or one above 1 is listed as invalid. Others go
                                ' through late-bound string-to-Boolean conversion: "0" unchecks,
                                ' while "1", "-1" and "True" check, since Val("True") is 0 and
                                ' passes the test.
                                If TypeOf Ctl Is CheckBox Then
                                    CHK = Ctl
                                    If KeyVal = "" OrElse Val(KeyVal) > 1 Then
                                        RepErrCnt = RepErrCnt + 1
                                        If RepErrCnt < 20 Then
                                            NotValueFoundStr = NotValueFoundStr & KeyVal & ", [" & FormNameSuffix & "] #" & w & " " & Mid(CHK.Text, 4) & HoldFileNameTest & NL
                                        End If
                                        GoTo NextCTLCheck1
                                    End If
                                    CHK.Checked = KeyVal
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is TextBox Then
                                    ' Text boxes get the untrimmed value so trailing spaces
                                    ' survive; labels below get the trimmed one.
                                    TXT = Ctl
                                    TXT.Text = KeyValHold
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is Label Then
                                    Ctl.Text = KeyVal
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is RadioButton Then
                                    OPT = Ctl
                                    ' Values other than True, False, 0 or 1 are ignored silently,
                                    ' leaving the option button as it was.
                                    If UKeyVal = "TRUE" OrElse UKeyVal = "FALSE" OrElse UKeyVal = "0" OrElse UKeyVal = "1" Then
                                        OPT.Checked = KeyVal
                                    End If
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is NumericUpDown Then
                                    NupCtl = Ctl
                                    ' A number outside Minimum..Maximum makes the Value setter
                                    ' throw ArgumentOutOfRangeException; it is trapped and logged,
                                    ' and the control keeps its previous value. Non-numeric values
                                    ' are listed without the 20-entry cap.
                                    If IsNumeric(KeyVal) Then
                                        'val could be invalid in ini and cause problems on startup
                                        On Error Resume Next
                                        NupCtl.Value = KeyVal
                                        Ern = Err.Number
                                        Erd = Err.Description
                                        On Error GoTo Err_
                                        If Ern Then
                                            If MyTesting Then Stop
                                            fnDebug("Readini invalid Nup Logoff " & Ern & " " & Erd, 5, False, True, True, False, False, False, 3000000)
                                        End If
                                    Else
                                        NotValueFoundStr = NotValueFoundStr & KeyVal & ", screen=" & FormNameSuffix & " Record#=" & w & " " & KeyVal & " record=" & HoldFileNameTest & " Invalid numeric" & ControlChars.CrLf
                                    End If
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is ComboBox Then          'KeyVal may have another $ delimited value in it
                                    CBO = Ctl
                                    If CBO.Name.StartsWith("_cboItem") AndAlso KeyVal <> "" Then
                                        CtlNdx = CtlNdx
                                    End If
                                    ' An empty saved value leaves the combo untouched.
                                    If Len(KeyVal) > 0 Then
                                        CtlNdx = CBO.Items.Count
                                        ' When an account combo's list is empty and
                                        ' bAccountPermissionsErr is set, the saved value is added
                                        ' and selected so the account still shows.
                                        If CBO.Items.Count = 0 Then
                                            BVal = InStr(UCase(CTLName), "ACCNT") > 0
                                            If BVal Then
                                                If bAccountPermissionsErr Then
                                                    CBO.Items.Add(KeyVal)
                                                    CBO.SelectedIndex = CBO.Items.Count - 1
                                                    GoTo NextCTLCheck1
                                                End If
                                            End If
                                        End If
                                        CboCnt = CBO.Items.Count

                                        ' Matching runs in two passes on the text before "$":
                                        ' first an exact, case-sensitive IndexOf, then a
                                        ' case-insensitive comparison with each item's own text
                                        ' before "$". "Rent$12" therefore matches an item "RENT$9"
                                        ' in the second pass.
                                        IniSectionKW = UCase(B4DLM(KeyVal, "$", "", False))      'look for all text b4 $
                                        ItemText = B4DLM(KeyVal, "$", "", False)
                                        CtlNdx = CBO.Items.IndexOf(ItemText)
                                        If CtlNdx > -1 Then
                                            CBO.SelectedIndex = CtlNdx
                                            GoTo NextCTLCheck1
                                        End If
                                        For CtlNdx = 0 To CBO.Items.Count - 1
                                            TestFileWks = B4DLM(UCase(CBO.Items(CtlNdx).ToString()), "$", "", False)
                                            If TestFileWks = IniSectionKW Then
                                                CBO.SelectedIndex = CtlNdx
                                                GoTo NextCTLCheck1
                                            End If
                                        Next
                                        ' With no match, a non-editable combo whose name contains
                                        ' ITEM is reported, since NoItemReport is never set here.
                                        ' Editable Simple or DropDown combos get the value added
                                        ' and selected, and other non-editable combos are
                                        ' reported.
                                        If Not NoItemReport AndAlso InStr(UCase(CTLName), "ITEM") > 0 AndAlso CBO.DropDownStyle <> ComboBoxStyle.DropDown Then
                                            RepErrCnt = RepErrCnt + 1
                                            If RepErrCnt < 20 Then
                                                NotValueFoundStr = NotValueFoundStr & KeyVal & ", [" & CurForm.Name & "] #" & w & " " & Mid(CBO.Text, 4) & " " & HoldFileNameTest & NL
                                            End If
                                        Else
                                            If CBO.DropDownStyle = ComboBoxStyle.Simple OrElse CBO.DropDownStyle = ComboBoxStyle.DropDown Then
                                                CBO.Items.Add(KeyVal)
                                                CBO.SelectedIndex = CBO.Items.Count - 1
                                                GoTo NextCTLCheck1
                                            Else
                                                RepErrCnt = RepErrCnt + 1
                                                If RepErrCnt < 20 Then
                                                    NotValueFoundStr = NotValueFoundStr & KeyVal & ", [" & CurForm.Name & "] #" & w & " " & Mid(CBO.Text, 4) & HoldFileNameTest & NL
                                                End If
                                            End If
                                        End If
                                        ' Lists with fewer than two items that were not added to
                                        ' above then get the value appended and selected.
                                        If CBO.Items.Count < 2 Then      'if drop down does not have value, add it. Helps with using ini in different pc's
                                            CBO.Items.Add(KeyVal)
                                            CBO.SelectedIndex = CBO.Items.Count - 1
                                            GoTo NextCTLCheck1
                                        End If
                                        GoTo NextCTLCheck1
                                    End If
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is Microsoft.VisualBasic.Compatibility.VB6.DirListBox Then
                                    DirLst = Ctl
                                    ' A folder that no longer exists leaves the list where it was,
                                    ' and the line is added to the "other" report.
                                    If My.Computer.FileSystem.DirectoryExists(KeyVal) Then
                                        DirLst.Path = KeyVal
                                    Else
                                        NotFoundOtherStr = NotFoundOtherStr & HoldFileNameTest & NL
                                    End If
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is Microsoft.VisualBasic.Compatibility.VB6.FileListBox Then
                                    FileListBox = Ctl
                                    KeyValLen = Len(KeyVal)
                                    ' The value is scanned from the end for the last "\", and the
                                    ' part before it becomes the list path if that folder exists:
                                    ' "C:\Bills\jan.csv" gives "C:\Bills". A value without "\"
                                    ' changes nothing.
                                    For CtlNdx = KeyValLen To 1 Step -1
                                        If Mid(KeyVal, CtlNdx, 1) = "\" Then
                                            HoldFileName = Mid(KeyVal, CtlNdx + 1)
                                            TestFileWks = Left(KeyVal, CtlNdx - 1)
                                            If My.Computer.FileSystem.DirectoryExists(TestFileWks) Then FileListBox.Path = Left(KeyVal, CtlNdx - 1)     'make folder active
                                            Exit For
                                        End If
                                    Next
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is CheckedListBox Then
                                    CLST = Ctl
                                    HoldFileName = CLST.Name
                                    ' An empty value is skipped. A non-numeric subscript names an
                                    ' item, compared after trimming and uppercasing, and CreateNew
                                    ' is always True, so the item's check state is set to
                                    ' CBool(KeyVal). Unmatched names are ignored.
                                    If KeyVal = "" Then
                                        GoTo NextCTLCheck1
                                    End If
                                    If KeyWordArray <> "" Then       'array name not numeric is an element name, else it is an index
                                        If Not IsNumeric(KeyWordArray) Then
                                            ArrayNameU = UCase(KeyWordArray)
                                            For CtlNdx = 0 To CLST.Items.Count - 1
                                                ItemText = UCase(Trim(CLST.Items(CtlNdx)))
                                                If ArrayNameU = ItemText Then
                                                    If CreateNew Or CBool(KeyVal) Then
                                                        CLST.SetItemChecked(CtlNdx, CBool(KeyVal))
                                                        GoTo NextCTLCheck1
                                                    End If
                                                    CtlNdx = CtlNdx
                                                End If
                                            Next
                                        Else
                                            CtlNdx = Val(KeyWordArray)
                                            On Error Resume Next
                                            CLST.SetItemChecked(CtlNdx, CBool(KeyVal))
                                            Ern = Err.Number
                                            Erd = Err.Description
                                            On Error GoTo Err_
                                            ' A failed SetItemChecked, for example an index beyond the
                                            ' item count, is logged rather than raised.
                                            If Ern Then
                                                fnDebug("Readini Error " & CurForm.Name & " Err=" & Ern & " " & Erd & " " & CTLName & " " & HoldFileNameTest, 5, False, True, True, False, False, False, 3000000)
                                            End If
                                        End If
                                    End If
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is ListBox Then
                                    LST = Ctl
                                    HoldFileName = LST.Name
                                    ' Only MultiExtended list boxes are restored. A named
                                    ' subscript selects the matching item and stops; otherwise the
                                    ' value, or the subscript, is appended as a new item and its
                                    ' selection is set.
                                    If LST.SelectionMode = SelectionMode.MultiExtended Then
                                        If KeyWordArray <> "" Then       'array name not numeric is an element name, else it is an index
                                            If Not IsNumeric(KeyWordArray) Then
                                                For CtlNdx = 0 To LST.Items.Count - 1
                                                    ItemText = UCase(Trim(LST.Items(CtlNdx).ToString()))
                                                    If UCase(KeyWordArray) = ItemText Then
                                                        LST.SetSelected(CtlNdx, CBool(KeyVal))
                                                        GoTo NextCTLCheck1
                                                    End If
                                                Next
                                            End If
                                        Else
                                            CtlNdx = Val(KeyWordArray)
                                            If LST.Items.Count > CtlNdx Then LST.SetSelected(CtlNdx, True)
                                        End If
                                        B = True
                                        If KeyWordArray <> "" Then
                                            B = CBool(KeyVal)
                                            LST.Items.Add(KeyWordArray)
                                        Else
                                            LST.Items.Add(KeyVal)
                                        End If

                                        If LST.Items.Count > CtlNdx Then LST.SetSelected(CtlNdx, B)
                                    End If
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is DateTimePicker Then
                                    DTP = Ctl
                                    'a time picker value holding a date and time keeps only the part after the space
                                    If DTP.Format = DateTimePickerFormat.Time Then
                                        CtlNdx = InStr(KeyVal, "/")
                                        KWNdx = InStr(KeyVal, ":")
                                        If CtlNdx > 0 And KWNdx > 0 Then
                                            CtlNdx = InStr(KeyVal, " ")
                                            KeyVal = Trim(Mid(KeyVal, CtlNdx + 1))
                                        Else
                                            If CtlNdx > 0 And KWNdx = 0 Then
                                                GoTo NextCTLCheck1
                                            End If
                                        End If
                                    End If

                                    If KeyVal <> "" Then
                                        ' A non-empty value that is not a date is listed as
                                        ' invalid and the picker keeps its previous value.
                                        If IsDate(KeyVal) Then
                                            DTP.Text = CDate(KeyVal)
                                            DT = CDate(KeyVal)
                                            ' Time values are reformatted with FormatTime, and if
                                            ' the result has no space a fixed date is prefixed, so
                                            ' CDate yields a full DateTime for Value.
                                            If DTP.Format = DateTimePickerFormat.Time Then
                                                HoldFileName = Format(DT, FormatTime)
                                                CtlNdx = InStr(HoldFileName, " ")
                                                If CtlNdx = 0 Then HoldFileName = "2000-01-01 " & Trim(Mid(HoldFileName, CtlNdx + 1))
                                                DTP.Value = CDate(HoldFileName)
                                            Else
                                                DTP.Value = CDate(KeyVal)
                                            End If
                                        Else
                                            NotValueFoundStr = NotValueFoundStr & KeyVal & ", screen=" & FormNameSuffix & " Record#=" & w & " record=" & HoldFileNameTest & " Invalid date" & ControlChars.CrLf
                                        End If
                                    End If
                                    GoTo NextCTLCheck1
                                ElseIf TypeOf Ctl Is Button Then
                                    ' Buttons take the trimmed value as their caption.
                                    CMD = Ctl
                                    HoldFileName = CMD.Name
                                    CMD.Text = KeyVal
                                    GoTo NextCTLCheck1
                                End If
                            End If
' Reached only for controls that did not take the value; Cctl and CtlGrpPtr remember the last
' control examined.
NextCTLCheck:
                            Cctl = Ctl
                            If CtlGrpPtr > -1 Then
                                CtlGrpPtr = CtlLoopNdx
                            End If

                            ' A satisfied keyword filter jumps straight to reporting, even in the
                            ' middle of the control scan.
                            If Not IsNothing(pOnlyKW) And SecV2Ndx < 0 Then
                                GoTo RetData
                            End If
                        Next
                        ' Reached when no control's tag matched; the record is listed with its
                        ' 1-based number and the shortened section name.
                        RepErrCnt = RepErrCnt + 1
                        If RepErrCnt < 20 Then
                            'keyword never found goes here
                            NotFoundStr = NotFoundStr & RecNdx & " [" & FormOverwrittenBy & "]" & HoldFileNameTest & " " & ControlChars.CrLf
                        End If
                    End If
                End If
NextCTLCheck1:
                ' The section name is restored from HoldCtlFormName before the next record is
                ' examined.
                CtlFormName = HoldCtlFormName
                If Not IsNothing(pOnlyKW) And SecV2Ndx < 0 Then      'all requested keywords were found, no more record searching
                    fnDebug("Read ini Exit Ini ", 5, False, False, True, False, False, False, 3000000)
                    GoTo RetData
                End If
            Next
        End If

        fnDebug("Read ini ending ", 5, False, True, True, False, False, False, 3000000)

RetData:
        ' The result is True whenever this point is reached, even when problems were collected;
        ' they are only shown when pReportErr is set.
        ReadIni = True
        Msg = ""
        If pReportErr Then
            If NotFoundStr <> "" Then
                ' pOutReason gains a short tag for each kind of problem shown, so callers can tell
                ' which reports appeared.
                pOutReason = pOutReason & " Ini keywords "
                Msg = "The following Configuration Settings (ini) KeyWords were not found. Usaully occurs when updating a version of this program and the settings have changed - " &
                 ControlChars.CrLf & "You may get this message more than once. They will dissappear after you do a save settings " &
                 ControlChars.CrLf & "Normal response is to click on YES" &
                 ControlChars.CrLf & "YOU SHOULD CHECK YOUR SETTINGS. Continue?" & ControlChars.CrLf & NotFoundStr
                DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            End If
            ' Value mismatches also need pReportIniValErr, so a caller can suppress them while
            ' still seeing unknown keywords.
            If NotValueFoundStr <> "" And pReportIniValErr Then
                pOutReason = pOutReason & " Ini values "
                Msg = "The following Configuration Settings (ini) Values were not found in QuickBooks but where in the config file. Usaully occurs when something in QuickBooks changes and do not settings in this program" &
                 " Normal response is to click on YES " & ControlChars.CrLf & "YOU SHOULD CHECK YOUR SETTINGS. Continue?" &
                 ControlChars.CrLf & NotValueFoundStr
                If RepErrCnt >= 20 Then Msg = Msg & ControlChars.CrLf & "Only the first " & RepErrCnt & " were shown"
                DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            End If

            If NotFoundOtherStr <> "" Then
                pOutReason = pOutReason & " Ini other "
                Msg = "Config Settings (Read Ini): The Following values were not found  " &
                 ControlChars.CrLf & "Normal response is to click on YES. Later do a Save Settings and it should not re-occur" & ControlChars.CrLf & ControlChars.CrLf & NotFoundOtherStr
                DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                If RepErrCnt >= 20 Then Msg = Msg & ControlChars.CrLf & "Only the first " & RepErrCnt & " were shown"
            End If
        End If
Exit_Read_ini:
        fnDebug("Read ini Exit " & ReadIni & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Exit Function

Err_:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Read ini Err=" & CStr(Ern) & " " & Erd
        ' A locked file asks to retry: Yes resumes at ReadTheINI and reads the file again, No ends
        ' the program through CloseEnd.
        If Ern = ErrFileLockedEn Then
            Msg = TheFFN & " is held by another process, retry?"
            retB = MyMsgBox(Msg, MsgBoxStyle.YesNo, "MeterBillingMgr", Nothing, "", 0, "", Nothing)
            If retB = MsgBoxResult.No Then
                CloseEnd()
            End If
            Resume ReadTheINI
        ElseIf MyTesting Then
            Stop
            If Ern = 53 Then Return False
            Resume
        End If
        FileClose(59)
        ' File-not-found (error 53) returns False quietly; other errors close file 59 and are
        ' shown before exiting.
        If Ern = 53 Then
            Return False
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        ' ReadIni is still False unless the error came after RetData, so most trapped errors make
        ' the call return False.
        Resume Exit_Read_ini

    End Function
End Module
