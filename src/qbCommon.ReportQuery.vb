Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Module qbCommon
	
	
	'QB globals
	'UPGRADE_WARNING: Arrays in structure ItemSalesTaxRetList may need to be initialized before they can be used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="814DF224-76BD-4BFF-BE60-F91F3AF1A8EE"'
	'UPGRADE_WARNING: Arrays in structure SalesTaxItemsAR may need to be initialized before they can be used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="814DF224-76BD-4BFF-BE60-F91F3AF1A8EE"'
	Public SalesTaxItemsAR() As Object
	'UPGRADE_WARNING: Arrays in structure dSalesTaxItemsAR may need to be initialized before they can be used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="814DF224-76BD-4BFF-BE60-F91F3AF1A8EE"'
	Public dSalesTaxItemsAR() As Object
	
	''' <summary>
	''' Returns True only when the sales-tax query came back with a non-Nothing item list. On every
	''' other path it returns False (the function's default), so callers must test the result as
	''' well as pCol. A list with zero items still returns True, but pCol stays empty.
	''' </summary>
	Public Function ItemSalesTaxQuerySub(ByRef pCol As Collection) As Boolean
		' n and u are late-bound Objects. u is the 0-based index passed to GetAt in the loop
		' below.
		Dim n As Object
		
		Dim u As Object
		'UPGRADE_WARNING: Arrays in structure SalesTaxItemsAR may need to be initialized before they can be used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="814DF224-76BD-4BFF-BE60-F91F3AF1A8EE"'
		'UPGRADE_WARNING: Arrays in structure dSalesTaxItemsAR may need to be initialized before they can be used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="814DF224-76BD-4BFF-BE60-F91F3AF1A8EE"'
		On Error GoTo L1
		' ReDim without Preserve throws away earlier contents. An upper bound of 4 gives five
		' slots, indices 0 through 4, in each array.
		ReDim SalesTaxItemsAR(4)
		ReDim dSalesTaxItemsAR(4)
		' The index goes back to 0 so each query run starts filling from the first slot.
		SalesTaxNdx = 0
		'UPGRADE_WARNING: Couldn't resolve default property of object pCol. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		CollectionClear(pCol)
		' pCol has already been emptied at this point. For any country code other than exactly
		' "US", the caller gets an empty collection and False, and no request is sent.
		If QBCommonBoth.QBCountry <> "US" Then Exit Function
		
		' The session is opened before the shared RequestMsgSet is cleared. The ClearRequests that
		' follows drops anything an earlier query appended, so this set carries only the tax
		' query.
		QBOpen("", "")
		
		'clear the request
		
		RequestMsgSet.ClearRequests()
		'set attributes
		'UPGRADE_WARNING: Enum has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
		RequestMsgSet.Attributes.OnError = CType(0, Interop.QBFC16.ENRqOnError)
		
		' Appending puts the query into the shared request set and returns it. The module-level
		' ItemSalesTaxQuery keeps a reference to it, so the filter can be set on the next line.
		ItemSalesTaxQuery = RequestMsgSet.AppendItemSalesTaxQueryRq
		
		' The status filter must be set before DoRequests, because the request set is only sent at
		' that call. Changing the enum value changes which items come back.
		ItemSalesTaxQuery.ORListQueryWithOwnerIDAndClass.ListWithClassFilter.ActiveStatus.SetValue(CType(0, Interop.QBFC16.ENActiveStatus))
		
		' DoRequests sends every request in the set in one round trip. The returned response list
		' has one entry per appended request, in the order they were appended.
		ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet)
		
		' Index 0 is the tax query's response because it was the only request appended after
		' ClearRequests. Appending another request before it would change this index.
		Response = ResponseMsgSet.ResponseList.GetAt(0)
		'UPGRADE_WARNING: Couldn't resolve default property of object StatusCode. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		StatusCode = Response.StatusCode
		'UPGRADE_WARNING: Couldn't resolve default property of object StatusMessage. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		StatusMessage = Response.StatusMessage
		'UPGRADE_WARNING: Couldn't resolve default property of object StatusSeverity. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		StatusSeverity = Response.StatusSeverity
		' Msg is module-level and is overwritten again in the error handler. This status text
		' survives only if no error follows.
		Msg = "Status: Code = " & StatusCode & ", Message = " & StatusMessage & ", Severity = " & StatusSeverity & vbCrLf
		'UPGRADE_WARNING: Couldn't resolve default property of object Response.Detail. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object ItemSalesTaxRetList. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ItemSalesTaxRetList = Response.Detail
		'UPGRADE_WARNING: Couldn't resolve default property of object ResponseType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		ResponseType = Response.Type.GetValue()
		' In the DoingQBOE mode a status code of 438 ends the call here. It returns False with
		' pCol empty, and no error is shown.
		If DoingQBOE And StatusCode = 438 Then
			Exit Function
		End If
		'UPGRADE_WARNING: Couldn't resolve default property of object ItemSalesTaxRetList. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If ItemSalesTaxRetList Is Nothing Then
			' A Nothing detail also ends with False and an empty pCol. Callers cannot tell this
			' case from the non-US exit by the collection alone.
			Exit Function
		End If
		'UPGRADE_WARNING: Couldn't resolve default property of object ItemSalesTaxRetList.Count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		n = ItemSalesTaxRetList.Count
		'UPGRADE_WARNING: Couldn't resolve default property of object ResponseType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If ResponseType = CType(1064, Interop.QBFC16.ENResponseType) Then
		End If
		'UPGRADE_WARNING: Couldn't resolve default property of object ItemSalesTaxRetList. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If ItemSalesTaxRetList Is Nothing = False Then
			' Items are read 0-based with GetAt but added to a 1-based VB Collection. The
			' response's item at index 0 becomes pCol(1), and so on, in the same order. Add is
			' called without a key, so items with the same name are all kept. ItemSalesTaxRet is
			' overwritten on each pass and holds the last item after the loop.
			For u = 0 To ItemSalesTaxRetList.Count - 1
				'UPGRADE_WARNING: Couldn't resolve default property of object ItemSalesTaxRetList(u). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				ItemSalesTaxRet = ItemSalesTaxRetList.GetAt(u)
				'UPGRADE_WARNING: Couldn't resolve default property of object pCol. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				'UPGRADE_WARNING: Couldn't resolve default property of object ItemSalesTaxRet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				'UPGRADE_WARNING: Add method of collection object had new bahaviour. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADB-D8FE-4819-A36F-6DDB0A5B2A35"'
				pCol.Add(ItemSalesTaxRet)
			Next 
			' Set only after the loop ends, so an error inside the loop (other than the skipped
			' error code) leaves the result False.
			ItemSalesTaxQuerySub = True
		End If
		' Stops normal flow from falling into the L1 handler.
		Exit Function
		
L1: 
		' Err.Number and Err.Description are copied first, because later calls such as the dialog
		' helper could reset the Err object.
		Ern = Err.Number
		Erd = Err.Description
		'UPGRADE_WARNING: Couldn't resolve default property of object Ern. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		Msg = "Item Sales Tax err=" & Ern & " " & Erd
		' Resume Next goes on from the statement after the one that failed. For example, if the
		' append or a property read raises this code, the rest of the method runs with whatever
		' the module fields already held.
		If Err.Number = QBErrNotInVer Then
			Resume Next
		ElseIf MyTesting Then 
			' Under MyTesting, Stop breaks into the debugger. Resume then runs the failing
			' statement again, so unless something is changed in the debugger it fails again and
			' comes back here.
			Stop
			Resume
		Else
			' Outside testing, the user gets a Yes/No critical message with the error text. The
			' function then ends with its default False.
			Msg = "Error occurred " & vbCrLf & Msg
			'UPGRADE_WARNING: Couldn't resolve default property of object Msg. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
		End If
	End Function
	
	
	'UPGRADE_NOTE: Remove DEB param - to handle CDR.
	Public Function BuildCustomDetailReportQuerySub(Optional ByRef pName As Object = Nothing, Optional ByRef pTxnNo As String = "", Optional ByRef pFromModDate As String = "", Optional ByRef pToModDate As String = "", Optional ByRef pFromRepDate As String = "", Optional ByRef pToRepDate As String = "", Optional ByRef pJob As String = "", Optional ByRef pMaxNum As String = "", Optional ByRef pGetLineItems As String = "", Optional ByRef pGetLinkedTxns As String = "", Optional ByRef pTypeBefore() As String = Nothing, Optional ByRef pTypeAfter As String = "", Optional ByRef pDoTypeAfter As Boolean = True, Optional ByRef pDetailLevel As Interop.QBFC16.ENReportDetailLevelFilter = 0, Optional ByRef pDisplay As Boolean = False, Optional ByRef pColumnsAR() As Interop.QBFC16.ENIncludeColumn = Nothing, Optional ByRef pSummarize As Interop.QBFC16.ENSummarizeRowsBy = CType(23, Interop.QBFC16.ENSummarizeRowsBy), Optional ByRef pPostingStatus As String = "", Optional ByRef pOutReason As String = "") As Boolean
		' DetailLevel and Name are scratch Objects. Below, Name holds the from-report date and
		' later the type-filter value, and DetailLevel holds the to-report date. Neither holds a
		' detail level or a name.
		Dim DetailLevel As Object
		Dim Name As Object
		
		' Typed reference to the one report request this call appends. Every filter below is set
		' through it.
		Dim pBuildCustomDetailReportQueryRq As Interop.QBFC16.ICustomDetailReportQuery
		
		' t is the late-bound loop index shared by the name, type and column loops.
		Dim t As Object
		
		' Builds one custom detail report request and appends it to the shared RequestMsgSet, but
		' never sends it. The caller must clear the set first and call DoRequests afterwards, as
		' CustomDetailReportQuerySub does. The result stays False until every filter step below
		' has succeeded.
		BuildCustomDetailReportQuerySub = False
		
		fnDebug("Build Custom DetailReportQueryRq entered", 5, False, True, True, False, False, False, 3000000)
		On Error GoTo L1
		
		With frmMain
			'UPGRADE_WARNING: Couldn't resolve default property of object RequestMsgSet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If RequestMsgSet Is Nothing Then
				' With no request set yet, the method returns False and appends nothing. The
				' caller's later DoRequests would then have no report request to send.
				Exit Function
			End If
			
			' Each call appends another request. Calling this twice without ClearRequests in
			' between puts two report requests in the same set, and GetAt(0) would no longer be
			' the only response.
			pBuildCustomDetailReportQueryRq = RequestMsgSet.AppendCustomDetailReportQueryRq
			
			' The report type is always set to enum value 0, whatever the parameters are.
			pBuildCustomDetailReportQueryRq.CustomDetailReportType.SetValue(CType(0, Interop.QBFC16.ENCustomDetailReportType))
			
			' The caller's pDetailLevel goes in unchanged. With the default of 0, the filter is
			' set to the enum's zero value.
			pBuildCustomDetailReportQueryRq.ReportDetailLevelFilter.SetValue(pDetailLevel)
			
			'UPGRADE_ISSUE: Function pName has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADB-D8FE-4819-A36F-6DDB0A5B2A35"'
			If IsArray(pName) = False Then
				'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.ReportEntityFilter.ORReportEntityFilter.FullNameList. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				'UPGRADE_WARNING: Couldn't resolve default property of object pName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				QBAddVal(pBuildCustomDetailReportQueryRq.ReportEntityFilter.ORReportEntityFilter.FullNameList, pName, False)
			Else
				' An array pName adds each element from index 0 to UBound to the full-name list,
				' in order. Any non-array value, including the default Nothing, goes to QBAddVal
				' once on the branch above.
				For t = 0 To UBound(pName)
					'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.ReportEntityFilter.ORReportEntityFilter.FullNameList. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					'UPGRADE_WARNING: Couldn't resolve default property of object pName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					QBAddVal(pBuildCustomDetailReportQueryRq.ReportEntityFilter.ORReportEntityFilter.FullNameList, pName(t), False)
				Next 
			End If 
			
			'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.ReportPostingStatusFilter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			QBSetVal((pBuildCustomDetailReportQueryRq.ReportPostingStatusFilter), pPostingStatus, "")
			
			'START modDisplay
			If frmSettings.chkOpenUnattended.Checked = False Then
				' This runs only when the unattended option is off. Any error from setting
				' DisplayReport is then ignored, and the On Error GoTo L1 below restores normal
				' handling. When the option is on, DisplayReport is never set.
				On Error Resume Next
				'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.DisplayReport. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				QBSetVal((pBuildCustomDetailReportQueryRq.DisplayReport), pDisplay, "")
			End If
			'END modDisplay
			
			On Error GoTo L1
			
			' The from-report date is always sent. An empty pFromRepDate falls back to the
			' start-date picker on frmReports.
			Name = pFromRepDate
			'UPGRADE_WARNING: Couldn't resolve default property of object Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If Len(Name) = 0 Then
				' On this path Name holds the picker's DateTime value, not a String. QBSetVal
				' receives whichever of the two kinds is present.
				Name = frmReports.dtpStartDate.Value
			End If 
			'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.ORReportPeriod.ReportPeriod.FromReportDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			QBSetVal((pBuildCustomDetailReportQueryRq.ORReportPeriod.ReportPeriod.FromReportDate), Name, "")
			
			' The to-report date is also always sent. An empty pToRepDate becomes tomorrow:
			' Today.ToOADate counts days, so adding 1 moves a serial of 45000 to 45001. FromOADate
			' turns that back into midnight of the next day.
			DetailLevel = pToRepDate
			'UPGRADE_WARNING: Couldn't resolve default property of object DetailLevel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			If Len(DetailLevel) = 0 Then
				'UPGRADE_WARNING: Couldn't resolve default property of object DetailLevel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				DetailLevel = System.DateTime.FromOADate(Today.ToOADate + 1)
			End If
			'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.ORReportPeriod.ReportPeriod.ToReportDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			'UPGRADE_WARNING: Couldn't resolve default property of object DetailLevel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			QBSetVal((pBuildCustomDetailReportQueryRq.ORReportPeriod.ReportPeriod.ToReportDate), DetailLevel, "")
			
			'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.ORReportModifiedDate.ReportModifiedDateRangeFilter.FromReportModifiedDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			'UPGRADE_WARNING: Couldn't resolve default property of object pFromModDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			QBSetVal((pBuildCustomDetailReportQueryRq.ORReportModifiedDate.ReportModifiedDateRangeFilter.FromReportModifiedDate), pFromModDate, "")
			
			'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.ORReportModifiedDate.ReportModifiedDateRangeFilter.ToReportModifiedDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			QBSetVal((pBuildCustomDetailReportQueryRq.ORReportModifiedDate.ReportModifiedDateRangeFilter.ToReportModifiedDate), pToModDate, "")
			
			' pDoTypeAfter defaults to True. In that case one type filter with enum value 0 is
			' added, and pTypeBefore is not read at all.
			If pDoTypeAfter Then
				'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList.Add(CType(0, Interop.QBFC16.ENTxnTypeFilter))
			ElseIf IsArray(pTypeBefore) = False Then 
				' IsArray is False for a Nothing array, and Len of Nothing is 0. A caller that
				' passes pDoTypeAfter False without pTypeBefore therefore gets this fixed list of
				' six type-filter values.
				If Len(pTypeBefore) = 0 Then
					pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList.Add(CType(14, Interop.QBFC16.ENTxnTypeFilter))
					pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList.Add(CType(21, Interop.QBFC16.ENTxnTypeFilter))
					pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList.Add(CType(11, Interop.QBFC16.ENTxnTypeFilter))
					pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList.Add(CType(10, Interop.QBFC16.ENTxnTypeFilter))
					pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList.Add(CType(16, Interop.QBFC16.ENTxnTypeFilter))
					pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList.Add(CType(7, Interop.QBFC16.ENTxnTypeFilter))
				Else
					' A non-array pTypeBefore with a length other than 0 goes to QBAddVal as a
					' single type-filter entry, with the third argument True.
					B = False
					'UPGRADE_WARNING: Couldn't resolve default property of object pTypeBefore. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					'UPGRADE_WARNING: Couldn't resolve default property of object Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					Name = pTypeBefore
					If IsNumeric(Name) Then B = True
					'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					'UPGRADE_WARNING: Couldn't resolve default property of object pTypeBefore. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					QBAddVal(pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList, pTypeBefore, True)
				End If
			Else
				' In the array case only elements whose CDbl value is above -1 are added.
				' {"3","-1","5"} adds 3 and 5. An element that cannot convert makes CDbl raise an
				' error, which jumps to L1 and leaves the result False.
				For t = 0 To UBound(pTypeBefore)
					If CDbl(pTypeBefore(t)) > -1 Then
						B = False
						'UPGRADE_WARNING: Couldn't resolve default property of object pTypeBefore. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object Name. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						Name = pTypeBefore
						If IsNumeric(Name) Then B = True
						'UPGRADE_WARNING: Couldn't resolve default property of object pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object pTypeBefore(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						QBAddVal(pBuildCustomDetailReportQueryRq.ReportTxnTypeFilter.TxnTypeFilterList, pTypeBefore(t), True)
					End If
				Next 
			End If
			
			' Rows are summarized by enum value 23, the same value pSummarize defaults to.
			pBuildCustomDetailReportQueryRq.SummarizeRowsBy.SetValue(CType(23, Interop.QBFC16.ENSummarizeRowsBy))
			
			'UPGRADE_ISSUE: Function pColumnsAR has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADB-D8FE-4819-A36F-6DDB0A5B2A35"'
			If IsArray(pColumnsAR) = False Then
				' With no column array, these eleven columns are requested, in this order. A
				' passed array replaces this list rather than adding to it, so a caller wanting
				' one extra column must pass the whole set.
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(28, Interop.QBFC16.ENIncludeColumn))
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(56, Interop.QBFC16.ENIncludeColumn))
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(26, Interop.QBFC16.ENIncludeColumn))
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(2, Interop.QBFC16.ENIncludeColumn))
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(13, Interop.QBFC16.ENIncludeColumn))
				
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(38, Interop.QBFC16.ENIncludeColumn))
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(8, Interop.QBFC16.ENIncludeColumn))
				
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(54, Interop.QBFC16.ENIncludeColumn))
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(69, Interop.QBFC16.ENIncludeColumn))
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(68, Interop.QBFC16.ENIncludeColumn))
				pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(CType(27, Interop.QBFC16.ENIncludeColumn))
				
			Else
				' Array elements are added exactly as given, duplicates included. An empty array
				' has UBound -1, so the loop adds no columns at all.
				For t = 0 To UBound(pColumnsAR)
					pBuildCustomDetailReportQueryRq.IncludeColumnList.Add(pColumnsAR(t))
				Next 
			End If
			
			' The exit message is logged only on success. Failures leave through L1 without it.
			fnDebug("Build General DetailReportQueryRq exit", 5, False, True, True, False, False, False, 3000000)
			
			' Reached only after every filter step above has finished without an error jumping to
			' L1.
			BuildCustomDetailReportQuerySub = True
			
			' Leaves before the L1 label so normal flow never reaches the handler.
			Exit Function
		End With
		
' Errors from any step after the On Error GoTo L1 lines arrive here. This includes QBAddVal,
' QBSetVal, the CDbl conversions and the list Adds.
L1: 
		Ern = Err.Number
		Erd = Err.Description
		' The message carries the raw error number and description for the dialog or log step
		' below.
		Msg = "BCDRQS - err=" & Err.Number & " " & Erd
		' Under MyTesting, Stop breaks into the debugger and Resume retries the failing statement.
		If MyTesting Then
			Stop
			Resume
		End If
		' Outside testing, Msg is passed to CloseWmsg, and the function ends with its default
		' False.
		CloseWmsg(Msg)
	End Function
	
	'UPGRADE_NOTE: Remove DEB param - to handle CDR.
	Public Function CustomDetailReportQuerySub(Optional ByRef pName As Object = "", Optional ByRef pTxnNo As Object = "", Optional ByRef pFromModDate As Object = "", Optional ByRef pToModDate As Object = "", Optional ByRef pFromRepDate As Object = "", Optional ByRef pToRepDate As Object = "", Optional ByRef pJob As Object = "", Optional ByRef pMaxNum As Object = "", Optional ByRef pGetLineItems As Object = "", Optional ByRef pGetLinkedTxns As Object = "", Optional ByRef pTypeBefore As Object = "", Optional ByRef pTypeAfter As Object = "", Optional ByRef pDoTypeAfter As Object = True, Optional ByRef pDetailLevel As Object = 0, Optional ByRef pDisplay As Object = Nothing, Optional ByRef pColumnsAR As Object = "", Optional ByRef pDim2 As Object = 13, Optional ByRef pPostingStatus As Object = "") As Boolean
		' Runs one custom detail report end to end. It opens the session, clears the shared
		' request set, appends the report request through BuildCustomDetailReportQuerySub, sends
		' it, and returns whatever ParseCustomDetailReportQueryRs returns. B is local and
		' late-bound, so it holds the parser's result as given.
		Dim B As Object = False
		' The default result is False, kept on any path that reaches L0.
		CustomDetailReportQuerySub = False
		
		On Error GoTo L0
		
		fnDebug("Do Custom Detail ReportQueryRq entered", 5, False, True, True, False, False, False, 3000000)
		' The session is opened before the shared request set is cleared. The ClearRequests below
		' removes anything left from an earlier query, so the set holds only the report request
		' appended next.
		QBOpen("", "")
		
		'clear the request
		
		
		RequestMsgSet.ClearRequests()
		
		'UPGRADE_WARNING: Couldn't resolve default property of object pGetLineItems. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pGetLinkedTxns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pFromModDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pToModDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pFromRepDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pToRepDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pMaxNum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pJob. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pTypeBefore. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pTypeAfter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pDetailLevel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pDisplay. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pColumnsAR. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pPostingStatus. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If BuildCustomDetailReportQuerySub(pName, pTxnNo, pFromModDate, pToModDate, pFromRepDate, pToRepDate, pJob, pMaxNum, pGetLineItems, pGetLinkedTxns, IIf(IsArray(pTypeBefore), pTypeBefore, Nothing), pTypeAfter, pDoTypeAfter, pDetailLevel, pDisplay, IIf(IsArray(pColumnsAR), pColumnsAR, Nothing), CType(23, Interop.QBFC16.ENSummarizeRowsBy), pPostingStatus, "") = False Then
			' Arguments reach BuildCustomDetailReportQuerySub in its own order, modified dates
			' before report dates. The summarize value is passed as the fixed enum value and the
			' out-reason as an empty string. A False result is reported through CloseWmsg, and the
			' function then returns False without sending the request.
			CloseWmsg("Build Custom Detail Report Query Sub Failed")
			Exit Function
		End If
		' The response set is stored only in the module-level ResponseMsgSet. No response object
		' is passed to the parser on the next call.
		ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet)
		
		'UPGRADE_WARNING: Couldn't resolve default property of object ParseCustomDetailReportQueryRs(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pDim2. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pDetailLevel. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pDoTypeAfter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pTypeAfter. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pTypeBefore. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pGetLinkedTxns. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pGetLineItems. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pMaxNum. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pJob. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pToRepDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pFromRepDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pToModDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pFromModDate. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object pTxnNo. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		B = ParseCustomDetailReportQueryRs(pName, pTxnNo, pFromRepDate, pToRepDate, pFromModDate, pToModDate, pJob, pMaxNum, pGetLineItems, pGetLinkedTxns, pTypeBefore, pTypeAfter, pDoTypeAfter, pDetailLevel, pDim2)
		' The parser receives the report dates before the modified dates, which is the reverse of
		' the build call's order. pDim2 is passed only to the parser. B holds the parser's result,
		' which is written to the debug log here.
		fnDebug("Do GeneralDetail ReportQueryRq Exit " & B, 5, False, True, True, False, False, False, 3000000)
		' The function returns exactly what the parser returned.
		CustomDetailReportQuerySub = B
		' Leaves before the L0 label so normal flow never reaches the handler.
		Exit Function
		
L0: 
		' Err fields are copied before the dialog call, which could reset them.
		Ern = Err.Number
		Erd = Err.Description
		Msg = "CDRQSx - err=" & Err.Number & " " & Erd
		' Under MyTesting, Stop breaks into the debugger and Resume retries the failing statement.
		If MyTesting Then
			Stop
			Resume
		End If
		'UPGRADE_WARNING: Couldn't resolve default property of object Msg. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		DoErrorsNoReturnCancel(Msg, "Critical", "" & vbTab & "" & vbTab & "", "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
		' The dialog is Yes/No/Cancel. A retB of 2 matches the Cancel button's MsgBoxResult value,
		' and then a canceled tag is put in front of the main status label's current text instead
		' of replacing it. The function still returns False.
		If retB = 2 Then
			frmMain.lblMsg.Text = "Canceled (CDRQS004518) " & frmMain.lblMsg.Text
		End If
	End Function
	'UPGRADE_WARNING: Arrays in structure ResponseList may need to be initialized before they can be used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="814DF224-76BD-4BFF-BE60-F91F3AF1A8EE"'
	'UPGRADE_WARNING: Arrays in structure ResponseMsgSet may need to be initialized before they can be used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="814DF224-76BD-4BFF-BE60-F91F3AF1A8EE"'
	
	'UPGRADE_WARNING: Arrays in structure QBsessionManager may need to be initialized before they can be used. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="814DF224-76BD-4BFF-BE60-F91F3AF1A8EE"'
	
	
End Module
