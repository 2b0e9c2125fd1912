<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomerClose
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
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdReturn As System.Windows.Forms.Button
	Public WithEvents cboCustMsg As System.Windows.Forms.ComboBox
	Public WithEvents cboTemplateFinal As System.Windows.Forms.ComboBox
	Public WithEvents cmdRefreshCust As System.Windows.Forms.Button
	Public WithEvents chkPopulateReadings As System.Windows.Forms.CheckBox
	Public WithEvents cmdClearReadings As System.Windows.Forms.Button
	Public WithEvents chkAcceptZeroReading As System.Windows.Forms.CheckBox
	Public WithEvents chkAcceptBlankReading As System.Windows.Forms.CheckBox
	Public WithEvents txtProRatePC As System.Windows.Forms.TextBox
	Public WithEvents txtGarbageAmt As System.Windows.Forms.TextBox
	Public WithEvents _txtFinalReading_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtFinalReading_8 As System.Windows.Forms.TextBox
	Public WithEvents _txtFinalReading_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtFinalReading_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtFinalReading_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtFinalReading_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtFinalReading_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtFinalReading_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtFinalReading_1 As System.Windows.Forms.TextBox
	Public WithEvents optCustHistoryInMeterNotes As System.Windows.Forms.RadioButton
	Public WithEvents optCustHistoryInMeterByName As System.Windows.Forms.RadioButton
	Public WithEvents optCustHistoryInMeterByDate As System.Windows.Forms.RadioButton
	Friend WithEvents dtpReadingFinal As System.Windows.Forms.DateTimePicker
	Friend WithEvents cmdTest As System.Windows.Forms.Button
#End Region 
	Private DoPopulateScreen_InHere As Boolean
	Private ThisCustomerFreeNdx As Short
	Private MeterTypesAR() As String
	Private iniRead As Boolean
	Public lblReading As System.Collections.Generic.List(Of System.Windows.Forms.Label)
	Public txtFinalReading As System.Collections.Generic.List(Of System.Windows.Forms.TextBox)
End Class
