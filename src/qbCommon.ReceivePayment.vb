Option Strict Off
Option Explicit On
Partial Module qbCommon
	
	' file: qbCommon.bas
	
	' the .log file will be written to "ComLog"
	
	'--------------------------------------------------------------------------------
	' Common Functions for QuickBooks
	'--------------------------------------------------------------------------------
	
	' these three are helpers for Commerce Connector
	
	
	'************************************************************
	'
	' This declares is used by the qbFC connection routines
	' these two objects are used over and over on each call
	'************************************************************
	
	'we only need one of these as the filter (query) and the return structure
	
	'*****************************************************************
	' the connection
	'*****************************************************************
	
	''' <summary>
	''' Filters by transaction ID first, then customer ListID, then customer name, with
	''' pDoWithChildren choosing the with-children form. Matching payments go into pTrnsCol and
	''' their invoice entries into pApplCol. Returns True only when at least one payment was added.
	''' </summary>
	Public Function ReceivePaymentQuerySub(Optional ByRef pName As String = "", Optional ByRef pListID As String = "", Optional ByRef pTxnID As String = "", Optional ByRef pGetLines As String = "", Optional ByRef pFromDate As String = "", Optional ByRef pToDate As String = "", Optional ByRef pMaxNum As String = "", Optional ByRef pInvoice As String = "", Optional ByRef pTrnsCol As Collection = Nothing, Optional ByRef pLinesCol As Collection = Nothing, Optional ByRef pApplCol As Collection = Nothing, Optional ByRef pDoWithChildren As Boolean = False) As Boolean
		' file: qbCommon.bas
		
		On Error GoTo EndSub
		
		Dim vLineN As Object
		Dim vSeq As Object
		' returns true if succesful
		' "" for all fields means fetch all Recs
		
		' get maxr to return
		
		CollectionClear(pTrnsCol)
		CollectionClear(pLinesCol)
		CollectionClear(pApplCol)
		
		' Stays False on every error path and when nothing is found, because only the add at the
		' end of the payment loop sets it True.
		ReceivePaymentQuerySub = False 'assume the worst
		
		Dim vAmt As Object
		Dim vRefn As Object
		Dim vDt As Object
		Dim vTyp As Object
		Dim vListID As Object
		Dim vTxID As Object
		Dim vName As Object
		Dim vTmp As String
		Dim vRefP As Object
		Dim vMem As Object
		Dim vAmt1 As Object
		Dim vUnUsed As Object
		
		Dim vHaveAP As Boolean
		Dim vAC As Object
		'UPGRADE_WARNING: Couldn't resolve default property of object vAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Dim vAP As Object
		
		
		fnDebug("Receive Payment Query Sub Entered " & pName & ", " & pTxnID & "," & pFromDate & "," & pToDate)
		
		vTmp = ""
		' Both RequestMsgSetC and QBsessionManager are used immediately after, so QBOpen must
		' leave them ready.
		QBOpen("", vTmp)
		
		' Dropping earlier requests leaves this query as the only one in the batch, which is why
		' the reply is read with GetAt(0).
		RequestMsgSetC.ClearRequests()
		' With roeStop, the whole batch stops at the first failing request.
		RequestMsgSetC.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeStop
		ReceivePaymentQuery = RequestMsgSetC.AppendReceivePaymentQueryRq
		
		' Val of an empty or non-numeric string is 0, so no limit is set; for example "25" caps
		' the reply at 25 payments.
		If Val(pMaxNum) > 0 Then
			ReceivePaymentQuery.ORTxnQuery.TxnFilter.MaxReturned.SetValue(CInt(pMaxNum))
		End If
		
		' A transaction ID overrides both the ListID and the name, so those are ignored when it is
		' given.
		If Len(pTxnID) > 0 Then
			QBAddVal(ReceivePaymentQuery.ORTxnQuery.TxnIDList, pTxnID, False)
		Else
			If pListID <> "" Then
				' The with-children filter also matches records under the given customer, not just
				' the customer itself.
				If pDoWithChildren Then
					QBSetVal(ReceivePaymentQuery.ORTxnQuery.TxnFilter.EntityFilter.OREntityFilter.ListIDWithChildren, pListID)
				Else
					QBAddVal(ReceivePaymentQuery.ORTxnQuery.TxnFilter.EntityFilter.OREntityFilter.ListIDList, pListID, False)
				End If
			Else
				If pDoWithChildren Then
					QBSetVal(ReceivePaymentQuery.ORTxnQuery.TxnFilter.EntityFilter.OREntityFilter.FullNameWithChildren, pName)
				Else
					QBAddVal(ReceivePaymentQuery.ORTxnQuery.TxnFilter.EntityFilter.OREntityFilter.FullNameList, pName, False)
				End If
			End If
		End If
		
		
		QBSetVal(ReceivePaymentQuery.IncludeLineItems, pGetLines)
		QBSetVal(ReceivePaymentQuery.ORTxnQuery.TxnFilter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.FromTxnDate, pFromDate)
		QBSetVal(ReceivePaymentQuery.ORTxnQuery.TxnFilter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.ToTxnDate, pToDate)
		
		' This always turns line items on, whatever pGetLines set just above.
		ReceivePaymentQuery.IncludeLineItems.SetValue(True)
		
		'##### common code region
		Do 
			' ========================= this will change in each custom importer
			ResponseMsgSetC = QBsessionManager.DoRequests(RequestMsgSetC)
			' Only one request was appended, so index 0 is the only response.
			Response = ResponseMsgSetC.ResponseList.GetAt(0)
			StatusCode = Response.StatusCode
			StatusMessage = Response.StatusMessage
			StatusSeverity = Response.StatusSeverity
			ReceivePaymentRetList = Response.Detail ' returns a response list
			retB = StatusCode
			' Status 1, which the SDK uses for a query that matched nothing, falls past both
			' branches, and the result stays False.
			If StatusCode = 0 Then
				' ========================================== one of these for each custom object =
				' parse out the companies
				
				'==========================parse out the line items
				For vSeq = 0 To (ReceivePaymentRetList.Count - 1)
					' get next rec from Qbooks
					ReceivePaymentRet = ReceivePaymentRetList.GetAt(vSeq)
					' load the trans work rec
					vRefn = ""
					' Resetting these per payment stops a field missing from this record from
					' keeping the previous record's value.
					vName = ""
					QBCommonBoth.AmtStr = ""
					vDt = ""
					QBCommonBoth.TxnID = ""
					QBCommonBoth.EditSequence = "" ' wrapped later
					' Optional fields that are Nothing would raise errors here, and Resume Next
					' lets them leave the blank defaults instead of jumping to EndSub.
					On Error Resume Next
					' QBCommonBoth is shared, so after the loop it holds the last payment's edit
					' sequence, transaction ID and amount.
					QBCommonBoth.EditSequence = ReceivePaymentRet.EditSequence.GetValue
					QBCommonBoth.TxnID = ReceivePaymentRet.TxnID.GetValue
					vName = ReceivePaymentRet.CustomerRef.FullName.GetValue
					QBCommonBoth.AmtStr = ReceivePaymentRet.TotalAmount.GetValue
					
					QBGetVal(ReceivePaymentRet.RefNumber, vRefn)
					QBGetVal(ReceivePaymentRet.TxnDate, vDt)
					QBGetVal(ReceivePaymentRet.Memo, vMem)
					vTxID = ReceivePaymentRet.TotalAmount.GetValue
					
					If Not ReceivePaymentRet.UnusedPayment Is Nothing Then
						vTxID = ReceivePaymentRet.UnusedPayment.GetValue
					End If
					' This property is reached late-bound through CObj, and any failure is
					' swallowed by the Resume Next above.
					If Not CObj(ReceivePaymentRet).Unusedcredit Is Nothing Then
						vTxID = CObj(ReceivePaymentRet).Unusedcredit.GetValue
					End If
					' From here on, errors in this function are sent to EndSub again.
					On Error GoTo EndSub
					vHaveAP = False
					
					vTyp = 0 'initialize to 0
					' When an invoice filter is given, a payment with no applied transactions
					' skips straight to SkipAdd and is not collected.
					If ReceivePaymentRet.AppliedToTxnRetList Is Nothing Then
						If Len(pInvoice) > 0 Then
							GoTo SkipAdd
						End If
					Else
						' vTxID, vAmt and vDt are overwritten by each applied entry, so they end
						' with the last entry's values.
						For vAC = 0 To ReceivePaymentRet.AppliedToTxnRetList.Count - 1
							AppliedToTxnRet = ReceivePaymentRet.AppliedToTxnRetList.GetAt(vAC)
							'UPGRADE_WARNING: Couldn't resolve default property of object vAP. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
							QBGetVal(AppliedToTxnRet.RefNumber, vTxID)
							QBGetVal(AppliedToTxnRet.Amount, vAmt)
							QBGetVal(AppliedToTxnRet.TxnDate, vDt)
							vAP = AppliedToTxnRet.TxnType.GetValue
							
							' An entry is kept only if it is an invoice and either no invoice
							' filter is set or its RefNumber equals the filter. For example, with
							' pInvoice "1001", an invoice "1001" is kept and "1002" is skipped.
							If ((Len(pInvoice) > 0 And pInvoice = vTxID) Or Len(pInvoice) = 0) And vAP = Interop.QBFC16.ENTxnType.ttInvoice Then
								vHaveAP = True
								' Entries from every payment go into one flat collection, with no
								' key tying them back to their payment.
								pApplCol.Add(AppliedToTxnRet) 'Applied to a Payment
							End If
						Next 
					End If
					
					If Len(pInvoice) > 0 And Not vHaveAP Then
						GoTo SkipAdd
					End If
					
					' add this trans record
					pTrnsCol.Add(ReceivePaymentRet)
					
					' With an invoice filter, a payment whose applied list has no matching invoice
					' skips to SkipAdd before the add above.
					ReceivePaymentQuerySub = True
' Skipped payments jump here, which simply moves on to the next payment.
SkipAdd: 
				Next 
			Else
				If StatusCode > 1 Then
					' The full request and response XML are logged so the failing query can be
					' inspected.
					fnDebug(RequestMsgSetC.ToXMLString)
					fnDebug(ResponseMsgSetC.ToXMLString)
					' pick up the error
					If StatusCode = 3175 Then
						Msg = "Another process is locking a Receive Payment "
						fnDebug(Msg)
						DoErrorsNoReturnStd(Msg, "INFO", vbTab & vbTab, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0)
						' Jumping to the label just before Loop sends the same, unchanged request
						' again after the user's answer.
						GoTo RepeatSubReqAfterWait
					Else
						' vTxID is reused here as a text buffer for the error report.
						vTxID = "ERROR " & vbTab & pName & vbCrLf & ResponseMsgSetC.ToXMLString & vbCrLf
						Msg = Replace(vTxID, vbCrLf, vbTab)
						fnDebug(Msg)
						DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & Msg, _
							"Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, 0, 0)
					End If
				End If
			End If
			' ============================================= end custom object
			
Exitw: 
			' A normal pass, successful or not, leaves the loop after a single request.
			Exit Do
			
RepeatSubReqAfterWait: 
		Loop 
		Exit Function
		
EndSub: 
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Receive Payment Query Sub Err=" & Ern & " " & Erd
		' In testing mode, execution stops, and Resume then retries the statement that failed.
		If MyTesting Then
			Stop
			Resume 
		End If
		' A lock status from the last response sends the same request again instead of closing.
		If StatusCode = 3175 Then
			Msg = "Another process is locking a Receive Payment for " & pName
			fnDebug(Msg)
			DoErrorsNoReturn(Msg, "INFO" & vbTab & pName & vbTab & Msg, _
				"Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, 0, 0)
			GoTo RepeatSubReqAfterWait
		End If
		' nope, print the details and bag out
		CloseWmsg(Msg)
	End Function
	
	''' <summary>
	''' Clearing the batch and starting a new CustomerAdd is optional. With pClearCustomerAddBol
	''' False, the add request already built in CustomerAdd is reused, so an earlier call must have
	''' appended it to the same batch. The result and outputs come from CustomerCommonAddModSub; on
	''' an exception the function returns False.
	''' </summary>
	Public Function CustomerAddSub(ByRef pName As String, Optional ByRef pOutObjRet As Interop.QBFC16.ICustomerRet = Nothing, Optional ByRef pOutListID As String = "", Optional ByRef pOutEditSequence As String = "", Optional ByRef pBAddrAR() As String = Nothing, Optional ByRef pSAddrAR() As String = Nothing, Optional ByRef pShipMethod As String = "", Optional ByRef pTerms As String = "", Optional ByRef pRep As String = "", Optional ByRef pPhone As String = "", Optional ByRef pPhone2 As String = "", Optional ByRef pContact As String = "", Optional ByRef pContact2 As String = "", Optional ByRef pEmail As String = "", Optional ByRef pFax As String = "", Optional ByRef pLimit As String = "", Optional ByRef pCompany As String = "", Optional ByRef pFName As String = "", Optional ByRef pLName As String = "", Optional ByRef pMI As String = "", Optional ByRef pAccntNo As String = "", Optional ByRef pResaleNo As String = "", Optional ByRef pType As String = "", Optional ByRef pMobile As String = "", Optional ByRef pPager As String = "", Optional ByRef pPaymentMethod As String = "", Optional ByRef pParent As String = "", Optional ByRef pParentListID As String = "", Optional ByVal pClearCustomerAddBol As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean
		' Outputs are blanked first so a failed call never hands back values from an earlier one.
		pOutReason = "" 'init, ok - 3 possibilities (didn't come here to do that)
		pOutListID = ""
		pOutEditSequence = ""
		
		Try
			pOutObjRet = Nothing
			WhereAt = "CASCH - Init"
			fnDebug("Customer Add Sub " & pName & ",")
			Dim x As Short
			QBOpen("", "")
			If pName = "" Then
				x = x ' tripwire
			End If
			
			' this is a common routine...
			' we don't want to clear this request out if
			' it's batched (caller adds a customer add to whatever financial record
			' and it needs to go in same batch)
			If pClearCustomerAddBol = True Then
				' Only this branch creates the add request; every line below writes into whatever
				' CustomerAdd currently holds.
				RequestMsgSetC.ClearRequests()
				CustomerAdd = RequestMsgSetC.AppendCustomerAddRq
			End If
			RequestMsgSetC.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeStop
			' A parent ListID takes precedence; the parent full name is used only when no ListID
			' is given.
			If pParentListID <> "" Then
				CustomerAdd.ParentRef.ListID.SetValue(pParentListID)
			Else
				If pParent <> "" Then
					CustomerAdd.ParentRef.FullName.SetValue(pParent)
				End If
			End If
			
			' Every field, along with the request object and the output parameters, is handed to
			' the shared add/modify routine, whose result becomes this function's result.
			CustomerAddSub = CustomerCommonAddModSub(CustomerAdd, pName, pBAddrAR, pSAddrAR, pShipMethod, pTerms, pRep, pPhone, _
				pPhone2, pContact, pContact2, pEmail, pFax, pLimit, pCompany, pFName, pLName, pMI, pAccntNo, pResaleNo, pType, pMobile, _
				pPager, pPaymentMethod, "", "", pOutObjRet, pOutListID, pOutEditSequence, pOutReason)
		Catch ex As Exception
			' Inside a Catch block, Err.Number is filled from the caught exception, so the number
			' and message describe the same failure.
			pOutReason = "Customer Add Sub Err=" & Err.Number & " " & ex.Message
			If Not ex.InnerException Is Nothing Then
				pOutReason = pOutReason & " " & ex.InnerException.Message
			End If
			If Not ex.StackTrace Is Nothing Then
				pOutReason = pOutReason & " " & ex.StackTrace.ToString
			End If
			If MyTesting Then
				Stop
			End If
			' The report includes the module-level InCntWorkingOn and TheName, so the user can see
			' which record was being processed.
			DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
		End Try
		'UPGRADE_WARNING: Couldn't resolve default property of object CustomerAddSub. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		fnDebug("Customer Add Sub Exit " & CustomerAddSub & " " & pOutReason)
	End Function
End Module
