Partial Module CommonM
    '2016-07-08 making release r401


    Private i As Double

    ''' <summary>
    ''' Deletes a file when the date in its name, between the first and second pSep, is more than
    ''' pDays before today. The folder and pattern come from pPath/pFn or are split out of pFFN.
    ''' Returns True when the scan finishes, and also when pDays is outside 1 to 998, in which case
    ''' nothing is deleted.
    ''' </summary>
    Public Function DeleteOldFiles_2022_04_29(Optional ByRef pPath As String = "",
                                 Optional ByRef pFn As String = "",
                                 Optional ByRef pDays As Short = 7,
                                 Optional ByRef pSep As String = "_", Optional ByRef pFFN As String = "", Optional ByRef pUseCreateDate As Boolean = False,
                                 Optional ByRef pOutReason As String = "") As Boolean
        Dim sMsg As String
Try
        ' Any exit through the Catch keeps this False, so callers can tell a failed scan from a
        ' finished one.
        DeleteOldFiles_2022_04_29 = False

        If pDays > 998 Or pDays < 1 Then
            DeleteOldFiles_2022_04_29 = True
            GoTo xit
        End If
        With frmMain
            Dim a, s As Short
            Dim I, j, dt As Short

            Dim Pth, Fn, pDte, sFld, FFN2, mDt, mSuffix As String

            Dim T1S() As String
            Dim t1() As String

            ' pFFN is applied after pPath and pFn, so a full file name overrides both.
            If Len(pPath) > 0 Then
                Pth = pPath
            End If
            If Len(pFn) > 0 Then
                Fn = pFn
            End If
            If Len(pFFN) > 0 Then
                ' For c:\arch\csv_*.csv this gives Fn = csv_*.csv and Pth = c:\arch\ with a
                ' trailing backslash, because the last part is blanked before the join. With no
                ' backslash at all the function returns False at once and writes no log.
                T1S = Split(pFFN, "\", Compare:=vbBinaryCompare)              'Supports c:\folder\fn.ext or \server\folder\fn.ext
                If UBound(T1S) < 1 Then
                    Exit Function
                End If
                s = T1S.Length - 1
                t1 = Split(T1S(s), ".", Compare:=vbBinaryCompare)
                If UBound(t1) < 0 Then
                    Exit Function
                End If
                Fn = T1S(s)                                                  'This has accidently accepted c:\folder\fn0.ext and cut a char off fn.  it is done below.

                mSuffix = t1(UBound(t1))
                T1S(s) = ""
                Pth = Join(T1S, "\")
            End If

            ' Setting Path and Pattern and then calling Refresh reloads the list, so Items holds
            ' only the names in Pth that match Fn.
            frmSettings.filFind.Path = Pth                              'Provide the path
            frmSettings.filFind.Pattern = Fn

            frmSettings.filFind.Refresh()                               'Load the change
            For a = 0 To frmSettings.filFind.Items.Count - 1            'Process the files found at path\pFN
                Dim f1 As String = frmSettings.filFind.Items(a)
                Dim pFileDate As String                                 'disected data from f1


                ' Names with no separator, or with only one, are skipped and never deleted.
                I = InStr(f1, pSep)                                         ' ex csvPayrollArchive_2015_01_04 f1, look for seperator
                If I > 0 Then       '1 th seperator-------------------------------------------------------------------------
                    I = I + 1
                    j = InStr(I, f1, pSep)
                    If j > 0 Then   '2nd seperator--------------------------------------------------------------------------
                        sFld = Mid(f1, I, j - I)                        'pFileDate = 2015_01_04
                        ' Builds month/day/year by position: with sFld = 20150104, the month is
                        ' characters 5 and 6 (01), the day is the last two (04) and the year is
                        ' the first four, giving 01/04/2015 for CDate.
                        pDte = Mid(sFld, 5, 2) & "/" & Right(sFld, 2) & "/" & Left(sFld, 4)  '02/10/2014
                        If Not IsDate(pDte) Then Continue For
                        ' Whole days between today and the file date, stored in a Short.
                        dt = (Today.ToOADate - CDate(pDte).ToOADate)
                        ' The test is strictly greater: with pDays = 7, a file dated 8 days ago is
                        ' deleted and one dated 7 days ago is kept.
                        If dt > Val(pDays) Then                                          'Delete old file.
                            FFN2 = frmSettings.filFind.Path & "\" & f1            'ex  FFN2 = c:\meters\123G.007
                            sMsg = "Delete Old files " & FFN2
                            ' The path is logged before Kill. If the delete fails, the Catch ends
                            ' the loop and the remaining files are left unchecked.
                            fnDebug(sMsg, 5, False, True, True, False, False, False, 3000000)
                            Kill(FFN2)
                        End If
                    End If
                End If
            Next
            DeleteOldFiles_2022_04_29 = True

        End With
Catch ex As Exception
        ' Records the error in the shared Ern/Erd and in pOutReason. Control then falls through to
        ' xit, so the exit is logged on every path.
        Ern = Err.Number
        Erd = ex.Message
        pOutReason = "Delete old files Err=" & Err.Number & " " & ex.Message
        If ex.InnerException IsNot Nothing Then
            pOutReason &= " " & ex.InnerException.Message
        End If
        Dim sTrace As String = Right(ex.StackTrace, 20)
        If MyTesting Then
            If ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString
        End If
        If MyTesting Then Stop
        sMsg = "Delete Olf Files Err=" & Ern & " " & pOutReason
        fnDebug(sMsg, 5, False, True, True, False, False, False, 3000000)
End Try
' Every path that reaches here writes the result and the reason to the debug log.
xit:
        sMsg = "Delete Olf Files Exit " & DeleteOldFiles_2022_04_29 & " " & pOutReason
        fnDebug(sMsg, 5, False, True, True, False, False, False, 3000000)
    End Function

    ''' <summary>
    ''' Splits a full file name into name, name without extension, extension and folder, where the
    ''' folder keeps its trailing backslash. For c:\folder\file.csv the outputs are file.csv, file,
    ''' csv and c:\folder\. Returns False with pOutReason set on a blank input or a last part with
    ''' no dot.
    ''' </summary>
    Public Function GetPathData(pFFN As String, Optional ByRef pOutFN As String = "", Optional ByRef pOutFNnoSuffix As String = "", Optional ByRef pOutFType As String = "", Optional ByRef pOutFilePath As String = "", Optional ByRef pOutReason As String = "") As Boolean      'It works with both UNC and DOS paths, ie, \\server\share\folder\file.csv or c:\folder\file.csv
        On Error GoTo Err_Hand

        ' All outputs are cleared first, so a caller that reuses its variables never sees values
        ' left from an earlier call.
        retB = 0
        pOutReason = ""
        pOutFN = ""
        pOutFNnoSuffix = ""
        pOutFilePath = ""
        pOutFType = ""

        If Len(pFFN) = 0 Then
            pOutReason = "Blank"
            GoTo xit
        End If

        Dim t1() As String
        Dim i2, i1 As Short
        Dim t2() As String
        Dim s1, fn, ffn As String

        t1 = Split(pFFN, "\", Compare:=vbBinaryCompare)              'Supports c:\folder\fn.ext or \server\folder\fn.ext
        i1 = t1.Length - 1                                             '         0        1      2       3             0        1        2
        If i1 < 0 Then
            pOutReason = "i < 0" & i1
            GoTo xit
        End If
        ' With no backslash the whole input is the file name, and no folder is set. For report.csv
        ' this gives pOutFType csv and pOutFNnoSuffix report. With no dot at all, pOutFType gets
        ' the whole name and pOutFNnoSuffix stays blank, yet the function still returns True.
        If i1 = 0 Then 'ON LEFT IS THE SERVER OR EMPTY, WHICH WE DON'T CARE ABOUT. NOW WE KNOW IT HAS A FILENAME.
            t2 = Split(pFFN, ".", Compare:=vbBinaryCompare)
            i2 = t2.Length - 1
            pOutFType = t2(i2)
            pOutFN = pFFN
            If i2 > 0 Then
                t2(i2) = ""
                s1 = Join(t2, ".")
                If Right(s1, 1) = "." Then
                    s1 = Left(s1, Len(s1) - 1)
                End If
                pOutFNnoSuffix = s1
            End If
            GetPathData = True
            GoTo xit
        End If

        ' A trailing backslash leaves an empty last part, so the name is taken from the part
        ' before it.
        If t1(i1) = "" Then
            i1 = i1 - 1
        End If

        ffn = t1(i1)
        pOutFN = ffn
        t2 = Split(ffn, ".", Compare:=vbBinaryCompare)
        i2 = t2.Length - 1                                               '      0       1     2       3  
        If i2 < 0 Then
            pOutReason = " i2 < 0 " & i2
            GoTo xit
        End If
        ' A name with no dot in a path that has folders is rejected with reason " i2 = 0 ".
        If i2 = 0 Then
            pOutReason = " i2 = 0 " & i2
            GoTo xit
        End If
        ' Blanking the name before Join leaves the folder with a trailing backslash.
        t1(i1) = ""                                             'This is the FN, remove it from the path components, because below I assemble pOutFilePath from the path components
        Dim s As String = Join(t1, "\")                      'Rejoin everything except the fn
        pOutFilePath = s

        pOutFType = t2(i2)                                          'Save the type suffix.  ex csv
        t2(i2) = ""                                                 'Remove the file type suffix
        ' Only the last dot is treated as the extension: a.b.csv gives csv and a.b. Blanking the
        ' last part leaves a trailing dot, which the next lines remove.
        s1 = Join(t2, ".")           'Join the FN without the file type suffix.  'Rejoin everything except the FType suffix.
        If Right(s1, 1) = "." Then
            s1 = Left(s1, Len(s1) - 1)
        End If
        pOutFNnoSuffix = s1

        GetPathData = True

xit:
        ' Successful calls are not logged, which keeps the log quiet for normal paths.
        If Not GetPathData Or pOutReason <> "" Then
            Msg = "Get Path Data Exit " & GetPathData & " " & pOutReason
            fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
        End If
        Exit Function
Err_Hand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Path Data err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        pOutReason = Msg
        ' When not testing, the error is reported through DoErrorsNoReturn, and Resume xit returns
        ' False with pOutReason holding the message.
        DoErrorsNoReturn(Msg, "Critical" & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume xit
    End Function

    ''' <summary>
    ''' Shows MsgBox while the owner form is tinted with pColor and captioned with pCap. It returns
    ''' the MsgBox result, or Nothing if the box fails.
    ''' </summary>
    Public Function MyMsgBox(ByRef pMsg As String, Optional ByRef pVB As Integer = 0, Optional ByRef pTitle As String = "", Optional ByRef pHelp As Object = Nothing, Optional ByRef pContext As String = "", Optional ByRef pColor As Integer = 0, Optional ByRef pCap As String = "", Optional ByRef pForm As Windows.Forms.Form = Nothing) As Object 'VB.MsgBoxResult   '2017-06-03 created so common msgbox subroutine would exist.  Will set curccode.backcolor so app color will show, could add other cpde

        On Error GoTo Err_Hand
        Dim ff As Object = ""
        ' frmMain is the owner unless a form is passed in.
        Dim f As Windows.Forms.Form = frmMain '2019-01-18
        If pForm IsNot Nothing Then f = pForm
        With f
            If pCap <> "" Then .Text = pCap
            ff = pVB
            ' pColor is an OLE colour value; 0 leaves the background unchanged.
            If pColor Then .BackColor = System.Drawing.ColorTranslator.FromOle(pColor)
            If Len(ff) = 0 Then ff = MsgBoxStyle.Critical
            MyMsgBox = MsgBox(pMsg, ff, pTitle)
            ' After the box closes, the colour and caption are set to OrigColor and MainCaption,
            ' not to whatever the form showed before the call.
            .BackColor = System.Drawing.ColorTranslator.FromOle(OrigColor)
            .Text = MainCaption
        End With
        Exit Function
Err_Hand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "My Msg Box Err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        CloseWmsg(Msg)
    End Function

    ''' <summary>
    ''' Splits pS on pDLM into pFlds starting at index pStartNo. It honours quoted fields, where a
    ''' doubled quote stands for one quote. pOutIFlds receives one past the last index written, and
    ''' it stays -9 if parsing stops on a malformed line.
    ''' </summary>
    Public Function ParseCSV(ByRef pS As String, ByRef pFlds() As String, Optional ByRef pDLM As String = ",", Optional ByRef pOkToRedim As Boolean = True, Optional ByRef pRedimInit As Short = 30, Optional ByRef pTrim As Boolean = True, Optional ByRef pStartNo As Short = 0, Optional ByRef pOutIFlds As Short = -4, Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo Err_Hand

        retB = 0
        pOutReason = ""

        Dim Dx, w, X1, OpenPos As Short
        Dim OpenStart As Integer
        Dim s1 As String
        Dim i As Integer
        Dim sEnd As Short = pStartNo '*********************sEnd = pStartNo  now this is only set coming into the Do loop, it is not set when it exits each time

        ' Stays -9 on every early exit to xit, which marks the parse as incomplete.
        pOutIFlds = -9              'Note:  this should be sEnd
        Dim sFldI, sMsg As String
        Dim bInDoubleQuotes As Boolean = False
        sFldI = ""

        ' Stands for one position past the end, so an unquoted last field with no delimiter after
        ' it runs to the end of the text.
        Dx = Len(pS) + 1                                                'While going through the s string here.  There is an empty string between the s & the last comma.  It has no Dlm so it is set to Dx which will produce an empty string.  Then s<> when it is done, just as it was the string is strings then a comma and an empty string that has not been resolved yet.
        ' Starts a fresh array of pRedimInit + 1 slots; earlier contents are lost. With pOkToRedim
        ' False, the caller's array must be large enough, or the index error goes to Err_Hand.
        If pOkToRedim Then
            ReDim pFlds(pRedimInit)                                     'Note:  Pass in pRedimInit of 1 less than the expected number of fields esp if you have one extra field being named on the fly in MAT
        End If
        s1 = pS
        ' The loop index is moved by hand: an unquoted field sets i to its delimiter, and a
        ' closing quote moves i onto the delimiter after it, so each delimiter is stepped over
        ' once.
        For i = 1 To Len(s1)
            If bInDoubleQuotes = True Then
                ' This check comes before the closing-quote test, so a doubled quote inside a
                ' field adds one quote to the field instead of ending it.
                If Mid(s1, i, 2) = DDQ Then                             'When inside double quotes and a double double quote follows then move i over the 2nd dq, put a dq here, & stay inside quotes, continue.
                    sFldI = sFldI & """"
                    i = i + 1
                    GoTo MidLoop
                End If
                ' OpenPos is set to 1 by an opening quote, and this closing quote brings it back
                ' to 0. That ends the field. A negative count means the quotes are unbalanced, and
                ' the line is rejected.
                If Mid(s1, i, 1) = """" Then                            'With bin_Double_quotes that dq, closes it, and bInDoubleQuotes must be set false.    A valid csv field, surrounded by dq, has only 1 dq over the field = 2 total dq over the whole field.  no dlm after the closing dq, but an invalid csv field string is messed up and has extra dq's because of invalid chars inside of the string at the beginning of the middle or the end.   therefore, if the single dq after the field is not seen, assume that a string starts with a dq, that the string exists now, and if this string has an invalid Dblg'd dq in the middle of it.   Therefore, if the string does not start out with a dq then this should indicate that that string is invalid and must be tagged as an error.
                    OpenPos = OpenPos - 1                               'instead of turning the following false i think i will go to that single dq and start doing this process over, starting with the ParseMode of not yet inside quotes, but only if there are no letters between the last closing dq and the next dlm or the end of the string, otherwise it is a bad field to be tagged somehow.
                    If OpenPos < 0 Then
                        If MyTesting Then Stop
                        Msg = "Parse CSV, Invalid formated msg, Apx Rec#=" & InCnt
                        DoErrorsNoReturn(Msg, "ERROR" & t & Msg & t & InCnt & Ts2 & Msg, MsgYesNoCancel, MsgBoxStyle.YesNoCancel, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                        ' Both answers stop the parse and return False; Cancel also marks the
                        ' status label as stopped.
                        If retB = vbCancel Then
                            frmMain.lblMsg.Text = "Import Stopped (121) " & frmMain.lblMsg.Text
                            GoTo xit
                        Else
                            GoTo xit
                        End If

                    End If
                    ' The quoted field is stored without its surrounding quotes, trimmed if pTrim
                    ' is set.
                    If OpenPos = 0 Then
                        If pOkToRedim And sEnd > UBound(pFlds) Then
                            ReDim Preserve pFlds(sEnd + 10)
                        End If
                        If pTrim Then sFldI = Trim(sFldI)
                        If sEnd > UBound(pFlds) And pOkToRedim Then
                            ReDim Preserve pFlds(sEnd + 1)
                        End If
                        pFlds(sEnd) = sFldI
                        sEnd = sEnd + 1
                        sFldI = ""
                        ' A closing quote must be followed by the delimiter unless it is the last
                        ' character. Otherwise the field is treated as malformed and is logged.
                        If Mid(s1, i + 1, 1) <> pDLM And i < Dx - 1 Then 'there should be a delimiter here if i+1<> the Dx-1 the end of the string - 1 = do a parttern check -- 2017-06-03
                            If MyTesting Then Stop
                            sMsg = "Parse CSV, Improperly formated field apx rec#" & InCnt & NL & s1
                            fnDebug(sMsg, 5, False, True, True, False, False, False, 3000000) '2017-05-19
                            X1 = InStr(i, s1, pDLM, CompareMethod.Binary)
                            If X1 > 0 Then
                                X1 = X1 - 2
                                If X1 > 0 Then
                                    If Mid(s1, X1, 2) = """" & pDLM Then
                                        bInDoubleQuotes = False
                                        i = i + 1           'this field existed in doubble quotes so elliminate the final perently before continuing with the string processing when we go back up to the Top...Exit the MidIf path.
                                    Else
                                        ' The quoted field just stored is discarded and its slot
                                        ' reused. The text is rescanned from the opening quote up
                                        ' to a later delimiter as one unquoted field, quotes
                                        ' included.
                                        sEnd = sEnd - 1
                                        i = OpenStart
                                        w = InStr(X1 + 2, s1, pDLM)
                                        bInDoubleQuotes = False
                                        GoTo Mid_Search
                                    End If
                                End If
                            Else
                                Msg = "Parse CSV, Invalid formated msg, Apx Rec#=" & InCnt
                                DoErrorsNoReturn(Msg, "ERROR" & t & Msg & t & InCnt & Ts2 & Msg, MsgYesNoCancel, MsgBoxStyle.YesNoCancel, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                                If retB = vbCancel Then
                                    frmMain.lblMsg.Text = "Import Stopped (121) " & frmMain.lblMsg.Text
                                    GoTo xit
                                Else
                                    GoTo xit
                                End If

                            End If
                        Else
                            ' Moves i onto the delimiter so that Next starts the following field.
                            bInDoubleQuotes = False
                            i = i + 1
                        End If
                    End If
                Else
                    sFldI = sFldI & Mid(s1, i, 1)
                End If
                GoTo MidLoop
            End If
            If Mid(s1, i, 1) = """" Then
                bInDoubleQuotes = True
                OpenPos = 1
                OpenStart = i
                GoTo MidLoop
            End If
            ' Example for a,b,c: i=1 gives w=2 and field a; i=3 gives w=4 and field b; i=5 finds
            ' no delimiter, so w=Dx=6 and the field is c. The result is three fields and pOutIFlds
            ' = 3.
            w = InStr(i, s1, pDLM)                                  'w = the position of the next delimiter
Mid_Search:
            If w = 0 Then
                w = Dx 'if no structure delimiter then what is left is the field, so set w to the end of the string so the whole thing if formed in s2
            End If
            sFldI = Mid(s1, i, w - i)                                'saves the string between the 2, the deliminated field begining and end

            ' The array grows in steps of ten past the current index only when redimming is
            ' allowed.
            If pOkToRedim And sEnd > UBound(pFlds) Then
                ReDim Preserve pFlds(sEnd + 10)
            End If

            If pTrim Then sFldI = Trim(sFldI) 'no dq = not exists around this field && wS.FieldD0} <> Sep
            pFlds(sEnd) = sFldI
            sEnd = sEnd + 1
            sFldI = ""
            i = w
MidLoop:
        Next
        If Len(s1) > 0 And Right(s1, 1) = pDLM And Not bInDoubleQuotes Then
            If pOkToRedim And sEnd > UBound(pFlds) Then
                ReDim Preserve pFlds(sEnd + 10)
            End If
            pFlds(sEnd) = ""
            sEnd = sEnd + 1
        End If
        ' With pStartNo = 1 and three fields, sEnd ends at 4, so iFlds = 3 and pOutIFlds = 4.
        iFlds = sEnd - 1
        pOutIFlds = sEnd
        ParseCSV = True

xit:
        Msg = "Parse CSV Exit " & ParseCSV & " " & pOutReason
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
        Exit Function
Err_Hand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Parse CSV err=" & Ern & " " & Erd
        ' When WhereAT is TestFld and the error is number 13, the array is reset to 101 empty
        ' slots and parsing resumes at the next statement.
        If WhereAT = "TestFld" And Ern = 13 Then '2018-07-06 kludge
            ReDim pFlds(100)
            Resume Next
        End If
        If MyTesting Then Stop : Resume
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "Critical" & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume xit
    End Function

    ''' <summary>
    ''' Takes Object arguments and passes them to ParseCSV.
    ''' </summary>
    Public Function ParseIt(ByRef pS As Object, ByRef pFlds As Object, ByRef pDLM As Object, Optional ByRef pOkToRedim As Boolean = True, Optional ByRef pRedimInit As Object = 30, Optional ByRef pTrim As Boolean = True, Optional ByRef pStartNo As Object = 0) As Boolean
        On Error GoTo Err_Hand

        ' The text, array, delimiter, redim flag, initial size, trim flag and start index are
        ' passed on. The field count is returned only through
        ' iFlds.
        ParseIt = ParseCSV(pS, pFlds, pDLM, pOkToRedim, pRedimInit, pTrim, pStartNo)

        Exit Function
Err_Hand:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Parse it err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        CloseWmsg(Msg)
    End Function

End Module
