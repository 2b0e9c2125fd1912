Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Partial Module qbCommon

#Region "ParseCustomDetailReportQueryRs"
    ''' <summary>
    ''' Walks every response in ResponseMsgSet and hands each successful report detail to
    ''' ParseCustomDetailReportRet, passing all the optional ByRef arguments straight through so
    ''' that routine can read or fill them; returns that routine's Boolean.
    ''' </summary>
    Public Function ParseCustomDetailReportQueryRs( _
            Optional ByRef pName = "", _
            Optional ByRef pTxnNo = "", _
            Optional ByRef pFromModDate = "", _
            Optional ByRef pToModDate = "", _
            Optional ByRef pFromRepDate = "", _
            Optional ByRef pToRepDate = "", _
            Optional ByRef pJob = "", _
            Optional ByRef pMaxNum = "", _
            Optional ByRef pGetLineItems = "", _
            Optional ByRef pGetLinkedTxns = "", _
            Optional ByRef pTypeBefore = "", _
            Optional ByRef pTypeAfter = "", _
            Optional ByRef pDoTypeAfter = True, _
            Optional ByRef pDetailLevel = 0, _
            Optional ByRef pDim2 = 13 _
                                            ) As Boolean
        Dim o As Interop.QBFC16.IResponseList
        Dim r As Interop.QBFC16.IResponse
        Dim cnt, ndx, rndx, idx
        Dim rtn
        Dim t As Short
        Dim qrt As Interop.QBFC16.IReportRet
        Dim vsr As Object
        rtn = False
        ' Set before the error handler is armed, so every early exit and the error path return
        ' False.
        ParseCustomDetailReportQueryRs = False
        On Error GoTo eh
fMainEntry:
        Call fnDebug("Parse Custom Detail ReportQueryRs entered", 5, False, True, True, False, False, False, 3000000)
        If ResponseMsgSet Is Nothing Then
            Exit Function
        End If
        o = ResponseMsgSet.ResponseList
        If o Is Nothing Then
            Exit Function
        End If

        ' With an empty list the loop never runs and the result stays False.
        For ndx = 0 To o.Count - 1
            r = o.GetAt(ndx)
            ' A nonzero status only shows its message and leaves rtn unchanged, so one failed
            ' response does not stop later ones from being parsed.
            If r.StatusCode <> 0 Then
                MsgBox(r.StatusMessage)
            Else
                If Not r.Detail Is Nothing Then
                    t = r.Type.GetValue
                    ' Only responses whose type value is 1129 are parsed; other responses with
                    ' detail are skipped silently.
                    If t = 1129 Then
                        qrt = r.Detail
                        ' Each matching response overwrites rtn, so with two reports the result
                        ' reflects only the last one parsed.
                        rtn = ParseCustomDetailReportRet(qrt, pName, pTxnNo, _
                            pFromModDate, pToModDate, pFromRepDate, pToRepDate, pJob, _
                            pMaxNum, pGetLineItems, pGetLinkedTxns, pTypeBefore, pTypeAfter, _
                            pDoTypeAfter, pDetailLevel, pDim2)
                    End If
                End If
            End If
        Next ndx
fBye:
        Call fnDebug("Parse Custom Detail ReportQueryRs exit", 5, False, True, True, False, False, False, 3000000)
        ParseCustomDetailReportQueryRs = rtn
        Exit Function
eh:
        Ern = Err.Number : Erd = Err.Description
        Msg = "PCDRQR - err=" & Err.Number & " " & Erd
        ' In testing mode execution breaks into the debugger, then Resume retries the failing
        ' statement.
        If MyTesting Then Stop : Resume
        Call DoErrorsNoReturnCancel(Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", _
            MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
        ' On cancel the status label is prefixed with a marker; the function still returns False.
        If retB = vbCancel Then
            frmMain.lblMsg.Text = "Canceled (PCDRQ004589) " & frmMain.lblMsg.Text
        End If
        Exit Function
    End Function
#End Region

End Module
