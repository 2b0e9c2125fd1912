Option Strict Off
Option Explicit On
Imports qbcommonQBO = Interop.QBFC16

Partial Module qbCommon
    Public Function ListDelSub(ByRef pListID As String, Optional ByRef pType As qbcommonQBO.ENListDelType = qbcommonQBO.ENListDelType.ldtCustomer, Optional ByRef pDoNow As Boolean = True, Optional ByRef pClear As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean

        On Error GoTo ErrorHandler
        Dim msg2 As String
        Dim n As Short, StatusMsg As String, StatusCd As Short, StatusSev As String
        Dim ListDelPtr As qbcommonQBO.IListDel = Nothing
        Dim RespDetail As Object
        ' retB is reset so that a leftover value from an earlier call cannot trigger the abort
        ' check further down.
        retB = 0
        pOutReason = ""

        ' An empty ListID exits before anything is queued. ListDelSub keeps its default of False,
        ' and the reason is logged at EarlyExit.
        If pListID = "" Then
            pOutReason = "Missing ListID"
            GoTo EarlyExit
        End If

        ' With pClear, the connection is opened and the shared set is emptied. Setting OnError to
        ' roeContinue makes one failed delete in a batch not stop the ones after it.
        If pClear = True Then
            Dim openMsg As String
            Dim ShortMsg As String
            openMsg = ""
            ShortMsg = ""
            QBOpen(openMsg, ShortMsg)

            RequestMsgSetD.ClearRequests()
            RequestMsgSetD.Attributes.OnError = qbcommonQBO.ENRqOnError.roeContinue
        End If
        ListDelPtr = RequestMsgSetD.AppendListDelRq
        ListDelPtr.ListDelType.SetValue(pType)
        ListDelPtr.ListID.SetValue(pListID)
        '-------------------------------------------------------------
        If pDoNow = False Then
            ListDelSub = True
        Else
            Dim reqLen As Integer
            reqLen = Len(RequestMsgSetD.ToXMLString())
            ' Nothing is sent when the set's XML is no longer than MinReqSize. This still returns
            ' True.
            If reqLen <= MinReqSize Then
                ListDelSub = True
            Else
                '------------
                ResponseMsgSetD = QBsessionManager.DoRequests(RequestMsgSetD)

                ' Each response in the batch is checked in turn. Only a nonzero status builds a
                ' message and prompts the user.
                For n = 0 To ResponseMsgSetD.ResponseList.Count - 1
                    Response = ResponseMsgSetD.ResponseList.GetAt(n)
                    RespDetail = Response.Detail
                    StatusMsg = ""
                    msg2 = ""
                    retB = Response.StatusCode
                    StatusCode = Response.StatusCode
                    StatusMessage = Response.StatusMessage
                    StatusSeverity = Response.StatusSeverity

                    If Response.StatusCode <> 0 Then

                        StatusMsg = RequestMsgSetD.ToXMLString()
                        msg2 = RequestMsgSetD.ToXMLString()
                        Msg = "Status: Code = " & Response.StatusCode & ", Severity = " & Response.StatusSeverity & ", Message = " & Response.StatusMessage
                        Msg = "Cound not delete " & TheName & Msg
                        ' Status code 3175 gets a locked-item explanation placed in front of the
                        ' general status text.
                        If Response.StatusCode = 3175 Then
                            Msg = "The Item is locked by another process or user, name=" & TheName & vbCrLf & vbCrLf & Msg
                        End If

                        pOutReason = Msg
                        DoErrorsNoReturn(Msg, "WARNING" & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to stop", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                        ' A retB of 2, the value of MsgBoxResult.Cancel, stops the loop. The jump
                        ' also skips clearing the request set, so the queued requests stay in
                        ' place.
                        If retB = 2 Then
                            frmMain.lblMsg.Text = "Aborted (LDS01436)"
                            GoTo EarlyExit
                        End If
                    End If
                Next n

                ' The set is cleared only after every response has been checked, so the next call
                ' starts with an empty batch.
                RequestMsgSetD.ClearRequests()
                ListDelSub = True
                '------------
            End If
        End If
EarlyExit:
        ' The exit line is logged only on failure or when there is a reason.
        If ListDelSub = False OrElse pOutReason <> "" Then
            Dim exitMsg As String
            exitMsg = "List Del Sub Exit " & ListDelSub & " " & pOutReason
            fnDebug(exitMsg, 5, False, True, True, False, False, False, 3000000)
        End If
        Exit Function

ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "List Del Sub Err=" & Ern & " " & Erd
        ' When MyTesting is True, execution breaks into the debugger and Resume retries the
        ' failing line.
        If MyTesting = True Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical", "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        ' Resuming at EarlyExit leaves ListDelSub False and pOutReason holding the error text.
        Resume EarlyExit
    End Function

    Public Function TxnDelSub(pTxnID As String, pTxnDelType As qbCommonQBOV3.ENTxnDelType, Optional pClear As Boolean = True, Optional pDoNow As Boolean = True, Optional pJustDo As Boolean = False, Optional pReportErr As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo ErrorHandler

        Dim n As Short, StatusCd As Short, StatusMsg As String, StatusSev As String
        Dim TxnDelRq As qbcommonQBO.ITxnDel
        pOutReason = ""

        ' pJustDo skips both building and the empty-ID check, and sends whatever RequestMsgSetD
        ' already holds.
        If pJustDo = True Then GoTo DoIt
        If pClear = True Then
            ' pClear replaces the shared set with a new one using QBCountry, qbMaj and qbMin. This
            ' happens before the TxnID check, so a blank ID still discards any earlier queued
            ' requests.
            RequestMsgSetD = QBsessionManager.CreateMsgSetRequest(QBCountry, qbMaj, qbMin)
            RequestMsgSetD.ClearRequests()
            RequestMsgSetD.Attributes.OnError = qbcommonQBO.ENRqOnError.roeContinue
        End If

        If pTxnID = "" Then
            pOutReason = "Txn Id is blank"
            GoTo EarlyExit
        End If
        TxnDelRq = RequestMsgSetD.AppendTxnDelRq
        TxnDelRq.TxnID.SetValue(pTxnID)
        TxnDelRq.TxnDelType.SetValue(pTxnDelType)

DoIt:
        If pDoNow Or pJustDo Then
            ' When qbDoRequest returns False, its outcome is replaced by a reason that quotes the
            ' shared StatusCode and StatusMessage.
            TxnDelSub = qbDoRequest("Del Txn", False, RequestMsgSetD, ResponseMsgSetD, False, pReportErr, Nothing, False, False, False, Nothing, Nothing, Nothing, False, "", pOutReason)
            If TxnDelSub = False Then
                pOutReason = "Request to delete " & pTxnID & " failed " & StatusCode & " " & StatusMessage
                GoTo EarlyExit
            End If
            n = ResponseList.Count
            pOutReason = ""
            ' The loop reads the module-level ResponseList, which this method never assigns. Each
            ' nonzero status appends the status code, the message and the severity to pOutReason,
            ' but TxnDelSub stays True.
            For n = 0 To ResponseList.Count - 1
                Response = ResponseList.GetAt(n)

                StatusCd = Response.StatusCode
                StatusMsg = Response.StatusMessage
                StatusSev = Response.StatusSeverity
                If StatusCd <> 0 Then
                    pOutReason = pOutReason & StatusCd & " " & StatusMsg & " " & StatusSev & " "
                End If
            Next
        Else
            TxnDelSub = True
        End If
EarlyExit:
        Dim exitMsg As String
        exitMsg = "Txn Del Sub Exit " & TxnDelSub & " " & pOutReason
        fnDebug(exitMsg, 5, False, True, True, False, False, False, 3000000)
        Exit Function

ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Txn Del Sub Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        ' Runtime error 438 (object doesn't support this property or method) resumes at the
        ' statement after the failing one instead of reporting.
        If Ern = 438 Then
            Resume Next
        End If
        pOutReason = Msg
        Msg = "Unable to complete Txn Del " & vbCrLf & Msg
        If pReportErr Then
            DoErrorsNoReturnStd(Msg, "ERROR", "" & vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to STOP ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1)
            ' A retB of 2 only changes the main form's label. The method then exits through
            ' EarlyExit either way.
            If retB = 2 Then
                frmMain.lblMsg.Text = "Operation aborted (EEQ38)"
            End If
        End If
        Resume EarlyExit
    End Function
    ''' <summary>
    ''' Copies one customer record into the per-customer arrays at slot CustIdNdx, which the caller
    ''' must set beforehand, then picks the customer identifier from either the account number or a
    ''' chosen custom field.
    ''' </summary>
    Public Function AddCustomerObjTo(ByRef pCustomerRet As qbcommonQBO.ICustomerRet, Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo ErrorHandler
        Dim ix As Integer
        Dim i As Short
        Dim h As Integer
        Dim j As Integer
        Dim Found As Boolean
        Dim k As Integer
        Dim OK As Boolean
        Dim sb As String
        Dim ActAcctArr() As String
        Dim b5 As Integer
        Dim tb As Integer
        Dim tb1 As Integer
        Dim i2 As Integer
        Dim cdi As Integer
        Dim MTArr() As String
        Dim j1 As Integer
        Dim xx As String
        Dim yy As String

        ' A pending stop request ends the call before any array is touched. It returns False with
        ' retB set to 2 and the label text as the reason.
        If bStop = True Then
            bStopIgnore = False
            FormMain.lblMsg.Text = "Stopped"
            retB = 2
            pOutReason = FormMain.lblMsg.Text
            GoTo EarlyExit
        End If


        ListID = ""
        retB = 0
        pOutReason = ""
        CustMultipier = ""
        If FormMain.optCustIDisAccntNo.Checked Then
            ' With the account-number option, the identifier is filled here and again after the
            ' custom fields are read.
            QBGetVal(pCustomerRet.AccountNumber, CustIdentifierAR(CustIdNdx), False)
        End If
        QBGetVal(pCustomerRet.FullName, CustomerFNAR(CustIdNdx), False)
        QBGetVal(pCustomerRet.Name, CustomerNameAR(CustIdNdx), False)
        QBGetVal(pCustomerRet.Balance, CustomerBalanceAR(CustIdNdx), False)
        QBGetVal(pCustomerRet.AccountNumber, CustomerAccntNoAR(CustIdNdx), False)
        ListID = pCustomerRet.ListID.GetValue
        CustomerListIDAR(CustIdNdx) = ListID

        CustType = ""
        QBGetValFN(pCustomerRet.CustomerTypeRef, CustType)
        CustomerTypeAR(CustIdNdx) = CustType
        ' Errors are ignored only for the delivery method, so a failure there leaves that slot
        ' unchanged and the import carries on.
        On Error Resume Next
        QBGetVal(pCustomerRet.PreferredDeliveryMethod, CustomerPreferredDeliveryStrAR(CustIdNdx), False)
        On Error GoTo ErrorHandler

        WhereAT = "Set Up Customers Idis CF"
        If Not pCustomerRet.DataExtRetList Is Nothing Then
            k = pCustomerRet.DataExtRetList.Count
            ' A customer with an empty custom-field list gets a warning but is still imported.
            ' When DataExtRetList is Nothing, the whole custom-field step is skipped, and with the
            ' custom-field option the identifier keeps whatever that slot held before.
            If k = 0 Then
                Msg = "There are no custom fields for " & CustomerFNAR(CustIdNdx)
                DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            End If
            WhereAT = "Setup Cust XX, custidndx=" & CustIdNdx
            i = pCustomerRet.DataExtRetList.Count
            For i = 0 To pCustomerRet.DataExtRetList.Count - 1
                DataExtRet = pCustomerRet.DataExtRetList.GetAt(i)
                WhereAT = "Setup Cust 2, custidndx=" & CustIdNdx & ", DeNdx=" & i
                ' Custom fields are stored by position in two-dimensional arrays, with the field
                ' index first and the customer slot second. Names are upper-cased and trimmed, and
                ' values are trimmed.
                CustomerCustomFldNamesAR(i, CustIdNdx) = UCase(Trim(DataExtRet.DataExtName.GetValue))
                CustomerCustomFldValuesAR(i, CustIdNdx) = Trim(DataExtRet.DataExtValue.GetValue)
            Next i

            If FormMain.optCustIDisAccntNo.Checked = True Then
                QBGetVal(pCustomerRet.AccountNumber, CustIdentifierAR(CustIdNdx), False)
            ElseIf FormMain.optCustIDisCF.Checked = True Then
                WhereAT = "Setup Cust, custidndx=" & CustIdNdx
                i = pCustomerRet.DataExtRetList.Count
                For i = 0 To pCustomerRet.DataExtRetList.Count - 1
                    DataExtRet = pCustomerRet.DataExtRetList.GetAt(i)
                    WhereAT = "Setup Cust 2, custidndx=" & CustIdNdx & ", DeNdx=" & i
                    ' The match trims both sides but does not upper-case them, unlike the stored
                    ' names. If several fields match, the last match sets the identifier.
                    If Trim(DataExtRet.DataExtName.GetValue) = Trim(FormMain.cboCFCustMeterID(0).Text) Then
                        xx = Trim(DataExtRet.DataExtValue.GetValue)
                        yy = pCustomerRet.FullName.GetValue
                        CustIdentifierAR(CustIdNdx) = Trim(DataExtRet.DataExtValue.GetValue)
                        MTArr = Split(CustIdentifierAR(CustIdNdx), "~")
                        j1 = UBound(MTArr)
                    End If
                Next i
            End If
        End If
        OK = True
EarlyExit:
        ' A successful exit is logged only when a reason was recorded. Failures are always logged.
        If OK = True Then
            If pOutReason <> "" Then
                Dim msg2 As String

                msg2 = "Add Customer Obj to Exit " & "" & OK & " " & pOutReason
                fnDebug(msg2, 5, False, True, True, False, False, False, 3000000)
            End If
        Else
            Dim msg2 As String

            msg2 = "Add Customer Obj to Exit " & "" & OK & " " & pOutReason
            fnDebug(msg2, 5, False, True, True, False, False, False, 3000000)
        End If
        AddCustomerObjTo = OK
        Exit Function

ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Add Customer obj to Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume EarlyExit

    End Function
    ''' <summary>
    ''' Copies each plain line of InvoiceRet into a new line of InvoiceAdd, dividing its amount by pDivideBy
    ''' and optionally applying the invoice date. It returns True only when every line completes
    ''' without error.
    ''' </summary>
    Public Function AddLinesToInvoiceQBD(Optional ByRef pDivideBy As Object = 1) As Boolean
        On Error GoTo ErrorHandler
        Dim jj As String
        Dim i As Short
        Dim txt1 As String
        Dim Txt4 As String
        Dim Txt2 As String
        Dim txt5 As String
        Dim txt As String
        Dim referenceNumber As String
        Dim MD As Short
        Dim xyz As String
        Dim zeroMsg As String
        MD = 1
        ' A zero divisor is logged and MD stays 1, so amounts are copied undivided. MD is Short,
        ' so a divisor of 2.5 becomes 2 under banker's rounding.
        If pDivideBy = 0 Then
            zeroMsg = "Add Lines To Invoice, pDivide = 0"
            fnDebug(zeroMsg, 5, False, True, True, False, False, False, 3000000)
        Else
            MD = pDivideBy
        End If
        For i = 0 To InvoiceRet.ORInvoiceLineRetList.Count - 1
            OrInvoiceLineRet = InvoiceRet.ORInvoiceLineRetList.GetAt(i)
            ' Group lines are skipped entirely. Only lines with no group are copied and counted in
            ' cfLineNdx.
            If OrInvoiceLineRet.InvoiceLineGroupRet Is Nothing Then
                InvoiceLineRet = OrInvoiceLineRet.InvoiceLineRet
                QBGetValFN(InvoiceLineRet.ItemRef, txt1)
                QBGetVal(InvoiceLineRet.Amount, Txt4, False)
                QBGetVal(InvoiceLineRet.Quantity, Txt2, False)
                QBGetVal(InvoiceLineRet.Desc, txt5, False)
                QBGetVal(InvoiceLineRet.ServiceDate, txt, False)
                jj = ""
                If Not InvoiceLineRet.ORRate Is Nothing Then
                    If Not InvoiceLineRet.ORRate.Rate Is Nothing Then
                        QBGetVal(InvoiceLineRet.ORRate.Rate, referenceNumber, False)
                    Else
                        QBGetVal(InvoiceLineRet.ORRate.RatePercent, referenceNumber, False)
                        referenceNumber = referenceNumber & "%"
                    End If
                End If

                xyz = ""
                ' If a running-date option other than None is chosen, the invoice's TxnDate
                ' replaces the service date, but only on lines that already had one. With the
                ' description option, the date is also appended to the description, e.g. "Water
                ' usage" becomes "Water usage 3/1/2024".
                If frmSpecialBilling.optRunningDateNone.Checked Then
                Else
                    xyz = InvoiceRet.TxnDate.GetValue
                    If txt <> "" Then
                        txt = xyz
                    End If
                    If frmSpecialBilling.optRunningDateDesc.Checked Then
                        txt5 = Trim(txt5 & " " & xyz)
                        xyz = ""
                    End If
                End If

                ' Example: an amount of "100.00" with divisor 3 gives 33.333…, which is rounded to
                ' 33.33 and written as "33.33". Math.Round uses banker's rounding, so 0.125
                ' becomes 0.12.
                D = Val(Txt4) / MD
                D = Math.Round(D, 2)
                Txt4 = Format(D, "0.00")

                ' Each copied line gets its own line add on the invoice.
                orInvoiceLineAdd = InvoiceAdd.ORInvoiceLineAddList.Append()
                InvoiceLineAdd = orInvoiceLineAdd.InvoiceLineAdd
                QBSetValFN(InvoiceLineAdd.ItemRef, txt1)
                QBSetVal(InvoiceLineAdd.Amount, Txt4, "")
                QBSetVal(InvoiceLineAdd.Quantity, Txt2, "")
                QBSetVal(InvoiceLineAdd.Desc, txt5, "")
                QBSetVal(InvoiceLineAdd.ServiceDate, txt, "")
                cfLineNdx = cfLineNdx + 1
            End If
        Next i
        AddLinesToInvoiceQBD = True

        Exit Function
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Add Lines To Invoice Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        ' The handler reports the error and falls out of the function, so AddLinesToInvoiceQBD
        ' returns False.
        DoErrorsNoReturnStd(Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1)
    End Function
    Public Sub CloseAll()
        Dim entryMsg As String
        entryMsg = "CloseAll Entered "
        fnDebug(entryMsg, 5, False, True, True, False, False, False, 3000000)
        ' Errors are ignored so that a failure in QBClose cannot prevent closeSS from running. On
        ' Error GoTo 0 then restores normal error raising.
        On Error Resume Next
        Call QBClose()
        Call closeSS(False, "")
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Takes the first invoice line at index 1 of ORInvoiceLineCollection and stores its TxnLineID,
    ''' whether it is a group or a single line. It has no error handler, so any failure reaches the
    ''' caller. When it does return, it returns True.
    ''' </summary>
    Public Function DoInvoiceFromScreenGetIDsQBO() As Boolean
        OrInvoiceLineRet = ORInvoiceLineCollection(1)
        If OrInvoiceLineRet.ortype = qbcommonQBO.ENORInvoiceLineRet.orilrInvoiceLineGroupRet Then
            InvoiceLineGroupRet = OrInvoiceLineRet.InvoiceLineGroupRet
            TxnLineID = InvoiceLineGroupRet.TxnLineID.GetValue
        Else
            InvoiceLineRet = OrInvoiceLineRet.InvoiceLineRet
            TxnLineID = InvoiceLineRet.TxnLineID.GetValue
        End If

        DoInvoiceFromScreenGetIDsQBO = True
    End Function
End Module
