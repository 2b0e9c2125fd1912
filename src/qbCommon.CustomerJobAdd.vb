Option Strict Off
Option Explicit On


Partial Module qbCommon
	
	
	''' <summary>
	''' Adds a customer or job named pName under a parent and copies the other fields from
	''' CustomerRet. It returns True on every path that reaches TheEnd, including after a handled
	''' error, so callers learn of failures from the prompts and retB, not from the return value.
	''' </summary>
	Public Function CustomerJobAddSub(ByRef pName As String, Optional ByRef pParent As String = "", Optional ByRef pParentListID As String = "", Optional ByRef pShipTo As String = "") As Boolean
		CustomerJobAddSub = False
		Dim stCntErr As Integer = 0
		Dim stErr As String
		Dim HadError As Boolean
		Dim response2 As Interop.QBFC16.IResponse
		
		Dim form1 As frmMain = frmMain
		HadError = True
		
		fnDebug("Customer Add Sub Entered" & pName & "," & UpgradeSupport.ExcelGlobal_definst.Parent.Value, 5, False, True, True, False, False, False, 3000000)
		
Initialize: 
		' ClearRequests drops any request left over from an earlier call, so the set sends only
		' this one add.
		QBOpen("", "")
		RequestMsgSetC.ClearRequests()
		RequestMsgSetC.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeContinue
		' The handler is set only after QBOpen and ClearRequests, so errors in those calls go to
		' the caller instead of the handler.
		On Error GoTo ErrorHandler
		CustomerAdd = RequestMsgSetC.AppendCustomerAddRq
BuildCustomer: 
		Dim ParentName As String = pName
		CustomerAdd.Name.SetValue(ParentName)
		' A non-empty pParentListID takes priority over the name. For example, with pParentListID
		' "" and pParent "Smith", ParentRef.FullName becomes "Smith".
		If Len(pParentListID) > 0 Then
			QBSetVal(CustomerAdd.ParentRef.ListID, pParentListID, "")
		Else
			QBSetVal(CustomerAdd.ParentRef.FullName, pParent, "")
		End If
		stErr = ""
		' Each address field is read from CustomerRet with an empty default before it is set on
		' the new record.
		QBSetVal(CustomerAdd.BillAddress.Addr1, QBGetVal(CustomerRet.BillAddress.Addr1, "", False), "")
		QBSetVal(CustomerAdd.BillAddress.Addr2, QBGetVal(CustomerRet.BillAddress.Addr2, "", False), "")
		QBSetVal(CustomerAdd.BillAddress.Addr3, QBGetVal(CustomerRet.BillAddress.Addr3, "", False), "")
		QBSetVal(CustomerAdd.BillAddress.Addr4, QBGetVal(CustomerRet.BillAddress.Addr4, "", False), "")
		QBSetVal(CustomerAdd.BillAddress.Addr5, QBGetVal(CustomerRet.BillAddress.Addr5, "", False), "")
		QBSetVal(CustomerAdd.BillAddress.Note, QBGetVal(CustomerRet.BillAddress.Note, "", False), "")
		QBSetVal(CustomerAdd.BillAddress.City, QBGetVal(CustomerRet.BillAddress.City, "", False), "")
		QBSetVal(CustomerAdd.BillAddress.State, QBGetVal(CustomerRet.BillAddress.State, "", False), "")
		QBSetVal(CustomerAdd.BillAddress.PostalCode, QBGetVal(CustomerRet.BillAddress.PostalCode, "", False), "")
		QBSetVal(CustomerAdd.BillAddress.Country, QBGetVal(CustomerRet.BillAddress.Country, "", False), "")
		
		' pShipTo replaces only the first ship address line. The remaining ship lines are still
		' copied from CustomerRet.
		If Len(pShipTo) > 0 Then
			QBSetVal(CustomerAdd.ShipAddress.Addr1, pShipTo, "")
		Else
			QBSetVal(CustomerAdd.ShipAddress.Addr1, QBGetVal(CustomerRet.ShipAddress.Addr1, "", False), "")
		End If
		QBSetVal(CustomerAdd.ShipAddress.Addr2, QBGetVal(CustomerRet.ShipAddress.Addr2, "", False), "")
		QBSetVal(CustomerAdd.ShipAddress.Addr3, QBGetVal(CustomerRet.ShipAddress.Addr3, "", False), "")
		QBSetVal(CustomerAdd.ShipAddress.Addr4, QBGetVal(CustomerRet.ShipAddress.Addr4, "", False), "")
		QBSetVal(CustomerAdd.ShipAddress.Addr5, QBGetVal(CustomerRet.ShipAddress.Addr5, "", False), "")
		QBSetVal(CustomerAdd.ShipAddress.Note, QBGetVal(CustomerRet.ShipAddress.Note, "", False), "")
		QBSetVal(CustomerAdd.ShipAddress.City, QBGetVal(CustomerRet.ShipAddress.City, "", False), "")
		QBSetVal(CustomerAdd.ShipAddress.State, QBGetVal(CustomerRet.ShipAddress.State, "", False), "")
		QBSetVal(CustomerAdd.ShipAddress.PostalCode, QBGetVal(CustomerRet.ShipAddress.PostalCode, "", False), "")
		QBSetVal(CustomerAdd.ShipAddress.Country, QBGetVal(CustomerRet.ShipAddress.Country, "", False), "")
		
		QBSetVal(CustomerAdd.Phone, QBGetVal(CustomerRet.Phone, "", False), "")
		QBSetVal(CustomerAdd.AltPhone, QBGetVal(CustomerRet.AltPhone, "", False), "")
		QBSetVal(CustomerAdd.Contact, QBGetVal(CustomerRet.Contact, "", False), "")
		QBSetVal(CustomerAdd.AltContact, QBGetVal(CustomerRet.AltContact, "", False), "")
		QBSetVal(CustomerAdd.Fax, QBGetVal(CustomerRet.Fax, "", False), "")
		QBSetVal(CustomerAdd.Email, QBGetVal(CustomerRet.Email, "", False), "")
		
		QBSetVal(CustomerAdd.CustomerTypeRef.FullName, QBGetVal(CustomerRet.CustomerTypeRef.FullName, "", False), "")
		QBSetVal(CustomerAdd.TermsRef.FullName, QBGetVal(CustomerRet.TermsRef.FullName, "", False), "")
		
		QBSetVal(CustomerAdd.CreditLimit, QBGetVal(CustomerRet.CreditLimit, "", False), "")
		QBSetVal(CustomerAdd.ResaleNumber, QBGetVal(CustomerRet.ResaleNumber, "", False), "")
		QBSetVal(CustomerAdd.SalesRepRef.FullName, QBGetVal(CustomerRet.SalesRepRef.FullName, "", False), "")
		QBSetVal(CustomerAdd.ResaleNumber, QBGetVal(CustomerRet.ResaleNumber, "", False), "")
		QBSetVal(CustomerAdd.ItemSalesTaxRef.FullName, QBGetVal(CustomerRet.ItemSalesTaxRef.FullName, "", False), "")
		QBSetVal(CustomerAdd.AccountNumber, QBGetVal(CustomerRet.AccountNumber, "", False), "")
		QBSetVal(CustomerAdd.Notes, QBGetVal(CustomerRet.Notes, "", False), "")
		QBSetVal(CustomerAdd.Salutation, QBGetVal(CustomerRet.Salutation, "", False), "")
		
		QBSetVal(CustomerAdd.SalesRepRef.FullName, QBGetVal(CustomerRet.SalesRepRef.FullName, "", False), "")
		QBSetVal(CustomerAdd.FirstName, QBGetVal(CustomerRet.FirstName, "", False), "")
		QBSetVal(CustomerAdd.MiddleName, QBGetVal(CustomerRet.MiddleName, "", False), "")
		QBSetVal(CustomerAdd.LastName, QBGetVal(CustomerRet.LastName, "", False), "")
		
		' The set holds only the single add request, so the response at index 0 is its result.
		ResponseMsgSetC = QBsessionManager.DoRequests(RequestMsgSetC)
		Response = ResponseMsgSetC.ResponseList.GetAt(0)
		' From here CustomerRet holds this response's detail, so the next call copies from it
		' rather than from the record read earlier.
		CustomerRet = Response.Detail
		retB = vbYes
		Msg = "Status: Code = " & Response.StatusCode & ", Message = " & Response.StatusMessage & ", Severity = " & Response.StatusSeverity & vbCrLf
		' Status 0 counts the add. Status 1 falls through with no count and no prompt. Any higher
		' status logs the status line and both XML messages, then asks the user whether to go on.
		If Response.StatusCode = 0 Then
			CustAddedCnt = CustAddedCnt + 1
		ElseIf Response.StatusCode > 1 Then
			retB = Response.StatusCode
			fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
			fnDebug("ResponseXML " & ResponseMsgSetC.ToXMLString, 5, False, True, True, False, False, False, 3000000)
			fnDebug("RequestXML " & RequestMsgSetC.ToXMLString, 5, False, True, True, False, False, False, 3000000)
			stErr = "Customer " & pName & " not defined in " & AccntAp & ". Please correct and redo" & vbCrLf & "Continue? "
			DoErrors(stErr & "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, Replace(stErr, vbCrLf, vbTab), False, False, True, False, 0, 0, Nothing, False, Nothing, 1, False, True)
			' Only MsgBoxResult.No acts here, ending the program through CloseEnd. Any other value
			' of retB carries on.
			Select Case retB
				Case MsgBoxResult.Yes
				Case MsgBoxResult.No
					CloseEnd()
			End Select
		Else
		End If
		response2 = Response.Detail
TheEnd: 
		fnDebug("Customer Add Sub exit", 5, False, True, True, False, False, False, 3000000)
		CustomerJobAddSub = True
		Exit Function
ErrorHandler: 
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Data Ext Add Txn err=" & Ern & " " & Erd
		' Resume Next continues with the statement after the failing one. Errors 438 (member not
		' supported) and 91 (object not set), which can come from an absent sub-object on
		' CustomerRet, therefore skip just that one field copy after logging it.
		If Ern = QBErrNotInVer Or Ern = 438 Or Ern = 91 Then fnDebug(Msg, 5, False, True, True, False, False, False, 3000000) : Resume Next
		' When MyTesting is set, execution stops in the debugger and Resume retries the failing
		' statement.
		If MyTesting Then Stop : Resume
		Call DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
		' All other errors prompt the user and then jump to TheEnd, which still sets the result to
		' True.
		Resume TheEnd
		form1 = Nothing
	End Function
	
	
	''' <summary>
	''' Queries accounting classes. With pClass empty it clears ClassCollection and refills it with
	''' every class returned. With pClass set it asks only for that full name and leaves the
	''' collection unchanged. It returns True only if at least one class came back, and on an
	''' exception it puts the error text in pOutReason.
	''' </summary>
	Public Function ClassQuerySub(Optional ByRef pClass As String = "", Optional ByRef pOutReason As String = "") As Boolean
		ClassQuerySub = False
		Dim retV As Boolean
		Dim JobStatus As String
		Dim stErr As String
		Dim i, j As Integer
	
		Try
			
			stErr = "Class Query Sub Entered " & pClass
			fnDebug(stErr, 5, False, True, True, False, False, False, 3000000)
			
			QBOpen("", "")
			RequestMsgSetQ.ClearRequests()
			If Len(pClass) = 0 Then CollectionClear(ClassCollection)
			ClassQuery = RequestMsgSetQ.AppendClassQueryRq
			' roeStop applies to this single query request.
			RequestMsgSetQ.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeStop
			If Len(pClass) > 0 Then ClassQuery.ORListQuery.FullNameList.Add(pClass)
			ResponseMsgSetQ = QBsessionManager.DoRequests(RequestMsgSetQ)
			
			ResponseList = ResponseMsgSetQ.ResponseList()
			For i = 0 To ResponseList.Count - 1
				Response = ResponseList.GetAt(i)
				' A response with a non-zero status is skipped without logging, so a query for a
				' name that does not exist leaves retV False.
				If Response.StatusCode = 0 Then 'status code 0 means "success"
					If Not Response.Detail Is Nothing Then
						ResponseType = Response.Type.GetValue
						If ResponseType = Interop.QBFC16.ENResponseType.rtClassQueryRs Then
							ClassRetList = Response.Detail
							For j = 0 To ClassRetList.Count - 1
								ClassRet = ClassRetList.GetAt(j)
								retV = True
								' ClassName is prefixed with the parent's full name. For example,
								' parent "Region" and name "North" give "Region:North". The global
								' ends up holding the last class read.
								ClassName = ClassRet.Name.GetValue
								JobStatus = ClassRet.FullName.GetValue
								If Not ClassRet.IsActive Is Nothing Then JobStatus = ClassRet.IsActive.GetValue
								If Not ClassRet.ParentRef Is Nothing Then
									JobStatus = ClassRet.ParentRef.FullName.GetValue
									If Len(JobStatus) > 0 Then ClassName = JobStatus & ":" & ClassName
								End If
								JobStatus = ClassRet.Sublevel.GetValue
								If Len(pClass) = 0 Then
									' Classes are added only on the unfiltered query, matching the
									' clear done at the start for that same case.
									ClassCollection.Add(ClassRet)
								End If
								
							Next j
						End If
					End If
				End If
			Next i
		Catch ex As Exception
			Ern = Err.Number
			Erd = ex.Message
			' pOutReason is passed by reference, so the caller receives the error number, the
			' message and any inner message.
			pOutReason = "Class Query Sub Err=" & Err.Number & " " & ex.Message
			If Not ex.InnerException Is Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
			Dim ExStackPart As String = Right(ex.StackTrace, 10)
			If MyTesting Then Stop
			' After the prompt, control falls through to TheEnd, and retV keeps whatever it held
			' when the exception occurred.
			Call DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
		End Try
TheEnd: 
		' The exit log shows both the result and any reason text, so a False result with an empty
		' reason means no class was returned, not that an exception occurred.
		stErr = "Class Query Sub Exit " & retV & " " & pOutReason
		fnDebug(stErr, 5, False, True, True, False, False, False, 3000000)
		ClassQuerySub = retV
		Exit Function
	End Function
End Module
