Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Partial Class frmSettings
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Public WithEvents lblThisWorkStationsIPNoPrev As System.Windows.Forms.Label
	Public WithEvents labThisWorkStationsIPNoPrev As System.Windows.Forms.Label
	Public WithEvents lblThisWorkStationsIPNo As System.Windows.Forms.Label
	Public WithEvents labThisWorkStationsIPNo As System.Windows.Forms.Label
	Public WithEvents chkLastIpChangeNotify As System.Windows.Forms.CheckBox
	Public WithEvents txtDebugErrMaxRetrySec As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents txtDebugErrMaxRetryPer As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents txtFormatReadings As System.Windows.Forms.TextBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents chkTierIsItem As System.Windows.Forms.CheckBox
	Public WithEvents chkCombineReadings As System.Windows.Forms.CheckBox
	Public WithEvents _txtWordTiered_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtWordingTieredOrder_9 As System.Windows.Forms.TextBox
	Public WithEvents _lblWordingTiered_9 As System.Windows.Forms.Label
#End Region

    Private Sub PopulateListOFs()
        ' Each list is seeded from its "_0" control, so the lists stay Nothing until this runs;
        ' both load paths call it right after CreateCtlCollection and before ReadIni, in that
        ' order.
        MakeCtlArray(_txtWordingTieredOrder_0, txtWordingTieredOrder, 50, Me)
        MakeCtlArray(_txtWordTiered_0, txtWordTiered, 50, Me)
        MakeCtlArray(_optItemQuery_0, optItemQuery, 50, Me)
        MakeCtlArray(_optCustomFldReport_0, optCustomFldReport, 50, Me)
    End Sub

    ''' <summary>
    ''' Lets callers prepare the settings without showing the form. It shares the iniRead guard with
    ''' frmSettings_Load, so the control setup and ReadIni run once per form instance, whichever
    ''' path comes first. It always returns True and never sets pOutReason.
    ''' </summary>
    Public Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean
        If iniRead = False Then
            CreateCtlCollection(Me, -3, "")
            Call PopulateListOFs()
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If

        Return True
    End Function


    ''' <summary>
    ''' Saves and then hides. Hiding keeps the instance alive, so iniRead stays True and a later
    ''' show does not read the settings again.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' The flag is raised before SaveSettings, so the save runs even when no field was edited.
        iniChanged = True
        Call SaveSettings(Nothing)
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Hides without saving. Edits that already passed validation have still updated globals such
    ''' as FormatAmt and MeterPrefix.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Same save as cmdClose_Click but the form stays open, and lblMsg reports the result.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveSettings.Click
        iniChanged = True
        Call SaveSettings(Nothing)
        lblMsg.Text = "Settings Saved"
    End Sub


    Private Sub frmSettings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        lblMsg.Text = ""
        lblCopyright.Text = My.Application.Info.Copyright
        ' Same guarded sequence as Logical_Form_Load, minus SetPVEnables, which runs further down
        ' on every load.
        If Not iniRead Then
            CreateCtlCollection(Me, -3, "")
            Call PopulateListOFs()
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        ' Only non-empty boxes overwrite the globals, so a blank format field keeps whatever value
        ' the global already held.
        If txtAmtFormat.Text <> "" Then FormatAmt = txtAmtFormat.Text
        If txtFormatPrice.Text <> "" Then FormatPrice = txtFormatPrice.Text
        If txtFormatQty.Text <> "" Then FormatQty = txtFormatQty.Text
        If txtFormatDate.Text <> "" Then FormatDate = txtFormatDate.Text

        RemoveTabPages(SSTab1, False, False)

        SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Amount, price and quantity formats are only trimmed and defaulted, never test-formatted, so
    ''' these handlers never cancel. Any text is accepted, and a blank falls back to the default
    ''' shown.
    ''' </summary>
    Private Sub txtAmtFormat_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtAmtFormat.Validating
        ' Cancel starts from the incoming flag and is written back at the end. Setting it True
        ' keeps focus in the box until the entry is corrected.
        Dim Cancel As Boolean = eventArgs.Cancel
        txtAmtFormat.Text = VB.Trim(txtAmtFormat.Text)
        If txtAmtFormat.Text = "" Then txtAmtFormat.Text = "#.00"
        FormatAmt = txtAmtFormat.Text
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtFormatDate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtFormatDate.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        ' Until MainComplete is set, the date box is neither trimmed nor checked.
        If Not MainComplete Then Exit Sub
        txtFormatDate.Text = VB.Trim(txtFormatDate.Text)
        If txtFormatDate.Text = "" Then txtFormatDate.Text = "MM/dd/yy"
        ' Errors are captured rather than raised. Formatting today's date with the entered pattern
        ' is the test. Ern and Erd hold the result, and the default "MM/dd/yy" always reaches this
        ' test too.
        On Error Resume Next
        Dim tmp As String = Format(Today, txtFormatDate.Text)
        Ern = Err.Number
        Erd = Err.Description
        On Error GoTo 0
        If Ern <> 0 Then
            MsgBox("Invalid format " & Ern & " " & Erd)
            Cancel = True
        ElseIf txtFormatDate.Text <> "" Then
            FormatDate = txtFormatDate.Text
        End If


        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtFormatPrice_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtFormatPrice.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        txtFormatPrice.Text = VB.Trim(txtFormatPrice.Text)
        If txtFormatPrice.Text = "" Then txtFormatPrice.Text = "#,##0.00"
        FormatPrice = txtFormatPrice.Text
        eventArgs.Cancel = Cancel
    End Sub


    Private Sub txtFormatQty_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtFormatQty.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        txtFormatQty.Text = VB.Trim(txtFormatQty.Text)
        If txtFormatQty.Text = "" Then txtFormatQty.Text = "#,###,##0"
        FormatQty = txtFormatQty.Text
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' A blank entry is accepted. "abc" shows only "Not Numeric", because Val gives 0 and there is
    ''' no dot. "-1" and "2.5" both end at "Invalid", the first by sign and the second by the "."
    ''' test.
    ''' </summary>
    Private Sub txtIterationMax_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtIterationMax.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If txtIterationMax.Text = "" Then Exit Sub
        If Not VB.IsNumeric(txtIterationMax.Text) Then
            MsgBox("Not Numeric")
            Cancel = True
        End If
        D = Val(txtIterationMax.Text)
        If D < 0 Or InStr(txtIterationMax.Text, ".") > 0 Then
            MsgBox("Invalid")
            Cancel = True
        End If
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtMeterNoOfDigitsDefault_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtMeterNoOfDigitsDefault.Validating
        Dim errMsg As String = Nothing
        Dim Cancel As Boolean = eventArgs.Cancel
        ' Unlike the other numeric boxes, the text is trimmed before the MainComplete check, so it
        ' is trimmed even during startup.
        txtMeterNoOfDigitsDefault.Text = VB.Trim(txtMeterNoOfDigitsDefault.Text)
        If Not MainComplete Then Exit Sub
        ' A blank entry is accepted, and the jump skips the range check.
        If txtMeterNoOfDigitsDefault.Text = "" Then GoTo EventExitSub
        Dim tmp = txtMeterNoOfDigitsDefault.Text
        ' The bounds 2 and 20 are passed here and repeated in the message, so a change to the
        ' range must touch both.
        If Not CheckNumerics(tmp, 2, 20, False, False, False, errMsg) Then
            MsgBox("Invalid valid must be a number between " & 2 & "-" & 20 & " " & errMsg)
            Cancel = True
        End If
EventExitSub:
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' Runs on every edit, so MeterPrefix always holds the trimmed current text. Reassigning Text
    ''' raises this event again only when trimming changed it, and that second pass finds nothing to
    ''' trim.
    ''' </summary>
    Private Sub txtMeterPrefixDefault_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMeterPrefixDefault.TextChanged
        txtMeterPrefixDefault.Text = VB.Trim(txtMeterPrefixDefault.Text)
        MeterPrefix = txtMeterPrefixDefault.Text
    End Sub
    Private Sub txtPriceDecPlaces_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtPriceDecPlaces.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not MainComplete Then Exit Sub
        txtPriceDecPlaces.Text = VB.Trim(txtPriceDecPlaces.Text)
        ' Blank is accepted here, so the later empty test in the combined condition never sees an
        ' empty string.
        If txtPriceDecPlaces.Text = "" Then Exit Sub
        ' IsNumeric is tested before Val, and OrElse stops at the first failure.
        If (txtPriceDecPlaces.Text = "" OrElse Not VB.IsNumeric(txtPriceDecPlaces.Text) OrElse Val(txtPriceDecPlaces.Text) < 0) OrElse Val(txtPriceDecPlaces.Text) > 10 Then
            MsgBox("Must a positive integer between 0 and 10")
            Cancel = True
        Else
            ' Normalises the stored text. " 03 " becomes "3". A value in range that is not whole
            ' is rounded instead of rejected, so "2.5" becomes "2" and "3.5" becomes "4" under
            ' CShort's round-half-to-even.
            txtPriceDecPlaces.Text = CStr(CShort(txtPriceDecPlaces.Text))
        End If
        eventArgs.Cancel = Cancel
    End Sub


    Private Sub txtPricesCols_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtPricesCols.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        If Not MainComplete Then Exit Sub
        txtPricesCols.Text = VB.Trim(txtPricesCols.Text)
        ' Unlike the other boxes, blank is rejected here. Plain Or evaluates every test, and
        ' Val("") gives 0, which fails the lower bound of 3 anyway.
        If txtPricesCols.Text = "" Or Not VB.IsNumeric(txtPricesCols.Text) Or Val(txtPricesCols.Text) < 3 Or Val(txtPricesCols.Text) > 100 Then
            MsgBox("Must a positive integer between 3 and 100")
            Cancel = True
        Else
            ' "007" is stored as "7". Fractions in range are rounded the same way, so "7.5"
            ' becomes "8".
            txtPricesCols.Text = CStr(CShort(txtPricesCols.Text))
        End If
        eventArgs.Cancel = Cancel
    End Sub

End Class
