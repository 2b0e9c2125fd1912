Option Strict Off
Option Explicit On

Partial Friend Class frmCustomFlds
	Inherits System.Windows.Forms.Form
	'locals for form only  NONE

	Public WithEvents cmdCustomerPrev As System.Windows.Forms.Button
	Public WithEvents cmdCustomerNext As System.Windows.Forms.Button

	Private Sub AddHandlers()

	End Sub

	''' <summary>
	''' Pairs each _0 control with its list and a count (8 field slots, or 3 option buttons) through
	''' MakeCtlArray. ClearFlds and cmdChange_Click index these lists, so this must run before
	''' either of them.
	''' </summary>
	Private Sub PopulateListOFs()
		MakeCtlArray(_chkCFCustomersNoOfLines_0, chkCFCustomersNoOfLines, 8, Me)
		MakeCtlArray(_cboBarCodeCode_0, cboBarCodeCode, 8, Me)
		MakeCtlArray(_cboCFCustomers_0, cboCFCustomers, 8, Me)
		MakeCtlArray(_cboCFItems_0, cboCFItems, 8, Me)
		MakeCtlArray(_cboCFName_0, cboCFName, 8, Me)
		MakeCtlArray(_optCFCustomerUpdate_0, optCFCustomerUpdate, 3, Me) 'span cusomers or not, current or all
		MakeCtlArray(_optCFItemUpdate_0, optCFItemUpdate, 3, Me) 'span items or not, current or all
		MakeCtlArray(_txtCFData_0, txtCFData, 8, Me)
		MakeCtlArray(_lblCFOwner_0, lblCFOwner, 8, Me)
		MakeCtlArray(_lblCFType_0, lblCFType, 8, Me)
		AddHandlers()

	End Sub

	''' <summary>
	''' Blanks the name, type, owner and data of every slot so that a reload shows only what the
	''' query returns.
	''' </summary>
	Public Sub ClearFlds()

		Dim j As Integer
		' The loop bound comes from cboCFName alone, so lblCFType, lblCFOwner and txtCFData need
		' at least as many entries as cboCFName.
		For j = 0 To cboCFName.Count - 1
			cboCFName(j).Text = ""
			lblCFType(j).Text = ""
			lblCFOwner(j).Text = ""
			txtCFData(j).Text = ""
		Next
	End Sub
	''' <summary>
	''' Finds the customer by name, saves each named slot's text as that customer's custom field
	''' value, then clears the slots and queries again by ListID. The reloaded values replace what
	''' was typed, so the screen ends up showing what the accounting file now holds.
	''' </summary>
	Private Sub cmdChange_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChange.Click

		' sListID is set only when the name lookup below succeeds. The save and the reload both
		' use it.
		Dim sListID As String
		'get current/all custom fields only if all  fields noticed and name is defined and the data is diff tnan previous
		'set new custom fields

		Dim TCnt, TSCnt As Short
		On Error GoTo ChangeErr
		' A blank customer name leaves before any query is made.
		If cboCustomer.Text = "" Then Exit Sub

		'UPGRADE_WARNING: Couldn't resolve default property of object qbCommon.CustomerRet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		'UPGRADE_WARNING: Couldn't resolve default property of object qbCommon.CustomerRet.ListID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If qbCommon.CustomerQuerySub(cboCustomer.Text, "", "", GuidGen, qbCommonQBOV3.ENActiveStatus.asAll, False, True, 50, "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet", Nothing, Nothing, "") Then sListID = qbCommon.CustomerRet.ListID.GetValue

		'validation first
		If Not CFsAreExternal Then
			For TCnt = 0 To cboCFName.Count - 1
				' Slots without a field name are skipped, so only named fields are sent.
				If cboCFName(TCnt).Text <> "" Then
					If CFsAreExternal Then
						Continue For
					End If
					' Each call sends the slot's field name and text together with the customer's
					' ListID, the customer's name, the customer list type and DataExtOwner.
					If Not qbCommon.DataExtModListSub(cboCFName(TCnt).Text, txtCFData(TCnt).Text, sListID, cboCustomer.Text, Interop.QBFC16.ENListDataExtType.ldtCustomer, DataExtOwner, True, Nothing, True, True, False, False, True, "") Then
						TSCnt = TSCnt
						lblMsg.Text = "Change err " & cboCFName(TCnt).Text & " " & qbCommon.StatusMessage
					End If

				End If
			Next

		End If

		' Clearing first keeps old text out of slots beyond the number of fields returned. For
		' example, if 3 fields come back, slots 0 to 2 are filled and slots 3 to 7 stay blank.
		ClearFlds()
		' This second query looks the customer up by ListID rather than by name. Its field list
		' includes DataExtRet, so the returned customer carries its custom fields.
		If qbCommon.CustomerQuerySub("", "", sListID, GuidGen, qbCommonQBOV3.ENActiveStatus.asAll, False, True, 50, "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet", Nothing, Nothing, "") Then
			If Not CFsAreExternal Then
				'UPGRADE_WARNING: Couldn't resolve default property of object CustomerRet.DataExtRetList. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If Not qbCommon.CustomerRet.DataExtRetList Is Nothing Then
					'UPGRADE_WARNING: Couldn't resolve default property of object CustomerRet.DataExtRetList.Count. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
					TCnt = qbCommon.CustomerRet.DataExtRetList.Count
					' Returned field i goes into slot i, so only as many fields as cboCFName has
					' entries are shown.
					For TCnt = 0 To Math.Min(qbCommon.CustomerRet.DataExtRetList.Count, cboCFName.Count) - 1
						'UPGRADE_WARNING: Couldn't resolve default property of object DataExtRet. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object CustomerRet.DataExtRetList.GetAt. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						qbCommon.DataExtRet = qbCommon.CustomerRet.DataExtRetList.GetAt(TCnt)
						'UPGRADE_WARNING: Couldn't resolve default property of object DataExtRet.DataExtName. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object DataExtRet.DataExtName.GetValue(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						cboCFName(TCnt).Text = qbCommon.DataExtRet.DataExtName.GetValue
						'UPGRADE_WARNING: Couldn't resolve default property of object DataExtRet.DataExtValue. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object DataExtRet.DataExtValue.GetValue(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						txtCFData(TCnt).Text = qbCommon.DataExtRet.DataExtValue.GetValue
						'UPGRADE_WARNING: Couldn't resolve default property of object DataExtRet.OwnerID. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						'UPGRADE_WARNING: Couldn't resolve default property of object DataExtRet.OwnerID.GetValue(). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						lblCFOwner(TCnt).Text = qbCommon.DataExtRet.OwnerID.GetValue
						'UPGRADE_WARNING: Couldn't resolve default property of object DataExtRet.DataExtType. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
						lblCFType(TCnt).Text = qbCommon.DataExtRet.DataExtType.GetAsString
					Next
				End If
			End If
		End If

		' Keeps the normal path from falling into the error-report lines below.
		Exit Sub

		' Builds a message from the error's description and its number in hex. In testing mode it
		' stops in the debugger and Resume retries the failing statement; otherwise the message
		' goes to lblMsg.
ChangeErr:
		Ern = Err.Number
		Erd = Err.Description
		Msg = "Change err=" & Erd & " Hex(" & Hex(Ern) & ") " & Erd
		If MyTesting Then
			Stop
			Resume
		Else
			lblMsg.Text = Msg
		End If

		'change customer custom field  all /current  name -/list name data all or 1
	End Sub

	''' <summary>
	''' Marks the settings as changed before SaveSettings so that they get written. Hide keeps the
	''' form instance and its state for the next time it is shown.
	''' </summary>
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

		iniChanged = True
		SaveSettings(Nothing)
		Me.Hide()

	End Sub
	''' <summary>
	''' Adds a definition for each of the two field names, previous reading first and then meter ID.
	''' Each result is appended to lblMsg, for example "Define Data Extension A OK Define Data
	''' Extension B err " followed by the status message.
	''' </summary>
	Private Sub cmdDefine_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefine.Click
		'define custom fields  name and field to add to and choose current or all

		lblMsg.Text = "Define Data Extension " & cboCFCustPreviousPgm.Text
		' When the fields are external, only the first "Define" message is shown and neither
		' definition is added.
		If CFsAreExternal Then Exit Sub 'set in qbw.ini"
		' A blank name skips its definition, and the other name is still tried.
		If cboCFCustPreviousPgm.Text <> "" Then
			' On failure, qbCommon.StatusMessage supplies the reason shown after " err ".
			If Not qbCommon.DataExtDefAddSub((cboCFCustPreviousPgm.Text), 12, GuidGen, "") Then
				lblMsg.Text = lblMsg.Text & " err " & qbCommon.StatusMessage
			Else
				lblMsg.Text = lblMsg.Text & " OK "
			End If
		End If

		' This appends to lblMsg rather than replacing it, so both results stay visible together.
		lblMsg.Text = lblMsg.Text & "Define Data Extension " & cboCFCustMeterIDPgm.Text
		If cboCFCustMeterIDPgm.Text <> "" Then
			If Not qbCommon.DataExtDefAddSub((cboCFCustMeterIDPgm.Text), 12, GuidGen, "") Then
				lblMsg.Text = lblMsg.Text & " err " & qbCommon.StatusMessage
			Else
				lblMsg.Text = lblMsg.Text & " OK "
			End If
		End If
	End Sub

	Private Sub cmdDisplay_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDisplay.Click
		DisplayIt()
	End Sub
	''' <summary>
	''' Sends the display to the online or the desktop routine, according to QBCommonBoth.DoingQBOE.
	''' </summary>
	Private Sub DisplayIt()

		If QBCommonBoth.DoingQBOE Then
			qbCommonQBOV3.DisplayItCFsQBO()
		Else
			qbCommon.DisplayItCFsQBD()
		End If

	End Sub


	''' <summary>
	''' Unlike Close, Quit hides the form without calling SaveSettings, so setting changes are not
	''' saved here.
	''' </summary>
	Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
		Me.Hide()
	End Sub

	''' <summary>
	''' Runs the custom field report with a fixed set of arguments.
	''' </summary>
	Private Sub cmdReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReport.Click
		' The customers as the company holds them now, so a field changed since they were loaded shows its new value.
		FormMain.SetUpCustomers("")
		DoCustomFldReport(True, "Request", False, True, "", "")
	End Sub

End Class
