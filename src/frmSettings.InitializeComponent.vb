Partial Friend Class frmSettings
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettings))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.chkMoreTypes = New System.Windows.Forms.CheckBox()
		Me.chkDontCheckUpdates = New System.Windows.Forms.CheckBox()
		Me.frmCustomFldReporting = New System.Windows.Forms.GroupBox()
		Me.chkCustomFldReportWithMeters = New System.Windows.Forms.CheckBox()
		Me._optCustomFldReport_3 = New System.Windows.Forms.RadioButton()
		Me._optCustomFldReport_2 = New System.Windows.Forms.RadioButton()
		Me._optCustomFldReport_1 = New System.Windows.Forms.RadioButton()
		Me._optCustomFldReport_0 = New System.Windows.Forms.RadioButton()
		Me.chkCustIDisFirstNoInName = New System.Windows.Forms.CheckBox()
		Me.chkSurpressNameLengthErr = New System.Windows.Forms.CheckBox()
		Me.chkBillingCombined = New System.Windows.Forms.CheckBox()
		Me.chkOnlyReadTiersTableAtStartup = New System.Windows.Forms.CheckBox()
		Me.chkBypassCustomerQuery = New System.Windows.Forms.CheckBox()
		Me.chkBypassItemQuery = New System.Windows.Forms.CheckBox()
		Me._fraBase_1 = New System.Windows.Forms.GroupBox()
		Me.txtFormatReadings = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtFormatDate = New System.Windows.Forms.TextBox()
		Me.txtFormatQty = New System.Windows.Forms.TextBox()
		Me.txtFormatPrice = New System.Windows.Forms.TextBox()
		Me.fraWordingTieredPricing = New System.Windows.Forms.GroupBox()
		Me._txtWordTiered_9 = New System.Windows.Forms.TextBox()
		Me._txtWordingTieredOrder_9 = New System.Windows.Forms.TextBox()
		Me._lblWordingTiered_9 = New System.Windows.Forms.Label()
		Me.chkTierIsItem = New System.Windows.Forms.CheckBox()
		Me.chkTierQtyIsNOTInclusive = New System.Windows.Forms.CheckBox()
		Me.chkTierDontDeductAllowe = New System.Windows.Forms.CheckBox()
		Me.fraTierFormat = New System.Windows.Forms.GroupBox()
		Me.optTierFormulaIncremental = New System.Windows.Forms.RadioButton()
		Me.optTierFormulaHighest = New System.Windows.Forms.RadioButton()
		Me.chkTierQtyActual = New System.Windows.Forms.CheckBox()
		Me.chkTierRoundPrice = New System.Windows.Forms.CheckBox()
		Me.chkWordingTierPutItemInFront = New System.Windows.Forms.CheckBox()
		Me._txtWordTiered_8 = New System.Windows.Forms.TextBox()
		Me._txtWordingTieredOrder_8 = New System.Windows.Forms.TextBox()
		Me.cboTieredSep = New System.Windows.Forms.ComboBox()
		Me._txtWordingTieredOrder_7 = New System.Windows.Forms.TextBox()
		Me._txtWordingTieredOrder_6 = New System.Windows.Forms.TextBox()
		Me._txtWordingTieredOrder_5 = New System.Windows.Forms.TextBox()
		Me._txtWordingTieredOrder_4 = New System.Windows.Forms.TextBox()
		Me._txtWordingTieredOrder_3 = New System.Windows.Forms.TextBox()
		Me._txtWordingTieredOrder_2 = New System.Windows.Forms.TextBox()
		Me._txtWordingTieredOrder_1 = New System.Windows.Forms.TextBox()
		Me._txtWordingTieredOrder_0 = New System.Windows.Forms.TextBox()
		Me._txtWordTiered_7 = New System.Windows.Forms.TextBox()
		Me._txtWordTiered_6 = New System.Windows.Forms.TextBox()
		Me._txtWordTiered_5 = New System.Windows.Forms.TextBox()
		Me._txtWordTiered_4 = New System.Windows.Forms.TextBox()
		Me._txtWordTiered_3 = New System.Windows.Forms.TextBox()
		Me._txtWordTiered_2 = New System.Windows.Forms.TextBox()
		Me._txtWordTiered_1 = New System.Windows.Forms.TextBox()
		Me._txtWordTiered_0 = New System.Windows.Forms.TextBox()
		Me._lblWordingTiered_8 = New System.Windows.Forms.Label()
		Me._lbl_6 = New System.Windows.Forms.Label()
		Me.lblWordingTieredSep = New System.Windows.Forms.Label()
		Me._lblWordingTiered_7 = New System.Windows.Forms.Label()
		Me._lblWordingTiered_6 = New System.Windows.Forms.Label()
		Me._lblWordingTiered_5 = New System.Windows.Forms.Label()
		Me._lblWordingTiered_4 = New System.Windows.Forms.Label()
		Me._lblWordingTiered_3 = New System.Windows.Forms.Label()
		Me._lblWordingTiered_2 = New System.Windows.Forms.Label()
		Me._lblWordingTiered_1 = New System.Windows.Forms.Label()
		Me._lblWordingTiered_0 = New System.Windows.Forms.Label()
		Me.txtWordEqualSign = New System.Windows.Forms.TextBox()
		Me.txtWordMinusSign = New System.Windows.Forms.TextBox()
		Me.chkPutInLessEq = New System.Windows.Forms.CheckBox()
		Me.txtAmtFormat = New System.Windows.Forms.TextBox()
		Me.txtWordSalesTax = New System.Windows.Forms.TextBox()
		Me.txtWordCredit = New System.Windows.Forms.TextBox()
		Me._lbl_7 = New System.Windows.Forms.Label()
		Me._Label1_4 = New System.Windows.Forms.Label()
		Me._Label1_3 = New System.Windows.Forms.Label()
		Me._lbl_4 = New System.Windows.Forms.Label()
		Me._lbl_3 = New System.Windows.Forms.Label()
		Me._Label1_2 = New System.Windows.Forms.Label()
		Me._Label1_1 = New System.Windows.Forms.Label()
		Me._Label1_0 = New System.Windows.Forms.Label()
		Me.optViewLogExcel = New System.Windows.Forms.RadioButton()
		Me.optViewLogDefault = New System.Windows.Forms.RadioButton()
		Me.optViewLogWithin = New System.Windows.Forms.RadioButton()
		Me.chkPutQtyInService = New System.Windows.Forms.CheckBox()
		Me.chkCurrentReadingDoesntHaveDate = New System.Windows.Forms.CheckBox()
		Me.chkCombineReadings = New System.Windows.Forms.CheckBox()
		Me._cboSort_0 = New System.Windows.Forms.ComboBox()
		Me.filFind = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
		Me.cmdSaveSettings = New System.Windows.Forms.Button()
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.cmdQuit = New System.Windows.Forms.Button()
		Me.SSTab1 = New System.Windows.Forms.TabControl()
		Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
		Me._fraBase_0 = New System.Windows.Forms.GroupBox()
		Me.Frame1 = New System.Windows.Forms.GroupBox()
		Me.txtDeleteDaysCustFldRpt = New System.Windows.Forms.TextBox()
		Me.txtDeleteDaysArchive = New System.Windows.Forms.TextBox()
		Me.txtDeleteDaysDebugErr = New System.Windows.Forms.TextBox()
		Me.txtDeleteDaysWord = New System.Windows.Forms.TextBox()
		Me.Label53 = New System.Windows.Forms.Label()
		Me.txtMeterNoOfDigitsDefault = New System.Windows.Forms.TextBox()
		Me.txtDaysWordDontAsk = New System.Windows.Forms.TextBox()
		Me.chkMeterPrefixNotInFile = New System.Windows.Forms.CheckBox()
		Me.txtMeterPrefixDefault = New System.Windows.Forms.TextBox()
		Me.txtPriceDecPlaces = New System.Windows.Forms.TextBox()
		Me.txtPricesCols = New System.Windows.Forms.TextBox()
		Me.Frame9 = New System.Windows.Forms.GroupBox()
		Me.txtIterationMax = New System.Windows.Forms.TextBox()
		Me._Frame2_4 = New System.Windows.Forms.GroupBox()
		Me._optItemQuery_2 = New System.Windows.Forms.RadioButton()
		Me._optItemQuery_1 = New System.Windows.Forms.RadioButton()
		Me._optItemQuery_0 = New System.Windows.Forms.RadioButton()
		Me._lbl_57 = New System.Windows.Forms.Label()
		Me._lbl_5 = New System.Windows.Forms.Label()
		Me._Label2_1 = New System.Windows.Forms.Label()
		Me._lbl_2 = New System.Windows.Forms.Label()
		Me._lbl_1 = New System.Windows.Forms.Label()
		Me._lbl_0 = New System.Windows.Forms.Label()
		Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
		Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
		Me._fraBase_2 = New System.Windows.Forms.GroupBox()
		Me.chkDontDoSpecial = New System.Windows.Forms.CheckBox()
		Me.lblThisWorkStationsIPNoPrev = New System.Windows.Forms.Label()
		Me.labThisWorkStationsIPNoPrev = New System.Windows.Forms.Label()
		Me.lblThisWorkStationsIPNo = New System.Windows.Forms.Label()
		Me.labThisWorkStationsIPNo = New System.Windows.Forms.Label()
		Me.chkLastIpChangeNotify = New System.Windows.Forms.CheckBox()
		Me._Frame5_5 = New System.Windows.Forms.GroupBox()
		Me.optViewLogNotePad = New System.Windows.Forms.RadioButton()
		Me.chkOpenUnattended = New System.Windows.Forms.CheckBox()
		Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage()
		Me._fraBase_3 = New System.Windows.Forms.GroupBox()
		Me.txtDebugErrMaxRetrySec = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.txtDebugErrMaxRetryPer = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.lblCopyright = New System.Windows.Forms.Label()
		Me.lblMsg = New System.Windows.Forms.Label()
		Me.frmCustomFldReporting.SuspendLayout()
		Me._fraBase_1.SuspendLayout()
		Me.fraWordingTieredPricing.SuspendLayout()
		Me.fraTierFormat.SuspendLayout()
		Me.SSTab1.SuspendLayout()
		Me._SSTab1_TabPage0.SuspendLayout()
		Me._fraBase_0.SuspendLayout()
		Me.Frame1.SuspendLayout()
		Me.Frame9.SuspendLayout()
		Me._Frame2_4.SuspendLayout()
		Me._SSTab1_TabPage1.SuspendLayout()
		Me._SSTab1_TabPage2.SuspendLayout()
		Me._fraBase_2.SuspendLayout()
		Me._Frame5_5.SuspendLayout()
		Me._SSTab1_TabPage3.SuspendLayout()
		Me._fraBase_3.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkMoreTypes
		'
		Me.chkMoreTypes.AutoSize = True
		Me.chkMoreTypes.BackColor = System.Drawing.SystemColors.Control
		Me.chkMoreTypes.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMoreTypes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMoreTypes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMoreTypes.Location = New System.Drawing.Point(351, 320)
		Me.chkMoreTypes.Name = "chkMoreTypes"
		Me.chkMoreTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMoreTypes.Size = New System.Drawing.Size(143, 18)
		Me.chkMoreTypes.TabIndex = 100
		Me.chkMoreTypes.Tag = "chkMoreTypes"
		Me.chkMoreTypes.Text = "Need more than 6 Types"
		Me.ToolTip1.SetToolTip(Me.chkMoreTypes, "Uses more than 6 types of billing scenarios (Diamond Edition or Better)")
		Me.chkMoreTypes.UseVisualStyleBackColor = False
		'
		'chkDontCheckUpdates
		'
		Me.chkDontCheckUpdates.BackColor = System.Drawing.SystemColors.Control
		Me.chkDontCheckUpdates.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDontCheckUpdates.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDontCheckUpdates.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDontCheckUpdates.Location = New System.Drawing.Point(351, 296)
		Me.chkDontCheckUpdates.Name = "chkDontCheckUpdates"
		Me.chkDontCheckUpdates.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDontCheckUpdates.Size = New System.Drawing.Size(193, 17)
		Me.chkDontCheckUpdates.TabIndex = 56
		Me.chkDontCheckUpdates.Tag = "chkDontCheckUpdates"
		Me.chkDontCheckUpdates.Text = "Don't Check for Updates at startup"
		Me.ToolTip1.SetToolTip(Me.chkDontCheckUpdates, "Do not check for updates upon startup - needs internet access")
		Me.chkDontCheckUpdates.UseVisualStyleBackColor = False
		'
		'frmCustomFldReporting
		'
		Me.frmCustomFldReporting.BackColor = System.Drawing.SystemColors.Control
		Me.frmCustomFldReporting.Controls.Add(Me.chkCustomFldReportWithMeters)
		Me.frmCustomFldReporting.Controls.Add(Me._optCustomFldReport_3)
		Me.frmCustomFldReporting.Controls.Add(Me._optCustomFldReport_2)
		Me.frmCustomFldReporting.Controls.Add(Me._optCustomFldReport_1)
		Me.frmCustomFldReporting.Controls.Add(Me._optCustomFldReport_0)
		Me.frmCustomFldReporting.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.frmCustomFldReporting.ForeColor = System.Drawing.SystemColors.ControlText
		Me.frmCustomFldReporting.Location = New System.Drawing.Point(8, 240)
		Me.frmCustomFldReporting.Name = "frmCustomFldReporting"
		Me.frmCustomFldReporting.Padding = New System.Windows.Forms.Padding(0)
		Me.frmCustomFldReporting.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.frmCustomFldReporting.Size = New System.Drawing.Size(337, 81)
		Me.frmCustomFldReporting.TabIndex = 49
		Me.frmCustomFldReporting.TabStop = False
		Me.frmCustomFldReporting.Text = "Custom Field Reporting"
		Me.ToolTip1.SetToolTip(Me.frmCustomFldReporting, "When should a Custom Field report of meter links and previous readings be created")
		'
		'chkCustomFldReportWithMeters
		'
		Me.chkCustomFldReportWithMeters.BackColor = System.Drawing.SystemColors.Control
		Me.chkCustomFldReportWithMeters.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCustomFldReportWithMeters.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCustomFldReportWithMeters.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCustomFldReportWithMeters.Location = New System.Drawing.Point(8, 56)
		Me.chkCustomFldReportWithMeters.Name = "chkCustomFldReportWithMeters"
		Me.chkCustomFldReportWithMeters.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCustomFldReportWithMeters.Size = New System.Drawing.Size(121, 17)
		Me.chkCustomFldReportWithMeters.TabIndex = 54
		Me.chkCustomFldReportWithMeters.Tag = "chkCustomFldReportWithMeters"
		Me.chkCustomFldReportWithMeters.Text = "Include Meters"
		Me.ToolTip1.SetToolTip(Me.chkCustomFldReportWithMeters, "If not checked METERs will NOT be included")
		Me.chkCustomFldReportWithMeters.UseVisualStyleBackColor = False
		'
		'_optCustomFldReport_3
		'
		Me._optCustomFldReport_3.BackColor = System.Drawing.SystemColors.Control
		Me._optCustomFldReport_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCustomFldReport_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCustomFldReport_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCustomFldReport_3.Location = New System.Drawing.Point(176, 32)
		Me._optCustomFldReport_3.Name = "_optCustomFldReport_3"
		Me._optCustomFldReport_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCustomFldReport_3.Size = New System.Drawing.Size(81, 17)
		Me._optCustomFldReport_3.TabIndex = 53
		Me._optCustomFldReport_3.TabStop = True
		Me._optCustomFldReport_3.Tag = "optCustomFldReport"
		Me._optCustomFldReport_3.Text = "None"
		Me.ToolTip1.SetToolTip(Me._optCustomFldReport_3, "Do not automatically produce a Custom Fld Report")
		Me._optCustomFldReport_3.UseVisualStyleBackColor = False
		'
		'_optCustomFldReport_2
		'
		Me._optCustomFldReport_2.BackColor = System.Drawing.SystemColors.Control
		Me._optCustomFldReport_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCustomFldReport_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCustomFldReport_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCustomFldReport_2.Location = New System.Drawing.Point(176, 16)
		Me._optCustomFldReport_2.Name = "_optCustomFldReport_2"
		Me._optCustomFldReport_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCustomFldReport_2.Size = New System.Drawing.Size(145, 17)
		Me._optCustomFldReport_2.TabIndex = 52
		Me._optCustomFldReport_2.TabStop = True
		Me._optCustomFldReport_2.Tag = "optCustomFldReport"
		Me._optCustomFldReport_2.Text = "Closedown only"
		Me.ToolTip1.SetToolTip(Me._optCustomFldReport_2, "Produce Report upon closedown only")
		Me._optCustomFldReport_2.UseVisualStyleBackColor = False
		'
		'_optCustomFldReport_1
		'
		Me._optCustomFldReport_1.BackColor = System.Drawing.SystemColors.Control
		Me._optCustomFldReport_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCustomFldReport_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCustomFldReport_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCustomFldReport_1.Location = New System.Drawing.Point(8, 32)
		Me._optCustomFldReport_1.Name = "_optCustomFldReport_1"
		Me._optCustomFldReport_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCustomFldReport_1.Size = New System.Drawing.Size(145, 17)
		Me._optCustomFldReport_1.TabIndex = 51
		Me._optCustomFldReport_1.TabStop = True
		Me._optCustomFldReport_1.Tag = "optCustomFldReport"
		Me._optCustomFldReport_1.Text = "Startup only"
		Me.ToolTip1.SetToolTip(Me._optCustomFldReport_1, "Produce Report upon startup only")
		Me._optCustomFldReport_1.UseVisualStyleBackColor = False
		'
		'_optCustomFldReport_0
		'
		Me._optCustomFldReport_0.BackColor = System.Drawing.SystemColors.Control
		Me._optCustomFldReport_0.Checked = True
		Me._optCustomFldReport_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCustomFldReport_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCustomFldReport_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCustomFldReport_0.Location = New System.Drawing.Point(8, 16)
		Me._optCustomFldReport_0.Name = "_optCustomFldReport_0"
		Me._optCustomFldReport_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCustomFldReport_0.Size = New System.Drawing.Size(145, 17)
		Me._optCustomFldReport_0.TabIndex = 50
		Me._optCustomFldReport_0.TabStop = True
		Me._optCustomFldReport_0.Tag = "optCustomFldReport"
		Me._optCustomFldReport_0.Text = "Startup and Closedown"
		Me.ToolTip1.SetToolTip(Me._optCustomFldReport_0, "Produce Report upon startup and closedown")
		Me._optCustomFldReport_0.UseVisualStyleBackColor = False
		'
		'chkCustIDisFirstNoInName
		'
		Me.chkCustIDisFirstNoInName.BackColor = System.Drawing.SystemColors.Control
		Me.chkCustIDisFirstNoInName.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCustIDisFirstNoInName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCustIDisFirstNoInName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCustIDisFirstNoInName.Location = New System.Drawing.Point(351, 160)
		Me.chkCustIDisFirstNoInName.Name = "chkCustIDisFirstNoInName"
		Me.chkCustIDisFirstNoInName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCustIDisFirstNoInName.Size = New System.Drawing.Size(257, 17)
		Me.chkCustIDisFirstNoInName.TabIndex = 43
		Me.chkCustIDisFirstNoInName.Tag = "chkCustIDisFirstNoInName"
		Me.chkCustIDisFirstNoInName.Text = "Customer ID is first numerics in name"
		Me.ToolTip1.SetToolTip(Me.chkCustIDisFirstNoInName, "Suppress Name Lenth Error Msg")
		Me.chkCustIDisFirstNoInName.UseVisualStyleBackColor = False
		'
		'chkSurpressNameLengthErr
		'
		Me.chkSurpressNameLengthErr.BackColor = System.Drawing.SystemColors.Control
		Me.chkSurpressNameLengthErr.Checked = True
		Me.chkSurpressNameLengthErr.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSurpressNameLengthErr.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSurpressNameLengthErr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSurpressNameLengthErr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSurpressNameLengthErr.Location = New System.Drawing.Point(351, 192)
		Me.chkSurpressNameLengthErr.Name = "chkSurpressNameLengthErr"
		Me.chkSurpressNameLengthErr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSurpressNameLengthErr.Size = New System.Drawing.Size(257, 17)
		Me.chkSurpressNameLengthErr.TabIndex = 39
		Me.chkSurpressNameLengthErr.Tag = "chkSurpressNameLengthErr"
		Me.chkSurpressNameLengthErr.Text = "Suppress Name Lenth Error Msg"
		Me.ToolTip1.SetToolTip(Me.chkSurpressNameLengthErr, "Suppress Name Lenth Error Msg")
		Me.chkSurpressNameLengthErr.UseVisualStyleBackColor = False
		'
		'chkBillingCombined
		'
		Me.chkBillingCombined.BackColor = System.Drawing.SystemColors.Control
		Me.chkBillingCombined.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBillingCombined.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBillingCombined.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBillingCombined.Location = New System.Drawing.Point(351, 216)
		Me.chkBillingCombined.Name = "chkBillingCombined"
		Me.chkBillingCombined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBillingCombined.Size = New System.Drawing.Size(257, 17)
		Me.chkBillingCombined.TabIndex = 25
		Me.chkBillingCombined.Tag = "chkBillingCombined"
		Me.chkBillingCombined.Text = "Combine Job Billing and use as 2nd Reading"
		Me.ToolTip1.SetToolTip(Me.chkBillingCombined, "Jobs are combined to 1 Invoice for the Parent. Reading rows must be consequtive (P" & _
				"re Edition or Better)")
		Me.chkBillingCombined.UseVisualStyleBackColor = False
		'
		'chkOnlyReadTiersTableAtStartup
		'
		Me.chkOnlyReadTiersTableAtStartup.BackColor = System.Drawing.SystemColors.Control
		Me.chkOnlyReadTiersTableAtStartup.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOnlyReadTiersTableAtStartup.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOnlyReadTiersTableAtStartup.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOnlyReadTiersTableAtStartup.Location = New System.Drawing.Point(152, 57)
		Me.chkOnlyReadTiersTableAtStartup.Name = "chkOnlyReadTiersTableAtStartup"
		Me.chkOnlyReadTiersTableAtStartup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOnlyReadTiersTableAtStartup.Size = New System.Drawing.Size(177, 17)
		Me.chkOnlyReadTiersTableAtStartup.TabIndex = 40
		Me.chkOnlyReadTiersTableAtStartup.Tag = "chkOnlyReadTiersTableAtStartup"
		Me.chkOnlyReadTiersTableAtStartup.Text = "Only Read Tiers Table At Startup"
		Me.ToolTip1.SetToolTip(Me.chkOnlyReadTiersTableAtStartup, "If not checked then the Tiers Table is loaded every time you do a load initial, Ed" & _
				"it or normal run. (For Testing Only)")
		Me.chkOnlyReadTiersTableAtStartup.UseVisualStyleBackColor = False
		'
		'chkBypassCustomerQuery
		'
		Me.chkBypassCustomerQuery.AutoSize = True
		Me.chkBypassCustomerQuery.BackColor = System.Drawing.SystemColors.Control
		Me.chkBypassCustomerQuery.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBypassCustomerQuery.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBypassCustomerQuery.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBypassCustomerQuery.Location = New System.Drawing.Point(8, 16)
		Me.chkBypassCustomerQuery.Name = "chkBypassCustomerQuery"
		Me.chkBypassCustomerQuery.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBypassCustomerQuery.Size = New System.Drawing.Size(171, 18)
		Me.chkBypassCustomerQuery.TabIndex = 10
		Me.chkBypassCustomerQuery.Tag = "chkBypassCustomerQuery"
		Me.chkBypassCustomerQuery.Text = "Bypass Initial Customer Query"
		Me.ToolTip1.SetToolTip(Me.chkBypassCustomerQuery, "This will bypass the initial customer query")
		Me.chkBypassCustomerQuery.UseVisualStyleBackColor = False
		'
		'chkBypassItemQuery
		'
		Me.chkBypassItemQuery.AutoSize = True
		Me.chkBypassItemQuery.BackColor = System.Drawing.SystemColors.Control
		Me.chkBypassItemQuery.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBypassItemQuery.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBypassItemQuery.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBypassItemQuery.Location = New System.Drawing.Point(8, 48)
		Me.chkBypassItemQuery.Name = "chkBypassItemQuery"
		Me.chkBypassItemQuery.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBypassItemQuery.Size = New System.Drawing.Size(144, 18)
		Me.chkBypassItemQuery.TabIndex = 9
		Me.chkBypassItemQuery.Tag = "chkBypassItemQuery"
		Me.chkBypassItemQuery.Text = "Bypass Initial Item Query"
		Me.ToolTip1.SetToolTip(Me.chkBypassItemQuery, "This will bypass the initial Itemr query - Cannot be used with Matching by Sub-it" & _
				"em")
		Me.chkBypassItemQuery.UseVisualStyleBackColor = False
		'
		'_fraBase_1
		'
		Me._fraBase_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_1.Controls.Add(Me.txtFormatReadings)
		Me._fraBase_1.Controls.Add(Me.Label3)
		Me._fraBase_1.Controls.Add(Me.txtFormatDate)
		Me._fraBase_1.Controls.Add(Me.txtFormatQty)
		Me._fraBase_1.Controls.Add(Me.txtFormatPrice)
		Me._fraBase_1.Controls.Add(Me.fraWordingTieredPricing)
		Me._fraBase_1.Controls.Add(Me.txtWordEqualSign)
		Me._fraBase_1.Controls.Add(Me.txtWordMinusSign)
		Me._fraBase_1.Controls.Add(Me.chkPutInLessEq)
		Me._fraBase_1.Controls.Add(Me.txtAmtFormat)
		Me._fraBase_1.Controls.Add(Me.txtWordSalesTax)
		Me._fraBase_1.Controls.Add(Me.txtWordCredit)
		Me._fraBase_1.Controls.Add(Me._lbl_7)
		Me._fraBase_1.Controls.Add(Me._Label1_4)
		Me._fraBase_1.Controls.Add(Me._Label1_3)
		Me._fraBase_1.Controls.Add(Me._lbl_4)
		Me._fraBase_1.Controls.Add(Me._lbl_3)
		Me._fraBase_1.Controls.Add(Me._Label1_2)
		Me._fraBase_1.Controls.Add(Me._Label1_1)
		Me._fraBase_1.Controls.Add(Me._Label1_0)
		Me._fraBase_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_1.Location = New System.Drawing.Point(3, 10)
		Me._fraBase_1.Name = "_fraBase_1"
		Me._fraBase_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_1.Size = New System.Drawing.Size(705, 361)
		Me._fraBase_1.TabIndex = 2
		Me._fraBase_1.TabStop = False
		Me._fraBase_1.Text = "Enter the words to be used trailing spaces can be specified with the '~' characte" & _
	"r"
		Me.ToolTip1.SetToolTip(Me._fraBase_1, "Enter the words to be used trailing spaces can be specified with the '~' characte" & _
				"r")
		'
		'txtFormatReadings
		'
		Me.txtFormatReadings.AcceptsReturn = True
		Me.txtFormatReadings.BackColor = System.Drawing.SystemColors.Window
		Me.txtFormatReadings.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFormatReadings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFormatReadings.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFormatReadings.Location = New System.Drawing.Point(107, 320)
		Me.txtFormatReadings.MaxLength = 0
		Me.txtFormatReadings.Name = "txtFormatReadings"
		Me.txtFormatReadings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFormatReadings.Size = New System.Drawing.Size(105, 20)
		Me.txtFormatReadings.TabIndex = 114
		Me.txtFormatReadings.Tag = "txtFormatReadings"
		Me.ToolTip1.SetToolTip(Me.txtFormatReadings, "Readings format for PostCard Billing")
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 320)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(88, 28)
		Me.Label3.TabIndex = 115
		Me.Label3.Text = "Readings Format" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for Post Cards"
		Me.ToolTip1.SetToolTip(Me.Label3, "Readings Format - Optional for Post Card Billing (Gold Edition or Better)")
		'
		'txtFormatDate
		'
		Me.txtFormatDate.AcceptsReturn = True
		Me.txtFormatDate.BackColor = System.Drawing.SystemColors.Window
		Me.txtFormatDate.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFormatDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFormatDate.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFormatDate.Location = New System.Drawing.Point(107, 283)
		Me.txtFormatDate.MaxLength = 0
		Me.txtFormatDate.Name = "txtFormatDate"
		Me.txtFormatDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFormatDate.Size = New System.Drawing.Size(105, 20)
		Me.txtFormatDate.TabIndex = 112
		Me.txtFormatDate.Tag = "txtFormatDate"
		Me.txtFormatDate.Text = "MM/dd/yy"
		Me.ToolTip1.SetToolTip(Me.txtFormatDate, "(For Testing Only)  Problems with formatting out with yyyy")
		'
		'txtFormatQty
		'
		Me.txtFormatQty.AcceptsReturn = True
		Me.txtFormatQty.BackColor = System.Drawing.SystemColors.Window
		Me.txtFormatQty.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFormatQty.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFormatQty.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFormatQty.Location = New System.Drawing.Point(107, 259)
		Me.txtFormatQty.MaxLength = 0
		Me.txtFormatQty.Name = "txtFormatQty"
		Me.txtFormatQty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFormatQty.Size = New System.Drawing.Size(105, 20)
		Me.txtFormatQty.TabIndex = 108
		Me.txtFormatQty.Tag = "txtFormatQty"
		Me.txtFormatQty.Text = "#,###,##0"
		'
		'txtFormatPrice
		'
		Me.txtFormatPrice.AcceptsReturn = True
		Me.txtFormatPrice.BackColor = System.Drawing.SystemColors.Window
		Me.txtFormatPrice.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFormatPrice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFormatPrice.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFormatPrice.Location = New System.Drawing.Point(107, 243)
		Me.txtFormatPrice.MaxLength = 0
		Me.txtFormatPrice.Name = "txtFormatPrice"
		Me.txtFormatPrice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFormatPrice.Size = New System.Drawing.Size(105, 20)
		Me.txtFormatPrice.TabIndex = 106
		Me.txtFormatPrice.Tag = "txtFormatPrice"
		Me.txtFormatPrice.Text = "$#,###,##0.00"
		'
		'fraWordingTieredPricing
		'
		Me.fraWordingTieredPricing.BackColor = System.Drawing.SystemColors.Control
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordTiered_9)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordingTieredOrder_9)
		Me.fraWordingTieredPricing.Controls.Add(Me._lblWordingTiered_9)
		Me.fraWordingTieredPricing.Controls.Add(Me.chkTierIsItem)
		Me.fraWordingTieredPricing.Controls.Add(Me.chkTierQtyIsNOTInclusive)
		Me.fraWordingTieredPricing.Controls.Add(Me.chkTierDontDeductAllowe)
		Me.fraWordingTieredPricing.Controls.Add(Me.fraTierFormat)
		Me.fraWordingTieredPricing.Controls.Add(Me.chkTierQtyActual)
		Me.fraWordingTieredPricing.Controls.Add(Me.chkTierRoundPrice)
		Me.fraWordingTieredPricing.Controls.Add(Me.chkWordingTierPutItemInFront)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordTiered_8)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordingTieredOrder_8)
		Me.fraWordingTieredPricing.Controls.Add(Me.cboTieredSep)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordingTieredOrder_7)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordingTieredOrder_6)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordingTieredOrder_5)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordingTieredOrder_4)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordingTieredOrder_3)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordingTieredOrder_2)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordingTieredOrder_1)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordingTieredOrder_0)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordTiered_7)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordTiered_6)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordTiered_5)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordTiered_4)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordTiered_3)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordTiered_2)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordTiered_1)
		Me.fraWordingTieredPricing.Controls.Add(Me._txtWordTiered_0)
		Me.fraWordingTieredPricing.Controls.Add(Me._lblWordingTiered_8)
		Me.fraWordingTieredPricing.Controls.Add(Me._lbl_6)
		Me.fraWordingTieredPricing.Controls.Add(Me.lblWordingTieredSep)
		Me.fraWordingTieredPricing.Controls.Add(Me._lblWordingTiered_7)
		Me.fraWordingTieredPricing.Controls.Add(Me._lblWordingTiered_6)
		Me.fraWordingTieredPricing.Controls.Add(Me._lblWordingTiered_5)
		Me.fraWordingTieredPricing.Controls.Add(Me._lblWordingTiered_4)
		Me.fraWordingTieredPricing.Controls.Add(Me._lblWordingTiered_3)
		Me.fraWordingTieredPricing.Controls.Add(Me._lblWordingTiered_2)
		Me.fraWordingTieredPricing.Controls.Add(Me._lblWordingTiered_1)
		Me.fraWordingTieredPricing.Controls.Add(Me._lblWordingTiered_0)
		Me.fraWordingTieredPricing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraWordingTieredPricing.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraWordingTieredPricing.Location = New System.Drawing.Point(224, 24)
		Me.fraWordingTieredPricing.Name = "fraWordingTieredPricing"
		Me.fraWordingTieredPricing.Padding = New System.Windows.Forms.Padding(0)
		Me.fraWordingTieredPricing.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraWordingTieredPricing.Size = New System.Drawing.Size(478, 324)
		Me.fraWordingTieredPricing.TabIndex = 59
		Me.fraWordingTieredPricing.TabStop = False
		Me.fraWordingTieredPricing.Text = "Tiered Pricing                                                        Order"
		'
		'_txtWordTiered_9
		'
		Me._txtWordTiered_9.AcceptsReturn = True
		Me._txtWordTiered_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordTiered_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordTiered_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordTiered_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordTiered_9.Location = New System.Drawing.Point(104, 163)
		Me._txtWordTiered_9.MaxLength = 0
		Me._txtWordTiered_9.Name = "_txtWordTiered_9"
		Me._txtWordTiered_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordTiered_9.Size = New System.Drawing.Size(105, 20)
		Me._txtWordTiered_9.TabIndex = 105
		Me._txtWordTiered_9.Tag = "txtWordTiered"
		Me._txtWordTiered_9.Text = "Qty Less Allowed"
		'
		'_txtWordingTieredOrder_9
		'
		Me._txtWordingTieredOrder_9.AcceptsReturn = True
		Me._txtWordingTieredOrder_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordingTieredOrder_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordingTieredOrder_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordingTieredOrder_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordingTieredOrder_9.Location = New System.Drawing.Point(240, 163)
		Me._txtWordingTieredOrder_9.MaxLength = 0
		Me._txtWordingTieredOrder_9.Name = "_txtWordingTieredOrder_9"
		Me._txtWordingTieredOrder_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordingTieredOrder_9.Size = New System.Drawing.Size(41, 20)
		Me._txtWordingTieredOrder_9.TabIndex = 104
		Me._txtWordingTieredOrder_9.Tag = "txtWordingTieredOrder"
		Me.ToolTip1.SetToolTip(Me._txtWordingTieredOrder_9, "Order 0-100.  Lowest first")
		'
		'_lblWordingTiered_9
		'
		Me._lblWordingTiered_9.BackColor = System.Drawing.SystemColors.Control
		Me._lblWordingTiered_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWordingTiered_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWordingTiered_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWordingTiered_9.Location = New System.Drawing.Point(16, 163)
		Me._lblWordingTiered_9.Name = "_lblWordingTiered_9"
		Me._lblWordingTiered_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWordingTiered_9.Size = New System.Drawing.Size(81, 17)
		Me._lblWordingTiered_9.TabIndex = 106
		Me._lblWordingTiered_9.Text = "Qty Less Allowed"
		'
		'chkTierIsItem
		'
		Me.chkTierIsItem.AutoSize = True
		Me.chkTierIsItem.BackColor = System.Drawing.SystemColors.Control
		Me.chkTierIsItem.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTierIsItem.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTierIsItem.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTierIsItem.Location = New System.Drawing.Point(304, 98)
		Me.chkTierIsItem.Name = "chkTierIsItem"
		Me.chkTierIsItem.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTierIsItem.Size = New System.Drawing.Size(131, 18)
		Me.chkTierIsItem.TabIndex = 100
		Me.chkTierIsItem.Tag = "chkTierIsItem"
		Me.chkTierIsItem.Text = "Each Tier is a QB Item"
		Me.ToolTip1.SetToolTip(Me.chkTierIsItem, "Each Tier is a QB Item.  Name = Usage Item + tier number .  Water.01 (For Testing" & _
				" Only)")
		Me.chkTierIsItem.UseVisualStyleBackColor = False
		'
		'chkTierQtyIsNOTInclusive
		'
		Me.chkTierQtyIsNOTInclusive.AutoSize = True
		Me.chkTierQtyIsNOTInclusive.BackColor = System.Drawing.SystemColors.Control
		Me.chkTierQtyIsNOTInclusive.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTierQtyIsNOTInclusive.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTierQtyIsNOTInclusive.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTierQtyIsNOTInclusive.Location = New System.Drawing.Point(304, 131)
		Me.chkTierQtyIsNOTInclusive.Name = "chkTierQtyIsNOTInclusive"
		Me.chkTierQtyIsNOTInclusive.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTierQtyIsNOTInclusive.Size = New System.Drawing.Size(111, 32)
		Me.chkTierQtyIsNOTInclusive.TabIndex = 99
		Me.chkTierQtyIsNOTInclusive.Tag = "chkTierQtyIsNOTInclusive"
		Me.chkTierQtyIsNOTInclusive.Text = "Usage does NOT " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "including this"
		Me.ToolTip1.SetToolTip(Me.chkTierQtyIsNOTInclusive, "Tier Qty is not inclusive")
		Me.chkTierQtyIsNOTInclusive.UseVisualStyleBackColor = False
		'
		'chkTierDontDeductAllowe
		'
		Me.chkTierDontDeductAllowe.AutoSize = True
		Me.chkTierDontDeductAllowe.BackColor = System.Drawing.SystemColors.Control
		Me.chkTierDontDeductAllowe.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTierDontDeductAllowe.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTierDontDeductAllowe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTierDontDeductAllowe.Location = New System.Drawing.Point(304, 245)
		Me.chkTierDontDeductAllowe.Name = "chkTierDontDeductAllowe"
		Me.chkTierDontDeductAllowe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTierDontDeductAllowe.Size = New System.Drawing.Size(90, 32)
		Me.chkTierDontDeductAllowe.TabIndex = 98
		Me.chkTierDontDeductAllowe.Tag = "chkTierDontDeductAllowed"
		Me.chkTierDontDeductAllowe.Text = "Don't Deduct " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Allowed Qty"
		Me.ToolTip1.SetToolTip(Me.chkTierDontDeductAllowe, "Don't deduct allowed amount from tiers")
		Me.chkTierDontDeductAllowe.UseVisualStyleBackColor = False
		'
		'fraTierFormat
		'
		Me.fraTierFormat.BackColor = System.Drawing.SystemColors.Control
		Me.fraTierFormat.Controls.Add(Me.optTierFormulaIncremental)
		Me.fraTierFormat.Controls.Add(Me.optTierFormulaHighest)
		Me.fraTierFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraTierFormat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraTierFormat.Location = New System.Drawing.Point(304, 16)
		Me.fraTierFormat.Name = "fraTierFormat"
		Me.fraTierFormat.Padding = New System.Windows.Forms.Padding(0)
		Me.fraTierFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraTierFormat.Size = New System.Drawing.Size(129, 73)
		Me.fraTierFormat.TabIndex = 95
		Me.fraTierFormat.TabStop = False
		Me.fraTierFormat.Text = "Tier Formula"
		'
		'optTierFormulaIncremental
		'
		Me.optTierFormulaIncremental.AutoSize = True
		Me.optTierFormulaIncremental.BackColor = System.Drawing.SystemColors.Control
		Me.optTierFormulaIncremental.Checked = True
		Me.optTierFormulaIncremental.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTierFormulaIncremental.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTierFormulaIncremental.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTierFormulaIncremental.Location = New System.Drawing.Point(8, 16)
		Me.optTierFormulaIncremental.Name = "optTierFormulaIncremental"
		Me.optTierFormulaIncremental.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTierFormulaIncremental.Size = New System.Drawing.Size(74, 18)
		Me.optTierFormulaIncremental.TabIndex = 97
		Me.optTierFormulaIncremental.TabStop = True
		Me.optTierFormulaIncremental.Tag = "optTierFormulaIncremental"
		Me.optTierFormulaIncremental.Text = "Inremental"
		Me.ToolTip1.SetToolTip(Me.optTierFormulaIncremental, "Uses just the highest Tier")
		Me.optTierFormulaIncremental.UseVisualStyleBackColor = False
		'
		'optTierFormulaHighest
		'
		Me.optTierFormulaHighest.AutoSize = True
		Me.optTierFormulaHighest.BackColor = System.Drawing.SystemColors.Control
		Me.optTierFormulaHighest.Cursor = System.Windows.Forms.Cursors.Default
		Me.optTierFormulaHighest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optTierFormulaHighest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optTierFormulaHighest.Location = New System.Drawing.Point(8, 32)
		Me.optTierFormulaHighest.Name = "optTierFormulaHighest"
		Me.optTierFormulaHighest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optTierFormulaHighest.Size = New System.Drawing.Size(82, 18)
		Me.optTierFormulaHighest.TabIndex = 96
		Me.optTierFormulaHighest.TabStop = True
		Me.optTierFormulaHighest.Tag = "Uses just the highest Tier"
		Me.optTierFormulaHighest.Text = "Highest Tier"
		Me.ToolTip1.SetToolTip(Me.optTierFormulaHighest, "optTierFormulaHighest")
		Me.optTierFormulaHighest.UseVisualStyleBackColor = False
		'
		'chkTierQtyActual
		'
		Me.chkTierQtyActual.AutoSize = True
		Me.chkTierQtyActual.BackColor = System.Drawing.SystemColors.Control
		Me.chkTierQtyActual.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTierQtyActual.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTierQtyActual.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTierQtyActual.Location = New System.Drawing.Point(304, 277)
		Me.chkTierQtyActual.Name = "chkTierQtyActual"
		Me.chkTierQtyActual.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTierQtyActual.Size = New System.Drawing.Size(108, 18)
		Me.chkTierQtyActual.TabIndex = 94
		Me.chkTierQtyActual.Tag = "chkTierQtyActual"
		Me.chkTierQtyActual.Text = "Show Actual Qty"
		Me.ToolTip1.SetToolTip(Me.chkTierQtyActual, "Show actual usage in Qty not usage less allowed in base")
		Me.chkTierQtyActual.UseVisualStyleBackColor = False
		'
		'chkTierRoundPrice
		'
		Me.chkTierRoundPrice.AutoSize = True
		Me.chkTierRoundPrice.BackColor = System.Drawing.SystemColors.Control
		Me.chkTierRoundPrice.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTierRoundPrice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTierRoundPrice.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTierRoundPrice.Location = New System.Drawing.Point(304, 293)
		Me.chkTierRoundPrice.Name = "chkTierRoundPrice"
		Me.chkTierRoundPrice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTierRoundPrice.Size = New System.Drawing.Size(84, 18)
		Me.chkTierRoundPrice.TabIndex = 93
		Me.chkTierRoundPrice.Tag = "chkTierRoundPrice"
		Me.chkTierRoundPrice.Text = "Round Price"
		Me.ToolTip1.SetToolTip(Me.chkTierRoundPrice, "Round price using the Amount / Qty")
		Me.chkTierRoundPrice.UseVisualStyleBackColor = False
		'
		'chkWordingTierPutItemInFront
		'
		Me.chkWordingTierPutItemInFront.AutoSize = True
		Me.chkWordingTierPutItemInFront.BackColor = System.Drawing.SystemColors.Control
		Me.chkWordingTierPutItemInFront.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkWordingTierPutItemInFront.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkWordingTierPutItemInFront.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkWordingTierPutItemInFront.Location = New System.Drawing.Point(24, 259)
		Me.chkWordingTierPutItemInFront.Name = "chkWordingTierPutItemInFront"
		Me.chkWordingTierPutItemInFront.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkWordingTierPutItemInFront.Size = New System.Drawing.Size(130, 18)
		Me.chkWordingTierPutItemInFront.TabIndex = 92
		Me.chkWordingTierPutItemInFront.Tag = "chkWordingTierPutItemInFront"
		Me.chkWordingTierPutItemInFront.Text = "Put Item Desc In Front"
		Me.chkWordingTierPutItemInFront.UseVisualStyleBackColor = False
		'
		'_txtWordTiered_8
		'
		Me._txtWordTiered_8.AcceptsReturn = True
		Me._txtWordTiered_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordTiered_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordTiered_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordTiered_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordTiered_8.Location = New System.Drawing.Point(104, 144)
		Me._txtWordTiered_8.MaxLength = 0
		Me._txtWordTiered_8.Name = "_txtWordTiered_8"
		Me._txtWordTiered_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordTiered_8.Size = New System.Drawing.Size(105, 20)
		Me._txtWordTiered_8.TabIndex = 88
		Me._txtWordTiered_8.Tag = "txtWordTiered"
		Me._txtWordTiered_8.Text = "This Qty="
		'
		'_txtWordingTieredOrder_8
		'
		Me._txtWordingTieredOrder_8.AcceptsReturn = True
		Me._txtWordingTieredOrder_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordingTieredOrder_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordingTieredOrder_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordingTieredOrder_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordingTieredOrder_8.Location = New System.Drawing.Point(240, 144)
		Me._txtWordingTieredOrder_8.MaxLength = 0
		Me._txtWordingTieredOrder_8.Name = "_txtWordingTieredOrder_8"
		Me._txtWordingTieredOrder_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordingTieredOrder_8.Size = New System.Drawing.Size(41, 20)
		Me._txtWordingTieredOrder_8.TabIndex = 87
		Me._txtWordingTieredOrder_8.Tag = "txtWordingTieredOrder"
		Me.ToolTip1.SetToolTip(Me._txtWordingTieredOrder_8, "Order 0-100.  Lowest first")
		'
		'cboTieredSep
		'
		Me.cboTieredSep.BackColor = System.Drawing.SystemColors.Window
		Me.cboTieredSep.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTieredSep.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboTieredSep.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTieredSep.Items.AddRange(New Object() {"~ (Space)", "NL (New Line)", "TAB "})
		Me.cboTieredSep.Location = New System.Drawing.Point(144, 283)
		Me.cboTieredSep.Name = "cboTieredSep"
		Me.cboTieredSep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTieredSep.Size = New System.Drawing.Size(89, 29)
		Me.cboTieredSep.TabIndex = 85
		Me.cboTieredSep.Tag = "cboTieredSep"
		Me.cboTieredSep.Text = "~"
		Me.ToolTip1.SetToolTip(Me.cboTieredSep, "This will separate each field. ~ is a space, NL is a New Line")
		'
		'_txtWordingTieredOrder_7
		'
		Me._txtWordingTieredOrder_7.AcceptsReturn = True
		Me._txtWordingTieredOrder_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordingTieredOrder_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordingTieredOrder_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordingTieredOrder_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordingTieredOrder_7.Location = New System.Drawing.Point(240, 128)
		Me._txtWordingTieredOrder_7.MaxLength = 0
		Me._txtWordingTieredOrder_7.Name = "_txtWordingTieredOrder_7"
		Me._txtWordingTieredOrder_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordingTieredOrder_7.Size = New System.Drawing.Size(41, 20)
		Me._txtWordingTieredOrder_7.TabIndex = 83
		Me._txtWordingTieredOrder_7.Tag = "txtWordingTieredOrder"
		Me.ToolTip1.SetToolTip(Me._txtWordingTieredOrder_7, "Order 0-100.  Lowest first")
		'
		'_txtWordingTieredOrder_6
		'
		Me._txtWordingTieredOrder_6.AcceptsReturn = True
		Me._txtWordingTieredOrder_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordingTieredOrder_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordingTieredOrder_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordingTieredOrder_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordingTieredOrder_6.Location = New System.Drawing.Point(240, 112)
		Me._txtWordingTieredOrder_6.MaxLength = 0
		Me._txtWordingTieredOrder_6.Name = "_txtWordingTieredOrder_6"
		Me._txtWordingTieredOrder_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordingTieredOrder_6.Size = New System.Drawing.Size(41, 20)
		Me._txtWordingTieredOrder_6.TabIndex = 82
		Me._txtWordingTieredOrder_6.Tag = "txtWordingTieredOrder"
		Me.ToolTip1.SetToolTip(Me._txtWordingTieredOrder_6, "Order 0-100.  Lowest first")
		'
		'_txtWordingTieredOrder_5
		'
		Me._txtWordingTieredOrder_5.AcceptsReturn = True
		Me._txtWordingTieredOrder_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordingTieredOrder_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordingTieredOrder_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordingTieredOrder_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordingTieredOrder_5.Location = New System.Drawing.Point(240, 96)
		Me._txtWordingTieredOrder_5.MaxLength = 0
		Me._txtWordingTieredOrder_5.Name = "_txtWordingTieredOrder_5"
		Me._txtWordingTieredOrder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordingTieredOrder_5.Size = New System.Drawing.Size(41, 20)
		Me._txtWordingTieredOrder_5.TabIndex = 81
		Me._txtWordingTieredOrder_5.Tag = "txtWordingTieredOrder"
		Me.ToolTip1.SetToolTip(Me._txtWordingTieredOrder_5, "Order 0-100.  Lowest first")
		'
		'_txtWordingTieredOrder_4
		'
		Me._txtWordingTieredOrder_4.AcceptsReturn = True
		Me._txtWordingTieredOrder_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordingTieredOrder_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordingTieredOrder_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordingTieredOrder_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordingTieredOrder_4.Location = New System.Drawing.Point(240, 80)
		Me._txtWordingTieredOrder_4.MaxLength = 0
		Me._txtWordingTieredOrder_4.Name = "_txtWordingTieredOrder_4"
		Me._txtWordingTieredOrder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordingTieredOrder_4.Size = New System.Drawing.Size(41, 20)
		Me._txtWordingTieredOrder_4.TabIndex = 80
		Me._txtWordingTieredOrder_4.Tag = "txtWordingTieredOrder"
		Me.ToolTip1.SetToolTip(Me._txtWordingTieredOrder_4, "Order 0-100.  Lowest first")
		'
		'_txtWordingTieredOrder_3
		'
		Me._txtWordingTieredOrder_3.AcceptsReturn = True
		Me._txtWordingTieredOrder_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordingTieredOrder_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordingTieredOrder_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordingTieredOrder_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordingTieredOrder_3.Location = New System.Drawing.Point(240, 64)
		Me._txtWordingTieredOrder_3.MaxLength = 0
		Me._txtWordingTieredOrder_3.Name = "_txtWordingTieredOrder_3"
		Me._txtWordingTieredOrder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordingTieredOrder_3.Size = New System.Drawing.Size(41, 20)
		Me._txtWordingTieredOrder_3.TabIndex = 79
		Me._txtWordingTieredOrder_3.Tag = "txtWordingTieredOrder"
		Me.ToolTip1.SetToolTip(Me._txtWordingTieredOrder_3, "Order 0-100.  Lowest first")
		'
		'_txtWordingTieredOrder_2
		'
		Me._txtWordingTieredOrder_2.AcceptsReturn = True
		Me._txtWordingTieredOrder_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordingTieredOrder_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordingTieredOrder_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordingTieredOrder_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordingTieredOrder_2.Location = New System.Drawing.Point(240, 48)
		Me._txtWordingTieredOrder_2.MaxLength = 0
		Me._txtWordingTieredOrder_2.Name = "_txtWordingTieredOrder_2"
		Me._txtWordingTieredOrder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordingTieredOrder_2.Size = New System.Drawing.Size(41, 20)
		Me._txtWordingTieredOrder_2.TabIndex = 78
		Me._txtWordingTieredOrder_2.Tag = "txtWordingTieredOrder"
		Me.ToolTip1.SetToolTip(Me._txtWordingTieredOrder_2, "Order 0-100.  Lowest first")
		'
		'_txtWordingTieredOrder_1
		'
		Me._txtWordingTieredOrder_1.AcceptsReturn = True
		Me._txtWordingTieredOrder_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordingTieredOrder_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordingTieredOrder_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordingTieredOrder_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordingTieredOrder_1.Location = New System.Drawing.Point(240, 32)
		Me._txtWordingTieredOrder_1.MaxLength = 0
		Me._txtWordingTieredOrder_1.Name = "_txtWordingTieredOrder_1"
		Me._txtWordingTieredOrder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordingTieredOrder_1.Size = New System.Drawing.Size(41, 20)
		Me._txtWordingTieredOrder_1.TabIndex = 77
		Me._txtWordingTieredOrder_1.Tag = "txtWordingTieredOrder"
		Me.ToolTip1.SetToolTip(Me._txtWordingTieredOrder_1, "Order 0-100.  Lowest first")
		'
		'_txtWordingTieredOrder_0
		'
		Me._txtWordingTieredOrder_0.AcceptsReturn = True
		Me._txtWordingTieredOrder_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordingTieredOrder_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordingTieredOrder_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordingTieredOrder_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordingTieredOrder_0.Location = New System.Drawing.Point(240, 16)
		Me._txtWordingTieredOrder_0.MaxLength = 0
		Me._txtWordingTieredOrder_0.Name = "_txtWordingTieredOrder_0"
		Me._txtWordingTieredOrder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordingTieredOrder_0.Size = New System.Drawing.Size(41, 20)
		Me._txtWordingTieredOrder_0.TabIndex = 76
		Me._txtWordingTieredOrder_0.Tag = "txtWordingTieredOrder"
		Me.ToolTip1.SetToolTip(Me._txtWordingTieredOrder_0, "Order 0-100.  Lowest first")
		'
		'_txtWordTiered_7
		'
		Me._txtWordTiered_7.AcceptsReturn = True
		Me._txtWordTiered_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordTiered_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordTiered_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordTiered_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordTiered_7.Location = New System.Drawing.Point(104, 128)
		Me._txtWordTiered_7.MaxLength = 0
		Me._txtWordTiered_7.Name = "_txtWordTiered_7"
		Me._txtWordTiered_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordTiered_7.Size = New System.Drawing.Size(105, 20)
		Me._txtWordTiered_7.TabIndex = 74
		Me._txtWordTiered_7.Tag = "txtWordTiered"
		Me._txtWordTiered_7.Text = "Usage="
		'
		'_txtWordTiered_6
		'
		Me._txtWordTiered_6.AcceptsReturn = True
		Me._txtWordTiered_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordTiered_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordTiered_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordTiered_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordTiered_6.Location = New System.Drawing.Point(104, 112)
		Me._txtWordTiered_6.MaxLength = 0
		Me._txtWordTiered_6.Name = "_txtWordTiered_6"
		Me._txtWordTiered_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordTiered_6.Size = New System.Drawing.Size(105, 20)
		Me._txtWordTiered_6.TabIndex = 72
		Me._txtWordTiered_6.Tag = "txtWordTiered"
		Me._txtWordTiered_6.Text = "Rate="
		'
		'_txtWordTiered_5
		'
		Me._txtWordTiered_5.AcceptsReturn = True
		Me._txtWordTiered_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordTiered_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordTiered_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordTiered_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordTiered_5.Location = New System.Drawing.Point(104, 96)
		Me._txtWordTiered_5.MaxLength = 0
		Me._txtWordTiered_5.Name = "_txtWordTiered_5"
		Me._txtWordTiered_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordTiered_5.Size = New System.Drawing.Size(105, 20)
		Me._txtWordTiered_5.TabIndex = 70
		Me._txtWordTiered_5.Tag = "txtWordTiered"
		Me._txtWordTiered_5.Text = "Less Tier="
		'
		'_txtWordTiered_4
		'
		Me._txtWordTiered_4.AcceptsReturn = True
		Me._txtWordTiered_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordTiered_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordTiered_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordTiered_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordTiered_4.Location = New System.Drawing.Point(104, 80)
		Me._txtWordTiered_4.MaxLength = 0
		Me._txtWordTiered_4.Name = "_txtWordTiered_4"
		Me._txtWordTiered_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordTiered_4.Size = New System.Drawing.Size(105, 20)
		Me._txtWordTiered_4.TabIndex = 68
		Me._txtWordTiered_4.Tag = "txtWordTiered"
		Me._txtWordTiered_4.Text = "Base Uage="
		'
		'_txtWordTiered_3
		'
		Me._txtWordTiered_3.AcceptsReturn = True
		Me._txtWordTiered_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordTiered_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordTiered_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordTiered_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordTiered_3.Location = New System.Drawing.Point(104, 64)
		Me._txtWordTiered_3.MaxLength = 0
		Me._txtWordTiered_3.Name = "_txtWordTiered_3"
		Me._txtWordTiered_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordTiered_3.Size = New System.Drawing.Size(105, 20)
		Me._txtWordTiered_3.TabIndex = 66
		Me._txtWordTiered_3.Tag = "txtWordTiered"
		Me._txtWordTiered_3.Text = "This Amt="
		'
		'_txtWordTiered_2
		'
		Me._txtWordTiered_2.AcceptsReturn = True
		Me._txtWordTiered_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordTiered_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordTiered_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordTiered_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordTiered_2.Location = New System.Drawing.Point(104, 48)
		Me._txtWordTiered_2.MaxLength = 0
		Me._txtWordTiered_2.Name = "_txtWordTiered_2"
		Me._txtWordTiered_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordTiered_2.Size = New System.Drawing.Size(105, 20)
		Me._txtWordTiered_2.TabIndex = 64
		Me._txtWordTiered_2.Tag = "txtWordTiered"
		Me._txtWordTiered_2.Text = "Amt="
		'
		'_txtWordTiered_1
		'
		Me._txtWordTiered_1.AcceptsReturn = True
		Me._txtWordTiered_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordTiered_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordTiered_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordTiered_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordTiered_1.Location = New System.Drawing.Point(104, 32)
		Me._txtWordTiered_1.MaxLength = 0
		Me._txtWordTiered_1.Name = "_txtWordTiered_1"
		Me._txtWordTiered_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordTiered_1.Size = New System.Drawing.Size(105, 20)
		Me._txtWordTiered_1.TabIndex = 62
		Me._txtWordTiered_1.Tag = "txtWordTiered"
		Me._txtWordTiered_1.Text = "Qty="
		'
		'_txtWordTiered_0
		'
		Me._txtWordTiered_0.AcceptsReturn = True
		Me._txtWordTiered_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtWordTiered_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtWordTiered_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtWordTiered_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtWordTiered_0.Location = New System.Drawing.Point(104, 16)
		Me._txtWordTiered_0.MaxLength = 0
		Me._txtWordTiered_0.Name = "_txtWordTiered_0"
		Me._txtWordTiered_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtWordTiered_0.Size = New System.Drawing.Size(105, 20)
		Me._txtWordTiered_0.TabIndex = 60
		Me._txtWordTiered_0.Tag = "txtWordTiered"
		Me._txtWordTiered_0.Text = "Prev Amt="
		'
		'_lblWordingTiered_8
		'
		Me._lblWordingTiered_8.BackColor = System.Drawing.SystemColors.Control
		Me._lblWordingTiered_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWordingTiered_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWordingTiered_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWordingTiered_8.Location = New System.Drawing.Point(16, 144)
		Me._lblWordingTiered_8.Name = "_lblWordingTiered_8"
		Me._lblWordingTiered_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWordingTiered_8.Size = New System.Drawing.Size(81, 17)
		Me._lblWordingTiered_8.TabIndex = 89
		Me._lblWordingTiered_8.Text = "This Qty"
		'
		'_lbl_6
		'
		Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_6.Location = New System.Drawing.Point(16, 211)
		Me._lbl_6.Name = "_lbl_6"
		Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_6.Size = New System.Drawing.Size(289, 41)
		Me._lbl_6.TabIndex = 86
		Me._lbl_6.Text = "Enter the text as you require it.  A~ can be used for a space. If the order is bl" & _
	"ank or negative it will NOT appear.  Otherwise the lowest appear first."
		'
		'lblWordingTieredSep
		'
		Me.lblWordingTieredSep.BackColor = System.Drawing.SystemColors.Control
		Me.lblWordingTieredSep.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWordingTieredSep.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWordingTieredSep.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWordingTieredSep.Location = New System.Drawing.Point(24, 291)
		Me.lblWordingTieredSep.Name = "lblWordingTieredSep"
		Me.lblWordingTieredSep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWordingTieredSep.Size = New System.Drawing.Size(81, 17)
		Me.lblWordingTieredSep.TabIndex = 84
		Me.lblWordingTieredSep.Text = "Field Separator"
		Me.ToolTip1.SetToolTip(Me.lblWordingTieredSep, "This will separate each field. ~ is a space, NL is a New Line")
		'
		'_lblWordingTiered_7
		'
		Me._lblWordingTiered_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblWordingTiered_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWordingTiered_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWordingTiered_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWordingTiered_7.Location = New System.Drawing.Point(16, 128)
		Me._lblWordingTiered_7.Name = "_lblWordingTiered_7"
		Me._lblWordingTiered_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWordingTiered_7.Size = New System.Drawing.Size(81, 17)
		Me._lblWordingTiered_7.TabIndex = 75
		Me._lblWordingTiered_7.Text = "Usage"
		'
		'_lblWordingTiered_6
		'
		Me._lblWordingTiered_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblWordingTiered_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWordingTiered_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWordingTiered_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWordingTiered_6.Location = New System.Drawing.Point(16, 112)
		Me._lblWordingTiered_6.Name = "_lblWordingTiered_6"
		Me._lblWordingTiered_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWordingTiered_6.Size = New System.Drawing.Size(81, 17)
		Me._lblWordingTiered_6.TabIndex = 73
		Me._lblWordingTiered_6.Text = "Rate"
		'
		'_lblWordingTiered_5
		'
		Me._lblWordingTiered_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblWordingTiered_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWordingTiered_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWordingTiered_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWordingTiered_5.Location = New System.Drawing.Point(16, 96)
		Me._lblWordingTiered_5.Name = "_lblWordingTiered_5"
		Me._lblWordingTiered_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWordingTiered_5.Size = New System.Drawing.Size(81, 17)
		Me._lblWordingTiered_5.TabIndex = 71
		Me._lblWordingTiered_5.Text = "Less Tier"
		'
		'_lblWordingTiered_4
		'
		Me._lblWordingTiered_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblWordingTiered_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWordingTiered_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWordingTiered_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWordingTiered_4.Location = New System.Drawing.Point(16, 80)
		Me._lblWordingTiered_4.Name = "_lblWordingTiered_4"
		Me._lblWordingTiered_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWordingTiered_4.Size = New System.Drawing.Size(81, 17)
		Me._lblWordingTiered_4.TabIndex = 69
		Me._lblWordingTiered_4.Text = "Base Usage"
		'
		'_lblWordingTiered_3
		'
		Me._lblWordingTiered_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblWordingTiered_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWordingTiered_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWordingTiered_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWordingTiered_3.Location = New System.Drawing.Point(16, 64)
		Me._lblWordingTiered_3.Name = "_lblWordingTiered_3"
		Me._lblWordingTiered_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWordingTiered_3.Size = New System.Drawing.Size(57, 17)
		Me._lblWordingTiered_3.TabIndex = 67
		Me._lblWordingTiered_3.Text = "This Amt"
		'
		'_lblWordingTiered_2
		'
		Me._lblWordingTiered_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblWordingTiered_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWordingTiered_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWordingTiered_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWordingTiered_2.Location = New System.Drawing.Point(16, 48)
		Me._lblWordingTiered_2.Name = "_lblWordingTiered_2"
		Me._lblWordingTiered_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWordingTiered_2.Size = New System.Drawing.Size(57, 17)
		Me._lblWordingTiered_2.TabIndex = 65
		Me._lblWordingTiered_2.Text = "Amt"
		'
		'_lblWordingTiered_1
		'
		Me._lblWordingTiered_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblWordingTiered_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWordingTiered_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWordingTiered_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWordingTiered_1.Location = New System.Drawing.Point(16, 32)
		Me._lblWordingTiered_1.Name = "_lblWordingTiered_1"
		Me._lblWordingTiered_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWordingTiered_1.Size = New System.Drawing.Size(57, 17)
		Me._lblWordingTiered_1.TabIndex = 63
		Me._lblWordingTiered_1.Text = "Qty"
		'
		'_lblWordingTiered_0
		'
		Me._lblWordingTiered_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblWordingTiered_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblWordingTiered_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblWordingTiered_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblWordingTiered_0.Location = New System.Drawing.Point(16, 16)
		Me._lblWordingTiered_0.Name = "_lblWordingTiered_0"
		Me._lblWordingTiered_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblWordingTiered_0.Size = New System.Drawing.Size(57, 17)
		Me._lblWordingTiered_0.TabIndex = 61
		Me._lblWordingTiered_0.Text = "Prev Amt"
		'
		'txtWordEqualSign
		'
		Me.txtWordEqualSign.AcceptsReturn = True
		Me.txtWordEqualSign.BackColor = System.Drawing.SystemColors.Window
		Me.txtWordEqualSign.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWordEqualSign.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtWordEqualSign.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWordEqualSign.Location = New System.Drawing.Point(104, 179)
		Me.txtWordEqualSign.MaxLength = 0
		Me.txtWordEqualSign.Name = "txtWordEqualSign"
		Me.txtWordEqualSign.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWordEqualSign.Size = New System.Drawing.Size(73, 28)
		Me.txtWordEqualSign.TabIndex = 35
		Me.txtWordEqualSign.Tag = "txtWordEqualSign"
		Me.txtWordEqualSign.Text = "~=~"
		'
		'txtWordMinusSign
		'
		Me.txtWordMinusSign.AcceptsReturn = True
		Me.txtWordMinusSign.BackColor = System.Drawing.SystemColors.Window
		Me.txtWordMinusSign.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWordMinusSign.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtWordMinusSign.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWordMinusSign.Location = New System.Drawing.Point(16, 179)
		Me.txtWordMinusSign.MaxLength = 0
		Me.txtWordMinusSign.Name = "txtWordMinusSign"
		Me.txtWordMinusSign.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWordMinusSign.Size = New System.Drawing.Size(73, 28)
		Me.txtWordMinusSign.TabIndex = 33
		Me.txtWordMinusSign.Tag = "txtWordMinusSign"
		Me.txtWordMinusSign.Text = "~-~"
		'
		'chkPutInLessEq
		'
		Me.chkPutInLessEq.BackColor = System.Drawing.SystemColors.Control
		Me.chkPutInLessEq.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPutInLessEq.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPutInLessEq.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPutInLessEq.Location = New System.Drawing.Point(16, 139)
		Me.chkPutInLessEq.Name = "chkPutInLessEq"
		Me.chkPutInLessEq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPutInLessEq.Size = New System.Drawing.Size(185, 17)
		Me.chkPutInLessEq.TabIndex = 32
		Me.chkPutInLessEq.Tag = "chkPutInLessEq"
		Me.chkPutInLessEq.Text = "Put In Less Eq in Mail Merge"
		Me.chkPutInLessEq.UseVisualStyleBackColor = False
		'
		'txtAmtFormat
		'
		Me.txtAmtFormat.AcceptsReturn = True
		Me.txtAmtFormat.BackColor = System.Drawing.SystemColors.Window
		Me.txtAmtFormat.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAmtFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAmtFormat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAmtFormat.Location = New System.Drawing.Point(107, 219)
		Me.txtAmtFormat.MaxLength = 0
		Me.txtAmtFormat.Name = "txtAmtFormat"
		Me.txtAmtFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAmtFormat.Size = New System.Drawing.Size(105, 20)
		Me.txtAmtFormat.TabIndex = 30
		Me.txtAmtFormat.Tag = "txtAmtFormat"
		Me.txtAmtFormat.Text = "$#,###,##0.00"
		'
		'txtWordSalesTax
		'
		Me.txtWordSalesTax.AcceptsReturn = True
		Me.txtWordSalesTax.BackColor = System.Drawing.SystemColors.Window
		Me.txtWordSalesTax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWordSalesTax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtWordSalesTax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWordSalesTax.Location = New System.Drawing.Point(16, 96)
		Me.txtWordSalesTax.MaxLength = 0
		Me.txtWordSalesTax.Name = "txtWordSalesTax"
		Me.txtWordSalesTax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWordSalesTax.Size = New System.Drawing.Size(105, 20)
		Me.txtWordSalesTax.TabIndex = 28
		Me.txtWordSalesTax.Tag = "txtWordSalesTax"
		Me.txtWordSalesTax.Text = "Sales Tax"
		'
		'txtWordCredit
		'
		Me.txtWordCredit.AcceptsReturn = True
		Me.txtWordCredit.BackColor = System.Drawing.SystemColors.Window
		Me.txtWordCredit.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtWordCredit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtWordCredit.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtWordCredit.Location = New System.Drawing.Point(16, 40)
		Me.txtWordCredit.MaxLength = 0
		Me.txtWordCredit.Name = "txtWordCredit"
		Me.txtWordCredit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtWordCredit.Size = New System.Drawing.Size(105, 20)
		Me.txtWordCredit.TabIndex = 27
		Me.txtWordCredit.Tag = "txtWordCredit"
		Me.txtWordCredit.Text = "Credit"
		'
		'_lbl_7
		'
		Me._lbl_7.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_7.Location = New System.Drawing.Point(8, 283)
		Me._lbl_7.Name = "_lbl_7"
		Me._lbl_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_7.Size = New System.Drawing.Size(81, 17)
		Me._lbl_7.TabIndex = 113
		Me._lbl_7.Text = "Date Format "
		Me.ToolTip1.SetToolTip(Me._lbl_7, "(For Testing Only)  Problems with formatting out")
		'
		'_Label1_4
		'
		Me._Label1_4.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_4.Location = New System.Drawing.Point(8, 259)
		Me._Label1_4.Name = "_Label1_4"
		Me._Label1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_4.Size = New System.Drawing.Size(81, 17)
		Me._Label1_4.TabIndex = 109
		Me._Label1_4.Text = "Qty Format "
		'
		'_Label1_3
		'
		Me._Label1_3.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_3.Location = New System.Drawing.Point(8, 243)
		Me._Label1_3.Name = "_Label1_3"
		Me._Label1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_3.Size = New System.Drawing.Size(81, 17)
		Me._Label1_3.TabIndex = 107
		Me._Label1_3.Text = "Price Format "
		'
		'_lbl_4
		'
		Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_4.Location = New System.Drawing.Point(104, 163)
		Me._lbl_4.Name = "_lbl_4"
		Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_4.Size = New System.Drawing.Size(81, 17)
		Me._lbl_4.TabIndex = 36
		Me._lbl_4.Text = "Equal Sign"
		'
		'_lbl_3
		'
		Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_3.Location = New System.Drawing.Point(16, 163)
		Me._lbl_3.Name = "_lbl_3"
		Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_3.Size = New System.Drawing.Size(81, 17)
		Me._lbl_3.TabIndex = 34
		Me._lbl_3.Text = "Minus Sign"
		'
		'_Label1_2
		'
		Me._Label1_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_2.Location = New System.Drawing.Point(8, 219)
		Me._Label1_2.Name = "_Label1_2"
		Me._Label1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_2.Size = New System.Drawing.Size(81, 17)
		Me._Label1_2.TabIndex = 31
		Me._Label1_2.Text = "Amount Format "
		'
		'_Label1_1
		'
		Me._Label1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_1.Location = New System.Drawing.Point(16, 80)
		Me._Label1_1.Name = "_Label1_1"
		Me._Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_1.Size = New System.Drawing.Size(81, 17)
		Me._Label1_1.TabIndex = 29
		Me._Label1_1.Text = "Sales Tax"
		'
		'_Label1_0
		'
		Me._Label1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label1_0.Location = New System.Drawing.Point(16, 24)
		Me._Label1_0.Name = "_Label1_0"
		Me._Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label1_0.Size = New System.Drawing.Size(81, 17)
		Me._Label1_0.TabIndex = 26
		Me._Label1_0.Text = "Credit Balance "
		'
		'optViewLogExcel
		'
		Me.optViewLogExcel.AutoSize = True
		Me.optViewLogExcel.BackColor = System.Drawing.SystemColors.Control
		Me.optViewLogExcel.Cursor = System.Windows.Forms.Cursors.Default
		Me.optViewLogExcel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optViewLogExcel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optViewLogExcel.Location = New System.Drawing.Point(16, 32)
		Me.optViewLogExcel.Name = "optViewLogExcel"
		Me.optViewLogExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optViewLogExcel.Size = New System.Drawing.Size(51, 18)
		Me.optViewLogExcel.TabIndex = 104
		Me.optViewLogExcel.TabStop = True
		Me.optViewLogExcel.Tag = "optViewLogExcel"
		Me.optViewLogExcel.Text = "Excel"
		Me.ToolTip1.SetToolTip(Me.optViewLogExcel, "Use Excel to View Log")
		Me.optViewLogExcel.UseVisualStyleBackColor = False
		'
		'optViewLogDefault
		'
		Me.optViewLogDefault.AutoSize = True
		Me.optViewLogDefault.BackColor = System.Drawing.SystemColors.Control
		Me.optViewLogDefault.Cursor = System.Windows.Forms.Cursors.Default
		Me.optViewLogDefault.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optViewLogDefault.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optViewLogDefault.Location = New System.Drawing.Point(16, 48)
		Me.optViewLogDefault.Name = "optViewLogDefault"
		Me.optViewLogDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optViewLogDefault.Size = New System.Drawing.Size(59, 18)
		Me.optViewLogDefault.TabIndex = 103
		Me.optViewLogDefault.TabStop = True
		Me.optViewLogDefault.Tag = "optViewLogDefault"
		Me.optViewLogDefault.Text = "Default"
		Me.ToolTip1.SetToolTip(Me.optViewLogDefault, "Default to Windows View File Type Settings")
		Me.optViewLogDefault.UseVisualStyleBackColor = False
		'
		'optViewLogWithin
		'
		Me.optViewLogWithin.AutoSize = True
		Me.optViewLogWithin.BackColor = System.Drawing.SystemColors.Control
		Me.optViewLogWithin.Cursor = System.Windows.Forms.Cursors.Default
		Me.optViewLogWithin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optViewLogWithin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optViewLogWithin.Location = New System.Drawing.Point(16, 64)
		Me.optViewLogWithin.Name = "optViewLogWithin"
		Me.optViewLogWithin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optViewLogWithin.Size = New System.Drawing.Size(54, 18)
		Me.optViewLogWithin.TabIndex = 102
		Me.optViewLogWithin.TabStop = True
		Me.optViewLogWithin.Tag = "optViewLogWithin"
		Me.optViewLogWithin.Text = "Within"
		Me.ToolTip1.SetToolTip(Me.optViewLogWithin, "Within this program itself")
		Me.optViewLogWithin.UseVisualStyleBackColor = False
		'
		'chkPutQtyInService
		'
		Me.chkPutQtyInService.BackColor = System.Drawing.SystemColors.Control
		Me.chkPutQtyInService.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPutQtyInService.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPutQtyInService.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPutQtyInService.Location = New System.Drawing.Point(24, 40)
		Me.chkPutQtyInService.Name = "chkPutQtyInService"
		Me.chkPutQtyInService.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPutQtyInService.Size = New System.Drawing.Size(201, 17)
		Me.chkPutQtyInService.TabIndex = 57
		Me.chkPutQtyInService.Tag = "chkPutQtyInService"
		Me.chkPutQtyInService.Text = "Put Qty In Service"
		Me.ToolTip1.SetToolTip(Me.chkPutQtyInService, "This put the Qty (Usage) into the Service 1 record and uses the Amount")
		Me.chkPutQtyInService.UseVisualStyleBackColor = False
		'
		'chkCurrentReadingDoesntHaveDate
		'
		Me.chkCurrentReadingDoesntHaveDate.BackColor = System.Drawing.SystemColors.Control
		Me.chkCurrentReadingDoesntHaveDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCurrentReadingDoesntHaveDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCurrentReadingDoesntHaveDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCurrentReadingDoesntHaveDate.Location = New System.Drawing.Point(24, 24)
		Me.chkCurrentReadingDoesntHaveDate.Name = "chkCurrentReadingDoesntHaveDate"
		Me.chkCurrentReadingDoesntHaveDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCurrentReadingDoesntHaveDate.Size = New System.Drawing.Size(153, 33)
		Me.chkCurrentReadingDoesntHaveDate.TabIndex = 111
		Me.chkCurrentReadingDoesntHaveDate.Tag = "chkCurrentReadingDoesntHaveDate"
		Me.chkCurrentReadingDoesntHaveDate.Text = "Current Reading does NOT have Date"
		Me.ToolTip1.SetToolTip(Me.chkCurrentReadingDoesntHaveDate, "If unchecked the reading date will be put into the Current Reading Custom field")
		Me.chkCurrentReadingDoesntHaveDate.UseVisualStyleBackColor = False
		'
		'chkCombineReadings
		'
		Me.chkCombineReadings.AutoSize = True
		Me.chkCombineReadings.BackColor = System.Drawing.SystemColors.Control
		Me.chkCombineReadings.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCombineReadings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkCombineReadings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCombineReadings.Location = New System.Drawing.Point(351, 237)
		Me.chkCombineReadings.Name = "chkCombineReadings"
		Me.chkCombineReadings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkCombineReadings.Size = New System.Drawing.Size(347, 18)
		Me.chkCombineReadings.TabIndex = 856
		Me.chkCombineReadings.Tag = "chkCombineReadings"
		Me.chkCombineReadings.Text = "Combine Readings / meters onto 1 Invoice for the Master Customer"
		Me.ToolTip1.SetToolTip(Me.chkCombineReadings, "All 'jobs' (sub-customers) as to be billed on the master customer account.")
		Me.chkCombineReadings.UseVisualStyleBackColor = False
		'
		'_cboSort_0
		'
		Me._cboSort_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboSort_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboSort_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboSort_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboSort_0.Location = New System.Drawing.Point(777, 288)
		Me._cboSort_0.Name = "_cboSort_0"
		Me._cboSort_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboSort_0.Size = New System.Drawing.Size(26, 22)
		Me._cboSort_0.Sorted = True
		Me._cboSort_0.TabIndex = 91
		Me._cboSort_0.Visible = False
		'
		'filFind
		'
		Me.filFind.BackColor = System.Drawing.SystemColors.Window
		Me.filFind.Cursor = System.Windows.Forms.Cursors.Default
		Me.filFind.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.filFind.ForeColor = System.Drawing.SystemColors.WindowText
		Me.filFind.FormattingEnabled = True
		Me.filFind.Location = New System.Drawing.Point(768, 320)
		Me.filFind.Name = "filFind"
		Me.filFind.Pattern = "*.*"
		Me.filFind.Size = New System.Drawing.Size(42, 32)
		Me.filFind.TabIndex = 90
		Me.filFind.Visible = False
		'
		'cmdSaveSettings
		'
		Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSaveSettings.Location = New System.Drawing.Point(752, 216)
		Me.cmdSaveSettings.Name = "cmdSaveSettings"
		Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSaveSettings.Size = New System.Drawing.Size(87, 49)
		Me.cmdSaveSettings.TabIndex = 15
		Me.cmdSaveSettings.Text = "Save Settings"
		Me.cmdSaveSettings.UseVisualStyleBackColor = False
		'
		'cmdClose
		'
		Me.cmdClose.AutoSize = True
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(752, 24)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(87, 49)
		Me.cmdClose.TabIndex = 14
		Me.cmdClose.Text = "Close (Save" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Settings)"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'cmdQuit
		'
		Me.cmdQuit.AutoSize = True
		Me.cmdQuit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdQuit.CausesValidation = False
		Me.cmdQuit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdQuit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdQuit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdQuit.Location = New System.Drawing.Point(752, 96)
		Me.cmdQuit.Name = "cmdQuit"
		Me.cmdQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdQuit.Size = New System.Drawing.Size(87, 49)
		Me.cmdQuit.TabIndex = 13
		Me.cmdQuit.Text = "Quit (Don't " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "save Settings)"
		Me.cmdQuit.UseVisualStyleBackColor = False
		'
		'SSTab1
		'
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
		Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab1.Location = New System.Drawing.Point(8, 16)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 1
		Me.SSTab1.Size = New System.Drawing.Size(729, 413)
		Me.SSTab1.TabIndex = 0
		'
		'_SSTab1_TabPage0
		'
		Me._SSTab1_TabPage0.Controls.Add(Me._fraBase_0)
		Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
		Me._SSTab1_TabPage0.Size = New System.Drawing.Size(721, 387)
		Me._SSTab1_TabPage0.TabIndex = 0
		Me._SSTab1_TabPage0.Text = "Control"
		'
		'_fraBase_0
		'
		Me._fraBase_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_0.Controls.Add(Me.chkCombineReadings)
		Me._fraBase_0.Controls.Add(Me.chkMoreTypes)
		Me._fraBase_0.Controls.Add(Me.chkDontCheckUpdates)
		Me._fraBase_0.Controls.Add(Me.frmCustomFldReporting)
		Me._fraBase_0.Controls.Add(Me.Frame1)
		Me._fraBase_0.Controls.Add(Me.chkCustIDisFirstNoInName)
		Me._fraBase_0.Controls.Add(Me.txtMeterNoOfDigitsDefault)
		Me._fraBase_0.Controls.Add(Me.chkSurpressNameLengthErr)
		Me._fraBase_0.Controls.Add(Me.txtDaysWordDontAsk)
		Me._fraBase_0.Controls.Add(Me.chkBillingCombined)
		Me._fraBase_0.Controls.Add(Me.chkMeterPrefixNotInFile)
		Me._fraBase_0.Controls.Add(Me.txtMeterPrefixDefault)
		Me._fraBase_0.Controls.Add(Me.txtPriceDecPlaces)
		Me._fraBase_0.Controls.Add(Me.txtPricesCols)
		Me._fraBase_0.Controls.Add(Me.Frame9)
		Me._fraBase_0.Controls.Add(Me._lbl_5)
		Me._fraBase_0.Controls.Add(Me._Label2_1)
		Me._fraBase_0.Controls.Add(Me._lbl_2)
		Me._fraBase_0.Controls.Add(Me._lbl_1)
		Me._fraBase_0.Controls.Add(Me._lbl_0)
		Me._fraBase_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_0.Location = New System.Drawing.Point(3, 3)
		Me._fraBase_0.Name = "_fraBase_0"
		Me._fraBase_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_0.Size = New System.Drawing.Size(697, 361)
		Me._fraBase_0.TabIndex = 1
		Me._fraBase_0.TabStop = False
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.txtDeleteDaysCustFldRpt)
		Me.Frame1.Controls.Add(Me.txtDeleteDaysArchive)
		Me.Frame1.Controls.Add(Me.txtDeleteDaysDebugErr)
		Me.Frame1.Controls.Add(Me.txtDeleteDaysWord)
		Me.Frame1.Controls.Add(Me.Label53)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(8, 176)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(337, 65)
		Me.Frame1.TabIndex = 44
		Me.Frame1.TabStop = False
		Me.Frame1.Text = "Delete after these days"
		'
		'txtDeleteDaysCustFldRpt
		'
		Me.txtDeleteDaysCustFldRpt.AcceptsReturn = True
		Me.txtDeleteDaysCustFldRpt.BackColor = System.Drawing.SystemColors.Window
		Me.txtDeleteDaysCustFldRpt.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDeleteDaysCustFldRpt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDeleteDaysCustFldRpt.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDeleteDaysCustFldRpt.Location = New System.Drawing.Point(200, 32)
		Me.txtDeleteDaysCustFldRpt.MaxLength = 0
		Me.txtDeleteDaysCustFldRpt.Name = "txtDeleteDaysCustFldRpt"
		Me.txtDeleteDaysCustFldRpt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDeleteDaysCustFldRpt.Size = New System.Drawing.Size(41, 20)
		Me.txtDeleteDaysCustFldRpt.TabIndex = 55
		Me.txtDeleteDaysCustFldRpt.Tag = "txtDeleteDaysCustFldRpt"
		Me.txtDeleteDaysCustFldRpt.Text = "190"
		Me.txtDeleteDaysCustFldRpt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDeleteDaysArchive
		'
		Me.txtDeleteDaysArchive.AcceptsReturn = True
		Me.txtDeleteDaysArchive.BackColor = System.Drawing.SystemColors.Window
		Me.txtDeleteDaysArchive.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDeleteDaysArchive.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDeleteDaysArchive.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDeleteDaysArchive.Location = New System.Drawing.Point(152, 32)
		Me.txtDeleteDaysArchive.MaxLength = 0
		Me.txtDeleteDaysArchive.Name = "txtDeleteDaysArchive"
		Me.txtDeleteDaysArchive.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDeleteDaysArchive.Size = New System.Drawing.Size(41, 20)
		Me.txtDeleteDaysArchive.TabIndex = 48
		Me.txtDeleteDaysArchive.Tag = "txtDeleteDaysArchive"
		Me.txtDeleteDaysArchive.Text = "0"
		Me.txtDeleteDaysArchive.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDeleteDaysDebugErr
		'
		Me.txtDeleteDaysDebugErr.AcceptsReturn = True
		Me.txtDeleteDaysDebugErr.BackColor = System.Drawing.SystemColors.Window
		Me.txtDeleteDaysDebugErr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDeleteDaysDebugErr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDeleteDaysDebugErr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDeleteDaysDebugErr.Location = New System.Drawing.Point(24, 32)
		Me.txtDeleteDaysDebugErr.MaxLength = 0
		Me.txtDeleteDaysDebugErr.Name = "txtDeleteDaysDebugErr"
		Me.txtDeleteDaysDebugErr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDeleteDaysDebugErr.Size = New System.Drawing.Size(41, 20)
		Me.txtDeleteDaysDebugErr.TabIndex = 46
		Me.txtDeleteDaysDebugErr.Tag = "txtDeleteDaysDebugErr"
		Me.txtDeleteDaysDebugErr.Text = "100"
		Me.txtDeleteDaysDebugErr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDeleteDaysWord
		'
		Me.txtDeleteDaysWord.AcceptsReturn = True
		Me.txtDeleteDaysWord.BackColor = System.Drawing.SystemColors.Window
		Me.txtDeleteDaysWord.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDeleteDaysWord.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDeleteDaysWord.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDeleteDaysWord.Location = New System.Drawing.Point(88, 32)
		Me.txtDeleteDaysWord.MaxLength = 0
		Me.txtDeleteDaysWord.Name = "txtDeleteDaysWord"
		Me.txtDeleteDaysWord.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDeleteDaysWord.Size = New System.Drawing.Size(41, 20)
		Me.txtDeleteDaysWord.TabIndex = 45
		Me.txtDeleteDaysWord.Tag = "txtDeleteDaysWord"
		Me.txtDeleteDaysWord.Text = "60"
		Me.txtDeleteDaysWord.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label53
		'
		Me.Label53.BackColor = System.Drawing.SystemColors.Control
		Me.Label53.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label53.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label53.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label53.Location = New System.Drawing.Point(8, 16)
		Me.Label53.Name = "Label53"
		Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label53.Size = New System.Drawing.Size(265, 17)
		Me.Label53.TabIndex = 47
		Me.Label53.Text = "Err and Debug    PostCard     Archive      CustFld Rpt"
		'
		'txtMeterNoOfDigitsDefault
		'
		Me.txtMeterNoOfDigitsDefault.AcceptsReturn = True
		Me.txtMeterNoOfDigitsDefault.BackColor = System.Drawing.SystemColors.Window
		Me.txtMeterNoOfDigitsDefault.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMeterNoOfDigitsDefault.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMeterNoOfDigitsDefault.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMeterNoOfDigitsDefault.Location = New System.Drawing.Point(471, 40)
		Me.txtMeterNoOfDigitsDefault.MaxLength = 0
		Me.txtMeterNoOfDigitsDefault.Name = "txtMeterNoOfDigitsDefault"
		Me.txtMeterNoOfDigitsDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMeterNoOfDigitsDefault.Size = New System.Drawing.Size(41, 20)
		Me.txtMeterNoOfDigitsDefault.TabIndex = 41
		Me.txtMeterNoOfDigitsDefault.Tag = "txtMeterNoOfDigitsDefault"
		Me.txtMeterNoOfDigitsDefault.Text = "5"
		Me.txtMeterNoOfDigitsDefault.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtDaysWordDontAsk
		'
		Me.txtDaysWordDontAsk.AcceptsReturn = True
		Me.txtDaysWordDontAsk.BackColor = System.Drawing.SystemColors.Window
		Me.txtDaysWordDontAsk.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDaysWordDontAsk.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDaysWordDontAsk.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDaysWordDontAsk.Location = New System.Drawing.Point(560, 269)
		Me.txtDaysWordDontAsk.MaxLength = 0
		Me.txtDaysWordDontAsk.Name = "txtDaysWordDontAsk"
		Me.txtDaysWordDontAsk.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDaysWordDontAsk.Size = New System.Drawing.Size(41, 20)
		Me.txtDaysWordDontAsk.TabIndex = 37
		Me.txtDaysWordDontAsk.Tag = "txtDaysWordDontAsk"
		Me.txtDaysWordDontAsk.Text = "10"
		Me.txtDaysWordDontAsk.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'chkMeterPrefixNotInFile
		'
		Me.chkMeterPrefixNotInFile.BackColor = System.Drawing.SystemColors.Control
		Me.chkMeterPrefixNotInFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMeterPrefixNotInFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMeterPrefixNotInFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMeterPrefixNotInFile.Location = New System.Drawing.Point(351, 16)
		Me.chkMeterPrefixNotInFile.Name = "chkMeterPrefixNotInFile"
		Me.chkMeterPrefixNotInFile.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMeterPrefixNotInFile.Size = New System.Drawing.Size(281, 17)
		Me.chkMeterPrefixNotInFile.TabIndex = 24
		Me.chkMeterPrefixNotInFile.Tag = "chkMeterPrefixNotInFile"
		Me.chkMeterPrefixNotInFile.Text = "Reading File does NOT have prefix"
		Me.chkMeterPrefixNotInFile.UseVisualStyleBackColor = False
		'
		'txtMeterPrefixDefault
		'
		Me.txtMeterPrefixDefault.AcceptsReturn = True
		Me.txtMeterPrefixDefault.BackColor = System.Drawing.SystemColors.Window
		Me.txtMeterPrefixDefault.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMeterPrefixDefault.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMeterPrefixDefault.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMeterPrefixDefault.Location = New System.Drawing.Point(351, 40)
		Me.txtMeterPrefixDefault.MaxLength = 0
		Me.txtMeterPrefixDefault.Name = "txtMeterPrefixDefault"
		Me.txtMeterPrefixDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMeterPrefixDefault.Size = New System.Drawing.Size(33, 20)
		Me.txtMeterPrefixDefault.TabIndex = 22
		Me.txtMeterPrefixDefault.Tag = "txtMeterPrefixDefault"
		Me.txtMeterPrefixDefault.Text = "ZZ"
		Me.txtMeterPrefixDefault.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtPriceDecPlaces
		'
		Me.txtPriceDecPlaces.AcceptsReturn = True
		Me.txtPriceDecPlaces.BackColor = System.Drawing.SystemColors.Window
		Me.txtPriceDecPlaces.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPriceDecPlaces.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPriceDecPlaces.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPriceDecPlaces.Location = New System.Drawing.Point(551, 120)
		Me.txtPriceDecPlaces.MaxLength = 0
		Me.txtPriceDecPlaces.Name = "txtPriceDecPlaces"
		Me.txtPriceDecPlaces.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPriceDecPlaces.Size = New System.Drawing.Size(33, 20)
		Me.txtPriceDecPlaces.TabIndex = 20
		Me.txtPriceDecPlaces.Tag = "txtPriceDecPlaces"
		Me.txtPriceDecPlaces.Text = "2"
		Me.txtPriceDecPlaces.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtPricesCols
		'
		Me.txtPricesCols.AcceptsReturn = True
		Me.txtPricesCols.BackColor = System.Drawing.SystemColors.Window
		Me.txtPricesCols.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPricesCols.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtPricesCols.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPricesCols.Location = New System.Drawing.Point(551, 96)
		Me.txtPricesCols.MaxLength = 0
		Me.txtPricesCols.Name = "txtPricesCols"
		Me.txtPricesCols.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPricesCols.Size = New System.Drawing.Size(57, 20)
		Me.txtPricesCols.TabIndex = 19
		Me.txtPricesCols.Tag = "txtPricesCols"
		Me.txtPricesCols.Text = "50"
		Me.txtPricesCols.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Frame9
		'
		Me.Frame9.BackColor = System.Drawing.SystemColors.Control
		Me.Frame9.Controls.Add(Me.chkOnlyReadTiersTableAtStartup)
		Me.Frame9.Controls.Add(Me.txtIterationMax)
		Me.Frame9.Controls.Add(Me.chkBypassCustomerQuery)
		Me.Frame9.Controls.Add(Me.chkBypassItemQuery)
		Me.Frame9.Controls.Add(Me._Frame2_4)
		Me.Frame9.Controls.Add(Me._lbl_57)
		Me.Frame9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame9.Location = New System.Drawing.Point(8, 16)
		Me.Frame9.Name = "Frame9"
		Me.Frame9.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame9.Size = New System.Drawing.Size(337, 161)
		Me.Frame9.TabIndex = 4
		Me.Frame9.TabStop = False
		Me.Frame9.Text = "Performance Features"
		'
		'txtIterationMax
		'
		Me.txtIterationMax.AcceptsReturn = True
		Me.txtIterationMax.BackColor = System.Drawing.SystemColors.Window
		Me.txtIterationMax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtIterationMax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtIterationMax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtIterationMax.Location = New System.Drawing.Point(208, 33)
		Me.txtIterationMax.MaxLength = 0
		Me.txtIterationMax.Name = "txtIterationMax"
		Me.txtIterationMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtIterationMax.Size = New System.Drawing.Size(49, 20)
		Me.txtIterationMax.TabIndex = 12
		Me.txtIterationMax.Tag = "txtIterationMax"
		Me.txtIterationMax.Text = "250"
		'
		'_Frame2_4
		'
		Me._Frame2_4.BackColor = System.Drawing.SystemColors.Control
		Me._Frame2_4.Controls.Add(Me._optItemQuery_2)
		Me._Frame2_4.Controls.Add(Me._optItemQuery_1)
		Me._Frame2_4.Controls.Add(Me._optItemQuery_0)
		Me._Frame2_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame2_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame2_4.Location = New System.Drawing.Point(8, 80)
		Me._Frame2_4.Name = "_Frame2_4"
		Me._Frame2_4.Padding = New System.Windows.Forms.Padding(0)
		Me._Frame2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame2_4.Size = New System.Drawing.Size(185, 73)
		Me._Frame2_4.TabIndex = 5
		Me._Frame2_4.TabStop = False
		Me._Frame2_4.Text = "Item Lookup"
		'
		'_optItemQuery_2
		'
		Me._optItemQuery_2.AutoSize = True
		Me._optItemQuery_2.BackColor = System.Drawing.SystemColors.Control
		Me._optItemQuery_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optItemQuery_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optItemQuery_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optItemQuery_2.Location = New System.Drawing.Point(8, 48)
		Me._optItemQuery_2.Name = "_optItemQuery_2"
		Me._optItemQuery_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optItemQuery_2.Size = New System.Drawing.Size(126, 18)
		Me._optItemQuery_2.TabIndex = 8
		Me._optItemQuery_2.TabStop = True
		Me._optItemQuery_2.Tag = "optItemQuery"
		Me._optItemQuery_2.Text = "Item Query If Bypass"
		Me._optItemQuery_2.UseVisualStyleBackColor = False
		'
		'_optItemQuery_1
		'
		Me._optItemQuery_1.AutoSize = True
		Me._optItemQuery_1.BackColor = System.Drawing.SystemColors.Control
		Me._optItemQuery_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optItemQuery_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optItemQuery_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optItemQuery_1.Location = New System.Drawing.Point(8, 32)
		Me._optItemQuery_1.Name = "_optItemQuery_1"
		Me._optItemQuery_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optItemQuery_1.Size = New System.Drawing.Size(109, 18)
		Me._optItemQuery_1.TabIndex = 7
		Me._optItemQuery_1.TabStop = True
		Me._optItemQuery_1.Tag = "optItemQuery"
		Me._optItemQuery_1.Text = "Item Query Never"
		Me._optItemQuery_1.UseVisualStyleBackColor = False
		'
		'_optItemQuery_0
		'
		Me._optItemQuery_0.AutoSize = True
		Me._optItemQuery_0.BackColor = System.Drawing.SystemColors.Control
		Me._optItemQuery_0.Checked = True
		Me._optItemQuery_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optItemQuery_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optItemQuery_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optItemQuery_0.Location = New System.Drawing.Point(8, 16)
		Me._optItemQuery_0.Name = "_optItemQuery_0"
		Me._optItemQuery_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optItemQuery_0.Size = New System.Drawing.Size(117, 18)
		Me._optItemQuery_0.TabIndex = 6
		Me._optItemQuery_0.TabStop = True
		Me._optItemQuery_0.Tag = "optItemQuery"
		Me._optItemQuery_0.Text = "Item Query Always"
		Me._optItemQuery_0.UseVisualStyleBackColor = False
		'
		'_lbl_57
		'
		Me._lbl_57.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_57.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_57.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_57.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_57.Location = New System.Drawing.Point(207, 13)
		Me._lbl_57.Name = "_lbl_57"
		Me._lbl_57.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_57.Size = New System.Drawing.Size(89, 17)
		Me._lbl_57.TabIndex = 11
		Me._lbl_57.Text = "Iteration (0 = none)"
		'
		'_lbl_5
		'
		Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_5.Location = New System.Drawing.Point(519, 40)
		Me._lbl_5.Name = "_lbl_5"
		Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_5.Size = New System.Drawing.Size(129, 17)
		Me._lbl_5.TabIndex = 42
		Me._lbl_5.Text = "Default Number of Digits"
		'
		'_Label2_1
		'
		Me._Label2_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label2_1.Location = New System.Drawing.Point(357, 256)
		Me._Label2_1.Name = "_Label2_1"
		Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label2_1.Size = New System.Drawing.Size(137, 25)
		Me._Label2_1.TabIndex = 38
		Me._Label2_1.Text = "Ask to overwrite / append Word PostCard files within these days"
		'
		'_lbl_2
		'
		Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_2.Location = New System.Drawing.Point(391, 40)
		Me._lbl_2.Name = "_lbl_2"
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.Size = New System.Drawing.Size(65, 17)
		Me._lbl_2.TabIndex = 23
		Me._lbl_2.Text = "Meter Prefix"
		'
		'_lbl_1
		'
		Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_1.Location = New System.Drawing.Point(415, 120)
		Me._lbl_1.Name = "_lbl_1"
		Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_1.Size = New System.Drawing.Size(113, 17)
		Me._lbl_1.TabIndex = 21
		Me._lbl_1.Text = "Price File Dec Places"
		'
		'_lbl_0
		'
		Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_0.Location = New System.Drawing.Point(463, 96)
		Me._lbl_0.Name = "_lbl_0"
		Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_0.Size = New System.Drawing.Size(74, 17)
		Me._lbl_0.TabIndex = 18
		Me._lbl_0.Text = "Price columns"
		'
		'_SSTab1_TabPage1
		'
		Me._SSTab1_TabPage1.Controls.Add(Me._fraBase_1)
		Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
		Me._SSTab1_TabPage1.Size = New System.Drawing.Size(721, 387)
		Me._SSTab1_TabPage1.TabIndex = 1
		Me._SSTab1_TabPage1.Text = "Wording / Formatting/Tiers"
		'
		'_SSTab1_TabPage2
		'
		Me._SSTab1_TabPage2.Controls.Add(Me._fraBase_2)
		Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
		Me._SSTab1_TabPage2.Size = New System.Drawing.Size(721, 387)
		Me._SSTab1_TabPage2.TabIndex = 2
		Me._SSTab1_TabPage2.Text = "Tab 2"
		'
		'_fraBase_2
		'
		Me._fraBase_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_2.Controls.Add(Me.chkDontDoSpecial)
		Me._fraBase_2.Controls.Add(Me.lblThisWorkStationsIPNoPrev)
		Me._fraBase_2.Controls.Add(Me.labThisWorkStationsIPNoPrev)
		Me._fraBase_2.Controls.Add(Me.lblThisWorkStationsIPNo)
		Me._fraBase_2.Controls.Add(Me.labThisWorkStationsIPNo)
		Me._fraBase_2.Controls.Add(Me.chkLastIpChangeNotify)
		Me._fraBase_2.Controls.Add(Me._Frame5_5)
		Me._fraBase_2.Controls.Add(Me.chkOpenUnattended)
		Me._fraBase_2.Controls.Add(Me.chkPutQtyInService)
		Me._fraBase_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_2.Location = New System.Drawing.Point(16, 24)
		Me._fraBase_2.Name = "_fraBase_2"
		Me._fraBase_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_2.Size = New System.Drawing.Size(689, 305)
		Me._fraBase_2.TabIndex = 3
		Me._fraBase_2.TabStop = False
		'
		'chkDontDoSpecial
		'
		Me.chkDontDoSpecial.AutoSize = True
		Me.chkDontDoSpecial.Location = New System.Drawing.Point(79, 226)
		Me.chkDontDoSpecial.Name = "chkDontDoSpecial"
		Me.chkDontDoSpecial.Size = New System.Drawing.Size(104, 18)
		Me.chkDontDoSpecial.TabIndex = 432
		Me.chkDontDoSpecial.Tag = "chkDontDoSpecial"
		Me.chkDontDoSpecial.Text = "Don't Do Special"
		Me.chkDontDoSpecial.UseVisualStyleBackColor = True
		'
		'lblThisWorkStationsIPNoPrev
		'
		Me.lblThisWorkStationsIPNoPrev.AutoSize = True
		Me.lblThisWorkStationsIPNoPrev.BackColor = System.Drawing.SystemColors.Control
		Me.lblThisWorkStationsIPNoPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblThisWorkStationsIPNoPrev.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblThisWorkStationsIPNoPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblThisWorkStationsIPNoPrev.Location = New System.Drawing.Point(350, 167)
		Me.lblThisWorkStationsIPNoPrev.Name = "lblThisWorkStationsIPNoPrev"
		Me.lblThisWorkStationsIPNoPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblThisWorkStationsIPNoPrev.Size = New System.Drawing.Size(53, 14)
		Me.lblThisWorkStationsIPNoPrev.TabIndex = 431
		Me.lblThisWorkStationsIPNoPrev.Tag = ""
		Me.lblThisWorkStationsIPNoPrev.Text = "Your IP#="
		'
		'labThisWorkStationsIPNoPrev
		'
		Me.labThisWorkStationsIPNoPrev.AutoSize = True
		Me.labThisWorkStationsIPNoPrev.BackColor = System.Drawing.SystemColors.Control
		Me.labThisWorkStationsIPNoPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.labThisWorkStationsIPNoPrev.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.labThisWorkStationsIPNoPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labThisWorkStationsIPNoPrev.Location = New System.Drawing.Point(299, 167)
		Me.labThisWorkStationsIPNoPrev.Name = "labThisWorkStationsIPNoPrev"
		Me.labThisWorkStationsIPNoPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labThisWorkStationsIPNoPrev.Size = New System.Drawing.Size(52, 14)
		Me.labThisWorkStationsIPNoPrev.TabIndex = 430
		Me.labThisWorkStationsIPNoPrev.Text = "Prev IP#="
		'
		'lblThisWorkStationsIPNo
		'
		Me.lblThisWorkStationsIPNo.AutoSize = True
		Me.lblThisWorkStationsIPNo.BackColor = System.Drawing.SystemColors.Control
		Me.lblThisWorkStationsIPNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblThisWorkStationsIPNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblThisWorkStationsIPNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblThisWorkStationsIPNo.Location = New System.Drawing.Point(350, 144)
		Me.lblThisWorkStationsIPNo.Name = "lblThisWorkStationsIPNo"
		Me.lblThisWorkStationsIPNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblThisWorkStationsIPNo.Size = New System.Drawing.Size(53, 14)
		Me.lblThisWorkStationsIPNo.TabIndex = 429
		Me.lblThisWorkStationsIPNo.Tag = ""
		Me.lblThisWorkStationsIPNo.Text = "Your IP#="
		'
		'labThisWorkStationsIPNo
		'
		Me.labThisWorkStationsIPNo.AutoSize = True
		Me.labThisWorkStationsIPNo.BackColor = System.Drawing.SystemColors.Control
		Me.labThisWorkStationsIPNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.labThisWorkStationsIPNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.labThisWorkStationsIPNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.labThisWorkStationsIPNo.Location = New System.Drawing.Point(299, 144)
		Me.labThisWorkStationsIPNo.Name = "labThisWorkStationsIPNo"
		Me.labThisWorkStationsIPNo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.labThisWorkStationsIPNo.Size = New System.Drawing.Size(53, 14)
		Me.labThisWorkStationsIPNo.TabIndex = 428
		Me.labThisWorkStationsIPNo.Text = "Your IP#="
		'
		'chkLastIpChangeNotify
		'
		Me.chkLastIpChangeNotify.AutoSize = True
		Me.chkLastIpChangeNotify.BackColor = System.Drawing.SystemColors.Control
		Me.chkLastIpChangeNotify.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLastIpChangeNotify.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkLastIpChangeNotify.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkLastIpChangeNotify.Location = New System.Drawing.Point(282, 124)
		Me.chkLastIpChangeNotify.Name = "chkLastIpChangeNotify"
		Me.chkLastIpChangeNotify.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLastIpChangeNotify.Size = New System.Drawing.Size(125, 18)
		Me.chkLastIpChangeNotify.TabIndex = 427
		Me.chkLastIpChangeNotify.Tag = "chkIpNoChangeNotify"
		Me.chkLastIpChangeNotify.Text = "Notify if IP# changes"
		Me.chkLastIpChangeNotify.UseVisualStyleBackColor = False
		'
		'_Frame5_5
		'
		Me._Frame5_5.BackColor = System.Drawing.SystemColors.Control
		Me._Frame5_5.Controls.Add(Me.optViewLogNotePad)
		Me._Frame5_5.Controls.Add(Me.optViewLogExcel)
		Me._Frame5_5.Controls.Add(Me.optViewLogDefault)
		Me._Frame5_5.Controls.Add(Me.optViewLogWithin)
		Me._Frame5_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame5_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame5_5.Location = New System.Drawing.Point(560, 16)
		Me._Frame5_5.Name = "_Frame5_5"
		Me._Frame5_5.Padding = New System.Windows.Forms.Padding(0)
		Me._Frame5_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame5_5.Size = New System.Drawing.Size(113, 89)
		Me._Frame5_5.TabIndex = 101
		Me._Frame5_5.TabStop = False
		Me._Frame5_5.Text = "Log Viewing"
		'
		'optViewLogNotePad
		'
		Me.optViewLogNotePad.AutoSize = True
		Me.optViewLogNotePad.BackColor = System.Drawing.SystemColors.Control
		Me.optViewLogNotePad.Checked = True
		Me.optViewLogNotePad.Cursor = System.Windows.Forms.Cursors.Default
		Me.optViewLogNotePad.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optViewLogNotePad.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optViewLogNotePad.Location = New System.Drawing.Point(16, 16)
		Me.optViewLogNotePad.Name = "optViewLogNotePad"
		Me.optViewLogNotePad.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optViewLogNotePad.Size = New System.Drawing.Size(65, 18)
		Me.optViewLogNotePad.TabIndex = 105
		Me.optViewLogNotePad.TabStop = True
		Me.optViewLogNotePad.Tag = "optViewLogNotePad"
		Me.optViewLogNotePad.Text = "NotePad"
		Me.optViewLogNotePad.UseVisualStyleBackColor = False
		'
		'chkOpenUnattended
		'
		Me.chkOpenUnattended.BackColor = System.Drawing.SystemColors.Control
		Me.chkOpenUnattended.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOpenUnattended.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkOpenUnattended.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOpenUnattended.Location = New System.Drawing.Point(16, 96)
		Me.chkOpenUnattended.Name = "chkOpenUnattended"
		Me.chkOpenUnattended.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkOpenUnattended.Size = New System.Drawing.Size(145, 17)
		Me.chkOpenUnattended.TabIndex = 58
		Me.chkOpenUnattended.Text = "chkOpenUnattended"
		Me.chkOpenUnattended.UseVisualStyleBackColor = False
		'
		'_SSTab1_TabPage3
		'
		Me._SSTab1_TabPage3.Controls.Add(Me._fraBase_3)
		Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
		Me._SSTab1_TabPage3.Size = New System.Drawing.Size(721, 387)
		Me._SSTab1_TabPage3.TabIndex = 3
		Me._SSTab1_TabPage3.Text = "Misc"
		'
		'_fraBase_3
		'
		Me._fraBase_3.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_3.Controls.Add(Me.txtDebugErrMaxRetrySec)
		Me._fraBase_3.Controls.Add(Me.Label5)
		Me._fraBase_3.Controls.Add(Me.txtDebugErrMaxRetryPer)
		Me._fraBase_3.Controls.Add(Me.Label4)
		Me._fraBase_3.Controls.Add(Me.chkCurrentReadingDoesntHaveDate)
		Me._fraBase_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_3.Location = New System.Drawing.Point(8, 32)
		Me._fraBase_3.Name = "_fraBase_3"
		Me._fraBase_3.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_3.Size = New System.Drawing.Size(705, 345)
		Me._fraBase_3.TabIndex = 110
		Me._fraBase_3.TabStop = False
		'
		'txtDebugErrMaxRetrySec
		'
		Me.txtDebugErrMaxRetrySec.AcceptsReturn = True
		Me.txtDebugErrMaxRetrySec.BackColor = System.Drawing.SystemColors.Window
		Me.txtDebugErrMaxRetrySec.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDebugErrMaxRetrySec.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDebugErrMaxRetrySec.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDebugErrMaxRetrySec.Location = New System.Drawing.Point(144, 130)
		Me.txtDebugErrMaxRetrySec.MaxLength = 0
		Me.txtDebugErrMaxRetrySec.Name = "txtDebugErrMaxRetrySec"
		Me.txtDebugErrMaxRetrySec.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDebugErrMaxRetrySec.Size = New System.Drawing.Size(25, 20)
		Me.txtDebugErrMaxRetrySec.TabIndex = 114
		Me.txtDebugErrMaxRetrySec.Tag = "txtDebugErrMaxRetrySec"
		Me.txtDebugErrMaxRetrySec.Text = "1"
		Me.txtDebugErrMaxRetrySec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(21, 133)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(142, 28)
		Me.Label5.TabIndex = 115
		Me.Label5.Text = "Debug File Base " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Time x retry per occurrance"
		'
		'txtDebugErrMaxRetryPer
		'
		Me.txtDebugErrMaxRetryPer.AcceptsReturn = True
		Me.txtDebugErrMaxRetryPer.BackColor = System.Drawing.SystemColors.Window
		Me.txtDebugErrMaxRetryPer.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDebugErrMaxRetryPer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDebugErrMaxRetryPer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDebugErrMaxRetryPer.Location = New System.Drawing.Point(144, 93)
		Me.txtDebugErrMaxRetryPer.MaxLength = 0
		Me.txtDebugErrMaxRetryPer.Name = "txtDebugErrMaxRetryPer"
		Me.txtDebugErrMaxRetryPer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDebugErrMaxRetryPer.Size = New System.Drawing.Size(25, 20)
		Me.txtDebugErrMaxRetryPer.TabIndex = 112
		Me.txtDebugErrMaxRetryPer.Tag = "txtDebugErrMaxRetryPer"
		Me.txtDebugErrMaxRetryPer.Text = "5"
		Me.txtDebugErrMaxRetryPer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Control
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(21, 96)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(120, 28)
		Me.Label4.TabIndex = 113
		Me.Label4.Text = "Debug File Max Retries " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Per Occurrance"
		'
		'lblCopyright
		'
		Me.lblCopyright.BackColor = System.Drawing.SystemColors.Control
		Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCopyright.Location = New System.Drawing.Point(8, 472)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCopyright.Size = New System.Drawing.Size(801, 17)
		Me.lblCopyright.TabIndex = 17
		Me.lblCopyright.Text = "Copyright 2007-2014 LorveTor Corp. Springfield, USA All rights reserved."
		'
		'lblMsg
		'
		Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
		Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMsg.Location = New System.Drawing.Point(8, 432)
		Me.lblMsg.Name = "lblMsg"
		Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMsg.Size = New System.Drawing.Size(809, 25)
		Me.lblMsg.TabIndex = 16
		'
		'frmSettings
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(845, 494)
		Me.Controls.Add(Me._cboSort_0)
		Me.Controls.Add(Me.filFind)
		Me.Controls.Add(Me.cmdSaveSettings)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdQuit)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.lblCopyright)
		Me.Controls.Add(Me.lblMsg)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 30)
		Me.Name = "frmSettings"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Settings"
		Me.frmCustomFldReporting.ResumeLayout(False)
		Me._fraBase_1.ResumeLayout(False)
		Me._fraBase_1.PerformLayout()
		Me.fraWordingTieredPricing.ResumeLayout(False)
		Me.fraWordingTieredPricing.PerformLayout()
		Me.fraTierFormat.ResumeLayout(False)
		Me.fraTierFormat.PerformLayout()
		Me.SSTab1.ResumeLayout(False)
		Me._SSTab1_TabPage0.ResumeLayout(False)
		Me._fraBase_0.ResumeLayout(False)
		Me._fraBase_0.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		Me.Frame9.ResumeLayout(False)
		Me.Frame9.PerformLayout()
		Me._Frame2_4.ResumeLayout(False)
		Me._Frame2_4.PerformLayout()
		Me._SSTab1_TabPage1.ResumeLayout(False)
		Me._SSTab1_TabPage2.ResumeLayout(False)
		Me._fraBase_2.ResumeLayout(False)
		Me._fraBase_2.PerformLayout()
		Me._Frame5_5.ResumeLayout(False)
		Me._Frame5_5.PerformLayout()
		Me._SSTab1_TabPage3.ResumeLayout(False)
		Me._fraBase_3.ResumeLayout(False)
		Me._fraBase_3.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
