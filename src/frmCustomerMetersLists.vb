Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Form that sorts the shared CustomerCollection into meter records and other customers and
''' cross-checks their link custom field in both directions. CustomerCollection is filled through
''' CustomerQuerySub by PopulateCBOCustomer or PopulateCustomers.
''' </summary>
Friend Class frmCustomerMetersLists
	Inherits System.Windows.Forms.Form
	Dim row As Integer
	Dim Col As Short
    ''' <summary>
    ''' Builds two name lists first, then runs a forward pass (customers to their meters) that
    ''' records messages, then a reverse pass (meters to their links) that only collects mismatched
    ''' records. The custom field name and the meter customer type both come from combo boxes on
    ''' frmMain.
    ''' </summary>
    Private Sub chkMeterLinkCheck_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMeterLinkCheck.Click
        Dim sCustomerType As String
        Dim cMeters, cMetersCustomer As Collection
        Dim cMetersPosition, iMetersCustomerPosition, iMetersLinkNbrs, iMeterLinkQBFCErrors As Integer
        Dim cNotMeterCust, cNotMeterCustMeterLinkErrors As Collection
        CommonM.CollectionClear(cMeters)
        CommonM.CollectionClear(cMetersCustomer)
        CommonM.CollectionClear(cNotMeterCust)
        CommonM.CollectionClear(cNotMeterCustMeterLinkErrors)
        Dim iCollectionElement, iArrayPosition, x, sMeterLinkCustomerCnt As Integer
        Dim custName, MeterLinkCustomerNme, sMeterLinkCustomer, AnswerToUpdate, s, sPreviousMeterLinkName As String
        Dim sMeterLinkCustomerArr(), sMeterLinkCustomerQBFCErrorsArr(), sMeterLinkCustomerChoices(), sPreviousMeterLinkArr() As String
        Dim j, ArrCnt As Integer
        Dim aCustomerRet As Interop.QBFC16.ICustomerRet
        Dim CustomerCnt As Short
        ' CustomerCollection must already be loaded, because its Count is read here. ReDim(j)
        ' gives j+1 slots (0 to j), so 40 customers yield arrays indexed 0 to 40, which is enough
        ' for every name in either partition.
        j = CustomerCollection.Count
        ReDim sMeterLinkCustomerArr(j)
        ReDim sMeterLinkCustomerChoices(j)
        ReDim sMeterLinkCustomerQBFCErrorsArr(j)
        ReDim sPreviousMeterLinkArr(j)
        ' Customers whose type text differs from frmMain's meter type go to cMeters, with their
        ' names in sMeterLinkCustomerArr. Customers of that type go to cMetersCustomer, with their
        ' names in sMeterLinkCustomerChoices, so each name sits at one less than its one-based
        ' collection index.
        For Each CustomerRet In CustomerCollection
            QBGetValFN(CustomerRet.CustomerTypeRef, sCustomerType)
            If sCustomerType <> MeterBillingMgr.frmMain.cboCustomerTypeMeter.Text Then
                cMeters.Add(CustomerRet)
                sMeterLinkCustomerArr(cMetersPosition) = CustomerRet.FullName.GetValue
                cMetersPosition = cMetersPosition + 1
            Else
                cMetersCustomer.Add(CustomerRet)
                sMeterLinkCustomerChoices(iMetersCustomerPosition) = CustomerRet.FullName.GetValue
                iMetersCustomerPosition = iMetersCustomerPosition + 1
            End If
        Next
        ' Forward pass: for each non-meter customer that has custom fields, every meter named in
        ' its link field must exist among the meter records and must link back to this customer's
        ' full name.
        For Each CustomerRet In cMeters
            If CustomerRet.DataExtRetList Is Nothing Then
            Else
                custName = CustomerRet.FullName.GetValue()
                CustomerCnt = CustomerRet.DataExtRetList.Count
                For CustomerCnt = 0 To CustomerRet.DataExtRetList.Count - 1
                    DataExtRet = CustomerRet.DataExtRetList.GetAt(CustomerCnt)
                    DataExtName = DataExtRet.DataExtName.GetValue
                    DataExtValue = DataExtRet.DataExtValue.GetValue
                    If DataExtName = MeterBillingMgr.frmMain.cboCFCustMeterLink.Text Then
                        ' The link field can hold several meter names joined by "~". For example,
                        ' "M1~M2" splits into two entries with UBound 1, so x runs over 0 and 1.
                        sAR = Split(DataExtValue, "~")
                        sarCnt = UBound(sAR)
                        For x = 0 To sarCnt
                            ' Each meter name adds at most one message, so one slot is made room for here.
                            If iMeterLinkQBFCErrors > UBound(sMeterLinkCustomerQBFCErrorsArr) Then ReDim Preserve sMeterLinkCustomerQBFCErrorsArr(iMeterLinkQBFCErrors)
                            ' Linear search of the meter names. When nothing matches, the For ends
                            ' with iCollectionElement equal to iMetersCustomerPosition, which the
                            ' next test treats as "not found".
                            For iCollectionElement = 0 To iMetersCustomerPosition - 1
                                If sAR(x) = sMeterLinkCustomerChoices(iCollectionElement) Then Exit For
                            Next iCollectionElement
                            If iCollectionElement >= iMetersCustomerPosition Then
                                ' Each message lands in its own slot of the error array, because
                                ' the index advances after every append.
                                sMeterLinkCustomerQBFCErrorsArr(iMeterLinkQBFCErrors) = sMeterLinkCustomerQBFCErrorsArr(iMeterLinkQBFCErrors) & "Meter (" & sAR(x) & ") not found " & vbNewLine
                                iMeterLinkQBFCErrors = iMeterLinkQBFCErrors + 1
                            Else
                                ' The Collection is one-based while the name array is zero-based,
                                ' hence the +1 to fetch the matching meter record.
                                aCustomerRet = cMetersCustomer(iCollectionElement + 1)
                                If aCustomerRet.DataExtRetList Is Nothing Then
                                    sMeterLinkCustomerQBFCErrorsArr(iMeterLinkQBFCErrors) = sMeterLinkCustomerQBFCErrorsArr(iMeterLinkQBFCErrors) & "no Meter custom field " & vbNewLine
                                    iMeterLinkQBFCErrors = iMeterLinkQBFCErrors + 1
                                Else
                                    ArrCnt = aCustomerRet.DataExtRetList.Count
                                    ' iCollectionElement is reused here as the counter over the
                                    ' meter record's fields, since the found position has already
                                    ' been used to fetch the record.
                                    For iCollectionElement = 0 To aCustomerRet.DataExtRetList.Count - 1
                                        s = aCustomerRet.DataExtRetList.GetAt(iCollectionElement).DataExtName.GetValue()
                                        If s = MeterBillingMgr.frmMain.cboCFCustMeterLink.Text Then
                                            s = aCustomerRet.DataExtRetList.GetAt(iCollectionElement).DataExtValue.GetValue()
                                            ' A meter links back correctly only when its own link
                                            ' field equals this customer's full name in full. A
                                            ' meter linked to "Smith" while the customer is
                                            ' "Smith:Job1" counts as a mismatch.
                                            If s <> custName Then
                                                If cNotMeterCustMeterLinkErrors.Count = 0 OrElse cNotMeterCustMeterLinkErrors(cNotMeterCustMeterLinkErrors.Count) IsNot CustomerRet Then cNotMeterCustMeterLinkErrors.Add(CustomerRet)
                                                sMeterLinkCustomerQBFCErrorsArr(iMeterLinkQBFCErrors) = sMeterLinkCustomerQBFCErrorsArr(iMeterLinkQBFCErrors) & "Meter does not match (" & sAR(x) & ") " & vbNewLine
                                                iMeterLinkQBFCErrors = iMeterLinkQBFCErrors + 1
                                            End If
                                            ' Leaving the field loop once this meter's back link
                                            ' has been compared moves on to the customer's next
                                            ' meter name, and the customer is added to the
                                            ' error collection at most once.
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next
            End If
GetOutCust:
        Next
        ' Reverse pass over meter records. Their link names are looked up in the customer-name
        ' list. A name that is not found is passed over without a message, and a mismatch only
        ' adds the record to the collection, with no text recorded.
        For Each CustomerRet In cMetersCustomer
            If CustomerRet.DataExtRetList Is Nothing Then
            Else
                custName = CustomerRet.FullName.GetValue()
                CustomerCnt = CustomerRet.DataExtRetList.Count
                For CustomerCnt = 0 To CustomerRet.DataExtRetList.Count - 1
                    DataExtRet = CustomerRet.DataExtRetList.GetAt(CustomerCnt)
                    DataExtName = DataExtRet.DataExtName.GetValue
                    DataExtValue = DataExtRet.DataExtValue.GetValue
                    If DataExtName = MeterBillingMgr.frmMain.cboCFCustMeterLink.Text Then
                        sAR = Split(DataExtValue, "~")
                        sarCnt = UBound(sAR)
                        For x = 0 To sarCnt
                            For iCollectionElement = 0 To cMetersPosition - 1
                                If sAR(x) = sMeterLinkCustomerArr(iCollectionElement) Then Exit For
                            Next iCollectionElement
                            If iCollectionElement >= cMetersPosition Then
                                iCollectionElement = iCollectionElement
                            Else
                                aCustomerRet = cMeters(iCollectionElement + 1)
                                If aCustomerRet.DataExtRetList Is Nothing Then
                                Else
                                    ArrCnt = aCustomerRet.DataExtRetList.Count
                                    For iCollectionElement = 0 To aCustomerRet.DataExtRetList.Count - 1
                                        s = aCustomerRet.DataExtRetList.GetAt(iCollectionElement).DataExtName.GetValue()
                                        If s = MeterBillingMgr.frmMain.cboCFCustMeterLink.Text Then
                                            s = aCustomerRet.DataExtRetList.GetAt(iCollectionElement).DataExtValue.GetValue()
                                            If Array.IndexOf(Split(s, "~"), custName) < 0 Then
                                                cNotMeterCustMeterLinkErrors.Add(CustomerRet)
                                            End If
                                            ' One back-link comparison per meter record, then on
                                            ' to the next record.
                                            GoTo GetOutCustomer
                                        End If
                                    Next
                                End If
                            End If
                        Next
                    End If
                Next
            End If
GetOutCustomer:
        Next
        ' Total of customers and meter records gathered by both passes. Each appears at most once. They are shown by name, then the messages, which name the meters.
        iMetersLinkNbrs = cNotMeterCustMeterLinkErrors.Count
        s = ""
        If iMetersLinkNbrs > 0 Then
            For Each CustomerRet In cNotMeterCustMeterLinkErrors
                s = s & CustomerRet.FullName.GetValue() & vbNewLine
            Next
        End If
        For x = 0 To iMeterLinkQBFCErrors - 1
            s = s & sMeterLinkCustomerQBFCErrorsArr(x)
        Next
        lblMsg.Text = iMetersLinkNbrs & " customers/meters, " & iMeterLinkQBFCErrors & " meter link errors"
        If s <> "" Then MsgBox(s, MsgBoxStyle.Information, lblMsg.Text)
    End Sub
    Private Sub cmdGetCustomers_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetCustomers.Click
        ' The customers, then the meters (the main window's meter customer type), each into its grid.
        PopulateCBOCustomer()
        PopulateCustomers("", grdCustomers)
        PopulateCustomers(MeterBillingMgr.frmMain.cboCustomerTypeMeter.Text, grdMeters)
    End Sub
    Private Sub cmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Function Logical_Form_Load() As Boolean
        Logical_Form_Load = True
        Exit Function
    End Function
    Private Sub frmCustomerMetersLists_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim x, j, i As Integer
        Dim s, sName, ParentRefFN As String
        lblCopyright.Text = My.Application.Info.Copyright
        ' Overrides the designer's SelectedIndex of 1 so the form opens on the Customers tab.
        SSTab1.SelectedIndex = 0 ' Select the Customer Page
    End Sub
    Private Sub PopulateCBOCustomer()
        Dim x, j As Integer
        Dim s, sName, ParentRefFN As String
        cboCustomer.Items.Clear()
        ' The leading blank entry lets the box show no customer selected.
        cboCustomer.Items.Add("")
        ' The query runs only when no collection is cached, so later calls reuse the loaded list.
        ' If the query fails, the box keeps only the blank entry.
        If CustomerCollection Is Nothing Then
            If Not CustomerQuerySub("", "", "", dravaLorMeterBillingM.DataExtOwner, qbCommonQBOV3.ENActiveStatus.asActiveOnly, False, True, 50, "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet", CustomerCollection, Nothing, "") Then
                Exit Sub
            End If
        End If
        For Each CustomerRet In CustomerCollection
            ' IsActive is read as text. CommonM.B defaults to True and takes that text when it is
            ' non-empty. Only customers whose text converts to True are listed.
            QBGetVal(CustomerRet.IsActive, s, False)
            CommonM.B = True
            If s <> "" Then CommonM.B = s
            If CommonM.B Then
                sName = CustomerRet.FullName.GetValue()
                cboCustomer.Items.Add(sName)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Fills pGrd with the customers of type pType, or with those not of the meter type when pType is "".
    ''' </summary>
    Private Sub PopulateCustomers(ByRef pType As String, ByRef pGrd As DataGridView)
        Dim s, sAccnt, sLink As String
        ' The Do block runs once and always reloads the shared CustomerCollection. This differs
        ' from PopulateCBOCustomer, which reuses a loaded collection.
        Do
            On Error GoTo Err_Renamed
            If Not CustomerQuerySub("", "", "", dravaLorMeterBillingM.DataExtOwner, qbCommonQBOV3.ENActiveStatus.asActiveOnly, False, True, 50, "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet", CustomerCollection, Nothing, "") Then
                Exit Sub
            End If
            Exit Do
        Loop
        If pGrd.Columns.Count = 0 Then
            For Each s In {"Name", "Account No", "Type", "Meter Link"}
                pGrd.Columns.Add(s, s)
            Next
        End If
        pGrd.Rows.Clear()
        For Each CustomerRet In CustomerCollection
            QBGetValFN(CustomerRet.CustomerTypeRef, s)
            If IIf(pType = "", s <> MeterBillingMgr.frmMain.cboCustomerTypeMeter.Text, s = pType) Then
                QBGetVal(CustomerRet.AccountNumber, sAccnt, False)
                GetCustomFieldsForObject(CustomerRet, sLink, MeterBillingMgr.frmMain.cboCFCustMeterLink.Text)
                pGrd.Rows.Add(CustomerRet.FullName.GetValue(), sAccnt, s, sLink)
            End If
        Next
        lblMsg.Text = CustomerCollection.Count & " customers"
Exit_Err_Renamed:
        Exit Sub
Err_Renamed:
        ' Shows the error number in hex next to its description in lblMsg, then leaves through
        ' Exit_Err_Renamed. In testing mode, Stop breaks into the debugger first.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "cmd Test if there err=" & Erd & " Hex(" & VB.Hex(Ern) & ") " & Erd
        If MyTesting Then Stop
        lblMsg.Text = Msg
        Resume Exit_Err_Renamed
    End Sub
    ''' <summary>
    ''' The button is hidden in the designer. Both it and the customer grid double-click handler
    ''' route to GoToQBFromCust.
    ''' </summary>
    Private Sub cmdGoToQB_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoToQB.Click
        GoToQBFromCust()
    End Sub
    Private Sub grdCustomers_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        GoToQBFromCust()
    End Sub
    Private Sub GoToQBFromCust()
        Dim x As Short
    End Sub
End Class
