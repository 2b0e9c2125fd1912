Imports Interop.QBFC16
Partial Module qbCommon

    'shortcut

    ''' <summary>
    ''' Returns True when a line was appended, or when every line input is blank and nothing is
    ''' added. Returns False when the invoice add fails, the user stops, or an exception occurs.
    ''' pOutReason explains a blank or failed call.
    ''' </summary>
    Public Function InvoiceLineAddSub(Optional ByRef pName As String = "", Optional ByRef pListID As String = "", Optional ByRef pServiceDate As String = "", Optional ByRef pItem As String = "", Optional ByRef pQty As String = "", Optional ByRef pPrice As String = "", Optional ByRef pAmt As String = "", Optional ByRef pDesc As String = "", Optional ByRef pTrnsDate As String = "", Optional ByRef pDueDate As String = "", Optional ByRef pMsg As String = "", Optional ByRef pTemplate As String = "", Optional ByRef pGroup As Boolean = False, Optional ByRef pClass As String = "", Optional ByRef pAccntAR As String = "", Optional ByRef pAccntARListID As String = "", Optional ByRef pCF As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim sCF() As String
        Dim ndx As Int16
        Dim nLS, nP, nSeq, i As Int16
        Dim sVal, sItem, sData, sRate, sP As String
        Dim dAmt As Double
        Dim tAMat, od As String
        Dim gPos As Int16
        Dim IG As IInvoiceLineGroupAdd
        Dim nLP As Int16
        Dim sFlds() As String
        Dim nF As Int16
        Dim WillRetry As Boolean
        Dim s, sData2, sCat, sData3 As String
        Dim ocat
        ' pOutReason is cleared so callers only see the reason from this call.
        pOutReason = ""
        Try
            fnDebug("Invoice Line Add Sub Entered Name=" & pName & " item=" & pItem & " Qty=" & pQty & " Amt=" & pAmt & " Price=" & pPrice & " CF=" & pCF, 5)
            ' A completely blank row counts as success without touching QuickBooks, so callers can
            ' pass empty rows safely.
            If pItem = "" And pDesc = "" And pQty = "" And pAmt = "" And pPrice = "" Then
                pOutReason = "no item or anything "
                InvoiceLineAddSub = True
                Exit Try
            End If
            ' The empty Then branch means "keep adding to the current invoice". InvoiceAddSub must
            ' leave InvoiceAdd ready, because every step below uses it.
            If Doing = "L" And InvoiceAdd IsNot Nothing Then
            Else
                'start a new invoice
                If InvoiceAddSub(pName, pListID, pTrnsDate, "", "", pDueDate, pMsg, "", "", "", "", pTemplate, pAccntAR, pAccntARListID, pOutReason) = False Then
                    pOutReason = "Invoice Add Failed " & pOutReason
                    Exit Try
                End If
            End If

            ' The module-level Template is used only when the invoice has no template yet. A
            ' template already set through pTemplate is kept.
            QBGetValFN(InvoiceAdd.TemplateRef, s)
            If s = "" Then
                QBSetValFN(InvoiceAdd.TemplateRef, Template)
            End If


            orInvoiceLineAdd = InvoiceAdd.ORInvoiceLineAddList.Append
            ' An item name containing " (Group)" is treated as a group. For example, "Water Svc
            ' (Group)" gives gPos 10, and Left(…, 9) trimmed yields "Water Svc".
            gPos = InStr(pItem, " (Group)")
            If pGroup Or gPos > 0 Then
                ' Group lines carry only the group name, description, quantity and service date.
                ' Rate, amount and class are not set on them.
                IG = orInvoiceLineAdd.InvoiceLineGroupAdd
                sItem = pItem
                If gPos > 0 Then sItem = Trim(Left(sItem, gPos - 1))
                QBSetVal(IG.ItemGroupRef.FullName, sItem, "") 'name
                QBSetVal(IG.Desc, pDesc) 'item desc
                ' The quantity is copied into s before the ByRef call, so any truncation in
                ' QBSetVal lands on s rather than on the caller's pQty.
                s = pQty
                QBSetVal(IG.Quantity, s) 'q
                QBSetVal(IG.ServiceDate, pServiceDate)
            Else
                InvoiceLineAdd = orInvoiceLineAdd.InvoiceLineAdd
                QBSetVal(InvoiceLineAdd.ItemRef.FullName, pItem)
                s = pQty
                QBSetVal(InvoiceLineAdd.Quantity, s, "")  'q
                QBSetVal(InvoiceLineAdd.ServiceDate, pServiceDate)

                ' Amount takes priority, and price is used only when pAmt is blank. A price ending
                ' in "%" goes to RatePercent with the sign removed, so "15%" sends "15".
                If pAmt = "" Then 'amt and price are mutually exclusive
                    If pPrice <> "" Then
                        If Right(pPrice, 1) <> "%" Then
                            QBSetVal(InvoiceLineAdd.ORRatePriceLevel.Rate, pPrice)
                        Else
                            QBSetVal(InvoiceLineAdd.ORRatePriceLevel.RatePercent, Left(pPrice, Len(pPrice) - 1))
                        End If
                    End If
                Else
                    ' Val parses leading numeric text, and Format gives two decimals. For example,
                    ' "12.5" becomes "12.50" and non-numeric text becomes "0.00".
                    QBSetVal(InvoiceLineAdd.Amount, Format(Val(pAmt), "0.00"))
                End If

                QBSetVal(InvoiceLineAdd.Desc, pDesc)  'desc 
                QBSetVal(InvoiceLineAdd.ClassRef.FullName, pClass)
            End If

            If bQBsupportLineDEs Then
                If pCF <> "" Then
                    'custom fields to do on the line
                    fnDebug("Invoice Line Add Sub Doing Line Data Ext " & pCF, 5)
                    ' pCF holds entries separated by "|". Each entry is tab-separated: name,
                    ' value, an unused third column, and an optional owner ID fourth. For example,
                    ' "Meter#" TAB "1234" gives owner "0". An entry with no tab throws on sAR(1)
                    ' and the whole call goes to the Catch.
                    sCF = Split(pCF, "|")
                    nLS = UBound(sCF)
                    ' DoEvents lets a Stop click register. Stopping sets retB to 2 and returns
                    ' False, while the line already appended stays on the invoice.
                    System.Windows.Forms.Application.DoEvents()
                    If bStop Then
                        bStopIgnore = False
                        frmMain.lblMsg.Text = "Stopped "
                        retB = 2
                        Exit Try
                    End If
                    For nP = 0 To nLS
                        sData2 = ""
                        s = Trim(sCF(nP))
                        If s <> "" Then
                            sAR = Split(s, vbTab)
                            nSeq = UBound(sAR)
                            sData = Trim(sAR(0)) 'name
                            sVal = sAR(1) 'data ext data
                            If nSeq > 2 Then sData2 = Trim(sAR(3))
                            If sData <> "" AndAlso sVal <> "" Then
                                ' Names starting with "--OTHER" in any case fill the built-in
                                ' Other1 field when they end in "1", and Other2 otherwise. They
                                ' never become data extensions.
                                If sData.ToUpper.StartsWith("--OTHER") Then
                                    'if in def do otherns
                                    If sData.EndsWith("1") Then
                                        InvoiceLineAdd.Other1.SetValue(sVal)
                                    Else
                                        InvoiceLineAdd.Other2.SetValue(sVal)
                                    End If
                                Else
                                    ' Without a fourth column the owner ID defaults to "0".
                                    If sData2 = "" Then sData2 = "0"
                                    If sData <> "" Then
                                        DataExt = InvoiceLineAdd.DataExtList.Append
                                        DataExt.DataExtName.SetValue(sData)
                                        DataExt.DataExtValue.SetValue(sVal)
                                        DataExt.OwnerID.SetValue(sData2)
                                    End If
                                End If
                            End If
                        End If
                    Next
                    ' The custom-field array and its indexes are reset after each line's custom
                    ' fields are written.
                    ReDim CFDataAR(10, 30)
                    cfLineNdx = 0
                    cfColNdx = 0
                End If
            End If
            InvoiceLineAddSub = True
        Catch ex As Exception
            ' Ern and Erd keep the error for later checks. DoErrorsNoReturn lets the user continue
            ' or terminate, and the function returns False.
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Invoice line Add Sub Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            od = Right(ex.StackTrace, 20)
            If MyTesting Then
                pOutReason &= " " & ex.StackTrace.ToString
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
        End Try
        ' This log line runs on every exit path, including the blank-row and stop paths.
        fnDebug("Invoice Line Add Sub Exit " & InvoiceLineAddSub & " " & pOutReason, 5)
    End Function

    ''' <summary>
    ''' Skips empty data or a Nothing target. Otherwise it asks the field for its maximum length and
    ''' truncates to it, so a 40-character value on a 31-length field sends the first 31 characters.
    ''' Because pDat is ByRef, the caller's variable receives the truncated text.
    ''' </summary>
    Public Sub QBSetVal(ByRef pObj As Object, ByRef pDat As Object, Optional ByRef pOutReason As String = "")
        Dim nS
        pOutReason = ""
        If Len(pDat) = 0 Then Exit Sub
        If pObj Is Nothing Then Exit Sub
        Try
            ' Ern is reset so an earlier error cannot disable truncation here.
            Ern = 0
            nS = pObj.GetMaxLength
        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
        End Try
        Try
            ' Fields without GetMaxLength, such as numeric ones, raise an error above. -3 then
            ' skips truncation and the value is sent unchanged.
            If Ern <> 0 Then nS = -3
            If Len(pDat) > Val(nS) And Val(nS) > 0 Then pDat = Left(pDat, nS)
            pObj.SetValue(pDat)
        Catch ex As Exception
            pOutReason = "QB Set Val Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            If Not ex.StackTrace Is Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
        End Try
    End Sub
    ''' <summary>
    ''' Adds to a list-style field with AddAsString when pAsString is true, and with Add otherwise.
    ''' Any error is logged, shown, and ends the program through CloseEnd.
    ''' </summary>
    Sub QBAddVal(ByRef pObj As Object, ByRef pDat As Object, Optional ByRef pAsString As Object = False)
        Dim d, e
        On Error GoTo L0
        If Len(pDat) = 0 Then Exit Sub
        If pAsString Then
            pObj.AddAsString(pDat)
        Else
            pObj.Add(pDat)
        End If
        Exit Sub
L0:
        e = Err.Number
        d = Err.Description
        On Error GoTo 0
        If MyTesting Then Stop
        fnDebug("QuickBooks Add Val Err " & e & " " & d)
        MsgBox(Msg, MsgBoxStyle.Critical, "MeterBillingMgr")
        CloseEnd()
    End Sub
    ''' <summary>
    ''' Uses the same length rule as QBSetVal, but measures pObj and writes to pObj.FullName, as
    ''' needed for reference fields like TemplateRef. Errors are not caught here and rise to the
    ''' caller's handler.
    ''' </summary>
    Public Sub QBSetValFN(ByRef pObj As Object, ByRef pDat As Object)

        If Len(pDat) = 0 Then Exit Sub
        On Error Resume Next
        Dim xx = pObj.GetMaxLength
        Ern = Err.Number
        Erd = Err.Description
        On Error GoTo 0
        If Ern <> 0 Then xx = -3
        If Len(pDat) > Val(xx) And Val(xx) > 0 Then pDat = Left(pDat, xx)
        pObj.FullName.SetValue(pDat)
    End Sub


    ''' <summary>
    ''' Asks QuickBooks to open transaction pTxnID, of display type pType, in its own window.
    ''' Returns True when a response reports status 0.
    ''' </summary>
    Function TxnDisplayModSub(ByRef pTxnID, ByRef pType) As Boolean
        Dim m_QBLogonConnection As String = ""
        Dim n, nn, nx, e
        Dim TxnDisplayRQ As ITxnDisplayMod
        On Error GoTo L0
        QBOpen("", m_QBLogonConnection)
        RequestMsgSetC.ClearRequests()
        ' roeStop makes QuickBooks stop processing the message set at its first error.
        RequestMsgSetC.Attributes.OnError = ENRqOnError.roeStop
        TxnDisplayRQ = RequestMsgSetC.AppendTxnDisplayModRq()
        TxnDisplayRQ.TxnDisplayModType.SetValue(pType)
        TxnDisplayRQ.TxnID.SetValue(pTxnID)
        ResponseMsgSetC = QBsessionManager.DoRequests(RequestMsgSetC)
        For n = 0 To ResponseMsgSetC.ResponseList.Count - 1
            Response = ResponseMsgSetC.ResponseList.GetAt(0)
            If Response.StatusCode <> 0 Then
                Msg = Response.StatusMessage
                ' A "cannot be found" status gets a hint that the transaction may have been
                ' deleted. The request and response XML are logged for diagnosis.
                If Msg.Contains("cannot be found") Then
                    Msg = "Cannot display transaction.  It may have been deleted" & vbCrLf & Msg
                End If
                fnDebug(Msg)
                m_QBLogonConnection = RequestMsgSetC.ToXMLString
                fnDebug(m_QBLogonConnection)
                m_QBLogonConnection = ResponseMsgSetC.ToXMLString
                fnDebug(m_QBLogonConnection)
                DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate")
            Else
                TxnDisplayModSub = True
            End If
        Next
        ' Clearing the requests leaves the shared set empty for the next caller.
        RequestMsgSetC.ClearRequests()
        Exit Function
L0:
        e = Err.Number
        nn = Err.Description
        On Error GoTo 0
        ' In testing, Resume re-runs the failing statement after the break.
        If MyTesting Then
            Stop
            Resume
        End If
        fnDebug("Txn Display Mod sub Err " & e & " " & nn)
        MsgBox(Msg, MsgBoxStyle.Critical, "MeterBillingMgr")
        CloseEnd()

    End Function


End Module
