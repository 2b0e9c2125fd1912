Imports System.Collections.Generic
Imports Microsoft.VisualBasic.FileIO
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Module CommonM

#Region "Globals"


#End Region
    ''' <summary>
    ''' Splits pS on pDLM into pFlds, starting at slot pStartNo, and trims each piece. One leading
    ''' quote is removed, and then one trailing quote if present. Example: "a, "b" ,c" split on a
    ''' comma gives a, b and c, and leaves iFlds at 2. An empty pS gives one empty field.
    ''' </summary>
    Function ParseItPrev(ByRef pS As Object, ByRef pFlds As Object, ByRef pDLM As Object, Optional ByRef pStartNo As Object = 0,
                     Optional ByRef pOkToRedim As Boolean = True) As Boolean
        ParseItPrev = False
        Dim BizNo As Short
        Dim BegPart As Short
        Dim UBFlds As Short
        Dim [iF] As Short
        Dim ContLikely As Boolean = False
        On Error GoTo ENDIT

        WhereAT = "TestFld"
        UBFlds = UBound(pFlds)

        WhereAT = "Not TestFld"

        ' Every existing slot is blanked first, so fields from a longer earlier record don't carry
        ' over.
        For [iF] = 0 To UBound(pFlds)
            pFlds([iF]) = ""
        Next
        BizNo = 1
        BegPart = 1
        iFlds = pStartNo
        Do Until BizNo = 0
            ' The search starts just past the previous delimiter; it returns 0 once no delimiter
            ' remains.
            BizNo = InStr(BizNo, pS, pDLM)
            If BizNo = 0 Then
                ' Sets BizNo past the end so the Mid after the loop takes the rest of the string
                ' as the final field.
                BizNo = Len(pS) + 1
                Exit Do
            End If
            pFlds(iFlds) = Trim(Mid(pS, BegPart, BizNo - BegPart))
            If Left(pFlds(iFlds), 1) = Chr(34) Then
                pFlds(iFlds) = Trim(Mid(pFlds(iFlds), 2))
                If Right(pFlds(iFlds), 1) = Chr(34) Then pFlds(iFlds) = Trim(Left(pFlds(iFlds), Len(pFlds(iFlds)) - 1))
            End If
            BegPart = BizNo

            iFlds = iFlds + 1
            BegPart = BizNo + 1
            BizNo = BizNo + 1
        Loop
        ' Takes the text after the last delimiter; this field is empty when pS ends with the
        ' delimiter.
        pFlds(iFlds) = Trim(Mid(pS, BegPart, BizNo - BegPart))
        If Left(pFlds(iFlds), 1) = Chr(34) Then
            pFlds(iFlds) = Trim(Mid(pFlds(iFlds), 2))
            If Right(pFlds(iFlds), 1) = Chr(34) Then pFlds(iFlds) = Trim(Left(pFlds(iFlds), Len(pFlds(iFlds)) - 1))
        End If

        ParseItPrev = True
        Exit Function

ENDIT:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Parse it err=" & Ern & " " & Erd
        ' Error 13 while reading the upper bound replaces pFlds with a new 101-slot Object array,
        ' then continues with the next line.
        If WhereAT = "TestFld" And Ern = 13 Then
            pFlds = New Object(100) {}
            Resume Next
        End If
        ' Error 9 means there are more fields than slots. The array grows by two and the failed
        ' write is retried, but only once per call and only when pOkToRedim is set. A later
        ' overflow goes on to CloseWmsg.
        If Ern = 9 Then
            If pOkToRedim And Not ContLikely Then
                ContLikely = True
                ReDim Preserve pFlds(UBound(pFlds) + 2)
                Resume
            End If
        End If
        If MyTesting Then Stop : Resume
        CloseWmsg(Msg)
    End Function
    ''' <summary>
    ''' Only pFrame and pOutReason are passed on, and the result is whatever MakeFrameSameAs0
    ''' returns.
    ''' </summary>
    Public Function AdjustFraBase(Optional ByRef Index As Short = 0, Optional ByRef pForm As Form = Nothing,
                                  Optional ByRef pssTab As TabControl = Nothing,
                              Optional ByRef pFrame As Object = Nothing, Optional ByRef pHgt As Integer = 380, Optional ByRef pLeft As Integer = 120,
                              Optional ByRef pOutReason As String = "") As Boolean

        AdjustFraBase = False
        Return CommonM.MakeFrameSameAs0(pFrame, pOutReason:=pOutReason)
    End Function

    ''' <summary>
    ''' Reads a field from the shared Flds array through QBCache.TheNdxAR, so callers only supply
    ''' the logical field number.
    ''' </summary>
    Function GetFldIfThere(ByRef pTo As Object, ByRef pNdx As Short, Optional ByRef pUCase As Boolean = False,
                                    Optional ByRef pOffSet As Short = 0) As Boolean
        GetFldIfThere = False
        If Not CommonM.GetIfThere(pTo, QBCache.TheNdxAR, pNdx, Flds, pUCase, pOffSet) Then Exit Function
        GetFldIfThere = True
    End Function
    ''' <summary>
    ''' pNdxAR maps the logical field pNdx to a position in pFlds, and a negative entry marks the
    ''' field as absent. Example: with pNdxAR(3)=5 and pOffSet=1, the value comes from pFlds(6),
    ''' trimmed, and upper-cased when pUCase is set.
    ''' </summary>
    Function GetIfThere(ByRef pTo As Object, ByRef pNdxAR() As Short,
                            ByRef pNdx As Short, ByRef pFlds() As String,
                        Optional ByRef pUCase As Boolean = False,
                        Optional ByRef pOffSet As Short = 0) As Boolean
        Dim TestIt As Short
        Dim SaveIT As Short
        Dim n As Short

        GetIfThere = False
        On Error GoTo ENDIT
        ' pTo is cleared first so that every False return leaves an empty string.
        pTo = ""
        If pNdxAR(pNdx) < 0 Then Exit Function
        If Not IsArray(pFlds) Then Exit Function
        ' Errors are switched to inline here so that reading the bound of an unallocated array
        ' sets Ern instead of jumping to ENDIT. Ern is then checked below.
        On Error Resume Next
        n = UBound(pFlds)
        If UBound(pFlds) = 1 Then
            TestIt = TestIt
        End If

        Ern = Err.Number
        Erd = Err.Description

        On Error GoTo ENDIT
        If Ern Then Exit Function

        ' A position past the end of the array counts as a missing field, not an error.
        If pNdxAR(pNdx) + pOffSet > UBound(pFlds) Then Exit Function
        If pUCase Then
            pTo = UCase(Trim(pFlds(pOffSet + pNdxAR(pNdx))))
        Else
            pTo = Trim(pFlds(pOffSet + pNdxAR(pNdx)))
        End If
        GetIfThere = True
        Exit Function

ENDIT:
        Ern = Err.Number
        Erd = Err.Description
        ' InCnt - 1 is reported as the approximate number of the record being read.
        Msg = "Get If There err=" & Ern & " " & Erd & ", apx rec#=" & InCnt - 1
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, "ERROR" & t & Msg & t & InCnt - 1 & TS3 & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    Function PutFldIfThere(ByRef pFrom As String,
                           ByRef pNdx As Short,
                           Optional ByRef pOffSet As Short = 0) As Boolean
        PutFldIfThere = False
        If Not CommonM.PutIfThere(pFrom, QBCache.TheNdxAR, pNdx, Flds, pOffSet) Then Exit Function
        PutFldIfThere = True
    End Function
    ''' <summary>
    ''' Writes pFrom into pFlds at pNdxAR(pNdx)+pOffSet. A negative mapping returns False without
    ''' writing anything.
    ''' </summary>
    Function PutIfThere(ByRef pFrom As String,
                            ByRef pNdxAR() As Short,
                            ByRef pNdx As Short,
                            ByRef pFlds() As String,
                            Optional ByRef pOffSet As Short = 0) As Boolean

        PutIfThere = False
        If pNdxAR(pNdx) < 0 Then Exit Function
        On Error GoTo ENDIT
        pFlds((pOffSet) + pNdxAR(pNdx)) = pFrom
        PutIfThere = True
        Exit Function

ENDIT:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Put If There Err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, "ERROR" & t & Msg & Ts4 & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function


    ''' <summary>
    ''' Accepts pS when it is a number from pLow to pHi. With pFixVal, commas and dollar signs are
    ''' removed and the cleaned text is written back into the caller's pS. Example: "$1,250" becomes
    ''' "1250" and passes with the default range.
    ''' </summary>
    Public Function CheckNumerics(ByRef pS As String, Optional ByRef pLow As Integer = 0, Optional ByRef pHi As Integer = 99999,
                                  Optional ByRef pBlankOK As Boolean = False,
                                  Optional ByRef pDecimalOk As Boolean = False, Optional ByRef pFixVal As Boolean = True,
                                  Optional ByRef pOutReason As String = "") As Boolean
        Dim [iS] As Integer
        Dim dS As Double
        pOutReason = "" : CheckNumerics = False
        On Error GoTo EndErr
        ' The blank test runs before trimming, so a string of spaces is not blank; it fails later
        ' as "Not numeric".
        If pS = "" Then CheckNumerics = pBlankOK : If Not pBlankOK Then pOutReason = "Is Blank" : GoTo ENDIT Else GoTo ENDIT
        If pFixVal Then pS = Trim(Replace(Replace(pS, ",", ""), "$", ""))
        If Not IsNumeric(pS) Then pOutReason = "Not numeric" : GoTo ENDIT

        ' Without pDecimalOk the value goes through an Integer, which rounds to even rather than
        ' rejecting the fraction. For example, "2.5" becomes 2 and "3.5" becomes 4.
        If pDecimalOk Then dS = Val(pS) Else [iS] = Val(pS) : dS = [iS]
        ' And binds tighter than Or, so the low bound always applies and the high bound applies
        ' only when pHi is not zero. With pHi=0, "500000" passes.
        If dS < pLow Or dS > pHi And pHi <> 0 Then pOutReason = "Out of valid Range" : GoTo ENDIT

        CheckNumerics = True
ENDIT:
        ' Logs only on failure or when a reason was set.
        If Not CheckNumerics OrElse pOutReason <> "" Then fnDebug("Check Numerics exit " & CheckNumerics & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Exit Function
EndErr:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Item Parse EDI Err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & t & Msg & TS3 & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume ENDIT
    End Function
    ''' <summary>
    ''' Appends a backslash unless the text already ends with one; an empty string becomes a single
    ''' backslash.
    ''' </summary>
    Public Function AddSlash(ByRef pS As String) As String
        AddSlash = pS
        If Right(AddSlash, 1) <> "\"c Then AddSlash = AddSlash & "\"c
    End Function
    ''' <summary>
    ''' Trims the text, then removes one trailing copy of pStr. Example: "A~B~ " becomes "A~B".
    ''' </summary>
    Public Function RemoveLastStr(ByRef pS As String, Optional ByRef pStr As String = "~") As String
        RemoveLastStr = Trim(pS)
        If Right(RemoveLastStr, Len(pStr)) = pStr Then RemoveLastStr = Left(RemoveLastStr, Len(RemoveLastStr) - Len(pStr))
    End Function

    ''' <summary>
    ''' Fills each combo box with an optional blank entry followed by ColNames(1) to ColNames(52).
    ''' pListIndex counts the blank entry, so with pFirstNil set, an index of 1 selects ColNames(1).
    ''' The default of -2 leaves nothing selected.
    ''' </summary>
    Public Sub LoadColsIntoCBOArray(ByVal pCBOAR As List(Of ComboBox),
                                Optional ByVal pFirstNil As Boolean = True,
                                Optional ByVal pListIndex As Short = -2, Optional ByRef pOutReason As String = "")
        Dim ColOffset, iItem As Short
        Dim FunRet As Boolean
        Try
            For Each CBO In pCBOAR
                CBO.Items.Clear()
                If pFirstNil Then CBO.Items.Add("")
                For iItem = 1 To 52
                    CBO.Items.Add(ExcelStuffM.ColNames(iItem))
                Next iItem
                If pListIndex > -1 Then CBO.SelectedIndex = pListIndex
            Next

            FunRet = True
        Catch ex As Exception
            pOutReason = "Load Cols Into CBO Array Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
        ' Logged on both the success and failure paths; FunRet stays False only when an exception
        ' was caught.
        fnDebug("Load Cols Into CBO Array Exit " & FunRet & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
    End Sub
    ''' <summary>
    ''' Unlike AddSlash, this leaves an empty string empty, and it also changes the caller's pS
    ''' because pS is ByRef.
    ''' </summary>
    Function SlashAdd(ByRef pS As String) As String
        If pS <> "" And Right(pS, 1) <> "\" Then pS = pS & "\"
        Return pS
    End Function
    ''' <summary>
    ''' Only the text before the first space is examined. Text that IsDate accepts becomes
    ''' yyyy-MM-dd; the manual patterns below produce MM/dd/yyyy. Empty input returns False with pTo
    ''' set to "".
    ''' </summary>
    Function FixDate(ByRef pTo As String, ByRef pFrom As String, Optional ByRef pEuro As Boolean = False) As Boolean
        Dim ErrAtUBnd, ub, i, i2, n As Short
        Dim sWork, sYear, sDay, sMonth As String
        Dim iMonth, iDay, iYear As Integer
        Dim OrigYear As Boolean
        Dim TestMonth As String
        Dim dTestMonth As Date
        FixDate = False
        pTo = ""
        If Len(pFrom) = 0 Then Exit Function

        ' Dropping everything after the first space removes any time part. Example: "10/8/2019
        ' 14:00" becomes "2019-10-08".
        i = InStr(pFrom, " ")
        sWork = pFrom
        pTo = sWork
        TestMonth = pTo
        If i > 0 Then
            sWork = Trim(Left(sWork, i - 1))
        End If
        TestMonth = sWork

        If IsDate(TestMonth) Then
            dTestMonth = TestMonth
            sYear = Year(dTestMonth)
            If Len(sYear) = 2 Then sYear = "20" & sYear
            TestMonth = VB6.Format(Year(dTestMonth), "0000") & "-" & Format(Month(dTestMonth), "00") & "-" & VB6.Format(DateAndTime.Day(dTestMonth), "00")
            pTo = TestMonth
            Return True
        End If

        ErrAtUBnd = 0: n = 0
        ' A hyphenated form is rebuilt only when the first hyphen is the fifth character. Example:
        ' "2019-10-08" becomes "10/08/2019". Any other hyphen position leaves the token unchanged.
        i = InStr(sWork, "-")
        If i > 0 Then
            If i = 5 AndAlso UBound(Split(sWork, "-")) >= 2 Then
                sAR = Split(sWork, "-")
                ub = UBound(sAR)
                sDay = Trim(sAR(0))
                sMonth = Format(Val(sAR(1)), "00")
                sYear = Format(Val(sAR(2)), "00")
                TestMonth = sMonth & "/" & sYear & "/" & sDay
            End If
        Else
            iMonth = -1
            ' A month name is matched on its first three letters against MonthsAR(1) to
            ' MonthsAR(12). The day is the text between the first space and the next comma, and
            ' the year is the text after the comma, padded to four digits. Example: "Oct 8, 2019"
            ' becomes "10/08/2019".
            If Not IsNumeric(Left(sWork, 1)) Then
                sDay = pFrom
                For i = 1 To 12
                    If UCase(Left(sWork, 3)) = UCase(Left(MonthsAR(i), 3)) Then
                        iMonth = i
                        Exit For
                    End If
                Next
                If iMonth > -1 AndAlso InStr(pFrom, ",") > 0 Then
                    sMonth = Format(iMonth, "00")

                    sAR = Split(pFrom, ",")
                    ub = UBound(sAR)
                    If ub > 0 Then
                        For i = 0 To ub
                            sAR(i) = Trim(sAR(i))
                        Next 'i
                    End If

                    If Len(sAR(1)) = 2 Then
                        sAR(1) = "20" & sAR(1)
                    End If
                    i = InStr(pFrom, " ")
                    n = InStr(i, pFrom, ",")
                    sWork = Trim(Mid(pFrom, i + 1, n - i - 1))
                    sDay = Format(Val(sWork), "00")

                    sYear = Format(Val(sAR(1)), "0000")
                    TestMonth = sMonth & "/" & sDay & "/" & sYear
                End If
            Else
                ' An eight-digit token is read as yyyyMMdd. Example: 20191008 becomes
                ' "10/08/2019".
                If Len(sWork) = 8 Then 'Date: 20191008
                    sYear = Left(sWork, 4)
                    sMonth = Mid(sWork, 5, 2)
                    sDay = Mid(sWork, 7, 2)
                    TestMonth = sMonth & "/" & sDay & "/" & sYear
                Else
                    TestMonth = TestMonth
                End If
            End If
        End If
        ' When no pattern matched, pTo keeps the token as it was and the function still returns
        ' True. It returns False only when the token is empty, such as when the input starts with
        ' a space.
        pTo = TestMonth
        If Len(TestMonth) > 0 Then
            Return True
        End If
    End Function

End Module
