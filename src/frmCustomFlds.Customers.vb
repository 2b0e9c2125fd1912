Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmCustomFlds
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the customer combo, the customer-field and item-field combos, and the barcode combos.
    ''' Each list gets a blank entry at index 0, so a selected index of N &gt; 0 points at the
    ''' (N-1)th loaded entry. Because the handler ends in Resume Next, a failing step is skipped and
    ''' the function can still reach the True assignment.
    ''' </summary>
    Function Load_QB_Related() As Boolean
        On Error GoTo eBye
        'LoadCustomerCombo
        Dim I As Short

        cboCustomer.Items.Clear()
        cboCustomer.Items.Add("")
        ' Customers are listed only when the collection exists; otherwise the combo holds just the
        ' blank entry.
        If Not IsNothing(QBCommonBoth.CustomerCollection) Then
            For Each qbCommon.CustomerRet In QBCommonBoth.CustomerCollection
                cboCustomer.Items.Add(qbCommon.CustomerRet.FullName.GetValue)
            Next
        End If

        For Each CBO In cboCFCustomers
            CBO.Items.Clear()
            CBO.Items.Add("")
            ' Walks the cfNdx parallel entries of CustFldUserAR and CustFldAR; a field is offered
            ' when its user text contains "Cust", so one field can land in both customer and item
            ' lists if its text contains both.
            For I = 0 To QBCommonBoth.cfNdx - 1
                If InStr(QBCommonBoth.CustFldUserAR(I), "Cust") > 0 Then
                    CBO.Items.Add(QBCommonBoth.CustFldAR(I))
                End If
            Next
        Next

        For Each CBO In cboCFItems
            CBO.Items.Clear()
            CBO.Items.Add("")
            For I = 0 To QBCommonBoth.cfNdx - 1
                If InStr(QBCommonBoth.CustFldUserAR(I), "Item") > 0 Then
                    CBO.Items.Add(QBCommonBoth.CustFldAR(I))
                End If
            Next
        Next

        ' Barcode combos offer only a blank choice or "Code39".
        For Each CBO In cboBarCodeCode
            CBO.Items.Clear()
            CBO.Items.Add("")
            CBO.Items.Add("Code39")
        Next


        Load_QB_Related = True
        Exit Function
eBye:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Load_QB_Related err=" & Ern & " " & Erd
        ' In testing, Stop breaks into the debugger and Resume retries the failing statement;
        ' otherwise the user is warned and execution continues with the next statement.
        If MyTesting = True Then
Stop
Resume
        End If

        DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo + vbExclamation)
Resume Next


    End Function

    Private Sub cmdTestIfThere_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestIfThere.Click

        On Error GoTo eBye

        ' Clears earlier requests so only this query is sent, which is why the single response is
        ' read with GetAt(0) below.
        qbCommon.RequestMsgSet.ClearRequests()

        If CFsAreExternal = False Then
            ' open re Data Ext Defs
            Dim dextDefRq As Interop.QBFC16.IDataExtDefQuery
            dextDefRq = qbCommon.RequestMsgSet.AppendDataExtDefQueryRq()

            ' roeStop makes the session halt at the first failing request rather than carry on.
            qbCommon.RequestMsgSet.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeStop

            ' Limits the query to definitions owned by DataExtOwner.
            dextDefRq.ORDataExtDefQuery.OwnerIDList.Add(DataExtOwner)

            qbCommon.ResponseMsgSet = qbCommon.QBsessionManager.DoRequests(qbCommon.RequestMsgSet)

            Dim dextDefRsList As Interop.QBFC16.IResponseList = qbCommon.ResponseMsgSet.ResponseList
            qbCommon.Response = dextDefRsList.GetAt(0)

            ' Stays as the result unless the status is 0 and a detail list comes back.
            lblMsg.Text = "No dataexts found"
            If (qbCommon.Response.StatusCode = 0) Then
                If Not qbCommon.Response.Detail Is Nothing Then
                    Dim responseType As Short = qbCommon.Response.Type.GetValue()
                    Dim dataExtDefRetList As Interop.QBFC16.IDataExtDefRetList = qbCommon.Response.Detail
                    Dim tot As Short = dataExtDefRetList.Count, I As Short, II As Short, TS As String, ATol As Short
                    Dim DataExtDefRet As Interop.QBFC16.IDataExtDefRet

                    ' After this loop qbCommon.DataExtName holds the last definition's name, and V
                    ' and TS hold its last assigned object.
                    For I = 0 To tot - 1
                        DataExtDefRet = dataExtDefRetList.GetAt(I)
                        qbCommon.DataExtName = DataExtDefRet.DataExtName.GetValue()
                        ATol = DataExtDefRet.AssignToObjectList.Count
                        For II = 0 To DataExtDefRet.AssignToObjectList.Count - 1
                            TS = DataExtDefRet.AssignToObjectList.GetAtAsString(II)
                            V = DataExtDefRet.AssignToObjectList.GetAt(II)
                        Next
                    Next
                    lblMsg.Text = "Test OK " & dataExtDefRetList.Count & " entries found"
                End If

            End If
        End If

        Exit Sub
eBye:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "cmd Test if there err=" & Ern & " Hex(" & Hex(Ern) & ") " & Erd
        ' Outside testing the error text goes to lblMsg and the Sub ends without retrying.
        If MyTesting Then
Stop
Resume
        End If

        lblMsg.Text = Msg

    End Sub

    ''' <summary>
    ''' Rebuilds each combo in pCBOAR from the custom-field arrays, adding a field when both filters
    ''' pass; an empty filter passes all. Owner matching uppercases both sides. The user filter
    ''' uppercases only the field's text, not pUser.
    ''' </summary>
    Public Sub LoadCFsIntoCBOArray(ByRef pCBOAR As List(Of ComboBox), Optional ByRef pOwner As String = "",
                                   Optional ByRef pUser As String = "")

        Dim pO As String = UCase(pOwner)
        For Each CBO In pCBOAR
            CBO.Items.Clear()
            CBO.Items.Add("")
            For pFld As Short = 0 To cfNdx - 1
                ' OrElse/AndAlso skip the array lookups when a filter is empty.
                If (pUser = "" OrElse InStr(UCase(CustFldUserAR(pFld)), pUser) > 0) AndAlso (pOwner = "" OrElse UCase(CustFldsOwnerAR(pFld)) = pO) Then
                    CBO.Items.Add(CustFldAR(pFld))
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' Same filtering for a VB6 combo array; Or/And evaluate both sides, so the owner and user
    ''' arrays are read even when a filter is empty.
    ''' </summary>
    Public Sub LoadCFsIntoCBOArray(ByRef pCBOAR As VB6.ComboBoxArray, Optional ByRef pOwner As String = "",
                                    Optional ByRef pUser As String = "")
        Dim pO As String = UCase(pOwner)
        For Each CBO In pCBOAR
            CBO.Items.Clear()
            CBO.Items.Add("")
            For pFld As Short = 0 To cfNdx - 1
                If (pUser = "" Or InStr(UCase(CustFldUserAR(pFld)), pUser) > 0) And (pOwner = "" Or UCase(CustFldsOwnerAR(pFld)) = pO) Then
                    CBO.Items.Add(CustFldAR(pFld))
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Clears the owner and type labels, hides tab pages outside testing and loads the field-name
    ''' combos with fields owned by GuidGen for any user.
    ''' </summary>
    Private Sub frmCustomFlds_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lblCopyRight.Text = My.Application.Info.Copyright

        For Each CBO As System.Windows.Forms.Label In lblCFOwner
            CBO.Text = ""
        Next
        For Each CBO As System.Windows.Forms.Label In lblCFType
            CBO.Text = ""
        Next
        If MyTesting = False Then RemoveTabPages(SSTab1, False, True)

        Logical_Form_Load("")

        LoadCFsIntoCBOArray(cboCFName, GuidGen, "")


        ' The first ReadIni passes no form; only when it returns False are PopulateListOFs and a
        ' second ReadIni with this form run, and only then is iniRead set.
        If ReadIni(Nothing, True, True, Nothing, False, -32, -32, "") = False Then
            PopulateListOFs()

            Call ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
        End If

        SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")

    End Sub

    ''' <summary>
    ''' Shows the type of the selected customer, reading CustomerTypeAR one below the index because
    ''' item 0 is the blank entry; index 0 clears the box and -1 shows an invalid-index note.
    ''' </summary>
    Private Sub cboCustomer_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCustomer.TextChanged

        Dim T As String, IDX As Integer

        IDX = cboCustomer.SelectedIndex
        If IDX > 0 Then
            txtCustomerType.Text = CustomerTypeAR(IDX - 1)
        ElseIf IDX = 0 Then
            txtCustomerType.Text = ""

        Else
            txtCustomerType.Text = "Index Invalid " & CStr(IDX)
        End If

        If IDX >= 0 Then T = CStr(cboCustomer.Items(IDX))
        If T <> cboCustomer.Text Then
            Idx = Idx ' just a place to stop
        End If

        DisplayIt()


    End Sub

    ''' <summary>
    ''' Fields are cleared before any move. A step back happens only when the index is above 1 and
    ''' below Count; with a blank plus four customers (Count 5), indexes 2 to 4 move to 1 to 3.
    ''' </summary>
    Private Sub cmdCustomerPrev_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCustomerPrev.Click

        ClearFlds()
        Dim z As Integer = cboCustomer.SelectedIndex
        If z > 1 And z < cboCustomer.Items.Count Then
            z -= 1
            cboCustomer.SelectedIndex = z

        Else

            lblMsg.Text = "Customer Prev failed " & CStr(z)

        End If

    End Sub
    ''' <summary>
    ''' A step forward happens when the index is above -2 and below Count - 1; with Count 5, indexes
    ''' -1 to 3 move to 0 to 4, and setting SelectedIndex raises the TextChanged handler that shows
    ''' the type.
    ''' </summary>
    Private Sub cmdCustomerNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCustomerNext.Click

        ClearFlds()
        Dim z As Integer = cboCustomer.SelectedIndex
        If z > -2 And z < (cboCustomer.Items.Count - 1) Then
            z += 1
            cboCustomer.SelectedIndex = z

        Else

            lblMsg.Text = "Customer next failed " & CStr(z)

        End If

    End Sub


End Class
