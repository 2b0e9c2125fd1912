Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Compatibility.VB6

Module ExcelStuffM
    ''' <summary>
    ''' Set True by every fresh open in openSS and False when openSS attaches to a workbook already
    ''' open in a running Excel.
    ''' </summary>
    Public ssDoCloseSave As Boolean ' this is if we should do a Successful exit when we close the file returned to caller from openSS


    ''' <summary>
    ''' Holds DateAndTime.Timer, in seconds since midnight, from the last completed openSS; closeSS
    ''' compares against it and then resets it to 0.
    ''' </summary>
    Private LastOpenTimeDbl As Double ' this is to not allow opens of the QB.xls file any faster than 2 seconds.
    ' If we were to open fast the file would likely already be open, but we
    ' could not see it and attach to it

    Public ExcelApp As Excel.Application
    Public WB2 As Excel.Workbook  ' this could be removed, if changed to an array
    Public WB As Excel.Workbook
    Public WB3 As Excel.Workbook  ' this could be removed, if changed to an array
    Public wsA As Excel.Worksheet
    Public WS As Excel.Worksheet
    Public wsE As Excel.Worksheet
    Public wsC As Excel.Worksheet
    ''' <summary>
    ''' Extra workbooks that closeSS closes one by one without saving.
    ''' </summary>
    Public wbAR() As Excel.Workbook
    Public wsAR() As Excel.Worksheet
    ''' <summary>
    ''' wsColNoAR, wsColAR, wsRowsAR and wsCellAR are indexed from ItemEn to wsEnMax and are sized
    ''' and given defaults by ExcelHouseKeeper.
    ''' </summary>
    Public wsColNoAR() As Short
    Public wsColAR() As String
    Public wsRowsAR() As Short
    Public wsCellAR() As String
    Public Const ItemEn As Short = 0
    Public Const SizeEn As Short = 1
    Public Const wsEnMax As Short = 3  ' thius must be 1 greater than the  items in wsen - the Const Protects from being reset

    Public Row As Integer
    Public ssOpened As Boolean
    Public RowStart As Short

    Public Const Alpha = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Public ColNames() As String   ' this is the array index  but it has letters not numbers so you can get the collumn
    ' value from a passed parameter  Excel Col By Letter
    ' The above must only have 26, letters. If it doesnt, then Excel will cuse an entire new column of XX and change all above
    ' Column references.  Basically Col A will have to moved to col AA  col B will have to be moved to col BB etc
    ' Then One can say ColNames(6) instead of ColNames("F")

    Public War
    Public HdrRow As Short
    Public SheetNo As Short
    ''' <summary>
    ''' 52 is the column number of AZ, the last of the two-letter columns that start with A.
    ''' </summary>
    Public Const ColsAZMax As Short = 52 ' this insures that if there are no headers in row 1 the code wont look forever
    Public UsedCols As Short ' this is all the fields in least lefst right sorted Row 1
    Public UsedRows As Integer ' this is all the rows in top down sorted column A

    ' Where are we at ?
    Public Const ExcelWhereAtCon As String = "Doing Excel Con"

    ''' <summary>
    ''' Closes WB, WB2 and WB3 with the caller's pSave flag, closes each wbAR workbook without
    ''' saving, then quits Excel when openSS started it, so the next openSS starts from nothing.
    ''' </summary>
    Public Sub closeSS(Optional ByRef pSave As Boolean = False, Optional ByVal pOutReason As String = "")

        Dim wsTemp As Excel.Worksheet
        Dim wsARich As Excel.Workbook

        Try
            Dim closeMsg As String = "close SS Entered "
            fnDebug(closeMsg, 5,,,)

            D = DateAndTime.Timer - LastOpenTimeDbl  'its ok to set it again
            ' AndAlso binds tighter than OrElse, so this waits 2 seconds when the last open was
            ' under 2 seconds ago, or when no open time is recorded while a sheet is marked open.
            If D < 2 OrElse LastOpenTimeDbl <= 0 AndAlso ssOpened Then
                Sleep(2000) ' give it 2 seconds for init
            End If

            ' Cleared before any Close call, so openSS will build a new session even if a close
            ' below throws.
            ssOpened = False

            ' Close all of this session's workbooks
            If Not WB Is Nothing Then
                WB.Close(pSave)
            End If
            If Not WB2 Is Nothing Then
                WB2.Close(pSave)
            End If
            If Not WB3 Is Nothing Then
                WB3.Close(pSave)
            End If
            WB = Nothing
            WB2 = Nothing
            WB3 = Nothing
            If Not wsAR Is Nothing Then
                For Each wsTemp In wsAR
                    wsTemp = Nothing
                Next
            End If

            If Not wbAR Is Nothing Then
                For Each wsARich In wbAR
                    If Not wsARich Is Nothing Then
                        Try
                            ' Each close is wrapped on its own, so one workbook that fails to
                            ' close does not stop the rest of the array from being closed.
                            wsARich.Close(False)
                        Catch ex As Exception
                            l = l
                        End Try
                        wsARich = Nothing
                    End If
                    l = l
                Next
            End If

            If Not ExcelApp Is Nothing Then
                If ssDoCloseSave Then ExcelApp.Quit()
                ExcelApp = Nothing
            End If

        Catch ex As Exception
            ' pOutReason is ByVal here, so this text reaches only the debug log and not the
            ' caller.
            pOutReason = "Close SS Err=" & Err().Number & " " & ex.Message
            If ex.InnerException Is Nothing = False Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If ex.StackTrace Is Nothing = False Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            fnDebug(pOutReason, 5,,,)

        Finally
            ' Runs even after an exception part way through, so an Excel started by openSS is
            ' still quit when a workbook close fails.
            If Not ExcelApp Is Nothing Then
                If ssDoCloseSave Then ExcelApp.Quit()
                ExcelApp = Nothing
            End If
        End Try
        LastOpenTimeDbl = 0   ' once the file is closed then we can open it again
    End Sub

    ' pHow = "O" or "I" ... I = get running instance, O = open a new instance
    Public Function openSS(ByVal pFFn As String, ByRef pWB As Excel.Workbook, ByRef pWS As Excel.Worksheet, Optional ByRef pSheet As String = "1", Optional ByRef pVisible As Boolean = False,
                            Optional ByRef pHow As String = "O", Optional ByVal pReadOnly As Boolean = True, Optional ByRef pOutHow As String = "", Optional ByRef pOutReason As String = "") As Boolean
        ' Every runtime error below jumps to L3, which reports it and then returns through L2.
        On Error GoTo L3
        retB = 0
        pOutReason = ""
        Dim HadSession As Boolean = ssOpened

        Dim Ary() As String
        Dim WasNumeric As Boolean
        Dim j As Short
        Dim WLB As String
        Dim SSMsg As String = "Open SS File=" & pFFn & " " & pHow & ", Sheet=" & pSheet & " Read Only=" & pReadOnly
        fnDebug(SSMsg, 5,,,)
        Dim NewSheet As String = "1"  ' this is so when we expand accounts to pnp an ss instead of CSV we can have actual sheet
        If pSheet <> "" Then
            NewSheet = pSheet
        End If
        If NewSheet = "" Then NewSheet = "1"
        Dim CurWB As Excel.Workbook
        Dim CurWS As Excel.Worksheet

        ' Changed to allow opeing and not updating a file that was Not forced to open as Read only
        If ssOpened Then
            If UBound(Split(pFFn, "\")) = 0 Then pFFn = ProdPath & pFFn
        Else
            ExcelHouseKeeper()
            ssDoCloseSave = True
            ' read only determines if the file was read only. if you open a non ro file as ro then you cant write to the file

            Ary = Split(pFFn, "\")
            ' A path with no backslash splits into one element, giving j = 0; such a bare name is
            ' then taken to live under ProdPath.
            j = UBound(Ary)

            If j = 0 Then
                pFFn = ProdPath & pFFn
                Ary = Split(pFFn, "\")
                j = UBound(Ary)
            End If
            If pHow = "I" Then
                SSMsg = "Open SS Get Object "
                fnDebug(SSMsg, 5,,,)
                On Error Resume Next
                Err.Clear()
                ' With pHow "I" this attaches to a running Excel; error 429 means none is running,
                ' and control falls through to start a new instance.
                ExcelApp = GetObject(, "Excel.Application")   ' this causes an error if Excel is not open
                Ern = Err().Number  ' 429 if Excel is not open
                Erd = Err().Description
                On Error GoTo L3
                If Ern = 0 Then
                    If ExcelApp.Workbooks.Count = 0 Then
                    Else
                        Ary = Split(pFFn, "\")
                        j = UBound(Ary)
                        ' Workbooks are matched on the file name only, without case, so
                        ' "c:\x\QB.xls" matches an open workbook named "qb.xls" whatever folder it
                        ' came from.
                        WLB = UCase(Ary(j))

                        For Each CurWB In ExcelApp.Workbooks

                            Dim TestWB As Excel.Workbook = CurWB

                            If WLB = UCase(CurWB.Name) Then ' We FOUND the right WORKBOOK
                                ' A numeric sheet text such as "2" selects by position; any other
                                ' text selects by sheet name.
                                If IsNumeric(NewSheet) = True Then
                                    j = Val(NewSheet)
                                    CurWS = CurWB.Worksheets(j)  ' reverse engineer and get the workbook
                                Else
                                    CurWS = CurWB.Worksheets(NewSheet)  ' reverse engineer and get the workbook
                                End If
                                ssOpened = True
                                openSS = ssOpened
                                ssDoCloseSave = False
                                SSMsg = "Open SS Get Object ws.name=" & CurWS.Name
                                fnDebug(SSMsg, 5,,,)
                                pOutHow = "I"
                                ' On this path only pWS is set, and the workbook is not opened a
                                ' second time.
                                pWS = CurWS
                                GoTo L2
                            End If
                        Next
                    End If
                End If
            End If
            SSMsg = "Open SS new app "
            fnDebug(SSMsg, 5,,,)
            FormMain.lblMsg.Text = "Connecting to Excel "
            FormMain.lblMsg.Refresh()
            ' Also reached when the running Excel has no workbooks or none of them matches the
            ' name.
            ExcelApp = New Excel.ApplicationClass ' aka CREATE an excel instance   
        End If
        ' When ssOpened was already True, the existing ExcelApp is reused and this workbook is
        ' opened into it.
        ExcelApp.Visible = pVisible
        FormMain.lblMsg.Text = "Excel Connected"
        FormMain.lblMsg.Refresh()
        ' The second argument is UpdateLinks and the third is ReadOnly, so the default pReadOnly
        ' of True opens a file that cannot be saved back.
        CurWB = ExcelApp.Workbooks.Open(pFFn, True, pReadOnly)

        If IsNumeric(NewSheet) = True Then
            j = Val(NewSheet)
            CurWS = CurWB.Sheets(j)  ' reverse engineer and get the workbook
        Else
            CurWS = CurWB.Sheets(NewSheet)  ' reverse engineer and get the workbook
        End If
        pOutHow = "N"
        ssOpened = True
        pWS = CurWS
        pWB = CurWB
        openSS = ssOpened
        ' -3 is left in place when no sheet was obtained.
        UsedCols = -3
        UsedRows = -3
        If Not pWS Is Nothing Then
            UsedCols = pWS.UsedRange.Columns.Count
            If UsedCols > UBound(ColNames) Then UsedCols = UBound(ColNames)
            UsedRows = pWS.UsedRange.Rows.Count
        End If

        ' Recorded only on this fresh-open path; the attach path returns through L2 without
        ' updating it.
        LastOpenTimeDbl = DateAndTime.Timer

L2:
        SSMsg = "Open SS Exit " & openSS & " " & pOutReason
        fnDebug(SSMsg, 5,,,)
        Return openSS
L3:
        Ern = Err().Number
        Erd = Err().Description
        Msg = "Open SS err=" & Ern & " " & Erd
        ' In testing, execution breaks into the debugger, and Resume retries the line that failed.
        If MyTesting Then
            Debugger.Break()
            Resume
            Resume Next
            Resume L2
            Return openSS
            Return True
            Return False
        End If
        ' THIS was an import xl spreadsheet - do not DOC
        Msg = "Problem opening excel file " & pFFn & vbCrLf & Msg
        If Ern = 429 Then
            Msg = Msg & vbCrLf & "It looks like Excel is not installed on this system"
        End If
        ' Error 9 is a subscript out of range, which here comes from a sheet index or name that
        ' the workbook does not have.
        If Ern = 9 Then
            Msg = "It looks like the sheet was not found in the Excel workbook file" _
                & " sheet=" & pSheet
        End If
        pOutReason = Replace(Msg, vbCrLf, " ")
        ' When this call started the session, closes whatever was partly opened before the
        ' operator is asked whether to continue.
        If Not HadSession Then closeSS()
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical", "Hit YES to continue, NO to terminate", vbYesNo, 7)
        Resume L2

    End Function

    ''' <summary>
    ''' Resets the per-item column tables and rebuilds ColNames; openSS calls it before every fresh
    ''' open.
    ''' </summary>
    Public Sub ExcelHouseKeeper()
        Dim x As Short
        Dim n As Short
        Dim alphaStr As String
        Dim ilet As Short
        Dim forHeading As Short
        Dim p1 As String
        Dim fields As String
        Dim fieldStr As String
        Dim FieldsPy As String
        Dim FH1 As String
        Dim FH2 As String

        ' Each array has slots 0 to 3, one more than the highest ItemEn and SizeEn value.
        ReDim wsColNoAR(ItemEn To wsEnMax)
        ReDim wsColAR(ItemEn To wsEnMax)
        ReDim wsRowsAR(ItemEn To wsEnMax)
        ReDim wsCellAR(ItemEn To wsEnMax)
        ' Index 0 is never filled, so ColNames(1) is "A" and ColNames(104) is "CZ".
        ReDim ColNames(104)

        n = UBound(ColNames)
        For x = 1 To n
            If x <= 26 Then
                ColNames(x) = Mid(Alpha, x, 1)
            ElseIf x <= (52) Then ' ActC Export files can have 52 columns
                ' For x from 27 to 52, (x - 1) \ 26 is 1, so x = 27 gives "A" & "A" = "AA" and x =
                ' 52 gives "AZ".
                ilet = CShort((x - 1) \ 26)
                ColNames(x) = Mid(Alpha, ilet, 1) & Mid(Alpha, x - 26, 1)
            Else
                ilet = CShort((x - 1) \ 26)
                ' For x = 53 the prefix index is 2 and the second letter is 53 - 52 = 1, giving
                ' "BA"; for x = 104 it is 3 and 104 - 78 = 26, giving "CZ".
                ColNames(x) = Mid(Alpha, ilet, 1) & Mid(Alpha, x - 26 * ilet, 1)
            End If
        Next

        ' The defaults are row 2 for every item, with item 0 in column A, item 1 in B, item 2 in C
        ' and item 3 in D.
        For x = 0 To wsEnMax
            wsRowsAR(x) = 2
            wsColNoAR(x) = x + 1
            wsColAR(x) = ColNames(x + 1)
        Next

    End Sub
    ''' <summary>
    ''' With nothing open, this opens the file visibly through openSS; otherwise it opens the file
    ''' into the running ExcelApp and replaces WB and WS.
    ''' </summary>
    Public Sub openSSBook(ByRef pFn As Object, Optional ByRef pSheet As String = "1")
        Dim fMain As frmMain = My.Forms.frmMain

        If Not ssOpened Then
            openSS(pFn, WB, WS, pSheet, True)
        Else
            WB = ExcelApp.Workbooks.Open(pFn, True)
            ' A numeric pSheet selects by position; any other text selects by sheet name.
            If IsNumeric(pSheet) = True Then
                WS = WB.Sheets(CShort(Val(pSheet)))
            Else
                WS = WB.Sheets(pSheet)  ' reverse engennier and get the workbook
            End If
            fMain = Nothing
        End If
    End Sub
    ''' <summary>
    ''' With a new name, that name is passed as the Filename argument of Workbook.Close, which is
    ''' used when pSave is True; the caller's reference is then cleared through ByRef.
    ''' </summary>
    Public Sub CloseSSBook(ByRef pWB As Excel.Workbook, Optional ByRef pSave As Boolean = False, Optional ByRef pNewName As Object = "")
        If Len(pNewName) = 0 Then
            pWB.Close(pSave)
        Else
            pWB.Close(pSave, pNewName)
        End If
        pWB = Nothing
    End Sub
    ''' <summary>
    ''' Rebuilds ColNames with 78 entries, A to BZ, and these match what ExcelHouseKeeper builds for
    ''' the same indexes.
    ''' </summary>
    Public Sub DoColNames()
        Dim x, ilet
        ReDim ColNames(78)
        For x = 1 To UBound(ColNames)
            If x <= 26 Then
                ColNames(x) = Mid(Alpha, x, 1)
            ElseIf x <= 52 Then
                ilet = (x - 1) \ 26
                ColNames(x) = Mid(Alpha, ilet, 1) & Mid(Alpha, x - 26, 1)
            Else
                ilet = (x - 1) \ 26
                ColNames(x) = Mid(Alpha, ilet, 1) & Mid(Alpha, x - 52, 1)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Converts a one- or two-letter column to its number, the inverse of ColNames; an empty
    ''' string, or text of three or more letters, returns 0.
    ''' </summary>
    Public Function Col2Int(ByRef pCol As String, Optional ByRef pLblCBOCOl As Object = Nothing, Optional ByRef pUseColHeadingStr As String = "") As Short
        On Error GoTo L0
        Dim Rets As Short = 0
        Dim rets2 As Short
        Dim eD As Boolean
        If pCol = "" Then GoTo Col2IntBye
        B = False
        If B And eD Then GoTo Col2IntBye

        If Len(pCol) = 1 Then
            ' Asc("F") - Asc("A") + 1 = 70 - 65 + 1 = 6.
            rets2 = Asc(pCol) - Asc("A") + 1
        ElseIf Len(pCol) = 2 Then
            Dim left1 As String
            Dim right1 As String
            Dim Lint As Short
            Dim Rint As Short
            right1 = Right(pCol, 1)
            Lint = Asc(pCol) - Asc("A") + 1
            ' The first letter counts as 26 columns per letter step: "AA" gives 1 + 26 * 1 = 27
            ' and "BA" gives 1 + 26 * 2 = 53.
            Rint = Asc(right1) - Asc("A") + 1 + 26 * Lint

            rets2 = Rint
            rets2 = rets2
        End If
Col2IntBye:
        Col2Int = rets2
        Exit Function
L0:
        Ern = Err().Number
        Erd = Err().Description
        If MyTesting Then
            Debugger.Break() : Resume
        End If
        'This Column number by letter, code 340 is out of range because a blank was passed. Check the HIS map ovveride to see if the col letter is blank
        If Ern = 340 Then
            ' Error 340 returns the default of 0 without telling the operator.
            Exit Function
        End If
        If MyTesting Then
            Debugger.Break() : Resume
        End If
        ' The error number is shown both in decimal and in hex before the operator picks Yes, No
        ' or Cancel.
        Msg = "Col2 Int Err=" & Ern & " " & Hex(Ern) & " " & Erd
        DoErrorsNoReturnStdCancel(Msg, "ERROR", vbTab & vbTab,
        "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7)

    End Function

End Module
