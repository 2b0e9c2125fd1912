Imports Interop.QBFC16
Imports DevDefined.OAuth.Framework
Imports MeterBillingMgr.qbCommonQBOV3
Partial Module qbCommon

''' <summary>
''' Rebuilds the special-billing combos from arrays and collections that must already be loaded:
''' ItemXNdx with ItemXOrTypeAR and ItemXFNAR, cfNdx with CustFldAR and CustFldUserAR, and
''' ClassCollection. It returns True only when every step completes; after an error it returns the
''' default False, and pOutReason holds the message.
''' </summary>
Private Function FillCBOsWithCFsBQBD(Optional ByRef pOutReason As String = "") As Boolean
	Dim tmpS As String
	Dim i As Integer
  ' Any runtime error jumps to Whoa; pOutReason starts empty so a caller can tell success from
  ' failure by it.
  On Error GoTo Whoa
  retB = 0
	pOutReason = ""

	' Each combo is cleared before it is refilled so repeated calls don't duplicate entries, and a
	' blank first entry lets the user pick none.
	FormSpecialBilling.cboItemLateFee.Items.Clear()
	FormSpecialBilling.cboItemLateFee.Items.Add("")
	'maybe allow  to make a new item here, for basic min chrg?
	FormSpecialBilling.cboItemNoReading.Items.Clear()
	FormSpecialBilling.cboItemNoReading.Items.Add("")

	FormSpecialBilling.cboItemReturnFee.Items.Clear()
	FormSpecialBilling.cboItemReturnFee.Items.Add("") 'not needed here

	FormSpecialBilling.cboFixedUsageCustomerCol.Items.Clear()
	FormSpecialBilling.cboFixedUsageCustomerCol.Items.Add("")

  ' Mid is 1-based, so i = 1 gives "A" and i = 26 gives "Z"; for example Mid(...,3,1) is "C". Each
  ' letter names a column choice.
  For i = 1 To 26 ' add A-Z = not 0
		FormSpecialBilling.cboFixedUsage.Items.Add(Mid("ABCDEFGHIJKLMNOPQRSTUVWXYZ", i, 1))
  Next i
  For i = 1 To 26 ' add A-Z = not 0
		FormSpecialBilling.cboFixedUsageCustomerCol.Items.Add(Mid("ABCDEFGHIJKLMNOPQRSTUVWXYZ", i, 1))
  Next i

	' ItemXNdx is used as a count, so indexes run 0 to ItemXNdx-1; when it is zero the item combos
	' hold only the blank entry. Only items whose type code is 0 or 2 are offered.
	For i = 0 To ItemXNdx - 1
		If ItemXOrTypeAR(i) = 0 OrElse ItemXOrTypeAR(i) = 2 Then
			FormSpecialBilling.cboItemLateFee.Items.Add(ItemXFNAR(i))
			FormSpecialBilling.cboItemReturnFee.Items.Add(ItemXFNAR(i)) 'not needed here
			FormSpecialBilling.cboItemNoReading.Items.Add(ItemXFNAR(i))
		End If
	Next i
	' This fixed full name goes only into the late-fee combo, after the loaded items.
	FormSpecialBilling.cboItemLateFee.Items.Add("Other Revenue (%util%):Penalty (%util%)")

	'fill the customer custom field cbos
	FormSpecialBilling.cboCFCustLateAmt.Items.Clear()
	FormSpecialBilling.cboCFCustLateAmt.Items.Add("")
	FormSpecialBilling.cboCFCustLateFee.Items.Clear()
	FormSpecialBilling.cboCFCustLateFee.Items.Add("")
	FormSpecialBilling.cboCFCustFixedUsage.Items.Clear()
	FormSpecialBilling.cboCFCustFixedUsage.Items.Add("")
	' A custom field is offered only when its user string contains CUSTOMER in any case, since
	' UCase("Customer") matches at a position above 0. Item fields fall into the empty ElseIf and
	' are skipped like any other, and all three customer combos receive the same list.
	For i = 0 To cfNdx - 1
		tmpS = CustFldAR(i)
		'verify is customer cf indeed, not vendor
		If InStr(UCase(CustFldUserAR(i)), "CUSTOMER") > 0 Then
			FormSpecialBilling.cboCFCustFixedUsage.Items.Add(tmpS)
			FormSpecialBilling.cboCFCustLateAmt.Items.Add(tmpS)
			FormSpecialBilling.cboCFCustLateFee.Items.Add(tmpS)
		ElseIf InStr(UCase(CustFldUserAR(i)), "ITEM") > 0 Then
		End If
	Next i

	FormSpecialBilling.cboClassLateFee.Items.Clear()
	FormSpecialBilling.cboClassLateFee.Items.Add("")
  	'all classes
	For Each ClassRet In ClassCollection
		' Inactive classes are left out, and active ones are listed by full name.
		If ClassRet.IsActive.GetValue() Then
			FormSpecialBilling.cboClassLateFee.Items.Add(ClassRet.FullName.GetValue())
		End If
	Next

	' This is the only place the result becomes True; the error path reaches Done without it.
	FillCBOsWithCFsBQBD = True
Done:
	Exit Function
Whoa:
	Ern = Err.Number
	Erd = Err.Description
	Msg = "Fill COBs err=" & Ern & " " & Erd
  ' In testing, Stop breaks into the debugger and Resume retries the failing statement; otherwise
  ' the reason is handed back, the error dialog is shown and Resume Done leaves the function.
  If MyTesting Then
		Stop
		Resume
  End If
	pOutReason = Msg
	DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", _
		vbYesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
	Resume Done
End Function

	''' <summary>
	''' Works in one of three exclusive modes, checked in order, and only when CFsAreExternal is
	''' False. If a customer name is typed, it shows that customer's data extensions. Otherwise, if
	''' chkFind is checked, it scans all customers and offers their values as text. Otherwise it
	''' sends the definition query for DataExtOwner and lists the definitions.
	''' </summary>
	Public Sub DisplayItCFsQBD()
	Dim k As Short
	Dim l As Short
	Dim idxS As Short
	Dim o As IDataExtDefQuery
	Dim n As Short
	Dim t As Short
	Dim FixedUsageCustomerColLet As String
	Dim LateFeeCustomerColLet As String
	Dim LateAmtCustomerColLet As String
	Dim DisplayOutMsg As String
	Dim FoundCustomers As Collection
	' Element names passed to CustomerQuerySub; DataExtRet is included because the display reads
	' each customer's DataExtRetList.
	Const IncludeRetElements As String = "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet"

	' The definition request is built here before the mode is chosen, but only the last mode sends
	' it.
	If CFsAreExternal = False Then
		QBOpen("", "")
		RequestMsgSet.ClearRequests()
		o = RequestMsgSet.AppendDataExtDefQueryRq()
		' roeStop makes the SDK stop at the first failing request; this set holds only one.
		RequestMsgSet.Attributes.OnError = ENRqOnError.roeStop
		'see if i cbo customer has any list CF's first
		FormCustomFlds.ClearFlds()
		If FormCustomFlds.cboCustomer.Text <> "" Then
			Dim FullName As String = FormCustomFlds.cboCustomer.Text
			Dim listID As String = "", EditSequence As String = ""
			Dim FoundCollection As Collection = Nothing
			Dim lclCustomerRet As ICustomerRet = Nothing
			Dim SpecialQueryRq As String = ""
				If CustomerQuerySub(FullName, listID, EditSequence, GuidGen, ENActiveStatus.asAll, False, True, 50, IncludeRetElements, FoundCollection, lclCustomerRet, SpecialQueryRq) Then
					If Not CFsAreExternal Then
						If CustomerRet.DataExtRetList IsNot Nothing Then
							t = CustomerRet.DataExtRetList.Count
							' Extension t fills form row t with the same 0-based index as GetAt,
							' so three extensions fill rows 0, 1 and 2.
							For t = 0 To CustomerRet.DataExtRetList.Count - 1
								DataExtRet = CustomerRet.DataExtRetList.GetAt(t)
								FormCustomFlds.cboCFName(t).Text = DataExtRet.DataExtName.GetValue()
								FormCustomFlds.txtCFData(t).Text = DataExtRet.DataExtValue.GetValue()
								FormCustomFlds.lblCFOwner(t).Text = DataExtRet.OwnerID.GetValue()
								FormCustomFlds.lblCFType(t).Text = DataExtRet.DataExtType.GetAsString()
							Next
							FormCustomFlds.lblMsg.Text = CustomerRet.DataExtRetList.Count() & " Programmed Data Extents for " & FormCustomFlds.cboCustomer.Text
						Else
							FormCustomFlds.lblMsg.Text = "No Programmed Data Extents found for " & FormCustomFlds.cboCustomer.Text
						End If
					End If
				Else
					FormCustomFlds.lblMsg.Text = "Customer not found " & FormCustomFlds.cboCustomer.Text
				End If
			Exit Sub
		End If

		' Find mode gathers matches into FoundCustomers; n counts customers that have any
		' extensions, and idxS counts extension rows.
		If FormCustomFlds.chkFind.Checked = True Then
			idxS = 0
			If CustomerQuerySub("", "", "", GuidGen, ENActiveStatus.asAll, False, True, 50, IncludeRetElements, FoundCustomers, Nothing, "") Then
				FormCustomFlds.lblMsg.Text = "No customer records with Programmatic Data Extents found"
				For Each CustomerRet In FoundCustomers
					If CFsAreExternal = False Then
						If CustomerRet.DataExtRetList IsNot Nothing Then
							n = n + 1
							t = CustomerRet.DataExtRetList.Count
							'multiple parent and child rows this cust
							For t = 0 To CustomerRet.DataExtRetList.Count - 1
								DataExtRet = CustomerRet.DataExtRetList.GetAt(t)
								' Each extension adds one line of name|value|customer full name
								' ending in CRLF, for example "Meter|A12|Cust1:Unit 4".
								DisplayOutMsg = DisplayOutMsg & DataExtRet.DataExtName.GetValue() & "|" & _
												DataExtRet.DataExtValue.GetValue() & "|" & CustomerRet.FullName.GetValue() & vbCrLf
								idxS = idxS + 1
								' Rows beyond the form's control count go only into the text. Each
								' customer rewrites rows from 0, so the form ends up showing the
								' last customer that has extensions.
								If Not (t >= FormCustomFlds.cboCFName.Count) Then
									FormCustomFlds.cboCFName(t).Text = DataExtRet.DataExtName.GetValue()
									FormCustomFlds.txtCFData(t).Text = DataExtRet.DataExtValue.GetValue()
									FormCustomFlds.lblCFOwner(t).Text = DataExtRet.OwnerID.GetValue()
									FormCustomFlds.lblCFType(t).Text = DataExtRet.DataExtType.GetAsString()
								End If
							Next t
							FormCustomFlds.lblMsg.Text = CustomerRet.DataExtRetList.Count() & " Programmed Data Extents for " & FormCustomFlds.cboCustomer.Text
						Else
						End If
					End If
				Next
				FormCustomFlds.lblMsg.Text = n & " customer records found with Programmatic Data Extents found"
			Else
				FormCustomFlds.lblMsg.Text = "Customer Q failed "
			End If

			'show result
			If DisplayOutMsg <> "" Then
				' Answering Yes copies the whole text to the clipboard, first clearing what was
				' there.
				retB = MsgBox(DisplayOutMsg, vbYesNo)
				If retB = vbYes Then
					My.Computer.Clipboard.Clear()
					My.Computer.Clipboard.SetText(DisplayOutMsg)
				End If
			End If
			Exit Sub
		End If

			' Definition mode limits the query to definitions owned by DataExtOwner, then sends
			' the single request in one DoRequests call.
			o.ORDataExtDefQuery.OwnerIDList.Add(DataExtOwner)
			If MyTesting Then
			End If
	  	ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet)

			Dim lResponseList As IResponseList
			lResponseList = ResponseMsgSet.ResponseList
			Response = lResponseList.GetAt(0)
			FormCustomFlds.lblMsg.Text = "No dataexts found"
			' A status code of 0 means the query succeeded; its Detail is then read as a list of
			' data-extension definitions.
			If Response.StatusCode = 0 Then
				If Response.Detail IsNot Nothing Then
					Dim ResponseType As Short
					ResponseType = Response.Type.GetValue() 'iden from request
					If CFsAreExternal = False Then
						Dim lDataExtDefRetList As IDataExtDefRetList
						Dim lDataExtDefRet As IDataExtDefRet
						lDataExtDefRetList = Response.Detail
						t = lDataExtDefRetList.Count
						For t = 0 To lDataExtDefRetList.Count - 1
							lDataExtDefRet = lDataExtDefRetList.GetAt(t)
							DataExtName = lDataExtDefRet.DataExtName.GetValue()
							k = lDataExtDefRet.AssignToObjectList.Count
							' Every assigned object type is written into the same label, so the
							' label shows the last one, and V also keeps the last.
							For k = 0 To lDataExtDefRet.AssignToObjectList.Count - 1
								FormCustomFlds.lblCFType(t).Text = lDataExtDefRet.AssignToObjectList.GetAtAsString(k)
								V = lDataExtDefRet.AssignToObjectList.GetAt(k)
							Next k
							'Any length. can be beyond form disp len so no padright
							FormCustomFlds.cboCFName(t).Text = lDataExtDefRet.DataExtName.GetValue()
							FormCustomFlds.lblCFOwner(t).Text = lDataExtDefRet.OwnerID.GetValue()

						Next
						FormCustomFlds.lblMsg.Text = "Test OK " & lDataExtDefRetList.Count & " entries found"
					End If
				End If
			End If
	End If
End Sub
End Module

Module QBCommonBoth
	Public DoingQBOE As Boolean
	Public qbMaj, qbMin As String
	''' <summary>
	''' Prices default to 5 decimal places.
	''' </summary>
	Public QBPriceDecs As Short = 5
	Public VendorCreditCollection, InvoiceLineCollection, ORInvoiceLineCollection, InvoiceCollection, ClassCollection, CustomerCollection, CustomerTypeCollection, ItemSalesTaxCollection, _
	ItemSalesTaxGroupCollection, CustomerMsgCollection, ItemGroupCollection, ItemSubTotalCollection, BillCollection, EstimateLineCollection _
	, PurchaseOrderCollection, PurchaseOrderLineCollection, BillLineCollection, ItemCollection, EstimateCollection, _
	ItemNonInventoryCollection, ItemInventoryCollection, ItemServiceCollection, ItemOtherChargesCollection, AccountCollection, SalesOrderCollection, SalesOrderLineCollection As Collection
	Public ReceivePaymentCollection, ReceivePaymentLineCollection As Collection
	Public CurrencyCollection As Collection
	Public JournalEntryCollection, JournalEntryLinesCollection, TransactionCollection As Collection
	Public SalesReceiptCollection, SalesReceiptLineCollection As Collection
	Public InventoryAdjustmentCollection, InventoryAdjustmentLineCollection As Collection
	Public ShipMethodCollection, BuildAssemblyCollection, ComponentItemLineCollection, ItemReceiptLineCollection As Collection
	Public RegistryConnTkt, RegistryAppLogin, RegistryAppID, RegistryInstallationID As String
	Public CustFld4CustAR(), CustFldsPONumAR() As String
	Public TxnID As String
	Public CustFldAR() As String
	Public cf4Indx As Short
	''' <summary>
	''' cfNdx is the count of valid entries in CustFldAR and CustFldUserAR, which the combo fill
	''' loops over.
	''' </summary>
	Public cfNdx As Short
	Public cf4Cndx As Short 'make sure zero indexed
	Public CustFldUserAR() As String
	Public CustFldsOwnerAR() As String
	Public CustFld4ItemsAR() As String
	Public CustFlds4ItemsOwnerAR() As String
	Public CustFlds4CustOwnerAR() As String
	Public IsInventorySitesSupported As Boolean
	Public TaxCode, TaxNonCode As String 'TaxCode
	Public TaxNamesAR() As String
	Public TaxNamesNdx As Integer
	Public QBMaxAddrLines As Short
	Public UPC, MPN, ASin, ISBN, ProductTaxCode As String
	Public CurrencyNameVendor, CurrencyNameCustomer, CurrencyNameInput, CurrencyCodeInput As String
	Public CurrencyCodeCustomer, CurrencyCodeVendor As String
	Public CurrencyCustomerNdx, CurrencyInputNdx, CurrencyVendorNdx As Short
	Public CurrencyXRateInputDbl As Double 'DBLess
	Public CurrencyHomeName, CurrencyHomeCode As String
	Public CurrencyHomeNdx As Short
	Public CurrencyHomeFormat As String
	Public CurrencyHomeDecDigits As Short
	''' <summary>
	''' Purchase amounts always use 2 decimals, matching the "0.00" format below.
	''' </summary>
	Public Const CurrencyPurchaseDecDigits As Short = 2
	Public Const CurrencyPurchaseFormat As String = "0.00" 'USD multi currency? or always Home
	Public RepCustPriceLvlFndAR() As String
	Public RepCustPriceLvlRepAR() As String
	Public RepCustPriceLvlNdx As Integer
	Public CurrencyNameAR() As String
	Public CurrencyCodeAR() As String
	Public CurrencyNdx As Short
	Public CurrencyDecPlacesIntAR() As Short
	Public CurrencySymbolAR() As String
	Public CurrencyThousandSepAR() As String
	Public CurrencySysmbolPosAR() As Short
	Public CurrencyXRateAR() As Double
	Public CurrencyDecSepAR() As String
	Public ThisCurrencyNdx As Short 'this is qb
	Public ThisCustNdx As Integer 'for cboCust too 020712 used
	Public ItIsQBOE As Boolean
	Public QBProductName As String
	Public RepTitleAR() As String
	Public RepDataAR() As String
	Public RepTotalAR() As String
	Public dRepCustBalAsOfNotUsed As Double
	Public rColListID, rColType, rColName, rColDate, rColTransNo As Short
	Public QBCompanyFileNameCurr As String
	Public QBCompanyFileNameCurrTLG As String
	Public UsingProgramCFsBol As Boolean 'true false all toggle even
	Public CFMaxLen As Short
  Public CFCustomersMax, MaxCustomerCFs As Short
  Public CFItemsMaxEn As Short
	Public bQBIterationSupported As Boolean
	Public bAccountPermissionsErr As Boolean
	Public ownerID As String
	Public RollBackTxnAR(), RollBackEditSequenceAR(), RollBackRefNoAR() As String
	Public rbNdx As Short = 0 'disp
	Public QBCountry As String
	Public EditSequence As String
	Public ListID As String
	Public TxnLineID As String
	Public Template As String
	Public bCanDoCC As Boolean
	Public ClassName, Class_Renamed As String
	Public CustomerListID, CustomerEditSequence As String
  Public ThisCustTypeNdx As Short
	Public IncludeRetElNOTSupported As Boolean
	Public IsDeliveryMethodNOTSupported As Boolean
	Public bQBOthersNotSupported As Boolean
	Public PriceStr, QtyStr, PoNum, Item, Contact, AmtStr, CostStr As String
	Public QtyDbl As Double
  Public bEstimatesSupported As Boolean
	Public IsSampleCompany As Boolean
	Public QBCompanyNameLast, CompanyPostalCode, CompanyCity, CompanyAddr3 As String
  Public CompanyAddr1, QBCompanyName, CompanyLegalName As String
  Public CompanyAddr2, CompanyAddr4 As String
	Public CompanyState, CompanyCountry As String
	Public CompanyLegalPostalCode, CompanyLegalCity, CompanyLegalAddr3, CompanyLegalAddr1 As String
	Public CompanyLegalAddr2, CompanyLegalAddr4 As String
	Public CompanyLegalState, CompanyLegalProvince, CompanyLegalCountry As String
	Public CompanyWebSite, CompanyEmail, CompanyPhone, CompanyFax As String
	Public ucQBCompanyName As String
	Public ThisVendorNdx As Integer
	Public VendorNdx As Integer
	Public VendorName, Vendor As String
	Public VendorNameAR(), VendorListIDAR(), VendorCurrencyNameAR() As String
	Public VendorDateTimeCreatedStrAR(), VendorDateTimeModStrAR() As String
	Public VendorConfirmedAR() As Boolean
	''' <summary>
	''' Module fields are initialised in declaration order, so qbVerMajor and qbVerMinor start equal
	''' to these maximums, 15 and 0.
	''' </summary>
	Public qbXMLMaxVerMajor As Short = 15
	Public qbXMLMaxVerMinor As Short = 0
	Public qbVerMajor As Short = qbXMLMaxVerMajor
	Public qbVerMinor As Short = qbXMLMaxVerMinor
End Module
