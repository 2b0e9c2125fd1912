Option Strict Off
Option Explicit On

Imports MeterBillingMgr.CommonM
Imports Microsoft.VisualBasic.FileIO
Imports System.IO
Imports QBFC16Lib
Imports OAuthAppLib
Imports Newtonsoft.Json
Imports QBOAPIV3DT
Imports RestSharp.Serialization.Json
Imports System.Security.Cryptography.X509Certificates

Partial Friend Class frmCustomFlds
    Inherits System.Windows.Forms.Form

    Function DoCustomFldReport(Optional ByRef pAddDateTime As Boolean = True,
                        Optional ByRef pFNAppend As String = "",
                        Optional ByRef pOpenFile As Boolean = False,
                        Optional ByRef pReportErr As Boolean = True,
                        Optional ByRef pOutMsg As String = "",
                        Optional ByRef pOutReason As String = "") As Boolean

        Dim i, FndDirI As Short
        Dim maxi As Short
        Dim S, Val1, FNAppend As String
        Dim Tk, PrevFldI As Short
        Dim TName As String
        Dim CFSiA() As Short
        Dim FNum As Short
        Dim sARId(), sARPrev() As String
        Dim DextI, IArr As Short

        On Error GoTo bad
        pOutMsg = ""
        pOutReason = ""

        OpenErrLog("APPEND", True, True, "")
        ' Flds(0) is the comment column and 1 to 7 hold fixed data. Each further reading adds
        ' three slots. For ReadingsNoOf = 1 the upper bound is 10.
        ReDim Flds(8 + ((3 * ReadingsNoOf) - 1))

        Flds(1) = "Name"
        Flds(2) = "Type"
        Flds(3) = "AccountNo"
        Flds(4) = "Link/MeterID"
        Flds(5) = "MeterID/Link"
        Flds(6) = "ReadingPrev"
        Flds(7) = "ReadingPrevDate"
        Flds(0) = "Comments"

        ' In multi-reading mode there is one header triple per reading. Reading i uses columns
        ' 5+3i, 6+3i and 7+3i, so reading 2 gets 11, 12 and 13. The 30 extra slots leave room for
        ' the values appended after each row.
        If DoingMultipleReadings Then
            If ReadingsNoOf = 1 Then
                MultiReadingsSetup("")
            End If
            ReDim Preserve Flds(8 + ((3 * ReadingsNoOf) - 1) + 30)

            For i = 0 To ReadingsNoOf - 1
                Flds(5 + (i * 3)) = "MeterID/Link"
                Flds(6 + (i * 3)) = "ReadingPrev"
                Flds(7 + (i * 3)) = "ReadingPrevDate"
            Next
        End If
        FNum = FreeFile()

        FNAppend = ""
        If pAddDateTime Then
            FNAppend = "_" & GetDateTimeString("", "")
        End If
        ' With pAddDateTime the name gains "_" plus the GetDateTimeString text, so each run writes
        ' a new file. pFNAppend is placed before that stamp.
        TheFFN = ProdPath & "LorveTorCustomersMeters" & pFNAppend & FNAppend & ".csv"
        FileOpen(FNum, TheFFN, OpenMode.Output)
        PrintLine(FNum, Join(Flds, ","))
        Msg = ""

        ' Keeps at least one reading slot so the per-row arrays below get a valid size.
        If ReadingsNoOf = 0 Then ReadingsNoOf = 1

        If CustomerCollection Is Nothing Then CustomerCollection = New Collection
        Dim LastDateRead As String
        LastDateRead = ""
        ' The loop variable is the shared qbCommon.CustomerRet, so code that reads that member
        ' sees the current customer.
        For Each qbCommon.CustomerRet In CustomerCollection
            LastDateRead = ""
            ' Every row starts from a fresh array. This clears the header text and the previous
            ' customer's values and comments.
            ReDim Flds(8 + ((3 * ReadingsNoOf) - 1) + 30)

            ReDim sARId(ReadingsNoOf - 1)
            ReDim sARPrev(ReadingsNoOf - 1)
            ReDim CFSiA(ReadingsNoOf - 1)
            For i = 0 To ReadingsNoOf - 1
                CFSiA(i) = -23
            Next
            ' all of a cust are names on this row
            Flds(1) = qbCommon.CustomerRet.FullName.GetValue

            QBGetVal(qbCommon.CustomerRet.AccountNumber, Flds(3), False)
            QBGetValFN(qbCommon.CustomerRet.CustomerTypeRef, Flds(2))
            TheName = qbCommon.CustomerRet.FullName.GetValue

            ' Meter-type customers get no row unless the settings checkbox asks for them. GoTo
            ' skipit jumps straight to Next.
            If Flds(2) = FormMain.cboCustomerTypeMeter.Text Then
                If frmSettings.chkCustomFldReportWithMeters.Checked Then
                Else
                    GoTo skipit
                End If
            End If

            If Flds(2) = frmMain.cboCustomerTypeMeter.Text Then
                i = i
            End If

            S = qbCommon.CustomerRet.Name.GetValue
            If S.StartsWith("17") Then
                i = i
            End If

            ' When custom fields are external, no extension data is read, and the row carries only
            ' name, type and account number.
            If CFsAreExternal Then
            Else
                ' data ext list must be checked for existance since might be none if 1st time customer loaded
                If qbCommon.CustomerRet.DataExtRetList IsNot Nothing Then
                    For DextI = 0 To qbCommon.CustomerRet.DataExtRetList.Count - 1
                        qbCommon.DataExtRet = qbCommon.CustomerRet.DataExtRetList.GetAt(DextI)
                        qbCommon.DataExtName = qbCommon.DataExtRet.DataExtName.GetValue
                        qbCommon.DataExtValue = qbCommon.DataExtRet.DataExtValue.GetValue
                        ' A lone "~" is treated as an empty value.
                        If qbCommon.DataExtValue = "~" Then qbCommon.DataExtValue = ""

                        If qbCommon.DataExtName = FormMain.cboCFCustMeterID(0).Text AndAlso DoingMultipleReadings = False Then
                            Flds(5) = qbCommon.DataExtValue
                        ElseIf qbCommon.DataExtName = FormMain.cboCFCustMeterLink.Text AndAlso DoingMultipleReadings = False Then
                            Flds(4) = qbCommon.DataExtValue
                        ElseIf qbCommon.DataExtName = FormMain.cboCFCustPrevious(0).Text AndAlso DoingMultipleReadings = False Then
                            ' Runs of two or three spaces are reduced to one before splitting. For
                            ' example, "2164  1122" gives reading "2164" in column 6 and date
                            ' "1122" in column 7.
                            sAR = Split(Replace(Replace(qbCommon.DataExtValue, "   ", " "), "  ", " "), " ")
                            If sAR.Length > 0 Then Flds(6) = Trim(sAR(0))
                            If sAR.Length > 1 Then Flds(7) = Trim(sAR(1))
                        ElseIf qbCommon.DataExtName = cboCFCustMeterIDPgm.Text Then
                            Flds(4) = qbCommon.DataExtValue
                            If DoingMultipleReadings = False Then
                                Flds(5) = qbCommon.DataExtValue
                            Else
                                sARId = Split(qbCommon.DataExtValue, "~")
                                For IArr = 0 To ReadingsNoOf - 1
                                    If IArr > UBound(sARId) Then Exit For
                                    TName = sARId(IArr)
                                    FndDirI = -23
                                    If Flds(2) = frmMain.cboCustomerTypeMeter.Text Then
                                        ' For meter-type customers, the code takes the three
                                        ' characters after the default prefix and does no
                                        ' abbreviation lookup.
                                        TName = Mid(TName, Len(frmSettings.txtMeterPrefixDefault.Text) + 1, 3)
                                    Else
                                        FndDirI = -23
                                        Dim S4 As String
                                        ' The three characters after the default prefix are
                                        ' matched against ReadingsSettingsAbvAR. A match fixes
                                        ' which column triple this ID belongs to and is remembered
                                        ' in CFSiA for the previous-reading field.
                                        S4 = Mid(TName, Len(frmSettings.txtMeterPrefixDefault.Text) + 1, 3)
                                        For FndDirTocI As Short = 0 To UBound(ReadingsSettingsAbvAR) - 1
                                            If S4 = ReadingsSettingsAbvAR(FndDirTocI) Then
                                                FndDirI = FndDirTocI
                                                CFSiA(IArr) = FndDirTocI
                                                Exit For
                                            End If
                                        Next

                                    End If
                                    ' A matched abbreviation index k puts the ID in column 5+3k,
                                    ' so k = 2 gives column 11. Otherwise the ID goes by its
                                    ' position in the list.
                                    If FndDirI > -1 Then
                                        Flds(5 + (FndDirI * 3)) = sARId(IArr)
                                    Else
                                        Flds(5 + (IArr * 3)) = sARId(IArr)
                                    End If
                                Next
                            End If
                        ElseIf qbCommon.DataExtName = cboCFCustPreviousPgm.Text Then
                            ' The raw value is kept so its "~" parts can be appended to the end of
                            ' the row.
                            LastDateRead = qbCommon.DataExtValue
                            ' avlue may be '7/14/21' or 7/14/21 ~ 6/15/21' or 20000 20210714

                            Flds(6) = qbCommon.DataExtValue
                            ' Single form is "reading date". For example, "20000 07/14/21" gives
                            ' Val1 "20000" and S "071421", which is six characters and goes on to
                            ' CheckDate. "20000 7/14/21" gives "71421" and is flagged as a bad
                            ' date format.
                            i = InStr(qbCommon.DataExtValue, " ")
                            If i > 0 Then
                                Val1 = Trim(Strings.Left(qbCommon.DataExtValue, i - 1))
                                S = Trim(Replace(Mid(qbCommon.DataExtValue, i + 1), "/", ""))
                                Flds(7) = S
                                If DoingMultipleReadings = False Then
                                    If IsNumeric(Val1) = False Then
                                        Flds(0) = Trim(Flds(0) & " Invalid Prev reading value")
                                        Msg = Msg & TheName & " " & Flds(0) & vbCrLf
                                    End If
                                    If Len(S) <> 6 Then
                                        Flds(0) = Trim(Flds(0) & " Invalid Prev reading date format")
                                        Msg = Msg & TheName & " " & Flds(0) & vbCrLf
                                    Else
                                        Tk = 1
                                        ' CheckDate writes the mm/dd/yy text back into its third
                                        ' argument, so FNAppend holds that date after this call.
                                        ' Arguments 0 and 2 are the comment and type columns.
                                        CheckDate(Val1, S, FNAppend, 0, 2)
                                    End If
                                Else
                                    sARPrev = Split(qbCommon.DataExtValue, "~")
                                    ' 0012/0917
                                    ' 2164 1122 ~ 1888 1019
                                    ' 50/1021~ 371/1021

                                    For IArr = 0 To ReadingsNoOf - 1
                                        ' By default a reading's values go to its own triple. If
                                        ' the meter ID field appeared earlier in DataExtRetList
                                        ' and matched an abbreviation, CFSiA redirects them. If
                                        ' this field comes first, the position-based columns are
                                        ' used instead.
                                        PrevFldI = 3 * IArr

                                        If CFSiA(IArr) > -1 Then
                                            PrevFldI = CFSiA(IArr) * 3
                                        Else
                                            i = i
                                        End If
                                        If IArr > UBound(sARPrev) Then Exit For
                                        sARPrev(IArr) = Trim(sARPrev(IArr))
                                        i = InStr(sARPrev(IArr), " ")
                                        If i > 0 Then
                                            Val1 = Trim(Strings.Left(sARPrev(IArr), i - 1))
                                            S = Trim(Mid(sARPrev(IArr), i + 1))
                                            ' Slashes are removed and the text is rebuilt from its
                                            ' first two, middle two and last two characters. For
                                            ' example, "10/21" becomes "1021" and then "102121". A
                                            ' six-digit result passes through unchanged.
                                            If InStr(S, "/") > 0 Then
                                                S = Replace(S, "/", "")
                                                S = Strings.Left(S, 2) & Mid(S, 3, 2) & Strings.Right(S, 2)
                                            End If
                                            Flds(6 + PrevFldI) = Val1
                                            Flds(7 + PrevFldI) = S
                                            If IsNumeric(Val1) = False Then
                                                Flds(0) = Trim(Flds(0) & " Invalid Prev reading value")
                                                Msg = Msg & TheName & " " & Flds(0) & vbCrLf
                                            End If
                                            If Len(S) <> 6 Then
                                                Flds(0) = Trim(Flds(0) & " Invalid Prev reading date format")
                                                Msg = Msg & TheName & " " & Flds(0) & vbCrLf
                                            Else
                                                Tk = 2
                                                CheckDate(Val1, S, FNAppend, 0, 2)
                                            End If
                                        End If
                                    Next
                                End If
                            Else
                                ' A value without a space cannot be split into reading and date.
                                ' For non-meter customers a non-empty value of this kind is
                                ' flagged.
                                If Flds(2) <> frmMain.cboCustomerTypeMeter.Text And qbCommon.DataExtValue <> "" Then
                                    Flds(0) = Trim(Flds(0) & " Invalid Prev reading format")
                                    Msg = Msg & TheName & " " & Flds(0) & vbCrLf
                                End If
                            End If

                        End If

                    Next
                End If


            End If
            ' Any field containing a comma is wrapped in quotes and its inner quotes are doubled,
            ' unless it already starts with a quote. For example, Smith, John becomes "Smith,
            ' John".
            For i = 0 To UBound(Flds)
                If (InStr(Flds(i), ",") <> 0) And Strings.Left(Flds(i), 1) <> ControlChars.Quote Then
                    Flds(i) = ControlChars.Quote & Replace(Flds(i), ControlChars.Quote, ControlChars.Quote + ControlChars.Quote) & ControlChars.Quote
                End If
            Next
            ' After the loop i equals Flds.Length, so maxi is the first index past the existing
            ' columns. The array then grows by 21 slots.
            maxi = i
            ReDim Preserve Flds(Flds.Length + 20)
            ' Each "~" part of the link column goes into consecutive trailing columns. The parts
            ' of the raw previous-reading value start 10 columns further on.
            sAR = Split(Flds(4), "~")

            For i = 0 To sAR.Length - 1
                Val1 = sAR(i)
                Flds(maxi + i) = Val1
            Next
            maxi = maxi + 10
            sAR2 = Split(LastDateRead, "~")

            For i = 0 To sAR2.Length - 1
                Val1 = sAR2(i)
                Flds(maxi + i) = Val1
            Next
            i = i
            PrintLine(FNum, Join(Flds, ","))

skipit:
        Next

        FileClose(FNum)
        ' retB is cleared before the error dialog so a stale answer does not drive the file-open
        ' test below.
        retB = 0

        If Msg <> "" Then
            ' The caller gets the plain error list. Msg gets a heading and is either shown in a
            ' dialog or sent to fnDebug when pReportErr is False.
            pOutMsg = Msg
            Msg = "The following errors occurred during the Custom Fields Report. View Report?" & vbCrLf & Msg
            If pReportErr Then
                DoErrorsNoReturn(Msg, "INFO", "Open file now?", MsgBoxStyle.YesNo, -44, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            Else
                fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
            End If
        End If
        lblMsg.Text = "File created " & TheFFN
        ' The file is opened when pOpenFile is set or retB equals Yes, and never when retB equals
        ' No.
        If (pOpenFile OrElse retB = MsgBoxResult.Yes) AndAlso Not (retB = MsgBoxResult.No) Then
            ' ShellExecute with no verb opens the CSV in its associated program, using ProdPath as
            ' the working folder.
            retB = ShellExecute(0, vbNullString, TheFFN, vbNullString, ProdPath, 1)
            i = i
        End If
        DoCustomFldReport = True
Done:

        fnDebug("Do Custom Fld Report exit " & DoCustomFldReport & " " & pOutReason & " out msg=" & pOutMsg, 5, False, True, True, False, False, False, 3000000)
        Exit Function
bad:

        ' Any runtime error lands here. The message is kept in pOutReason and the function returns
        ' False, because the success assignment is never reached.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do Custom Fld Report Err=" & Ern & " " & Erd
        If MyTesting = True AndAlso Ern <> 70 Then
            Stop
            Resume Next
            Resume
        End If
        pOutReason = Msg
        ' For error 70, which this code reports as the output file being locked, Resume runs the
        ' failing statement again after the prompt, so the open or write is retried.
        If Ern = 70 Then
            Msg = "Output file is being locked by another process. Retry?" & vbCrLf & vbCrLf & TheFFN & vbCrLf
            DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            Resume
        End If
        DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        ' Other errors show a warning and leave through Done. The file is closed and may hold a
        ' partial report.
        If FNum > 0 Then FileClose(FNum)
        Resume Done

    End Function


    ''' <summary>
    ''' Turns a six-digit mmddyy string into mm/dd/yy in Sss and checks its age against today.
    ''' Findings are appended to Flds(RptCommentsEn) and Msg, and the customer type is read from
    ''' Flds(RptTypeEn).
    ''' </summary>
    Private Sub CheckDate(ByRef s As String, ByRef Ss As String, ByRef Sss As String, ByVal RptCommentsEn As Short, ByRef RptTypeEn As Short)
        Dim i As Integer = 0

        Sss = Strings.Left(Ss, 2) & "/" & Mid(Ss, 3, 2) & "/" & Strings.Right(Ss, 2)
        If IsDate(Sss) Then
            Dt1 = CDate(Sss)
            ' l is the number of whole days from the reading date to today. A date in the past
            ' gives a positive number.
            l = DateDiff(DateInterval.Day, Dt1, Today)
            If DoingInitialLoadBol = False Then
                ' Outside an initial load, non-meter customers are flagged when l is over 62. Any
                ' date with l below 0 is flagged as future, so readings from today or yesterday
                ' pass.
                If l > 62 And Flds(RptTypeEn) <> frmMain.cboCustomerTypeMeter.Text Then
                    Flds(RptCommentsEn) = Trim(Flds(RptCommentsEn) & " Prev Reading Over 62 days date=" & Sss)
                    Msg = Msg & TheName & " " & Flds(RptCommentsEn) & vbCrLf
                ElseIf l < 0 Then
                    Flds(RptCommentsEn) = Trim(Flds(RptCommentsEn) & " Prev Reading in the future  date=" & Sss)
                    Msg = Msg & TheName & " " & Flds(RptCommentsEn) & vbCrLf
                Else
                    i = i
                End If
            End If
        Else
            ' Text that is not a date, such as "13/31/21" built from "133121", gets the
            ' invalid-date comment.
            Flds(RptCommentsEn) = Trim(Flds(RptCommentsEn) & " Prev Reading date invalid")
            Msg = Msg & TheName & " " & Flds(RptCommentsEn) & vbCrLf
        End If
    End Sub

    Private Sub cmdTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest.Click
        ' Stop breaks into the attached debugger. The button does nothing else.
        Stop
    End Sub

    ''' <summary>
    ''' Returns True once setup succeeds, or False after an error, with the warning already shown.
    ''' </summary>
    Public Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        On Error GoTo bad
        ' Building the control collection, populating lists, reading the ini settings and setting
        ' enables happen only on the first call. Load_QB_Related runs on every call.
        If Not iniRead Then
            CreateCtlCollection(Me, -3, "")
            PopulateListOFs()
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If
        Load_QB_Related()
        Logical_Form_Load = True
Done:
        Exit Function
bad:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "frm Custom Flds Logical_Form_Load err=" & Ern & " " & Erd
        ' While testing, execution stops in the debugger and then Resume retries the failing
        ' statement.
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume Done
    End Function

End Class
