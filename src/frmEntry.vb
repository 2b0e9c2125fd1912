''' <summary>
''' The reading-entry window (its controls and layout are built by the designer half): one
''' customer's new reading billed as the billing run bills a readings-file row. Picking a customer
''' shows its type, account number, meter ID, addresses and previous reading; a new reading shows
''' the usage; Create Invoice bills it and stores it as the customer's previous reading.
''' </summary>
Public Class frmEntry

    ''' <summary>The customers as the company holds them now (SetUpCustomers) into the customer list.</summary>
    Private Sub frmEntry_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim reason As String = ""
        Try
            FormMain.SetUpCustomers(reason)
            cboCustomers.Items.Clear()
            If Not CustomerFNAR Is Nothing Then
                For i = 0 To UBound(CustomerFNAR)
                    If CustomerFNAR(i) <> "" Then cboCustomers.Items.Add(CustomerFNAR(i))
                Next
            End If
        Catch ex As Exception
            reason = "frm Entry Load Err=" & Err.Number & " " & ex.Message
            DoErrorsNoReturn(reason, "Critical" & vbTab & vbTab & reason)
        End Try
    End Sub

    ''' <summary>The picked customer's data and previous reading (GetCustomerID, GetPreviousReading).</summary>
    Private Sub cboCustomers_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboCustomers.SelectedIndexChanged
        Dim reason As String = ""
        Dim s As String = ""
        Dim i As Short
        Try
            TextBox1.Text = "" : txtAccntNo.Text = "" : txtMeterID.Text = "" : txtReadingPrev.Text = "" : txtUsage.Text = ""
            lstAddrBilling.Items.Clear() : lstAddrShipping.Items.Clear()
            If cboCustomers.Text = "" Then Exit Sub
            If Not FormMain.GetCustomerID(cboCustomers.Text, True, reason) Then
                MsgBox(reason, MsgBoxStyle.Information, "MeterBillingMgr")
                Exit Sub
            End If
            TextBox1.Text = CustType
            If ThisCustNdx > -1 Then txtAccntNo.Text = CustomerAccntNoAR(ThisCustNdx)
            If Not CustomerRet Is Nothing Then
                If GetCustomFieldsForObject(CustomerRet, s, FormMain.cboCFCustMeterID(0).Text) Then txtMeterID.Text = s
                If CustomerLoadAddrIntoArrays(CustomerRet, cboCustomers.Text) Then
                    For i = 0 To UBound(BAddrAR)
                        If BAddrAR(i) <> "" Then lstAddrBilling.Items.Add(BAddrAR(i))
                        If SAddrAR(i) <> "" Then lstAddrShipping.Items.Add(SAddrAR(i))
                    Next
                End If
            End If
            ' No earlier customer's previous reading stays when this one has none.
            PrevReadingStrAR(0) = "" : PrevReadingDblAR(0) = 0
            If FormMain.GetPreviousReading(CustomerRet, cboCustomers.Text, 0, reason) Then txtReadingPrev.Text = PrevReadingStrAR(0)
            txtReadingNew_TextChanged(txtReadingNew, EventArgs.Empty)
        Catch ex As Exception
            reason = "frm Entry Customer Err=" & Err.Number & " " & ex.Message
            DoErrorsNoReturn(reason, "Critical" & vbTab & vbTab & cboCustomers.Text & vbTab & reason)
        End Try
    End Sub

    ''' <summary>The usage of a new reading that is a number (DoQuantity, report only).</summary>
    Private Sub txtReadingNew_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReadingNew.TextChanged
        Dim usage As Double
        Dim reason As String = ""
        txtUsage.Text = ""
        If cboCustomers.Text = "" OrElse Not IsNumeric(txtReadingNew.Text) Then Exit Sub
        SetNewReading()
        If FormMain.DoQuantity(TheAccntID, usage, True, 0, reason) Then txtUsage.Text = CStr(usage)
    End Sub

    ''' <summary>The new reading into reading slot 0, dated today, as the run puts a readings-file row's reading there.</summary>
    Private Sub SetNewReading()
        CurrReadingOrigStrByCustNdxAR(0) = Trim(txtReadingNew.Text)
        CurrReadingStrByCustNdxAR(0) = CurrReadingOrigStrByCustNdxAR(0)
        CurrReadingDblByCustNdxAR(0) = Val(CurrReadingStrByCustNdxAR(0))
        CurrReadingDateStrByCustNdxAR(0) = Format(Today, "MM/dd/yyyy")
        CurrReadingWithDateStrByCustNdxAR(0) = CurrReadingStrByCustNdxAR(0) & " " & CurrReadingDateStrByCustNdxAR(0)
    End Sub

    ''' <summary>
    ''' Bills the new reading of the picked customer as the run bills a row (ProcessInit, then
    ''' GenInvoiceForAllReadings with the stored previous reading), which also stores the new reading;
    ''' no customer or a reading that is not a number is refused.
    ''' </summary>
    Private Sub cmdCreateInvoice_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCreateInvoice.Click
        Dim reason As String = ""
        Dim name As String = cboCustomers.Text
        If name = "" Then
            MsgBox("Pick a customer first", MsgBoxStyle.Information, "MeterBillingMgr")
            Exit Sub
        End If
        If Not IsNumeric(txtReadingNew.Text) Then
            MsgBox("The new reading """ & txtReadingNew.Text & """ is not a number", MsgBoxStyle.Information, "MeterBillingMgr")
            Exit Sub
        End If
        Try
            If Not FormMain.ProcessInit(reason) Then
                MsgBox("Process Init failed " & reason, MsgBoxStyle.Information, "MeterBillingMgr")
                Exit Sub
            End If
            ' The reading is typed in, not a readings-spreadsheet row; the previous one is the stored one.
            DoingXLS = False
            SetNewReading()
            PrevReadingStrAR(0) = ""
            If FormMain.GenInvoiceForAllReadings(name, "", FormMain.cboCustMsg.Text, True, reason) Then
                MsgBox("Invoice created for " & name, MsgBoxStyle.Information, "MeterBillingMgr")
                ' The customer again as stored now, the new reading as its previous one.
                FormMain.SetUpCustomers(reason)
                txtReadingNew.Text = ""
                cboCustomers_SelectedIndexChanged(cboCustomers, EventArgs.Empty)
            Else
                MsgBox("No invoice for " & name & " " & reason, MsgBoxStyle.Information, "MeterBillingMgr")
            End If
        Catch ex As Exception
            reason = "Create Invoice Err=" & Err.Number & " " & ex.Message
            DoErrorsNoReturn(reason, "Critical" & vbTab & vbTab & name & vbTab & reason)
        Finally
            If FormMain.chkWriteTxnFile(1).Checked Then FileClose(5)
            CloseErrLog() : OpenErrLog("APPEND", True, True, reason) ' the invoice's rows written out; the session's log stays open, as after a run
        End Try
    End Sub
End Class
