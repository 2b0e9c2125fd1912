Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Edits the special-billing settings: late fees, returned-check and no-reading fee items,
''' fixed-usage source and recurring-charge options. The first call to Logical_Form_Load or the Load
''' event builds the control collection and the optBase list, fills the pick lists, reads the saved
''' settings into the controls and sets iniRead so this setup runs once. Close and Save Settings set
''' iniChanged and call SaveSettings. Return only hides the form, so its edited values stay on the
''' instance.
''' </summary>
Friend Class frmSpecialBilling
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set after the one-time setup so a later Logical_Form_Load or Load does not refill the lists
    ''' or reread the settings.
    ''' </summary>
    Dim iniRead As Boolean
    ''' <summary>
    ''' Filled by PopulateListOFs during the one-time setup.
    ''' </summary>
    Public optBase As List(Of RadioButton)
    Private Sub PopulateListOFs()
        CommonM.MakeCtlArray(_optBase_0, optBase, 20, Me, False)
    End Sub
    Private Sub cmdBrowseFixedUsage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowseFixedUsage.Click
        Dim sFile As String
        If Not My.Forms.frmMain.DoBrowse(CommonM.Pth, "*.xls*", sFile, "All xls* (*.xls*)|*.xls*|All csv (*.csv)|*.csv|All files (*.*)|*.*", 1, "") Then
            ' The label changes only for a non-empty path with no "*", so a wildcard result keeps
            ' the previous file.
            If InStr(sFile, "*") = 0 And sFile <> "" Then lblFixedUsageFile.Text = sFile
        End If
    End Sub
    ''' <summary>
    ''' Returns True when every list fills. On an exception it reports through DoErrorsNoReturn and
    ''' falls through to return False. Each list gets a leading blank entry so nothing has to be
    ''' chosen.
    ''' </summary>
    Private Function FillCBOS(Optional ByRef pOutReason As String = "") As Boolean
        retB = 0 : pOutReason = ""
        Try

            With cboItemLateFee : .Items.Clear() : .Items.Add("") : End With

            With cboItemNoReading : .Items.Clear() : .Items.Add("") : End With
            With cboItemReturnFee : .Items.Clear() : .Items.Add("") : End With

            With cboFixedUsageCustomerCol : .Items.Clear() : .Items.Add("") : End With

            ' Mid is 1-based, so j=1 gives "A" and j=26 gives "Z", the spreadsheet column letters.
            For j As Int32 = 1 To 26
                cboFixedUsage.Items.Add(Mid("ABCDEFGHIJKLMNOPQRSTUVWXYZ", j, 1))
            Next j
            For j As Int32 = 1 To 26
                cboFixedUsageCustomerCol.Items.Add(Mid("ABCDEFGHIJKLMNOPQRSTUVWXYZ", j, 1))
            Next j

            For j As Int32 = 0 To ItemXNdx - 1
                ' Only inventory and non-inventory items are offered as fee items.
                If ItemXOrTypeAR(j) = QBItemType.QBInventory OrElse ItemXOrTypeAR(j) = QBItemType.QBNonInventory Then
                    cboItemLateFee.Items.Add(ItemXFNAR(j))

                    cboItemReturnFee.Items.Add(ItemXFNAR(j))
                    cboItemNoReading.Items.Add(ItemXFNAR(j))
                End If
            Next j
            ' A templated entry containing %util% is added only to the late-fee list, after the
            ' real items.
            cboItemLateFee.Items.Add("Other Revenue (%util%):Penalty (%util%)")
            With cboCFCustLateAmt : .Items.Clear() : .Items.Add("") : End With
            With cboCFCustLateFee : .Items.Clear() : .Items.Add("") : End With
            With cboCFCustFixedUsage : .Items.Clear() : .Items.Add("") : End With
            For j As Int32 = 0 To cfNdx - 1
                Dim fn As String = CustFldAR(j)
                ' Matching is case-insensitive on the field's user text. Fields matching "ITEM"
                ' are recognised but added to no list.
                If InStr(UCase(CustFldUserAR(j)), "CUSTOMER") > 0 Then ' It's a customers level CF
                    cboCFCustFixedUsage.Items.Add(fn)
                    cboCFCustLateAmt.Items.Add(fn) : cboCFCustLateFee.Items.Add(fn)
                ElseIf InStr(UCase(CustFldUserAR(j)), "ITEM") > 0 Then
                End If
            Next j
            cboClassLateFee.Items.Clear() : cboClassLateFee.Items.Add("")
            ' Classes are filled only when the collection exists; both branches make the same
            ' call.
            If ClassCollection IsNot Nothing Then
                If DoingQBOE Then qbCommon.FillCBOsWithClassSBQBD() Else qbCommon.FillCBOsWithClassSBQBD()
            End If
            Return True

        Catch ex As Exception ' Exceptions
            Ern = Err.Number : Erd = ex.Message

            pOutReason = "Fill CBOS Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            Dim s = VB.Right(ex.StackTrace, 20)
            ' The full stack trace is appended only in testing.
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
    End Function
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' Marks the settings changed before SaveSettings runs, then hides the form rather than
        ' closing it.
        iniChanged = True
        SaveSettings(Nothing)
        Me.Hide()
    End Sub
    Private Sub cmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        Me.Hide()
    End Sub
    Private Sub cmdSaveSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveSettings.Click
        iniChanged = True
        SaveSettings(Nothing)
        lblMsg.Text = "Settings Saved"
    End Sub

    ''' <summary>
    ''' Runs the same one-time setup as the Load event without needing the form shown. It always
    ''' returns True with an empty reason.
    ''' </summary>
    Public Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        If Not iniRead Then
            CreateCtlCollection(Me, -3, "")
            PopulateListOFs()
            FillCBOS()
            ' ReadIni runs after FillCBOS, so the combo boxes already hold their entries.
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If
        Return True
    End Function

    Private Sub frmSpecialBilling_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Not iniRead Then
            CreateCtlCollection(Me, -3, "")
            PopulateListOFs()
            FillCBOS()
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If
        ' Runs on every load, after the setup, and then opens the tab at TabSPAddtlBillingEn.
        RemoveTabPages(SSTab1, False, False)
        SSTab1.SelectedIndex = TabSPAddtlBillingEn

    End Sub
    Private Sub txtLateDayOfMonth_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtLateDayOfMonth.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Const minn As Int32 = 1, maxx As Int32 = 31
        Dim reason As String
        ' No check is made until MainComplete is set.
        If Not MainComplete Then Exit Sub
        txtLateDayOfMonth.Text = Trim(txtLateDayOfMonth.Text)
        ' A blank entry is allowed. Otherwise the value must be 1 to 31, so " 15 " is kept as "15"
        ' and "32" is refused.
        If txtLateDayOfMonth.Text <> "" Then
            If Not CheckNumerics(txtLateDayOfMonth.Text, minn, maxx, False, False, False, reason) Then MsgBox("Invalid day of month must be between 1 - last day " & vbCrLf & reason) : Cancel = True
        End If

        ' Setting Cancel keeps focus in the box until the value is fixed.
        eventArgs.Cancel = Cancel
    End Sub
End Class
