Imports MeterBillingMgr.QBCommon
Imports MeterBillingMgr.QBCommonBoth
Imports System.Collections.ObjectModel
Imports Intuit.Ipp.Data
Imports Microsoft.Office.Interop.Word
Imports Excel = Microsoft.Office.Interop.Excel
Imports Scripting
Imports System.Web
Imports Newtonsoft.Json
Imports Interop.QBFC16

Partial Module qbCommon
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<
    'Warning!!! needs to be constant for both qb and qbfc,
    ' so any code changes in qb must be reflected in common
    '<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<<



    ''' <summary>
    ''' Sends one message set to QuickBooks and checks every response in it. It returns True only
    ''' when no response failed. It can also collect the transaction's line items into pCollection
    ''' and return the TxnID, the customer ListID and the EditSequence of the last invoice, sales
    ''' order, sales receipt or estimate response. Failures are logged with both the request and
    ''' response XML, and the user is prompted to retry, skip or stop; the prompt's answer comes
    ''' back through retB.
    ''' </summary>
    Public Function qbDoRequest(Optional pID As String = "", Optional pGetLines As Boolean = False, Optional ByRef pRequestMsgSet As Interop.QBFC16.IMsgSetRequest = Nothing,
                                Optional ByRef pResponseMsgSet As Interop.QBFC16.IMsgSetResponse = Nothing, Optional pClearDoing As Boolean = False,
            Optional pReportErr As Boolean = True, Optional ByRef pCollection As Collection = Nothing, Optional ByRef pRetry As Object = False,
            Optional pIgnoreNotInList As Boolean = False, Optional pdoErrChecks As Boolean = False, Optional ByRef pOutListID As String = Nothing,
            Optional ByRef pOutTxnID As String = Nothing, Optional ByRef pOutEditSequence As String = Nothing, Optional pUseXMLString As Boolean = False,
                                    Optional ByRef pXMLString As String = "", Optional ByRef pOutReason As String = "") As Boolean


        On Error GoTo ErrorHandler

        ' Cleared first so a caller reusing the same variable never sees a reason left over from
        ' an earlier call.
        pOutReason = ""
        If pClearDoing Then Doing = ""
        Dim iCntr As Integer, iCollCntr As Integer, Reason As String

        ' A message set passed in by the caller takes priority over the module-level
        ' RequestMsgSet.
        Dim RequestMsgSetToUse As IMsgSetRequest = RequestMsgSet
        If pRequestMsgSet IsNot Nothing Then
            RequestMsgSetToUse = pRequestMsgSet
        End If

        ' This local hides the module field of the same name, so qbDoRequest never updates the
        ' module-level ResponseMsgSet.
        Dim ResponseMsgSet As IMsgSetResponse
        Dim TheData As Object = Nothing

        fnDebug("QuickBooks Do Request entered " & pID, 5, False, True, True, False, False, False, 3000000)


        ' Pumps the UI so a Stop click is seen before anything is sent. A bail-out here returns
        ' False because the result has not yet been set to True.
        System.Windows.Forms.Application.DoEvents()
        If bStop Then
            bStopIgnore = False
            retB = 2
            pOutReason = "Stopped by User"
            GoTo BailOut
        End If

        If RequestMsgSetToUse Is Nothing Then
            pOutReason = "Request is nothing "
            GoTo BailOut
        End If
        ' For example, with MinReqSize 200, a request whose XML is 150 characters long is rejected
        ' without contacting QuickBooks.
        If Len(RequestMsgSetToUse.ToXMLString()) <= MinReqSize Then
            pOutReason = "Request is min size "
            GoTo BailOut
        End If

        Dim frmMainL As frmMain

        Dim Retry As Boolean = False
        frmMainL = frmMain
' The user's Retry answer jumps back here, so the line collections are cleared again and the stop
' check repeats before the request is resent.
ReTry:
        If pGetLines Then
            If pCollection IsNot Nothing Then
                CollectionClear(pCollection)
            Else
                CollectionClear(InvoiceLineCollection)
                CollectionClear(ORInvoiceLineCollection)
            End If
        End If

        System.Windows.Forms.Application.DoEvents()
        If bStop Then
            bStopIgnore = False
            retB = 2
            GoTo BailOut
        End If

        ' From here on the result stays True unless a failing response or the error handler sets
        ' it to False.
        qbDoRequest = True
' The lock-retry prompt returns here, which resends without clearing the collected lines again.
ReSend:

        ' The raw XML text is sent only when pUseXMLString is set and pXMLString is not empty;
        ' otherwise the message set is logged and sent.
        If pXMLString <> "" AndAlso pUseXMLString Then
            If pXMLString <> "" Then
                ResponseMsgSet = QBsessionManager.DoRequestsFromXMLString(pXMLString)
            Else
                Msg = "QuickBooks Do Request failed, XMLstring is empty"
                pOutReason = Msg
                DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & Msg, "Hit YES to continue, NO to terminate",
                                 MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                GoTo BailOut
            End If
        Else
            fnDebug("QB Do Request XML=" & vbNewLine & RequestMsgSetToUse.ToXMLString(), 6, False, True, True, False, False, False, 3000000)
            ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSetToUse)
        End If

        ' When no response set comes back, the function bails out still returning the True set
        ' above, and pOutReason explains why.
        If ResponseMsgSet Is Nothing Then
            pOutReason = "Response Msg Set is nothing "

            If Not pResponseMsgSet Is Nothing Then
                pResponseMsgSet = Nothing
            End If
            pResponseMsgSet = Nothing
            GoTo BailOut
        End If

        ' Responses are checked in order. The first failing one ends the loop, so later responses
        ' in the same set are neither examined nor collected.
        For iCntr = 0 To ResponseMsgSet.ResponseList.Count - 1
            Response = ResponseMsgSet.ResponseList.GetAt(iCntr)
            ' Row and theName are module values added for context. The same text later becomes
            ' pOutReason and the prompt message.
            Msg = pID & " Status: Code = " & CStr(Response.StatusCode) & ", Message = " & Response.StatusMessage & ", Severity = " & Response.StatusSeverity & vbNewLine &
            theName & " row=" & CStr(Row) & " name=" & theName


            StatusCode = Response.StatusCode
            StatusMessage = Response.StatusMessage
            StatusSeverity = Response.StatusSeverity
            ' A response counts as failed only when its code is nonzero, its severity is not
            ' "Info" and its code is not 530. For example, code 3100 with severity "Error" fails,
            ' while any code with severity "Info" passes.
            If Response.StatusCode <> 0 AndAlso Response.StatusSeverity <> "Info" AndAlso Response.StatusCode <> 530 Then


                qbDoRequest = False
                fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)

                If ResponseMsgSet Is Nothing Then
                    fnDebug("m Response msg set is nothing ", 5, False, True, True, False, False, False, 3000000)
                Else
                    fnDebug("ResponseXML " & ResponseMsgSet.ToXMLString(), 5, False, True, True, False, False, False, 3000000)
                End If
                If RequestMsgSetToUse Is Nothing Then
                    fnDebug("m Request msg set is nothing ", 5, False, True, True, False, False, False, 3000000)
                Else
                    fnDebug("RequestXML " & RequestMsgSetToUse.ToXMLString(), 5, False, True, True, False, False, False, 3000000)
                End If

                ' already in use or not available to lock
                If StatusCode = 3175 And InStr(StatusMessage, "could not be locked") > 0 Then
                    ' This branch is taken only when the code is 3175 and the message contains
                    ' "could not be locked". The user can wait for the other user and resend the
                    ' same request.
                    Msg = "It appears that someone is using the required list or trans" & vbNewLine & StatusCode & " " & StatusMessage
                    DoErrorsNoReturn(Msg, "WARNING" & vbTab & Msg,
                             "Hit Yes AFTER resource if freed to retry, No to terminate, cancel to continue",
                             MsgBoxStyle.YesNoCancel,
                             7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

                    If retB = vbYes Then qbDoRequest = True : GoTo ReSend
                End If

                pOutReason = Msg


                ' When reporting is off, the function returns False silently, with the status text
                ' left in pOutReason.
                If Not pReportErr Then GoTo BailOut


                ' Code 3140 ends the call without a prompt only when both pIgnoreNotInList and
                ' pdoErrChecks are set; otherwise it falls through to the normal error prompt.
                If (pIgnoreNotInList And Response.StatusCode = 3140) Then
                    If pdoErrChecks Then
                        GoTo BailOut
                    End If
                End If

                pOutReason = Msg

                ' pRetry is an Object, so any value that converts to True selects the
                ' Yes/No/Cancel retry prompt.
                If pRetry Then
                    Reason = vbNewLine & "Fix " & AccntAp & " then Retry. Yes to Retry, No to Skip, Cancel to end program"
                    Dim hdr As String = "ERROR" & vbTab & vbTab & Msg

                    DoErrorsNoReturn(Msg, hdr, Reason, MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                    ' Yes goes back to ReTry, which clears the collections and resets the result
                    ' to True before resending.
                    If retB = vbYes Then GoTo ReTry

                Else
                    DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & Row & vbTab & theName & vbTab & Msg,
                               vbTab & vbTab,
                               "Hit YES to continue, NO to terminate, Cancel to STOP ",
                               MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
                    ' A retB of 2 marks the cancelled case on the main form's status label. The
                    ' same value is set when the user presses Stop.
                    If retB = 2 Then
                        frmMain.lblMsg.Text = "Canceled (QBD01715)"
                        frmMain.lblMsg.Refresh()
                    End If
                    If MyTesting Then
                    End If

                End If

                GoTo BailOut
            End If

            On Error Resume Next
            On Error GoTo ErrorHandler

            ' Reset for each response, so only a final response of one of the four handled types
            ' supplies the output IDs. For example, an invoice response followed by a response of
            ' another type leaves all three IDs unset.
            TheData = Nothing
            If Response.Type.GetValue = ENResponseType.rtInvoiceRet Then
                InvoiceRet = Response.Detail

                TheData = Response.Detail

                ' Line items are added only when a caller supplies pCollection; the global invoice
                ' collections are cleared but not filled here.
                If pGetLines Then
                    For iCollCntr = 0 To InvoiceRet.ORInvoiceLineRetList.Count - 1
                        OrInvoiceLineRet = InvoiceRet.ORInvoiceLineRetList.GetAt(iCollCntr)
                        If pCollection IsNot Nothing Then
                            pCollection.Add(OrInvoiceLineRet)
                        End If
                    Next
                End If

            ElseIf Response.Type.GetValue = ENResponseType.rtSalesOrderRet Then
                SalesOrderRet = Response.Detail
                TheData = Response.Detail
                If pGetLines Then
                    For iCollCntr = 0 To SalesOrderRet.ORSalesOrderLineRetList.Count - 1
                        OrSalesOrderLineRet = SalesOrderRet.ORSalesOrderLineRetList.GetAt(iCollCntr)
                        If pCollection IsNot Nothing Then
                            pCollection.Add(OrSalesOrderLineRet)
                        End If
                    Next
                End If

            ElseIf Response.Type.GetValue = ENResponseType.rtSalesReceiptRet Then
                ' Sales receipts are kept in a local, unlike the other three types, which also
                ' update their module-level Ret fields.
                Dim SalesReceiptRet As ISalesReceiptRet = Response.Detail

                TheData = Response.Detail

                If pGetLines Then
                    Dim orSalesReceiptLineRet As IORSalesReceiptLineRet
                    For iCollCntr = 0 To SalesReceiptRet.ORSalesReceiptLineRetList.Count - 1
                        orSalesReceiptLineRet = SalesReceiptRet.ORSalesReceiptLineRetList.GetAt(iCollCntr)
                        If pCollection IsNot Nothing Then
                            pCollection.Add(orSalesReceiptLineRet)
                        End If
                    Next
                End If
            ElseIf Response.Type.GetValue = ENResponseType.rtEstimateRet Then
                EstimateRet = Response.Detail
                TheData = Response.Detail
                If pGetLines Then
                    For iCollCntr = 0 To EstimateRet.OREstimateLineRetList.Count - 1
                        orEstimateLineRet = EstimateRet.OREstimateLineRetList.GetAt(iCollCntr)
                        If pCollection IsNot Nothing Then
                            pCollection.Add(orEstimateLineRet)
                        End If
                    Next
                End If

            End If
        Next
        ' These are late-bound calls on an Object, which works because all four handled Ret types
        ' expose TxnID, CustomerRef and EditSequence.
        If TheData IsNot Nothing Then
            pOutTxnID = TheData.TxnID.GetValue
            If TheData.CustomerRef IsNot Nothing Then pOutListID = TheData.CustomerRef.ListID.GetValue
            pOutEditSequence = TheData.EditSequence.GetValue
        End If
        frmMainL = Nothing
' Every exit path passes through here, so each call logs its final result, reason and last status
' once.
BailOut:
        fnDebug("QuickBooks Do Request Exit " & CStr(qbDoRequest) & " " & pOutReason & " code=" & StatusCode & " msg=" & StatusMessage, 5, False, True, True, False, False, False, 3000000)
        Exit Function

' The error number and description are copied into StatusCode and StatusMessage, so callers see a
' runtime failure in the same fields as a QuickBooks status.
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "QuickBooks Do Request Err=" & CStr(Ern) & " " & Erd
        qbDoRequest = False
        StatusCode = Ern
        StatusMessage = Erd
        ' In testing mode, execution breaks into the debugger and then retries the statement that
        ' failed.
        If MyTesting Then
            Stop
            Resume
        End If

        If RequestMsgSetToUse IsNot Nothing Then
            fnDebug("Request " & vbNewLine & RequestMsgSetToUse.ToXMLString(), 5, False, True, True, False, False, False, 3000000)
        Else
            fnDebug("Request is nothing", 5, False, True, True, False, False, False, 3000000)
        End If
        If ResponseMsgSet IsNot Nothing Then
            fnDebug("Response " & vbNewLine & ResponseMsgSet.ToXMLString(), 5, False, True, True, False, False, False, 3000000)
        Else
            fnDebug("Response is nothing", 5, False, True, True, False, False, False, 3000000)
        End If
        ' This error number combined with the "list is empty" text is reported to the user as a
        ' transaction with no item lines, not as a general failure.
        If Ern = -2147220729 And InStr(Erd, "list is empty") > 0 Then
            Msg = "There were no item lines for this transaction " & vbNewLine & Msg
            DoErrorsNoReturnStd(ErrorToString, Msg, vbTab & vbTab, "Hit YES to continue, NO to terminate",
                                MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1)
            GoTo BailOut

        Else

            Msg = "Unable to process - error occurred" & vbNewLine & Msg

            pOutReason = Msg
            DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & Msg,
                                        "Hit YES to continue, NO to terminate",
                                        MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            ' Resume clears the active error before the common exit runs.
            Resume BailOut

        End If

    End Function


    ''' <summary>
    ''' An older request routine. It sends only the module-level RequestMsgSet, has no error handler
    ''' and takes IDs only from invoice responses.
    ''' </summary>
    Public Function OldqbDoRequest(Optional ByRef ID As Object = "") As Boolean


        '+++++++++OUT OF DATE-USE UPDATED DLL +++++++++++++++++
        Dim iCntr As Object, iCollCntr As Object, Reason As Object


        ' Execute the request and get the response message
        fnDebug("QuickBooks Do Request Entered ", 5, False, True, True, False, False, False, 3000000)

        Dim frmMainL As frmMain

        Dim Retry As Boolean = False
        frmMainL = frmMain

        Dim ErrReason As String

        ' Starts True and becomes False if any response fails, but the loop keeps going and shows
        ' a prompt for every failing response.
        OldqbDoRequest = True
        ' The shared TxnID and EditSequence are blanked before sending, so they stay empty unless
        ' an invoice response succeeds. When several invoice responses succeed, the last one wins.
        QBCommonBoth.TxnID = ""
        QBCommonBoth.EditSequence = ""
        ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet)

        For iCntr = 0 To ResponseMsgSet.ResponseList.Count - 1
            Response = ResponseMsgSet.ResponseList.GetAt(iCntr)
            ErrReason = ID & " Row #" & Row & " Status: Code = " & CStr(Response.StatusCode) & ", Message = " & Response.StatusMessage & ", Severity = " & Response.StatusSeverity & vbNewLine
            ' Unlike qbDoRequest, this check treats code 530 as a failure, and it does not offer
            ' to retry a locked record.
            If Response.StatusCode <> 0 And Response.StatusSeverity <> "Info" Then


                OldqbDoRequest = False
                fnDebug(ErrReason, 5, False, True, True, False, False, False, 3000000)
                fnDebug("ResponseXML " & ResponseMsgSet.ToXMLString(), 5, False, True, True, False, False, False, 3000000)
                fnDebug("RequestXML " & RequestMsgSet.ToXMLString(), 5, False, True, True, False, False, False, 3000000)
                DoErrorsNoReturn(ErrReason, "ERROR" & vbTab & vbTab & ErrReason,
                             "Hit YES to continue, NO to terminate",
                             MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

            Else
                If Response.Type.GetValue() = ENResponseType.rtInvoiceRet Then
                    InvoiceRet = Response.Detail
                    QBCommonBoth.TxnID = InvoiceRet.TxnID.GetValue
                    QBCommonBoth.EditSequence = InvoiceRet.EditSequence.GetValue
                End If
            End If
        Next
        frmMainL = Nothing
    End Function

End Module
