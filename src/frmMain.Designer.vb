<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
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
	Public WithEvents CDOpen As System.Windows.Forms.OpenFileDialog
	Public WithEvents tmrKeepQBOAlive As System.Windows.Forms.Timer
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	Public WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuQBOpen As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuQBOEAddCompany As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuQBFiles As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuQBClose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSettingsTop As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuReadings As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCustomFlds As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSpecialBilling As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHTTPSettings As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSettingsBase As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuInternal As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCustomers As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCustomersNew As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCustomerClose As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCustomerMetersLists As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuEntry As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuReportsTop As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuReports As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuReprint As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSupport As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuRegister As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuCompanies As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuProductUpdate As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPayRenewal As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuQBConnectDist As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents lblMsg As System.Windows.Forms.Label
	Public WithEvents _fraBase_0 As System.Windows.Forms.GroupBox
	Public WithEvents lblPath As System.Windows.Forms.Label
	Public WithEvents txtPattern As System.Windows.Forms.TextBox
	Public WithEvents filXLS As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents filFind As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
	Public WithEvents cmdBrowse As System.Windows.Forms.Button
	Public WithEvents cmdGo As System.Windows.Forms.Button
	Public WithEvents cmdEditRunOnly As System.Windows.Forms.Button
	Public WithEvents cmdLoadInitialReadings As System.Windows.Forms.Button
	Public WithEvents cmdStop As System.Windows.Forms.Button
	Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
	Public WithEvents cmdTest As System.Windows.Forms.Button
	Public WithEvents cboCompanyCurr As System.Windows.Forms.ComboBox
	Public WithEvents chkOnlineEdition As System.Windows.Forms.CheckBox
	Public WithEvents chkUnattendedEnabled As System.Windows.Forms.CheckBox
	Public WithEvents txtQBFFn As System.Windows.Forms.TextBox
	Public WithEvents lblTxnFFn As System.Windows.Forms.Label
	Public WithEvents chkMarkPending As System.Windows.Forms.CheckBox
	Public WithEvents chkSetToPrint As System.Windows.Forms.CheckBox
	Public WithEvents chkSetToEmail As System.Windows.Forms.CheckBox
	Public WithEvents chkSetToPreference As System.Windows.Forms.CheckBox
	Public WithEvents cboCustMsg As System.Windows.Forms.ComboBox
	Public WithEvents _chks_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chks_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chks_2 As System.Windows.Forms.CheckBox
	Public WithEvents _chks_3 As System.Windows.Forms.CheckBox
	Public WithEvents _chks_4 As System.Windows.Forms.CheckBox
	Public WithEvents _chks_5 As System.Windows.Forms.CheckBox
	Public WithEvents cboCFCustMeterLink As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFCustMeterID_0 As System.Windows.Forms.ComboBox
	Public WithEvents _cboCFCustPrevious_0 As System.Windows.Forms.ComboBox
	Public WithEvents cboCFCustSewerRate As System.Windows.Forms.ComboBox
	Public WithEvents cboCFCustSpecialQty As System.Windows.Forms.ComboBox
	Public WithEvents cboCFItemPrecision As System.Windows.Forms.ComboBox
	Public WithEvents cboCFItemUnits As System.Windows.Forms.ComboBox
	Public WithEvents optCustIDisAccntNo As System.Windows.Forms.RadioButton
	Public WithEvents optCustIDisCF As System.Windows.Forms.RadioButton
	Public WithEvents fraCustID As System.Windows.Forms.GroupBox
	Public WithEvents cboCustomerTypeMeter As System.Windows.Forms.ComboBox
	Public WithEvents cboMeterProfile As System.Windows.Forms.ComboBox
	Public WithEvents cboMeterCompany As System.Windows.Forms.ComboBox
	Public WithEvents cboAccntNoCloseSuffixPattern As System.Windows.Forms.ComboBox
	Public WithEvents cboAccntNoCloseSuffixDelimiter As System.Windows.Forms.ComboBox
	Public WithEvents cboUsageUnits As System.Windows.Forms.ComboBox
	Public WithEvents cboRoundTechnique As System.Windows.Forms.ComboBox
	Public WithEvents fraPrecision As System.Windows.Forms.GroupBox
	Public WithEvents optPrecisionNone As System.Windows.Forms.RadioButton
	Public WithEvents optPrecisionQty1000 As System.Windows.Forms.RadioButton
	Public WithEvents optPrecisionRate1000 As System.Windows.Forms.RadioButton
	Public WithEvents optPrecision1000 As System.Windows.Forms.RadioButton
	Public WithEvents optPrecisionUseCF As System.Windows.Forms.RadioButton
	Public WithEvents txtDecPlaces As System.Windows.Forms.TextBox
	Public WithEvents txtQtyDecimals As System.Windows.Forms.TextBox
	Public WithEvents _txtErrPCB4Warning_0 As System.Windows.Forms.TextBox
	Public WithEvents chkSkipBlankQtyLines As System.Windows.Forms.CheckBox
	Public WithEvents txtTierFFn As System.Windows.Forms.TextBox
	Public WithEvents txtTierSheet As System.Windows.Forms.TextBox
	Public WithEvents _chkWriteTxnFile_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chkWriteTxnFile_1 As System.Windows.Forms.CheckBox
	Public WithEvents _chkInvokeCustomStatements_0 As System.Windows.Forms.CheckBox
	Public WithEvents _chkInvokeCustomStatements_1 As System.Windows.Forms.CheckBox
	Public WithEvents cboItemSubTotal As System.Windows.Forms.ComboBox
	Public WithEvents fraStopOn As System.Windows.Forms.GroupBox
	Public WithEvents optStopOnAll As System.Windows.Forms.RadioButton
	Public WithEvents optStopOnInfo As System.Windows.Forms.RadioButton
	Public WithEvents optStopOnWarning As System.Windows.Forms.RadioButton
	Public WithEvents optStopOnError As System.Windows.Forms.RadioButton
	Public WithEvents txtSewerFee As System.Windows.Forms.TextBox
	Public WithEvents txtSewerUsageFee As System.Windows.Forms.TextBox
	Public WithEvents txtSewerMissingFee As System.Windows.Forms.TextBox
	Public WithEvents txtSewerMissingUsageFee As System.Windows.Forms.TextBox
	Public WithEvents txtSewerItemKeyWord As System.Windows.Forms.TextBox
	Public WithEvents txtBaseItemKeyWord As System.Windows.Forms.TextBox
	Public WithEvents txtSewerStartMonthInd As System.Windows.Forms.TextBox
	Public WithEvents nudSewerRateMonths As System.Windows.Forms.NumericUpDown
	Public WithEvents nudSewerRateMonthStart As System.Windows.Forms.NumericUpDown

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim pg As TabPage
		Dim i As Short
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.CDOpen = New System.Windows.Forms.OpenFileDialog()
		Me.tmrKeepQBOAlive = New System.Windows.Forms.Timer(Me.components)
		Me.tmrKeepQBOAlive.Interval = 300000
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.ShowItemToolTips = False
		Me.mnuFile = Mnu(Nothing, "mnuFile", "&File", "")
		Me.mnuQBOpen = Mnu(mnuFile, "mnuQBOpen", "Open/Connect QuickBooks", "")
		Me.mnuQBConnectDist = Mnu(mnuFile, "mnuQBConnectDist", "QuickBooks Online connection", "")
		Me.mnuQBOEAddCompany = Mnu(mnuFile, "mnuQBOEAddCompany", "Add QuickBooks Online company", "")
		Me.mnuQBFiles = Mnu(mnuFile, "mnuQBFiles", "Company files / IIF folders", "")
		Me.mnuQBClose = Mnu(mnuFile, "mnuQBClose", "Close QuickBooks connection", "")
		Me.mnuQBClose.Visible = False
		Me.mnuExit = Mnu(mnuFile, "mnuExit", "E&xit", "")
		Me.mnuSettingsTop = Mnu(Nothing, "mnuSettingsTop", "&Settings", "")
		Me.mnuSettings = Mnu(mnuSettingsTop, "mnuSettings", "General settings", "")
		Me.mnuReadings = Mnu(mnuSettingsTop, "mnuReadings", "Readings file layout", "")
		Me.mnuCustomFlds = Mnu(mnuSettingsTop, "mnuCustomFlds", "Custom fields", "")
		Me.mnuSpecialBilling = Mnu(mnuSettingsTop, "mnuSpecialBilling", "Special billing", "")
		Me.mnuHTTPSettings = Mnu(mnuSettingsTop, "mnuHTTPSettings", "Web download", "")
		Me.mnuSettingsBase = Mnu(mnuSettingsTop, "mnuSettingsBase", "Connection settings", "")
		Me.mnuInternal = Mnu(mnuSettingsTop, "mnuInternal", "Internal", "internal use")
		Me.mnuCustomers = Mnu(Nothing, "mnuCustomers", "&Customers", "")
		Me.mnuCustomersNew = Mnu(mnuCustomers, "mnuCustomersNew", "New customer / link meters", "")
		Me.mnuCustomerClose = Mnu(mnuCustomers, "mnuCustomerClose", "Close customer account", "")
		Me.mnuCustomerMetersLists = Mnu(mnuCustomers, "mnuCustomerMetersLists", "List customers and meters", "")
		Me.mnuEntry = Mnu(mnuCustomers, "mnuEntry", "Reading entry", "")
		Me.mnuReportsTop = Mnu(Nothing, "mnuReportsTop", "&Reports", "")
		Me.mnuReports = Mnu(mnuReportsTop, "mnuReports", "Reports", "")
		Me.mnuReprint = Mnu(mnuReportsTop, "mnuReprint", "Reprint statements", "")
		Me.mnuHelp = Mnu(Nothing, "mnuHelp", "&Help", "")
		Me.mnuAbout = Mnu(mnuHelp, "mnuAbout", "About", "")
		Me.mnuSupport = Mnu(mnuHelp, "mnuSupport", "Support files", "")
		Me.mnuRegister = Mnu(mnuHelp, "mnuRegister", "Activate / Register", "")
		Me.mnuCompanies = Mnu(mnuHelp, "mnuCompanies", "Licensed companies", "(DIAMOND EDITION)")
		Me.mnuProductUpdate = Mnu(mnuHelp, "mnuProductUpdate", "Check for updates", "")
		Me.mnuPayRenewal = Mnu(mnuHelp, "mnuPayRenewal", "Pay for Renewal", "")
		'
		'SSTab1: page order fixed by dravaLorMeterBillingM.Constants (TabMainEn .. TabInternalEn)
		'
		Me.SSTab1 = New System.Windows.Forms.TabControl()
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.Dock = DockStyle.Fill
		For Each s As String In Split("Main|Custom Fields|Meter|Multipliers|Input/Output|Control|Settings|Unused type 1|Unused type 2|Unused type 3|Unused type 4|Unused type 5|Unused type 6|Unused type 7|Unused type 8|More types 9|More types 10|Internal", "|")
			pg = New TabPage(s)
			pg.Name = "_SSTab1_TabPage" & Me.SSTab1.TabPages.Count
			pg.AutoScroll = True
			Me.SSTab1.TabPages.Add(pg)
		Next
		Me.lblMsg = New System.Windows.Forms.Label()
		Me.lblMsg.Name = "lblMsg"
		Me.lblMsg.Dock = DockStyle.Bottom
		Me.lblMsg.Height = 22
		Me.lblMsg.BorderStyle = BorderStyle.Fixed3D
		'
		'Page 0 Main
		'
		pg = Me.SSTab1.TabPages(0)
		Me._fraBase_0 = Put(New GroupBox(), pg, "_fraBase_0", "Readings", 6, 6, 560, False)
		Me._fraBase_0.Height = 420
		Me.lblPath = Put(New Label(), _fraBase_0, "lblPath", "", 10, 20, 440, False)
		Me.txtPattern = Put(New TextBox(), _fraBase_0, "txtPattern", "*.xls*;*.csv", 10, 44, 120)
		Me.cmdBrowse = Put(New Button(), _fraBase_0, "cmdBrowse", "Browse...", 140, 42, 90, False)
		Me.filXLS = Put(New Microsoft.VisualBasic.Compatibility.VB6.FileListBox(), _fraBase_0, "filXLS", "", 10, 70, 300, False)
		Me.filXLS.Height = 220
		Me.cmdGo = Put(New Button(), _fraBase_0, "cmdGo", "&Go - Bill readings", 320, 70, 220, False)
		Me.cmdEditRunOnly = Put(New Button(), _fraBase_0, "cmdEditRunOnly", "Edit run only", 320, 100, 220, False)
		Me.cmdLoadInitialReadings = Put(New Button(), _fraBase_0, "cmdLoadInitialReadings", "Load initial readings", 320, 130, 220, False)
		Me.cmdStop = Put(New Button(), _fraBase_0, "cmdStop", "Stop", 320, 160, 220, False)
		Me.cmdSaveSettings = Put(New Button(), _fraBase_0, "cmdSaveSettings", "Save settings", 320, 190, 220, False)
		Me.cmdTest = Put(New Button(), _fraBase_0, "cmdTest", "Test", 320, 220, 220, False)
		Me.ToolTip1.SetToolTip(Me.cmdTest, "for testing")
		Me.lblTxnFFn = Put(New Label(), _fraBase_0, "lblTxnFFn", "", 10, 300, 540)
		Me.chkMarkPending = Put(New CheckBox(), _fraBase_0, "chkMarkPending", "Mark invoices pending", 10, 330, 260)
		Me.chkSetToPrint = Put(New CheckBox(), _fraBase_0, "chkSetToPrint", "Set invoices to be printed", 10, 355, 260)
		Me.chkSetToEmail = Put(New CheckBox(), _fraBase_0, "chkSetToEmail", "Set invoices to be e-mailed", 280, 330, 260)
		Me.chkSetToPreference = Put(New CheckBox(), _fraBase_0, "chkSetToPreference", "Use customer's preferred delivery", 280, 355, 260)
		Me.cboCustMsg = Put(New ComboBox(), _fraBase_0, "cboCustMsg", "", 10, 385, 300)
		Cap(_fraBase_0, "Customer message", 320, 388, 30)
		Cap(pg, "Company", 580, 12, 30)
		Me.cboCompanyCurr = Put(New ComboBox(), pg, "cboCompanyCurr", "", 580, 30, 280)
		Me.chkOnlineEdition = Put(New CheckBox(), pg, "chkOnlineEdition", "QuickBooks Online", 580, 60, 280)
		Me.chkUnattendedEnabled = Put(New CheckBox(), pg, "chkUnattendedEnabled", "Open company file unattended", 580, 90, 280)
		Me.txtQBFFn = Put(New TextBox(), pg, "txtQBFFn", "", 580, 115, 280)
		Me._chks_0 = Put(New CheckBox(), pg, "_chks_0", "Use meter-customer links", 580, 150, 280)
		Me._chks_1 = Put(New CheckBox(), pg, "_chks_1", "Non-reading is minimum", 580, 175, 280)
		Me._chks_2 = Put(New CheckBox(), pg, "_chks_2", "Non-reading previous is minimum", 580, 200, 280)
		Me._chks_3 = Put(New CheckBox(), pg, "_chks_3", "Multiple files", 580, 225, 280)
		Me._chks_4 = Put(New CheckBox(), pg, "_chks_4", "Multiple readings per customer", 580, 250, 280)
		Me._chks_5 = Put(New CheckBox(), pg, "_chks_5", "Put closing suffix on name", 580, 275, 280)
		'
		'Page 1 Custom Fields
		'
		pg = Me.SSTab1.TabPages(1)
		Me.cboCFCustMeterLink = Put(New ComboBox(), pg, "cboCFCustMeterLink", "", 220, 10, 240)
		Me._cboCFCustMeterID_0 = Put(New ComboBox(), pg, "_cboCFCustMeterID_0", "", 220, 40, 240)
		Me._cboCFCustPrevious_0 = Put(New ComboBox(), pg, "_cboCFCustPrevious_0", "", 220, 70, 240)
		Me.cboCFCustSewerRate = Put(New ComboBox(), pg, "cboCFCustSewerRate", "", 220, 100, 240)
		Me.cboCFCustSpecialQty = Put(New ComboBox(), pg, "cboCFCustSpecialQty", "", 220, 130, 240)
		Me.cboCFItemPrecision = Put(New ComboBox(), pg, "cboCFItemPrecision", "", 220, 160, 240)
		Me.cboCFItemUnits = Put(New ComboBox(), pg, "cboCFItemUnits", "", 220, 190, 240)
		Cap(pg, "Meter link field|Meter IDs field|Previous readings field|Sewer rate field|Special quantity field|Item precision field|Item units field", 10, 13, 30)
		Me.fraCustID = Put(New GroupBox(), pg, "fraCustID", "Customer identifier", 10, 230, 450, False)
		Me.fraCustID.Height = 75
		Me.optCustIDisAccntNo = Put(New RadioButton(), fraCustID, "optCustIDisAccntNo", "Account number", 10, 20, 300)
		Me.optCustIDisAccntNo.Checked = True
		Me.optCustIDisCF = Put(New RadioButton(), fraCustID, "optCustIDisCF", "Meter IDs custom field", 10, 45, 300)
		'
		'Page 2 Meter
		'
		pg = Me.SSTab1.TabPages(2)
		Me.cboCustomerTypeMeter = Put(New ComboBox(), pg, "cboCustomerTypeMeter", "", 220, 10, 240)
		Me.cboMeterProfile = Put(New ComboBox(), pg, "cboMeterProfile", "", 220, 40, 240)
		Me.cboMeterCompany = Put(New ComboBox(), pg, "cboMeterCompany", "", 220, 70, 240)
		Me.cboAccntNoCloseSuffixPattern = Put(New ComboBox(), pg, "cboAccntNoCloseSuffixPattern", "00", 220, 100, 100)
		Me.cboAccntNoCloseSuffixPattern.Items.AddRange(New Object() {"0", "00", "000"})
		Me.cboAccntNoCloseSuffixDelimiter = Put(New ComboBox(), pg, "cboAccntNoCloseSuffixDelimiter", "-", 220, 130, 100)
		Me.cboAccntNoCloseSuffixDelimiter.Items.AddRange(New Object() {"-", "()", "<>", "|", "~"})
		Cap(pg, "Meter customer type|Meter profile type|Meter company type|Closed account suffix|Suffix delimiter", 10, 13, 30)
		'
		'Page 3 Multipliers
		'
		pg = Me.SSTab1.TabPages(3)
		Me.cboUsageUnits = Put(New ComboBox(), pg, "cboUsageUnits", "1", 220, 10, 100)
		Me.cboUsageUnits.Items.AddRange(New Object() {"1", "10", "100", "1000"})
		Me.cboRoundTechnique = Put(New ComboBox(), pg, "cboRoundTechnique", "None", 220, 40, 100)
		Me.cboRoundTechnique.Items.AddRange(New Object() {"None", "Up", "Down"})
		Me.txtDecPlaces = Put(New TextBox(), pg, "txtDecPlaces", "4", 220, 70, 60)
		Me.txtQtyDecimals = Put(New TextBox(), pg, "txtQtyDecimals", "", 220, 100, 60)
		Me._txtErrPCB4Warning_0 = Put(New TextBox(), pg, "_txtErrPCB4Warning_0", "", 220, 130, 60)
		Cap(pg, "Usage units|Rounding|Decimal places|Quantity decimals|Warn above usage %", 10, 13, 30)
		Me.chkSkipBlankQtyLines = Put(New CheckBox(), pg, "chkSkipBlankQtyLines", "Skip lines with blank quantity", 10, 160, 300)
		Me.fraPrecision = Put(New GroupBox(), pg, "fraPrecision", "Precision", 10, 190, 300, False)
		Me.fraPrecision.Height = 150
		Me.optPrecisionNone = Put(New RadioButton(), fraPrecision, "optPrecisionNone", "None", 10, 20, 280)
		Me.optPrecisionNone.Checked = True
		Me.optPrecisionQty1000 = Put(New RadioButton(), fraPrecision, "optPrecisionQty1000", "Quantity / 1000", 10, 45, 280)
		Me.optPrecisionRate1000 = Put(New RadioButton(), fraPrecision, "optPrecisionRate1000", "Rate / 1000", 10, 70, 280)
		Me.optPrecision1000 = Put(New RadioButton(), fraPrecision, "optPrecision1000", "Per 1000", 10, 95, 280)
		Me.optPrecisionUseCF = Put(New RadioButton(), fraPrecision, "optPrecisionUseCF", "Item precision custom field", 10, 120, 280)
		'
		'Page 4 Input/Output
		'
		pg = Me.SSTab1.TabPages(4)
		Me.txtTierFFn = Put(New TextBox(), pg, "txtTierFFn", "", 220, 10, 400)
		Me.txtTierSheet = Put(New TextBox(), pg, "txtTierSheet", "1", 220, 40, 100)
		Me.cboItemSubTotal = Put(New ComboBox(), pg, "cboItemSubTotal", "", 220, 70, 240)
		Cap(pg, "Rate (tier) table file|Rate table sheet|Subtotal item", 10, 13, 30)
		Me._chkWriteTxnFile_0 = Put(New CheckBox(), pg, "_chkWriteTxnFile_0", "Write transaction log", 10, 100, 300)
		Me._chkWriteTxnFile_1 = Put(New CheckBox(), pg, "_chkWriteTxnFile_1", "Write mail-merge file", 10, 125, 300)
		Me._chkInvokeCustomStatements_0 = Put(New CheckBox(), pg, "_chkInvokeCustomStatements_0", "External customer statements", 10, 150, 300)
		Me._chkInvokeCustomStatements_1 = Put(New CheckBox(), pg, "_chkInvokeCustomStatements_1", "Open Word mail merge", 10, 175, 300)
		Me.fraStopOn = Put(New GroupBox(), pg, "fraStopOn", "Stop on", 10, 205, 300, False)
		Me.fraStopOn.Height = 125
		Me.optStopOnAll = Put(New RadioButton(), fraStopOn, "optStopOnAll", "All messages", 10, 20, 280)
		Me.optStopOnInfo = Put(New RadioButton(), fraStopOn, "optStopOnInfo", "Information", 10, 45, 280)
		Me.optStopOnWarning = Put(New RadioButton(), fraStopOn, "optStopOnWarning", "Warnings", 10, 70, 280)
		Me.optStopOnError = Put(New RadioButton(), fraStopOn, "optStopOnError", "Errors", 10, 95, 280)
		Me.optStopOnError.Checked = True
		'
		'Page 5 Control (sewer rates)
		'
		pg = Me.SSTab1.TabPages(5)
		Me.txtSewerFee = Put(New TextBox(), pg, "txtSewerFee", "", 220, 10, 100)
		Me.txtSewerUsageFee = Put(New TextBox(), pg, "txtSewerUsageFee", "", 220, 40, 100)
		Me.txtSewerMissingFee = Put(New TextBox(), pg, "txtSewerMissingFee", "", 220, 70, 100)
		Me.txtSewerMissingUsageFee = Put(New TextBox(), pg, "txtSewerMissingUsageFee", "", 220, 100, 100)
		Me.txtSewerItemKeyWord = Put(New TextBox(), pg, "txtSewerItemKeyWord", "Sewer", 220, 130, 100)
		Me.txtBaseItemKeyWord = Put(New TextBox(), pg, "txtBaseItemKeyWord", "Base", 220, 160, 100)
		Me.txtSewerStartMonthInd = Put(New TextBox(), pg, "txtSewerStartMonthInd", "", 220, 190, 100)
		Me.nudSewerRateMonths = Put(New NumericUpDown(), pg, "nudSewerRateMonths", "", 220, 220, 60)
		Me.nudSewerRateMonths.Maximum = 12
		Me.nudSewerRateMonths.Value = 3
		Me.nudSewerRateMonthStart = Put(New NumericUpDown(), pg, "nudSewerRateMonthStart", "", 220, 250, 60)
		Me.nudSewerRateMonthStart.Minimum = 1
		Me.nudSewerRateMonthStart.Maximum = 12
		Cap(pg, "Sewer fee|Sewer usage fee|Missing reading fee|Missing usage fee|Sewer item keyword|Base item keyword|Start month indicator|Rate months|Rate month start", 10, 13, 30)
		'
		'Pages 6-14: billing scenario (customer type) 0-8 (6 = TabSettingsEn, a literal: this runs inside module initialisation)
		'
		For i = 0 To 8
			AddBSControls(Me.SSTab1.TabPages(i + 6), i)
		Next
		'
		'Page 17 Internal
		'
		pg = Me.SSTab1.TabPages(17)
		Me.filFind = Put(New Microsoft.VisualBasic.Compatibility.VB6.FileListBox(), pg, "filFind", "", 10, 10, 200, False)
		Me.filFind.Visible = False
		'
		'frmMain
		'
		Me.AutoScaleMode = AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(900, 600)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.lblMsg)
		Me.Controls.Add(Me.MainMenu1)
		Me.MainMenuStrip = Me.MainMenu1
		Me.Name = "frmMain"
		Me.Text = "MeterBillingMgr"
		Me.StartPosition = FormStartPosition.CenterScreen
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub

	''' <summary>
	''' One billing scenario (customer type) page: type, A/R account, template, class, two service
	''' rows and UsageItemsMax usage rows, every control named "_name_ct" so the lists and the
	''' Controls.Find look-ups of the modules reach it by its scenario index.
	''' </summary>
	Private Sub AddBSControls(ByVal pPage As TabPage, ByVal pCT As Short)
		Dim y As Integer
		Dim n As Short
		Dim cbo As ComboBox
		Put(New ComboBox(), pPage, "_cboCustType_" & pCT, "", 120, 10, 200)
		Put(New ComboBox(), pPage, "_cboAccntAR_" & pCT, "", 120, 40, 200)
		Put(New ComboBox(), pPage, "_cboTemplate_" & pCT, "", 440, 10, 200)
		Put(New ComboBox(), pPage, "_cboClassTrns_" & pCT, "", 440, 40, 200)
		Cap(pPage, "Customer type|A/R account", 10, 13, 30)
		Cap(pPage, "Template|Class", 340, 13, 30)
		Cap(pPage, "Item|Price|Class|Min flat|Min reading|Rounding", 10, 75, 0)
		y = 95
		For n = 1 To 2
			Put(New ComboBox(), pPage, "_cboItemForService" & n & "_" & pCT, "", 10, y, 220)
			Put(New TextBox(), pPage, "_txtItemForService" & n & "Price_" & pCT, "", 240, y, 70)
			Put(New ComboBox(), pPage, "_cboClassForService" & n & "_" & pCT, "", 320, y, 150)
			Put(New CheckBox(), pPage, "_chkItemMinFlatS" & n & "_" & pCT, "", 480, y, 30).Checked = True
			y += 28
		Next
		For n = 1 To UsageItemsMax
			Put(New ComboBox(), pPage, "_cboItemForUsage" & n & "ID_" & pCT, "", 10, y, 220)
			Put(New TextBox(), pPage, "_txtItemForUsage" & n & "Price_" & pCT, "", 240, y, 70)
			Put(New ComboBox(), pPage, "_cboClassForUsage" & n & "_" & pCT, "", 320, y, 150)
			Put(New CheckBox(), pPage, "_chkItemMinFlat" & n & "_" & pCT, "", 480, y, 30)
			Put(New TextBox(), pPage, "_txtMinReading" & n & "_" & pCT, "", 520, y, 70)
			cbo = Put(New ComboBox(), pPage, "_cboUsageRounding" & n & "_" & pCT, "", 600, y, 90)
			cbo.Items.AddRange(New Object() {"", "Ceiling", "Floor"})
			y += 28
		Next
	End Sub

	''' <summary>Adds pCtl to pParent at (pX, pY), named pName; Tag (the ini keyword) = its name, the base name for "_name_n", unless not pTag.</summary>
	Private Function Put(Of T As Control)(ByVal pCtl As T, ByVal pParent As Control, ByVal pName As String, ByVal pText As String, ByVal pX As Integer, ByVal pY As Integer, ByVal pW As Integer, Optional ByVal pTag As Boolean = True) As T
		pCtl.Name = pName
		pCtl.Text = pText
		pCtl.Location = New System.Drawing.Point(pX, pY)
		pCtl.Width = pW
		If pTag Then pCtl.Tag = If(pName.StartsWith("_"), Split(pName, "_")(1), pName)
		If TypeOf pCtl Is Label Then CType(pCtl, Control).Height = 20
		pParent.Controls.Add(pCtl)
		Return pCtl
	End Function

	''' <summary>Caption labels, one per "|" part, pStep apart downwards; pStep = 0 puts them in the item-row columns.</summary>
	Private Sub Cap(ByVal pParent As Control, ByVal pTexts As String, ByVal pX As Integer, ByVal pY As Integer, ByVal pStep As Integer)
		Dim lbl As Label
		Dim colX() As Integer = {10, 240, 320, 470, 520, 600}
		Dim n As Integer = 0
		For Each s As String In Split(pTexts, "|")
			lbl = New Label()
			lbl.Text = s
			lbl.AutoSize = True
			lbl.Location = New System.Drawing.Point(If(pStep = 0, colX(n), pX), pY)
			pParent.Controls.Add(lbl)
			pY += pStep
			n += 1
		Next
	End Sub

	''' <summary>A menu item under pParent (top level when Nothing); pTip carries edition/testing markers.</summary>
	Private Function Mnu(ByVal pParent As ToolStripMenuItem, ByVal pName As String, ByVal pText As String, ByVal pTip As String) As ToolStripMenuItem
		Dim itm As New ToolStripMenuItem(pText)
		itm.Name = pName
		itm.ToolTipText = pTip
		If pParent Is Nothing Then
			Me.MainMenu1.Items.Add(itm)
		Else
			pParent.DropDownItems.Add(itm)
		End If
		Return itm
	End Function
#End Region
End Class
