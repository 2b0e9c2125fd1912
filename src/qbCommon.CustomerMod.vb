Partial Module qbCommon

#Region "QB Globals"

#End Region

    Public Function CustomerModSub(ByRef pListID As String, ByRef pEditSequence As String,
                                   Optional ByRef pBAddrAR() As String = Nothing,
                                   Optional ByRef pSAddrAR() As String = Nothing,
                                   Optional ByRef pReportErr As Boolean = True,
                                   Optional ByRef pActive As String = "",
                                   Optional ByRef pCompany As String = "",
                                   Optional ByRef pNotes As String = "",
                                   Optional ByRef pCustType As String = "",
                                   Optional ByVal pAccntNo As String = "",
                                   Optional ByVal pFullName As String = "",
                                   Optional ByRef pOutReason As String = "") As Boolean

        ' Cleared first so a caller that reuses the variable never sees an earlier reason after a
        ' clean run.
        pOutReason = ""
        Dim mIDSs As String
        ' Boolean = Nothing is False; it only becomes True at the end of the Try block, so a blank
        ' ID or an exception returns False.
        Dim retval As Boolean = Nothing
        Dim InCntFnd As Short
        Dim iDSN As Integer
        Try

            mIDSs = "Customer Mod Sub ComHDr" & pListID
            fnDebug(mIDSs,,, True, True)


            ' A modify needs both the record's ListID and its current EditSequence; without them
            ' the function returns False before any session is opened or request built.
            If pListID = "" OrElse pEditSequence = "" Then
                pOutReason = "List ID or EditSequence is blank"
                GoTo ExitFunction
            End If


            Dim lStr As String = ""
            QBOpen(lStr, "")

            ' Clearing leaves exactly one request in the set, which is why the response is later
            ' read with GetAt(0).
            RequestMsgSetC.ClearRequests()
            RequestMsgSetC.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeContinue

            ' Each CustomerMod field below writes into this one request in RequestMsgSetC.
            CustomerMod = RequestMsgSetC.AppendCustomerModRq()
            CustomerMod.ListID.SetValue(pListID)
            CustomerMod.EditSequence.SetValue(pEditSequence)

            'Make IsActive a required parameter w a "" default. I want it for now meaning it is required.
            ' when True this is same as restoring to make active amgain
            QBSetVal(CustomerMod.IsActive, pActive, "")

            QBSetVal(CustomerMod.CompanyName, pCompany, "")
            QBSetVal(CustomerMod.Notes, pNotes, "")

            QBSetVal(CustomerMod.AccountNumber, pAccntNo, "")
            QBSetVal(CustomerMod.Name, pFullName, "")

            ' Set field in BillAddress
            If Not IsNothing(pBAddrAR) Then
                If IsArray(pBAddrAR) Then
                    ' The array needs at least six elements: 0 to 4 are address lines and 5 holds
                    ' city, state, postal code and country separated by tabs.
                    QBSetVal(CustomerMod.BillAddress.Addr1, pBAddrAR(0), "")
                    QBSetVal(CustomerMod.BillAddress.Addr2, pBAddrAR(1), "")
                    QBSetVal(CustomerMod.BillAddress.Addr3, pBAddrAR(2), "")
                    QBSetVal(CustomerMod.BillAddress.Addr4, pBAddrAR(3), "")
                    QBSetVal(CustomerMod.BillAddress.Addr5, pBAddrAR(4), "")

                    ' Only the parts present are set: "Springfield" & vbTab & "IL" & vbTab &
                    ' "62701" gives UBound 2, so City, State and PostalCode are set and Country is
                    ' left alone.
                    sAR = Split(pBAddrAR(5), vbTab)
                    iDSN = UBound(sAR)
                    If iDSN >= 0 Then QBSetVal(CustomerMod.BillAddress.City, sAR(0), "")
                    If iDSN >= 1 Then QBSetVal(CustomerMod.BillAddress.State, sAR(1), "")
                    If iDSN >= 2 Then QBSetVal(CustomerMod.BillAddress.PostalCode, sAR(2), "")
                    If iDSN >= 3 Then QBSetVal(CustomerMod.BillAddress.Country, sAR(3), "")
                End If
            End If

            If Not IsNothing(pSAddrAR) Then
                If IsArray(pSAddrAR) Then
                    QBSetVal(CustomerMod.ShipAddress.Addr1, pSAddrAR(0), "")
                    QBSetVal(CustomerMod.ShipAddress.Addr2, pSAddrAR(1), "")
                    QBSetVal(CustomerMod.ShipAddress.Addr3, pSAddrAR(2), "")
                    QBSetVal(CustomerMod.ShipAddress.Addr4, pSAddrAR(3), "")
                    QBSetVal(CustomerMod.ShipAddress.Addr5, pSAddrAR(4), "")

                    ' Same layout as the billing array; the tests here use > -1, > 0, > 1, > 2,
                    ' which match the >= 0 to >= 3 tests above.
                    sAR = Split(pSAddrAR(5), vbTab)
                    iDSN = UBound(sAR)
                    If iDSN > -1 Then QBSetVal(CustomerMod.ShipAddress.City, sAR(0), "")
                    If iDSN > 0 Then QBSetVal(CustomerMod.ShipAddress.State, sAR(1), "")
                    If iDSN > 1 Then QBSetVal(CustomerMod.ShipAddress.PostalCode, sAR(2), "")
                    If iDSN > 2 Then QBSetVal(CustomerMod.ShipAddress.Country, sAR(3), "")
                End If
            End If

            ' The customer type is a reference rather than a plain value, so it goes through
            ' QBSetValFN instead of QBSetVal.
            QBSetValFN(CustomerMod.CustomerTypeRef, pCustType)

            'NOTE: CustomerModRs EditSequence is not updated by ReturnedCustomerRet
            ResponseMsgSetC = QBsessionManager.DoRequests(RequestMsgSetC)
            ' Only one request was appended, so the first response is the only one.
            Response = ResponseMsgSetC.ResponseList.GetAt(0)

            StatusMessage = Response.StatusMessage
            StatusCode = Response.StatusCode
            StatusSeverity = Response.StatusSeverity
            ' retB stays vbYes on success and when the status is 1 or below, and takes the status code
            ' when it is above 1.
            retB = vbYes
            Msg = Response.Type.GetAsString() & " Status: Code = " & Response.StatusCode & ", Message = " & Response.StatusMessage & ", Severity = " & Response.StatusSeverity & vbCrLf

            ' Status 0 always counts as success; 530 counts too, but only when DoingQBOE is set.
            If ((Response.StatusCode = 0) Or (DoingQBOE And Response.StatusCode = 530)) Then
                CustomerRet = Response.Detail
                ' The returned ListID and EditSequence are copied to the module-level ListID and
                ' EditSequence for the caller's next request.
                InCntFnd += 1 : ListID = CustomerRet.ListID.GetValue() : EditSequence = CustomerRet.EditSequence.GetValue()
            ElseIf Response.StatusCode > 1 Then
                retB = Response.StatusCode
                fnDebug(Msg, , , True, True)

                ' Both the response and request XML are logged so the rejected field values can be
                ' compared with the error.
                mIDSs = "ResponseXML " & ResponseMsgSetC.ToXMLString
                fnDebug(mIDSs, , , True, True)
                mIDSs = "RequestXML " & RequestMsgSetC.ToXMLString()
                fnDebug(mIDSs, , , True, True)
                ' With pReportErr False the error is still logged but no dialog is shown.
                If pReportErr Then
                    Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate")
                End If
            Else
                '.....Do nuttin
            End If

            ' True means the request was sent without an exception, not that the modify succeeded;
            ' callers must check StatusCode or retB.
            retval = True

        Catch ex As Exception
            ' Error number, message, inner message and stack trace are joined into one line;
            ' retval stays False.
            pOutReason = "Customer Mod Sub Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If ex.StackTrace IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString()
            End If
            If MyTesting Then Stop
            Call DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
        End Try

' Reached both by the blank-ID jump and by normal completion, so every call logs its result and
' reason.
ExitFunction:
        fnDebug("Customer Mod sub Exit " & retval & " " & pOutReason, , , True, True)
        CustomerModSub = retval
    End Function


    ' Call with Cnt = TxnDel("x02", ENTxnType.ttUnanticipatedTransfer, iCnt)
    Public Function TxnDel(ByRef pTxnID As String,
                        Optional ByRef pType As Interop.QBFC16.ENTxnType = Interop.QBFC16.ENTxnType.ttInvoice,
                        Optional ByRef pOutDelCnt As Integer = -3, Optional ByRef pOutNotDelCnt As Integer = -3,
                        Optional ByRef pClear As Boolean = True, Optional ByRef pDoNow As Boolean = True) As Boolean
        ' TxnDel appends a TxnDelRq to RequestMsgSetD; pClear False keeps requests already queued
        ' and pDoNow False returns without sending, so several deletes can go in one DoRequests
        ' call, counted per response into pOutDelCnt and pOutNotDelCnt.
        Dim StopNow As Interop.QBFC16.ITxnDel
        Dim sBjuK As Short, mRespListCnt As Short
        Dim strGUID As String, CRL_XML As String
        Dim mPrpS As String

        Dim detail As Object


        mPrpS = ""
        QBOpen("", mPrpS)

        If pClear Then
            RequestMsgSetD.ClearRequests()
        End If
        ' An empty pTxnID with pDoNow True appends nothing and just sends whatever is already
        ' queued.
        If Len(pTxnID) > 0 Then
            StopNow = RequestMsgSetD.AppendTxnDelRq()
            StopNow.TxnDelType.SetValue(pType)
            StopNow.TxnID.SetValue(pTxnID)
        Else
            If Not pDoNow Then
                Exit Function
            End If
        End If

        ' The queued request stays in RequestMsgSetD until a later call with pDoNow True sends it.
        If Not pDoNow Then
            Return True
        End If

        ResponseMsgSetD = QBsessionManager.DoRequests(RequestMsgSetD)

        mRespListCnt = ResponseMsgSetD.ResponseList.Count
        ' Starts True and turns False on the first nonzero status.
        TxnDel = True


        ' The responses come back one per queued request, in the order the requests were appended.
        For sBjuK = 0 To ResponseMsgSetD.ResponseList.Count - 1
            Response = ResponseMsgSetD.ResponseList.GetAt(sBjuK)
            detail = Response.Detail
            strGUID = "" : CRL_XML = ""
            retB = Response.StatusCode
            ' On failure the whole request and response XML is logged and a warning is shown.
            If Response.StatusCode <> 0 Then

                TxnDel = False
                CRL_XML = ResponseMsgSetD.ToXMLString()
                Msg = "Status: Code = " & Response.StatusCode & ", Severity = " & Response.StatusSeverity & ", Message = " & Response.StatusMessage
                mPrpS = RequestMsgSetD.ToXMLString()
                fnDebug(mPrpS, , , True, True)
                mPrpS = ResponseMsgSetD.ToXMLString
                fnDebug(mPrpS, , , True, True)
                Call DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg)
                pOutNotDelCnt += 1  'annoying msg
                Continue For
            End If
            ' One is added per response whose delete succeeded.
            pOutDelCnt += 1
            On Error GoTo ErrorHandler
        Next

        Exit Function
        Resume Next

ErrorHandler:

        ' The error number and description are kept in Ern and Erd, and the message is handed to
        ' CloseWmsg; when MyTesting is set, execution stops first.
        Ern = Err.Number : Erd = Err.Description
        Msg = "Txn Del Err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        Call CloseWmsg(Msg)

    End Function

End Module
