Partial Class frmCustomFlds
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
	Public WithEvents txtCustomerType As System.Windows.Forms.TextBox
	Public WithEvents cmdReport As System.Windows.Forms.Button
	Public WithEvents cboCustomer As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFItems_1 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFItems_2 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFItems_3 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFItems_0 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFItems_4 As System.Windows.Forms.ComboBox
	Public WithEvents _optCFItemUpdate_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optCFItemUpdate_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optCFItemUpdate_2 As System.Windows.Forms.RadioButton
	Public WithEvents _Frame2_1 As System.Windows.Forms.GroupBox
	Public WithEvents _lbl_1 As System.Windows.Forms.Label
	Public WithEvents _lbl_2 As System.Windows.Forms.Label
	Public WithEvents _lbl_3 As System.Windows.Forms.Label
	Public WithEvents _lbl_0 As System.Windows.Forms.Label
	Public WithEvents _lbl_4 As System.Windows.Forms.Label
	Public WithEvents _fraCustomFlds_1 As System.Windows.Forms.GroupBox
	Public WithEvents _cboCFCustomers_0 As System.Windows.Forms.ComboBox
	Public WithEvents _optCFCustomerUpdate_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optCFCustomerUpdate_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optCFCustomerUpdate_2 As System.Windows.Forms.RadioButton
	Public WithEvents _Frame2_0 As System.Windows.Forms.GroupBox
	Public WithEvents _cboBarCodeCode_0 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFCustomers_1 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFCustomers_2 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFCustomers_3 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFCustomers_4 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFCustomers_5 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFCustomers_6 As System.Windows.Forms.ComboBox
	Public WithEvents _chkCFCustomersNoOfLines_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chkCFCustomersNoOfLines_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkCFCustomersNoOfLines_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chkCFCustomersNoOfLines_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chkCFCustomersNoOfLines_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chkCFCustomersNoOfLines_5 As System.Windows.Forms.CheckBox
	Public WithEvents _chkCFCustomersNoOfLines_6 As System.Windows.Forms.CheckBox
	Public WithEvents _lbl_11 As System.Windows.Forms.Label
	Public WithEvents _lbl_12 As System.Windows.Forms.Label
	Public WithEvents _lbl_13 As System.Windows.Forms.Label
	Public WithEvents _lbl_14 As System.Windows.Forms.Label
	Public WithEvents _lbl_15 As System.Windows.Forms.Label
	Public WithEvents _lbl_16 As System.Windows.Forms.Label
	Public WithEvents _lbl_17 As System.Windows.Forms.Label
	Public WithEvents _Frame1_1 As System.Windows.Forms.GroupBox
	Public WithEvents _fraBase_0 As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage0 As TabPage
	Public WithEvents txtCFCustMeterPgm As System.Windows.Forms.TextBox
	Public WithEvents txtCFCustPreviousPgm As System.Windows.Forms.TextBox
	Public WithEvents cmdDefine As System.Windows.Forms.Button
	Public WithEvents cmdTestIfThere As System.Windows.Forms.Button
	Public WithEvents cboCFCustMeterIDPgm As System.Windows.Forms.ComboBox
	Public WithEvents cboCFCustPreviousPgm As System.Windows.Forms.ComboBox
	Public WithEvents _lbl_6 As System.Windows.Forms.Label
	Public WithEvents _lbl_5 As System.Windows.Forms.Label
	Public WithEvents _fraBase_1 As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage1 As TabPage
	Public WithEvents txtFind As System.Windows.Forms.TextBox
	Public WithEvents chkFind As System.Windows.Forms.CheckBox
	Public WithEvents _cboCFName_7 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFName_6 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFName_5 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFName_4 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFName_3 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFName_2 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFName_1 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFName_0 As System.Windows.Forms.ComboBox
	Public WithEvents cmdChange As System.Windows.Forms.Button
	Public WithEvents _txtCFData_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtCFData_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtCFData_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtCFData_4 As System.Windows.Forms.TextBox
#End Region
End Class
