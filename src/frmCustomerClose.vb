Partial Friend Class frmCustomerClose
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Public WithEvents lblCustomerViewing As System.Windows.Forms.Label
#End Region

#Region "Control Arrays"
#End Region

#Region "Options to close form"
    Private Sub PopulateListOFs()
        MakeCtlArray(_lblReading_0, lblReading, 9, Me)
        MakeCtlArray(_txtFinalReading_0, txtFinalReading, 9, Me)
    End Sub

    Private Sub AddHandlers()
        For Each TXT In txtFinalReading
            ' Every box in the list shares one Validating handler, so each final reading goes
            ' through the same routine.
            AddHandler TXT.Validating, AddressOf txtFinalReading_Validating
        Next
    End Sub

    ''' <summary>
    ''' Runs PopulateListOFs before AddHandlers, because AddHandlers walks txtFinalReading and needs
    ''' those list entries to wire the text boxes.
    ''' </summary>
    Private Sub DesignerExtension()
        PopulateListOFs()
        AddHandlers()
    End Sub
    Private Sub cmdClearReadings_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdClearReadings.Click
        ' Empties every final reading box; afterwards the close check finds no text and closes
        ' without asking.
        For Each TXT In txtFinalReading
            TXT.Text = ""
        Next
    End Sub

    Private Sub cmdClose_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdClose.Click

        Dim i As Short
        Dim MsgStr As String = ""

        ' Stops at the first box with any text, so only that reading is shown; for boxes "",
        ' "1234", "99" the message ends "Final Reading=1234".
        For i = 0 To txtFinalReading.Count - 1
            If Not txtFinalReading(i).Text = "" Then
                MsgStr = "Final Reading=" & txtFinalReading(i).Text
                Exit For
            End If
        Next i

        If lstCustomers.SelectedItems.Count > 0 Then
        End If
        ' The prompt appears only when a reading was found; answering No returns early, so nothing
        ' is saved and the window stays open.
        If MsgStr <> "" Then
            retB = MsgBox("There is data in the fields or a customer was selected. Are you sure you want to close this window?" & vbNewLine & vbNewLine & MsgStr, MsgBoxStyle.YesNo)
            If retB = MsgBoxResult.Yes Then
                If MyTesting Then Stop
            Else
                Exit Sub
            End If
        End If


        ' The changed flag is set before SaveSettings, and then the form is hidden.
        iniChanged = True
        SaveSettings(Nothing)

        Me.Hide()
    End Sub

#End Region

End Class
