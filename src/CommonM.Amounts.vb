Imports MiscSupport
Imports QBOAPIV3DT.QBOAPIV3DT
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module CommonM


    Private bFlag As Boolean
    Private wFlag As Boolean

    ''' <summary>
    ''' Records one import result and, for INFO rows that report an add or change, posts the row to
    ''' the matching tab of frmImportResults. Arguments left blank fall back to the current values
    ''' held in dravaLorMeterBillingM, so callers pass only what differs from the record being
    ''' imported.
    ''' </summary>
    Sub WriteLogNew(ByRef pMsg As String, Optional ByRef pDisplay As Boolean = False,
                Optional ByRef pForce As Boolean = False, Optional ByRef pName As String = "", Optional ByRef pAmtStr As String = "", Optional ByRef pRefNo As String = "",
                Optional ByRef pDoingTrns As Object = "", Optional ByRef pDate As String = "",
                Optional ByRef pTrns As String = "", Optional ByRef pOutReason As String = "")

        ' Cleared first so the caller reads an empty reason on success and text only when the
        ' Catch block runs.
        pOutReason = ""

        Dim i As Integer
        Dim C As Integer
        Dim str As String
        Dim T As String
        Dim AddCode As Integer
        ' These module values are the defaults; each non-blank argument below replaces one of them
        ' for this call only.
        Dim TheName As String = dravaLorMeterBillingM.TheName
        Dim TheAmt As String = dravaLorMeterBillingM.TheAmt
        Dim TheRefNo As String = dravaLorMeterBillingM.TheRefNo
        Dim TheDate As String = dravaLorMeterBillingM.TheDate
        Dim DoingTrns As String = dravaLorMeterBillingM.DoingTrns

        Try 'WriteLogNew
            If Not pTrns = "" Then DoingTrns = pTrns
            If Not pName = "" Then TheName = pName
            If Not pAmtStr = "" Then TheAmt = pAmtStr
            If Not pRefNo = "" Then TheRefNo = pRefNo
            If pDoingTrns <> "" Then DoingTrns = pDoingTrns
            If Not pDate = "" Then TheDate = pDate
            ' FixDate writes its result into str, which then replaces TheDate, so the date is
            ' reformatted before any tab row is built.
            FixDate(str, TheDate, False)
            TheDate = str

            Dim bDoOtherInfo As Boolean = True
            ' At level 5 or above the row is written to the log file through WriteErr. pDisplay is
            ' passed as WriteErr's pReDo, so a true value there stops the error and warning counts
            ' from being bumped. Lower levels go only to fnDebug.
            If thisPV >= 5 Then
                WriteErr(pMsg, pDisplay, True)
                i = i
            Else
                fnDebug(pMsg)
            End If
            i = i

            With frmImportResults
                Const iSep As String = vbTab
                Dim iEnd As Boolean = True
                ' The message is tab-separated. Field 0 is the severity word, and later fields
                ' hold the description that is searched for ADDED or CHANGED.
                Dim VarAr() As String = Split(pMsg, iSep)
                Dim LastItem As Short = UBound(VarAr)
                ' A message with no tab (a single field) is logged but never posted to a results
                ' tab.
                If LastItem > 0 Then
                    For i = LastItem To 0 Step -1
                        ' Rows whose first field is not exactly INFO jump past the whole routine,
                        ' so errors and warnings never reach the added/changed tabs.
                        If Not (VarAr(0) = Info) Then GoTo BadRowPassed
                        str = UCase(VarAr(i))
                        ' The scan runs from the last field backwards and stops at the first one
                        ' containing " ADDED" or " CHANGED". For example,
                        ' "INFO<tab>12<tab>Smith<tab>Customer added" stops at i = 3 with AddCode
                        ' 1.
                        Dim bAdded As Boolean = (InStr(str, " ADDED") > 0) Or (InStr(str, " CHANGED") > 0)
                        If bAdded Then
                            ' The keyword tests run in a fixed order, so a field mentioning both
                            ' CUSTOMER and ITEM is classed as a customer.
                            If (InStr(str, "CUSTOMER") > 0) Then
                                AddCode = 1
                            ElseIf (InStr(str, "VENDOR") > 0) Then
                                AddCode = 4
                            ElseIf (InStr(str, "EMPLOYEE") > 0) Then
                                AddCode = 6
                            ElseIf (InStr(str, "OTHERNAME") > 0) Then
                                AddCode = 5
                            ElseIf (InStr(str, "ITEM") > 0) Then
                                AddCode = 2
                            ElseIf (InStr(str, "TRANS ") > 0) Or (InStr(str, "TRNS ") > 0) Then
                                AddCode = 0
                            ElseIf (InStr(str, "TERMS ") <> 0) Then
                                AddCode = 3
                            Else
                                AddCode = 3
                            End If
                            Exit For
                        End If
                    Next
                    ' If no field matched, the For loop ends with i = -1 and nothing is posted.
                    ' Field 0 is INFO and cannot match, so a match always leaves i above 0.
                    If i > 0 Then
                        ' AddCode is also used as the index into SSTab1.TabPages. The tab order
                        ' must therefore stay: 0 transactions, 1 customers, 2 items, 3 other, 4
                        ' vendors, 5 other names, 6 employees.
                        Select Case AddCode
                            Case 0 '"TRANS"
                                ' Only the transaction case uses the caller's overrides for ref
                                ' no, amount and date. The other cases read those values straight
                                ' from dravaLorMeterBillingM and take only TheName from the
                                ' arguments.
                                If Not .DoViewAddTrans(VarAr(0), TheName, TheRefNo, TheAmt, TheDate, DoingTrns, StrDup(5, vbTab) & pMsg) Then
                                    i = i
                                End If
                            Case 1 '"CUST" 
                                If Not .DoViewAddCustomers(VarAr(0), TheName, dravaLorMeterBillingM.TheRefNo, dravaLorMeterBillingM.TheAmt, dravaLorMeterBillingM.TheDateStrOurFormat, .SSTab1.TabPages(AddCode).Text, StrDup(5, vbTab) & pMsg, "") Then
                                    i = i
                                End If
                            Case 2 '"ITEM"
                                If Not .DoViewAddItems(VarAr(0), TheName, dravaLorMeterBillingM.TheRefNo, dravaLorMeterBillingM.TheAmt, dravaLorMeterBillingM.TheDateStrOurFormat, .SSTab1.TabPages(AddCode).Text, StrDup(5, vbTab) & pMsg) Then
                                    i = i
                                End If
                            Case 3 'TERMS
                                ' The label defaults to the tab's caption, and a fifth message
                                ' field replaces it when one exists.
                                T = .SSTab1.TabPages(AddCode).Text
                                If UBound(VarAr) > 3 Then T = VarAr(4)
                                ' This walks back from "ADDED" over spaces to the last character
                                ' of the word before it. For a CHANGED row InStr gives 0, so T
                                ' keeps the caption or fifth field.
                                i = InStr(str, "ADDED")
                                If i > 0 Then
                                    C = i - 1
                                    For i = C To 1 Step -1
                                        If Not (Mid(str, i, 1) = " ") Then Exit For
                                    Next
                                End If
                                If i > 1 Then
                                    C = i - 1
                                    For AddCode = C To 1 Step -1
                                        If Mid(str, AddCode, 1) = " " Then Exit For
                                    Next
                                End If
                                If (i > AddCode) AndAlso Not (i = 0) AndAlso Not (AddCode = 0) Then
                                    T = Trim(Mid(str, AddCode, i - AddCode + 1))
                                ElseIf i > 0 Then
                                    ' Example: with str = "TERMS ADDED", InStr gives 7, the walk
                                    ' stops at i = 5, and Left(str, 5) makes T = "TERMS".
                                    T = Trim(Left(str, i))
                                End If
                                If Not .DoViewAddOther(VarAr(0), TheName, dravaLorMeterBillingM.TheRefNo, dravaLorMeterBillingM.TheAmt, dravaLorMeterBillingM.TheDateStrOurFormat, T, TS5 & pMsg) Then
                                    i = i
                                End If
                            Case 4 '"VENDOR"
                                If Not .DoViewAddVendors(VarAr(0), TheName, dravaLorMeterBillingM.TheRefNo, dravaLorMeterBillingM.TheAmt, dravaLorMeterBillingM.TheDateStrOurFormat, .SSTab1.TabPages(AddCode).Text, StrDup(5, vbTab) & pMsg) Then
                                    i = i
                                End If
                            Case 5 '"OtherNames"
                                If Not .DoViewAddOtherNames(VarAr(0), TheName, dravaLorMeterBillingM.TheRefNo, dravaLorMeterBillingM.TheAmt, dravaLorMeterBillingM.TheDateStrOurFormat, .SSTab1.TabPages(AddCode).Text, StrDup(5, vbTab) & pMsg, "") Then
                                    i = i
                                End If
                            Case 6 '"EMPLOYEE"
                                If Not .DoViewAddEmployees(VarAr(0), TheName, dravaLorMeterBillingM.TheRefNo, dravaLorMeterBillingM.TheAmt, dravaLorMeterBillingM.TheDateStrOurFormat, .SSTab1.TabPages(AddCode).Text, StrDup(5, vbTab) & pMsg) Then
                                    i = i
                                End If
                            Case Else
                                T = "MethodElse"
                                If UBound(VarAr) > 3 Then T = VarAr(4)
                                If Not .DoViewAddOther(VarAr(0), VarAr(2), dravaLorMeterBillingM.TheRefNo, dravaLorMeterBillingM.TheAmt, dravaLorMeterBillingM.TheDateStrOurFormat, T, StrDup(5, vbTab) & pMsg) Then
                                    i = i
                                End If
                        End Select
                    End If
                End If
            End With
        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
            ' The reason is returned to the caller through the ByRef pOutReason, and is also
            ' passed on as an ERROR row that carries the record count and name.
            pOutReason = "Write Log New Err=" & Err.Number & " " & ex.Message
            If Not (ex.InnerException Is Nothing) Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If

            Dim iRight As String = Right(ex.StackTrace, 20)

            ' In testing mode execution breaks here before the error is reported.
            If MyTesting Then Debugger.Break()
            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, MsgYesNo,
                     MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
BadRowPassed:
    End Sub

    ''' <summary>
    ''' Appends a time-stamped line to file number 122, which must already be open, and counts the
    ''' row by its severity prefix.
    ''' </summary>
    Sub WriteErr(ByRef pMsg As String, Optional ByRef pReDo As Boolean = False, Optional ByVal pCount As Boolean = True)
        Dim DoEl As Integer
        Dim str As String
        fnDebug("WriteErr Entered ")
        DoEl = 0

        str = ""

        ' Embedded newlines become tabs so each entry stays on one line of the log.
        str = Replace(pMsg, NL, vbTab)

        PrintLine(122, Format(Now, "yyyy-MM-dd HH:mm:ss") & vbTab & str)

        ' Callers set pReDo when the counts were already incremented for this row, so only the
        ' file line is written.
        If pReDo Then GoTo isOk 'TheCounts are already incremented.
        'if importing this part, then they need to be adjusted
        If pCount Then
            ' Only the first four characters are compared, case-insensitively. ERRO and CRIT both
            ' add to slot 0 (errors), WARN adds to slot 1 (warnings), and INFO is not counted.
            ' TheCountsAR must already hold at least two slots.
            If UCase(Left(str, 4)) = "ERRO" Then
                TheCountsAR(0) += 1
            ElseIf UCase(Left(str, 4)) = "WARN" Then
                TheCountsAR(1) += 1
            ElseIf UCase(Left(str, 4)) = "CRIT" Then
                TheCountsAR(0) += 1
            ElseIf UCase(Left(str, 4)) = Info Then
                iNop = iNop
            End If
        End If
isOk:
    End Sub

    ''' <summary>
    ''' Cleans the amount through FixAmt, writes the cleaned text back into pAmt, and returns its
    ''' numeric value. For example, "$1,234.50" becomes "1234.50" and returns 1234.5. Text that is
    ''' not numeric returns 0 with pbGood False.
    ''' </summary>
    Function FixVal(ByRef pAmt As Object,
                    Optional ByRef pbGood As Boolean = False, Optional ByRef pBlankIsErr As Boolean = True) As Double
        Dim str As String = pAmt
        Dim b As Boolean
        Dim s As String = FixAmt(str, b, pBlankIsErr)
        pAmt = str
        FixVal = Val(s)
        pbGood = b
    End Function

    ''' <summary>
    ''' Strips commas and dollar signs. It returns the stripped text when it is numeric; otherwise
    ''' it returns 0 and sets the shared Msg to "Not numeric".
    ''' </summary>
    Function OldFixVal(ByRef pAmt As Object) As Object

        Dim neg As Double
        Dim amts As String

        OldFixVal = 0
        Msg = ""

        If Len(pAmt) = 0 Then Exit Function

        'remove $ and ,
        amts = Replace(Replace(pAmt, ",", ""), "$", "")

        If Left(amts, 1) = "-" Then
            neg = -Val(amts)
        End If
        If Right(amts, 1) = "-" Then
            neg = -Val(amts)
        End If
        If IsNumeric(amts) Then
            OldFixVal = amts
        Else
            Msg = "Not numeric"
        End If
    End Function

    ''' <summary>
    ''' Returns the amount as text with bold and line-break tags, dollar signs and commas removed,
    ''' and leaves the same cleaned text in pAmt.
    ''' </summary>
    Function FixAmt(ByRef pAmt As String,
                    Optional ByRef pbGood As Boolean = False, Optional ByRef pBlankIsErr As Boolean = True) As String
        Dim str As String = pAmt
        On Error GoTo FixAmtErr
        ' Because the function returns a String, assigning 0 makes the default result "0".
        FixAmt = 0
        If Len(pAmt) = 0 Then
            ' A blank amount returns "0". pbGood is set True only when blanks are allowed;
            ' otherwise it keeps whatever value the caller passed in.
            If pBlankIsErr Then

            Else
                pbGood = True
            End If
            Exit Function
        End If

        pAmt = Replace(pAmt, "</b>", "")
        pAmt = Replace(pAmt, "</B>", "")
        pAmt = Replace(pAmt, "</br>", "")
        pAmt = Replace(pAmt, "</BR>", "")
        pAmt = Replace(pAmt, "<b>", "")
        pAmt = Replace(pAmt, "<B>", "")
        pAmt = Replace(pAmt, "<br>", "")
        pAmt = Replace(pAmt, "<BR>", "")
        'remove $ and ,
        pAmt = Replace(pAmt, "$", "")
        pAmt = Replace(pAmt, ",", "")
        ' Non-numeric text returns "0" with pbGood False, but pAmt still holds the stripped text.
        If Not IsNumeric(pAmt) Then
            If Not MyIsNothing(pbGood) Then pbGood = False
            FixAmt = 0
            Exit Function
        End If
        If Not MyIsNothing(pbGood) Then pbGood = True

        FixAmt = pAmt
ExitFix:
        Exit Function
FixAmtErr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Fix Amt err=" & Ern & " " & Erd

        ' In testing mode, Resume re-runs the failing line after the break. Otherwise the error is
        ' reported as Critical and the function leaves through ExitFix.
        If MyTesting Then Debugger.Break() : Resume
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, MsgYesNo,
                        MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        Resume ExitFix

    End Function
    ''' <summary>
    ''' Builds a year-month-day string with the year padded to four digits and the month and day to
    ''' two, so month 3 becomes 03.
    ''' </summary>
    Function YYYYmmDD(ByRef pDate As Date) As String
        YYYYmmDD = VB6.Format(Year(pDate), "0000") & "-" & Format(Month(pDate), "00") & "-" & VB6.Format(DateAndTime.Day(pDate), "00")
    End Function

    ''' <summary>
    ''' Shows the message as a critical box and then ends the program through CloseEnd.
    ''' </summary>
    Sub CloseWmsg(ByRef pMsg As Object)
        fnDebug("Close w msg " & pMsg)
        MsgBox(pMsg, MsgBoxStyle.Critical, "MeterBillingMgr")
        ' In testing mode execution stops in the debugger and returns without closing, so the
        ' session can continue.
        If MyTesting Then Stop : Exit Sub
        CloseEnd()
    End Sub

End Module
