Partial Class frmReadings
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Public WithEvents cmdTest As System.Windows.Forms.Button
    Public WithEvents cmdQuit As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Public WithEvents _cboReadingName_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsCol_7 As System.Windows.Forms.ComboBox
    Public WithEvents _txtReadingMaxDigits_7 As System.Windows.Forms.TextBox
    Public WithEvents _cboUnitsCol_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsPrevCol_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboUsage_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDate_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDatePrev_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmt_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsIgnoreIf0_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmtBase_7 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingName_6 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsCol_6 As System.Windows.Forms.ComboBox
    Public WithEvents _txtReadingMaxDigits_6 As System.Windows.Forms.TextBox
    Public WithEvents _cboUnitsCol_6 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsPrevCol_6 As System.Windows.Forms.ComboBox
    Public WithEvents _cboUsage_6 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDate_6 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDatePrev_6 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmt_6 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsIgnoreIf0_6 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmtBase_6 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingName_5 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsCol_5 As System.Windows.Forms.ComboBox
    Public WithEvents _txtReadingMaxDigits_5 As System.Windows.Forms.TextBox
    Public WithEvents _cboUnitsCol_5 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsPrevCol_5 As System.Windows.Forms.ComboBox
    Public WithEvents _cboUsage_5 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDate_5 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDatePrev_5 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmt_5 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsIgnoreIf0_5 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmtBase_5 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmtBase_4 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmtBase_3 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmtBase_2 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmtBase_1 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmtBase_0 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsIgnoreIf0_4 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsIgnoreIf0_3 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsIgnoreIf0_2 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsIgnoreIf0_1 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsIgnoreIf0_0 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmt_4 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmt_3 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmt_2 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmt_1 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsAmt_0 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDatePrev_4 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDatePrev_3 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDatePrev_2 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDatePrev_1 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDatePrev_0 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDate_0 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDate_4 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDate_3 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDate_2 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsDate_1 As System.Windows.Forms.ComboBox
    Public WithEvents _cboUsage_4 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsPrevCol_4 As System.Windows.Forms.ComboBox
    Public WithEvents _cboUsage_3 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsPrevCol_3 As System.Windows.Forms.ComboBox
    Public WithEvents _cboUsage_2 As System.Windows.Forms.ComboBox
    Public WithEvents _cboReadingsPrevCol_2 As System.Windows.Forms.ComboBox
    Public WithEvents _cboUsage_1 As System.Windows.Forms.ComboBox
End Class
