Partial Friend Class frmSettings
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
    Public WithEvents _cboSort_0 As System.Windows.Forms.ComboBox
    Public WithEvents filFind As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdQuit As System.Windows.Forms.Button
    Public WithEvents chkMoreTypes As System.Windows.Forms.CheckBox
    Public WithEvents chkDontCheckUpdates As System.Windows.Forms.CheckBox
    Public WithEvents chkCustomFldReportWithMeters As System.Windows.Forms.CheckBox
    Public WithEvents _optCustomFldReport_3 As System.Windows.Forms.RadioButton
    Public WithEvents _optCustomFldReport_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optCustomFldReport_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optCustomFldReport_0 As System.Windows.Forms.RadioButton
    Public WithEvents frmCustomFldReporting As System.Windows.Forms.GroupBox
    Public WithEvents txtDeleteDaysCustFldRpt As System.Windows.Forms.TextBox
    Public WithEvents txtDeleteDaysArchive As System.Windows.Forms.TextBox
    Public WithEvents txtDeleteDaysDebugErr As System.Windows.Forms.TextBox
    Public WithEvents txtDeleteDaysWord As System.Windows.Forms.TextBox
    Public WithEvents Label53 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents chkCustIDisFirstNoInName As System.Windows.Forms.CheckBox
    Public WithEvents txtMeterNoOfDigitsDefault As System.Windows.Forms.TextBox
    Public WithEvents chkSurpressNameLengthErr As System.Windows.Forms.CheckBox
    Public WithEvents txtDaysWordDontAsk As System.Windows.Forms.TextBox
    Public WithEvents chkBillingCombined As System.Windows.Forms.CheckBox
    Public WithEvents chkMeterPrefixNotInFile As System.Windows.Forms.CheckBox
    Public WithEvents txtMeterPrefixDefault As System.Windows.Forms.TextBox
    Public WithEvents txtPriceDecPlaces As System.Windows.Forms.TextBox
    Public WithEvents txtPricesCols As System.Windows.Forms.TextBox
    Public WithEvents chkOnlyReadTiersTableAtStartup As System.Windows.Forms.CheckBox
    Public WithEvents txtIterationMax As System.Windows.Forms.TextBox
    Public WithEvents chkBypassCustomerQuery As System.Windows.Forms.CheckBox
    Public WithEvents chkBypassItemQuery As System.Windows.Forms.CheckBox
    Public WithEvents _optItemQuery_2 As System.Windows.Forms.RadioButton
    Public WithEvents _optItemQuery_1 As System.Windows.Forms.RadioButton
    Public WithEvents _optItemQuery_0 As System.Windows.Forms.RadioButton
    Public WithEvents _Frame2_4 As System.Windows.Forms.GroupBox
    Public WithEvents _lbl_57 As System.Windows.Forms.Label
    Public WithEvents Frame9 As System.Windows.Forms.GroupBox
    Public WithEvents _lbl_5 As System.Windows.Forms.Label
    Public WithEvents _Label2_1 As System.Windows.Forms.Label
    Public WithEvents _lbl_2 As System.Windows.Forms.Label
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents _fraBase_0 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents txtFormatDate As System.Windows.Forms.TextBox
    Public WithEvents txtFormatQty As System.Windows.Forms.TextBox
    Public WithEvents txtFormatPrice As System.Windows.Forms.TextBox
    Public WithEvents chkTierQtyIsNOTInclusive As System.Windows.Forms.CheckBox
    Public WithEvents chkTierDontDeductAllowe As System.Windows.Forms.CheckBox
    Public WithEvents optTierFormulaIncremental As System.Windows.Forms.RadioButton
    Public WithEvents optTierFormulaHighest As System.Windows.Forms.RadioButton
    Public WithEvents fraTierFormat As System.Windows.Forms.GroupBox
    Public WithEvents chkTierQtyActual As System.Windows.Forms.CheckBox
    Public WithEvents chkTierRoundPrice As System.Windows.Forms.CheckBox
    Public WithEvents chkWordingTierPutItemInFront As System.Windows.Forms.CheckBox
    Public WithEvents _txtWordTiered_8 As System.Windows.Forms.TextBox
    Public WithEvents _txtWordingTieredOrder_8 As System.Windows.Forms.TextBox
    Public WithEvents cboTieredSep As System.Windows.Forms.ComboBox
    Public WithEvents _txtWordingTieredOrder_7 As System.Windows.Forms.TextBox
    Public WithEvents _txtWordingTieredOrder_6 As System.Windows.Forms.TextBox
    Public WithEvents _txtWordingTieredOrder_5 As System.Windows.Forms.TextBox
    Public WithEvents _txtWordingTieredOrder_4 As System.Windows.Forms.TextBox
    Public WithEvents _txtWordingTieredOrder_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtWordingTieredOrder_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtWordingTieredOrder_1 As System.Windows.Forms.TextBox

#End Region
End Class
