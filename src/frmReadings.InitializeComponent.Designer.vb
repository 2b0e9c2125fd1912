Partial Class frmReadings
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReadings))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdTest = New System.Windows.Forms.Button
		Me._cboReadingsPrevCol_7 = New System.Windows.Forms.ComboBox
		Me._cboUsage_7 = New System.Windows.Forms.ComboBox
		Me._cboReadingsPrevCol_6 = New System.Windows.Forms.ComboBox
		Me._cboUsage_6 = New System.Windows.Forms.ComboBox
		Me._cboReadingsPrevCol_5 = New System.Windows.Forms.ComboBox
		Me._cboUsage_5 = New System.Windows.Forms.ComboBox
		Me._cboUsage_4 = New System.Windows.Forms.ComboBox
		Me._cboReadingsPrevCol_4 = New System.Windows.Forms.ComboBox
		Me._cboUsage_3 = New System.Windows.Forms.ComboBox
		Me._cboReadingsPrevCol_3 = New System.Windows.Forms.ComboBox
		Me._cboUsage_2 = New System.Windows.Forms.ComboBox
		Me._cboReadingsPrevCol_2 = New System.Windows.Forms.ComboBox
		Me._cboUsage_1 = New System.Windows.Forms.ComboBox
		Me._cboReadingsPrevCol_1 = New System.Windows.Forms.ComboBox
		Me._cboUsage_0 = New System.Windows.Forms.ComboBox
		Me._cboReadingsPrevCol_0 = New System.Windows.Forms.ComboBox
		Me.chkMultipleReadings = New System.Windows.Forms.CheckBox
		Me.chkAddtilItemsIsFixPosText = New System.Windows.Forms.CheckBox
		Me.chkReadingsFileIsFixPosText = New System.Windows.Forms.CheckBox
		Me._cboExtraItem_11 = New System.Windows.Forms.ComboBox
		Me._cboExtraItem_4 = New System.Windows.Forms.ComboBox
		Me._cboExtraItem_3 = New System.Windows.Forms.ComboBox
		Me._cboExtraItem_2 = New System.Windows.Forms.ComboBox
		Me._cboExtraItem_1 = New System.Windows.Forms.ComboBox
		Me._cboExtraItem_0 = New System.Windows.Forms.ComboBox
		Me._lbl_9 = New System.Windows.Forms.Label
		Me._lbl_6 = New System.Windows.Forms.Label
		Me._lbl_1 = New System.Windows.Forms.Label
		Me.cmdQuit = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdSaveSettings = New System.Windows.Forms.Button
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
		Me._fraBase_12 = New System.Windows.Forms.GroupBox
		Me._fraReadingFile_0 = New System.Windows.Forms.GroupBox
		Me._fraReadingCols_0 = New System.Windows.Forms.GroupBox
		Me._cboReadingName_7 = New System.Windows.Forms.ComboBox
		Me._cboReadingsCol_7 = New System.Windows.Forms.ComboBox
		Me._txtReadingMaxDigits_7 = New System.Windows.Forms.TextBox
		Me._cboUnitsCol_7 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDate_7 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDatePrev_7 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmt_7 = New System.Windows.Forms.ComboBox
		Me._cboReadingsIgnoreIf0_7 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmtBase_7 = New System.Windows.Forms.ComboBox
		Me._cboReadingName_6 = New System.Windows.Forms.ComboBox
		Me._cboReadingsCol_6 = New System.Windows.Forms.ComboBox
		Me._txtReadingMaxDigits_6 = New System.Windows.Forms.TextBox
		Me._cboUnitsCol_6 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDate_6 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDatePrev_6 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmt_6 = New System.Windows.Forms.ComboBox
		Me._cboReadingsIgnoreIf0_6 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmtBase_6 = New System.Windows.Forms.ComboBox
		Me._cboReadingName_5 = New System.Windows.Forms.ComboBox
		Me._cboReadingsCol_5 = New System.Windows.Forms.ComboBox
		Me._txtReadingMaxDigits_5 = New System.Windows.Forms.TextBox
		Me._cboUnitsCol_5 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDate_5 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDatePrev_5 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmt_5 = New System.Windows.Forms.ComboBox
		Me._cboReadingsIgnoreIf0_5 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmtBase_5 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmtBase_4 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmtBase_3 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmtBase_2 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmtBase_1 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmtBase_0 = New System.Windows.Forms.ComboBox
		Me._cboReadingsIgnoreIf0_4 = New System.Windows.Forms.ComboBox
		Me._cboReadingsIgnoreIf0_3 = New System.Windows.Forms.ComboBox
		Me._cboReadingsIgnoreIf0_2 = New System.Windows.Forms.ComboBox
		Me._cboReadingsIgnoreIf0_1 = New System.Windows.Forms.ComboBox
		Me._cboReadingsIgnoreIf0_0 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmt_4 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmt_3 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmt_2 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmt_1 = New System.Windows.Forms.ComboBox
		Me._cboReadingsAmt_0 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDatePrev_4 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDatePrev_3 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDatePrev_2 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDatePrev_1 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDatePrev_0 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDate_0 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDate_4 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDate_3 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDate_2 = New System.Windows.Forms.ComboBox
		Me._cboReadingsDate_1 = New System.Windows.Forms.ComboBox
		Me._cboUnitsCol_4 = New System.Windows.Forms.ComboBox
		Me._txtReadingMaxDigits_4 = New System.Windows.Forms.TextBox
		Me._cboUnitsCol_3 = New System.Windows.Forms.ComboBox
		Me._txtReadingMaxDigits_3 = New System.Windows.Forms.TextBox
		Me._cboUnitsCol_2 = New System.Windows.Forms.ComboBox
		Me._txtReadingMaxDigits_2 = New System.Windows.Forms.TextBox
		Me._cboUnitsCol_1 = New System.Windows.Forms.ComboBox
		Me._txtReadingMaxDigits_1 = New System.Windows.Forms.TextBox
		Me._cboReadingsCol_4 = New System.Windows.Forms.ComboBox
		Me._cboReadingsCol_3 = New System.Windows.Forms.ComboBox
		Me._cboReadingsCol_2 = New System.Windows.Forms.ComboBox
		Me._cboReadingsCol_1 = New System.Windows.Forms.ComboBox
		Me._cboReadingName_4 = New System.Windows.Forms.ComboBox
		Me._cboReadingName_3 = New System.Windows.Forms.ComboBox
		Me._cboReadingName_2 = New System.Windows.Forms.ComboBox
		Me._cboReadingName_1 = New System.Windows.Forms.ComboBox
		Me._cboReadingsCol_0 = New System.Windows.Forms.ComboBox
		Me._cboUnitsCol_0 = New System.Windows.Forms.ComboBox
		Me._txtReadingMaxDigits_0 = New System.Windows.Forms.TextBox
		Me._cboReadingName_0 = New System.Windows.Forms.ComboBox
		Me._lblReadings_0 = New System.Windows.Forms.Label
		Me._lblReadings_1 = New System.Windows.Forms.Label
		Me._cboCustomerCol_0 = New System.Windows.Forms.ComboBox
		Me._txtRowStart_0 = New System.Windows.Forms.TextBox
		Me._txtMaxBlankRows_0 = New System.Windows.Forms.TextBox
		Me._lbl_5 = New System.Windows.Forms.Label
		Me._Label21_0 = New System.Windows.Forms.Label
		Me._lbl_10 = New System.Windows.Forms.Label
		Me._Label10_0 = New System.Windows.Forms.Label
		Me.chkUseZeroForNoReading = New System.Windows.Forms.CheckBox
		Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
		Me._fraBase_0 = New System.Windows.Forms.GroupBox
		Me._fraReadingFile_1 = New System.Windows.Forms.GroupBox
		Me._txtMaxBlankRows_1 = New System.Windows.Forms.TextBox
		Me._txtRowStart_1 = New System.Windows.Forms.TextBox
		Me._cboCustomerCol_1 = New System.Windows.Forms.ComboBox
		Me._Label10_1 = New System.Windows.Forms.Label
		Me._lbl_2 = New System.Windows.Forms.Label
		Me._Label21_1 = New System.Windows.Forms.Label
		Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
		Me._fraBase_1 = New System.Windows.Forms.GroupBox
		Me._fraReadingFile_2 = New System.Windows.Forms.GroupBox
		Me._txtMaxBlankRows_2 = New System.Windows.Forms.TextBox
		Me._txtRowStart_2 = New System.Windows.Forms.TextBox
		Me._cboCustomerCol_2 = New System.Windows.Forms.ComboBox
		Me._Label10_2 = New System.Windows.Forms.Label
		Me._lbl_4 = New System.Windows.Forms.Label
		Me._Label21_2 = New System.Windows.Forms.Label
		Me._SSTab1_TabPage3 = New System.Windows.Forms.TabPage
		Me._fraBase_2 = New System.Windows.Forms.GroupBox
		Me.cmdExtraItemDisabled = New System.Windows.Forms.CheckBox
		Me._cboExtraItem_9 = New System.Windows.Forms.ComboBox
		Me._cboExtraItem_8 = New System.Windows.Forms.ComboBox
		Me._cboExtraItem_10 = New System.Windows.Forms.ComboBox
		Me._cboExtraItem_7 = New System.Windows.Forms.ComboBox
		Me._cboExtraItem_6 = New System.Windows.Forms.ComboBox
		Me._cboExtraItem_5 = New System.Windows.Forms.ComboBox
		Me.txtExtraItemsRowsInGroup = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me._lbl_8 = New System.Windows.Forms.Label
		Me._lbl_3 = New System.Windows.Forms.Label
		Me._lbl_7 = New System.Windows.Forms.Label
		Me._lbl_0 = New System.Windows.Forms.Label
		Me._SSTab1_TabPage4 = New System.Windows.Forms.TabPage
		Me._SSTab1_TabPage5 = New System.Windows.Forms.TabPage
		Me._SSTab1_TabPage6 = New System.Windows.Forms.TabPage
		Me._SSTab1_TabPage7 = New System.Windows.Forms.TabPage
		Me._SSTab1_TabPage8 = New System.Windows.Forms.TabPage
		Me._SSTab1_TabPage9 = New System.Windows.Forms.TabPage
		Me.lblMsg = New System.Windows.Forms.Label
		Me.lblCopyright = New System.Windows.Forms.Label
		Me.SSTab1.SuspendLayout()
		Me._SSTab1_TabPage0.SuspendLayout()
		Me._fraBase_12.SuspendLayout()
		Me._fraReadingFile_0.SuspendLayout()
		Me._fraReadingCols_0.SuspendLayout()
		Me._SSTab1_TabPage1.SuspendLayout()
		Me._fraBase_0.SuspendLayout()
		Me._fraReadingFile_1.SuspendLayout()
		Me._SSTab1_TabPage2.SuspendLayout()
		Me._fraBase_1.SuspendLayout()
		Me._fraReadingFile_2.SuspendLayout()
		Me._SSTab1_TabPage3.SuspendLayout()
		Me._fraBase_2.SuspendLayout()
		Me.SuspendLayout()
		Me.cmdTest.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdTest.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTest.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTest.Location = New System.Drawing.Point(832, 448)
		Me.cmdTest.Name = "cmdTest"
		Me.cmdTest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTest.Size = New System.Drawing.Size(89, 49)
		Me.cmdTest.TabIndex = 85
		Me.cmdTest.Text = "Test"
		Me.ToolTip1.SetToolTip(Me.cmdTest, "(For Testing Only)")
		Me.cmdTest.UseVisualStyleBackColor = False
		Me._cboReadingsPrevCol_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsPrevCol_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsPrevCol_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsPrevCol_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsPrevCol_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsPrevCol_7.Location = New System.Drawing.Point(280, 216)
		Me._cboReadingsPrevCol_7.Name = "_cboReadingsPrevCol_7"
		Me._cboReadingsPrevCol_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsPrevCol_7.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsPrevCol_7.TabIndex = 145
		Me._cboReadingsPrevCol_7.Tag = "cboReadingsPrevCol"
		Me.ToolTip1.SetToolTip(Me._cboReadingsPrevCol_7, "Previous Reading - if not to be kept in QuickBooks (For Testing Only)")
		Me._cboUsage_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboUsage_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUsage_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUsage_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUsage_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUsage_7.Location = New System.Drawing.Point(336, 216)
		Me._cboUsage_7.Name = "_cboUsage_7"
		Me._cboUsage_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUsage_7.Size = New System.Drawing.Size(49, 22)
		Me._cboUsage_7.TabIndex = 144
		Me._cboUsage_7.Tag = "cboUsage"
		Me.ToolTip1.SetToolTip(Me._cboUsage_7, "Usage - if specified overrides previous and current readings to calculate usage")
		Me._cboReadingsPrevCol_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsPrevCol_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsPrevCol_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsPrevCol_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsPrevCol_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsPrevCol_6.Location = New System.Drawing.Point(280, 192)
		Me._cboReadingsPrevCol_6.Name = "_cboReadingsPrevCol_6"
		Me._cboReadingsPrevCol_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsPrevCol_6.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsPrevCol_6.TabIndex = 134
		Me._cboReadingsPrevCol_6.Tag = "cboReadingsPrevCol"
		Me.ToolTip1.SetToolTip(Me._cboReadingsPrevCol_6, "Previous Reading - if not to be kept in QuickBooks (For Testing Only)")
		Me._cboUsage_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboUsage_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUsage_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUsage_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUsage_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUsage_6.Location = New System.Drawing.Point(336, 192)
		Me._cboUsage_6.Name = "_cboUsage_6"
		Me._cboUsage_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUsage_6.Size = New System.Drawing.Size(49, 22)
		Me._cboUsage_6.TabIndex = 133
		Me._cboUsage_6.Tag = "cboUsage"
		Me.ToolTip1.SetToolTip(Me._cboUsage_6, "Usage - if specified overrides previous and current readings to calculate usage")
		Me._cboReadingsPrevCol_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsPrevCol_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsPrevCol_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsPrevCol_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsPrevCol_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsPrevCol_5.Location = New System.Drawing.Point(280, 168)
		Me._cboReadingsPrevCol_5.Name = "_cboReadingsPrevCol_5"
		Me._cboReadingsPrevCol_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsPrevCol_5.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsPrevCol_5.TabIndex = 123
		Me._cboReadingsPrevCol_5.Tag = "cboReadingsPrevCol"
		Me.ToolTip1.SetToolTip(Me._cboReadingsPrevCol_5, "Previous Reading - if not to be kept in QuickBooks (For Testing Only)")
		Me._cboUsage_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboUsage_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUsage_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUsage_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUsage_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUsage_5.Location = New System.Drawing.Point(336, 168)
		Me._cboUsage_5.Name = "_cboUsage_5"
		Me._cboUsage_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUsage_5.Size = New System.Drawing.Size(49, 22)
		Me._cboUsage_5.TabIndex = 122
		Me._cboUsage_5.Tag = "cboUsage"
		Me.ToolTip1.SetToolTip(Me._cboUsage_5, "Usage - if specified overrides previous and current readings to calculate usage")
		Me._cboUsage_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboUsage_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUsage_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUsage_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUsage_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUsage_4.Location = New System.Drawing.Point(336, 144)
		Me._cboUsage_4.Name = "_cboUsage_4"
		Me._cboUsage_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUsage_4.Size = New System.Drawing.Size(49, 22)
		Me._cboUsage_4.TabIndex = 64
		Me._cboUsage_4.Tag = "cboUsage"
		Me.ToolTip1.SetToolTip(Me._cboUsage_4, "Usage - if specified overrides previous and current readings to calculate usage")
		Me._cboReadingsPrevCol_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsPrevCol_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsPrevCol_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsPrevCol_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsPrevCol_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsPrevCol_4.Location = New System.Drawing.Point(280, 144)
		Me._cboReadingsPrevCol_4.Name = "_cboReadingsPrevCol_4"
		Me._cboReadingsPrevCol_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsPrevCol_4.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsPrevCol_4.TabIndex = 63
		Me._cboReadingsPrevCol_4.Tag = "cboReadingsPrevCol"
		Me.ToolTip1.SetToolTip(Me._cboReadingsPrevCol_4, "Previous Reading - if not to be kept in QuickBooks (For Testing Only)")
		Me._cboUsage_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboUsage_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUsage_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUsage_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUsage_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUsage_3.Location = New System.Drawing.Point(336, 120)
		Me._cboUsage_3.Name = "_cboUsage_3"
		Me._cboUsage_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUsage_3.Size = New System.Drawing.Size(49, 22)
		Me._cboUsage_3.TabIndex = 62
		Me._cboUsage_3.Tag = "cboUsage"
		Me.ToolTip1.SetToolTip(Me._cboUsage_3, "Usage - if specified overrides previous and current readings to calculate usage")
		Me._cboReadingsPrevCol_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsPrevCol_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsPrevCol_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsPrevCol_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsPrevCol_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsPrevCol_3.Location = New System.Drawing.Point(280, 120)
		Me._cboReadingsPrevCol_3.Name = "_cboReadingsPrevCol_3"
		Me._cboReadingsPrevCol_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsPrevCol_3.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsPrevCol_3.TabIndex = 61
		Me._cboReadingsPrevCol_3.Tag = "cboReadingsPrevCol"
		Me.ToolTip1.SetToolTip(Me._cboReadingsPrevCol_3, "Previous Reading - if not to be kept in QuickBooks (For Testing Only)")
		Me._cboUsage_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboUsage_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUsage_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUsage_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUsage_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUsage_2.Location = New System.Drawing.Point(336, 96)
		Me._cboUsage_2.Name = "_cboUsage_2"
		Me._cboUsage_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUsage_2.Size = New System.Drawing.Size(49, 22)
		Me._cboUsage_2.TabIndex = 60
		Me._cboUsage_2.Tag = "cboUsage"
		Me.ToolTip1.SetToolTip(Me._cboUsage_2, "Usage - if specified overrides previous and current readings to calculate usage")
		Me._cboReadingsPrevCol_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsPrevCol_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsPrevCol_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsPrevCol_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsPrevCol_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsPrevCol_2.Location = New System.Drawing.Point(280, 96)
		Me._cboReadingsPrevCol_2.Name = "_cboReadingsPrevCol_2"
		Me._cboReadingsPrevCol_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsPrevCol_2.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsPrevCol_2.TabIndex = 59
		Me._cboReadingsPrevCol_2.Tag = "cboReadingsPrevCol"
		Me.ToolTip1.SetToolTip(Me._cboReadingsPrevCol_2, "Previous Reading - if not to be kept in QuickBooks (For Testing Only)")
		Me._cboUsage_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboUsage_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUsage_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUsage_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUsage_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUsage_1.Location = New System.Drawing.Point(336, 72)
		Me._cboUsage_1.Name = "_cboUsage_1"
		Me._cboUsage_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUsage_1.Size = New System.Drawing.Size(49, 22)
		Me._cboUsage_1.TabIndex = 58
		Me._cboUsage_1.Tag = "cboUsage"
		Me.ToolTip1.SetToolTip(Me._cboUsage_1, "Usage - if specified overrides previous and current readings to calculate usage")
		Me._cboReadingsPrevCol_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsPrevCol_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsPrevCol_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsPrevCol_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsPrevCol_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsPrevCol_1.Location = New System.Drawing.Point(280, 72)
		Me._cboReadingsPrevCol_1.Name = "_cboReadingsPrevCol_1"
		Me._cboReadingsPrevCol_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsPrevCol_1.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsPrevCol_1.TabIndex = 57
		Me._cboReadingsPrevCol_1.Tag = "cboReadingsPrevCol"
		Me.ToolTip1.SetToolTip(Me._cboReadingsPrevCol_1, "Previous Reading - if not to be kept in QuickBooks (For Testing Only)")
		Me._cboUsage_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboUsage_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUsage_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUsage_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUsage_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUsage_0.Location = New System.Drawing.Point(336, 48)
		Me._cboUsage_0.Name = "_cboUsage_0"
		Me._cboUsage_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUsage_0.Size = New System.Drawing.Size(49, 22)
		Me._cboUsage_0.TabIndex = 56
		Me._cboUsage_0.Tag = "cboUsage"
		Me.ToolTip1.SetToolTip(Me._cboUsage_0, "Usage - if specified overrides previous and current readings to calculate usage")
		Me._cboReadingsPrevCol_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsPrevCol_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsPrevCol_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsPrevCol_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsPrevCol_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsPrevCol_0.Location = New System.Drawing.Point(280, 48)
		Me._cboReadingsPrevCol_0.Name = "_cboReadingsPrevCol_0"
		Me._cboReadingsPrevCol_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsPrevCol_0.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsPrevCol_0.TabIndex = 55
		Me._cboReadingsPrevCol_0.Tag = "cboReadingsPrevCol"
		Me.ToolTip1.SetToolTip(Me._cboReadingsPrevCol_0, "Previous Reading - if not to be kept in QuickBooks (For Testing Only)")
		Me.chkMultipleReadings.BackColor = System.Drawing.SystemColors.Control
		Me.chkMultipleReadings.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMultipleReadings.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMultipleReadings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMultipleReadings.Location = New System.Drawing.Point(472, 32)
		Me.chkMultipleReadings.Name = "chkMultipleReadings"
		Me.chkMultipleReadings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMultipleReadings.Size = New System.Drawing.Size(161, 17)
		Me.chkMultipleReadings.TabIndex = 52
		Me.chkMultipleReadings.Tag = "chkMultipleReadings"
		Me.chkMultipleReadings.Text = "Uses Multiple Readings"
		Me.ToolTip1.SetToolTip(Me.chkMultipleReadings, "Uses Multiple Readings i.e. Water and Electric in the same file  (Gold Edition or " & _
				"Better)")
		Me.chkMultipleReadings.UseVisualStyleBackColor = False
		Me.chkMultipleReadings.Visible = False
		Me.chkAddtilItemsIsFixPosText.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddtilItemsIsFixPosText.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddtilItemsIsFixPosText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddtilItemsIsFixPosText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddtilItemsIsFixPosText.Location = New System.Drawing.Point(544, 104)
		Me.chkAddtilItemsIsFixPosText.Name = "chkAddtilItemsIsFixPosText"
		Me.chkAddtilItemsIsFixPosText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddtilItemsIsFixPosText.Size = New System.Drawing.Size(193, 17)
		Me.chkAddtilItemsIsFixPosText.TabIndex = 115
		Me.chkAddtilItemsIsFixPosText.Tag = "chkAddtilItemsIsFixPosText"
		Me.chkAddtilItemsIsFixPosText.Text = "Additional Items File Is Fix Pos Text"
		Me.ToolTip1.SetToolTip(Me.chkAddtilItemsIsFixPosText, "Addtil Items Is Fix Pos Text")
		Me.chkAddtilItemsIsFixPosText.UseVisualStyleBackColor = False
		Me.chkReadingsFileIsFixPosText.BackColor = System.Drawing.SystemColors.Control
		Me.chkReadingsFileIsFixPosText.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkReadingsFileIsFixPosText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkReadingsFileIsFixPosText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReadingsFileIsFixPosText.Location = New System.Drawing.Point(544, 80)
		Me.chkReadingsFileIsFixPosText.Name = "chkReadingsFileIsFixPosText"
		Me.chkReadingsFileIsFixPosText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkReadingsFileIsFixPosText.Size = New System.Drawing.Size(193, 17)
		Me.chkReadingsFileIsFixPosText.TabIndex = 114
		Me.chkReadingsFileIsFixPosText.Tag = "chkReadingsFileIsFixPosText"
		Me.chkReadingsFileIsFixPosText.Text = "Readings File Is Fix Pos Text"
		Me.ToolTip1.SetToolTip(Me.chkReadingsFileIsFixPosText, "Readings File Is Fix Pos Text not excel")
		Me.chkReadingsFileIsFixPosText.UseVisualStyleBackColor = False
		Me._cboExtraItem_11.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_11.Location = New System.Drawing.Point(8, 200)
		Me._cboExtraItem_11.Name = "_cboExtraItem_11"
		Me._cboExtraItem_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_11.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_11.TabIndex = 104
		Me._cboExtraItem_11.Tag = "cboExtraItem"
		Me.ToolTip1.SetToolTip(Me._cboExtraItem_11, "The Last Column in the last group (optional) if blank will scan until the end of " & _
				"the row")
		Me._cboExtraItem_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_4.Location = New System.Drawing.Point(8, 128)
		Me._cboExtraItem_4.Name = "_cboExtraItem_4"
		Me._cboExtraItem_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_4.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_4.TabIndex = 102
		Me._cboExtraItem_4.Tag = "cboExtraItem"
		Me.ToolTip1.SetToolTip(Me._cboExtraItem_4, "Optional Full Class Name (i.e. Major:sub-class)")
		Me._cboExtraItem_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_3.Location = New System.Drawing.Point(8, 104)
		Me._cboExtraItem_3.Name = "_cboExtraItem_3"
		Me._cboExtraItem_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_3.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_3.TabIndex = 100
		Me._cboExtraItem_3.Tag = "cboExtraItem"
		Me.ToolTip1.SetToolTip(Me._cboExtraItem_3, "Optional Price - If omitted will take from QuickBooks")
		Me._cboExtraItem_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_2.Location = New System.Drawing.Point(8, 80)
		Me._cboExtraItem_2.Name = "_cboExtraItem_2"
		Me._cboExtraItem_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_2.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_2.TabIndex = 98
		Me._cboExtraItem_2.Tag = "cboExtraItem"
		Me.ToolTip1.SetToolTip(Me._cboExtraItem_2, "Optional Quantity")
		Me._cboExtraItem_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_1.Location = New System.Drawing.Point(8, 56)
		Me._cboExtraItem_1.Name = "_cboExtraItem_1"
		Me._cboExtraItem_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_1.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_1.TabIndex = 96
		Me._cboExtraItem_1.Tag = "cboExtraItem"
		Me.ToolTip1.SetToolTip(Me._cboExtraItem_1, "Optional Description - if omitted will take from QuickBooks")
		Me._cboExtraItem_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_0.Location = New System.Drawing.Point(8, 32)
		Me._cboExtraItem_0.Name = "_cboExtraItem_0"
		Me._cboExtraItem_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_0.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_0.TabIndex = 93
		Me._cboExtraItem_0.Tag = "cboExtraItem"
		Me.ToolTip1.SetToolTip(Me._cboExtraItem_0, "Reqquired QuickBooks Item Full Name (i.e.  Master:Sub-item)")
		Me._lbl_9.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_9.Location = New System.Drawing.Point(80, 200)
		Me._lbl_9.Name = "_lbl_9"
		Me._lbl_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_9.Size = New System.Drawing.Size(97, 33)
		Me._lbl_9.TabIndex = 105
		Me._lbl_9.Text = "Last Column in last Group (optoinal)"
		Me.ToolTip1.SetToolTip(Me._lbl_9, "The Last Column in the last group (optional) if blank will scan until the end of " & _
				"the row")
		Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_6.Location = New System.Drawing.Point(80, 104)
		Me._lbl_6.Name = "_lbl_6"
		Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_6.Size = New System.Drawing.Size(129, 17)
		Me._lbl_6.TabIndex = 101
		Me._lbl_6.Text = "Price (optional)"
		Me.ToolTip1.SetToolTip(Me._lbl_6, "If omitted will take from QuickBooks")
		Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_1.Location = New System.Drawing.Point(80, 56)
		Me._lbl_1.Name = "_lbl_1"
		Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_1.Size = New System.Drawing.Size(129, 17)
		Me._lbl_1.TabIndex = 97
		Me._lbl_1.Text = "Item Desc (optional)"
		Me.ToolTip1.SetToolTip(Me._lbl_1, "If omitted will take from QuickBooks")
		Me.cmdQuit.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdQuit.CausesValidation = False
		Me.cmdQuit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdQuit.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdQuit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdQuit.Location = New System.Drawing.Point(824, 80)
		Me.cmdQuit.Name = "cmdQuit"
		Me.cmdQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdQuit.Size = New System.Drawing.Size(89, 57)
		Me.cmdQuit.TabIndex = 49
		Me.cmdQuit.Text = "Quit (Don't save Settings)"
		Me.cmdQuit.UseVisualStyleBackColor = False
		Me.cmdClose.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(824, 24)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(89, 49)
		Me.cmdClose.TabIndex = 48
		Me.cmdClose.Text = "Close (Save Settings)"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSaveSettings.Location = New System.Drawing.Point(824, 144)
		Me.cmdSaveSettings.Name = "cmdSaveSettings"
		Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSaveSettings.Size = New System.Drawing.Size(89, 49)
		Me.cmdSaveSettings.TabIndex = 47
		Me.cmdSaveSettings.Text = "Save Settings"
		Me.cmdSaveSettings.UseVisualStyleBackColor = False
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage3)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage4)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage5)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage6)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage7)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage8)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage9)
		Me.SSTab1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab1.Location = New System.Drawing.Point(16, 24)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.Size = New System.Drawing.Size(801, 489)
		Me.SSTab1.TabIndex = 23
		Me._SSTab1_TabPage0.Controls.Add(Me._fraBase_12)
		Me._SSTab1_TabPage0.Controls.Add(Me.chkMultipleReadings)
		Me._SSTab1_TabPage0.Controls.Add(Me.chkUseZeroForNoReading)
		Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
		Me._SSTab1_TabPage0.Size = New System.Drawing.Size(793, 463)
		Me._SSTab1_TabPage0.TabIndex = 0
		Me._SSTab1_TabPage0.Text = "Columns"
		Me._fraBase_12.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_12.Controls.Add(Me._fraReadingFile_0)
		Me._fraBase_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_12.Location = New System.Drawing.Point(8, 56)
		Me._fraBase_12.Name = "_fraBase_12"
		Me._fraBase_12.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_12.Size = New System.Drawing.Size(777, 417)
		Me._fraBase_12.TabIndex = 24
		Me._fraBase_12.TabStop = False
		Me._fraBase_12.Text = "Input"
		Me._fraReadingFile_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraReadingFile_0.Controls.Add(Me._fraReadingCols_0)
		Me._fraReadingFile_0.Controls.Add(Me._cboCustomerCol_0)
		Me._fraReadingFile_0.Controls.Add(Me._txtRowStart_0)
		Me._fraReadingFile_0.Controls.Add(Me._txtMaxBlankRows_0)
		Me._fraReadingFile_0.Controls.Add(Me._lbl_5)
		Me._fraReadingFile_0.Controls.Add(Me._Label21_0)
		Me._fraReadingFile_0.Controls.Add(Me._lbl_10)
		Me._fraReadingFile_0.Controls.Add(Me._Label10_0)
		Me._fraReadingFile_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraReadingFile_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraReadingFile_0.Location = New System.Drawing.Point(8, 24)
		Me._fraReadingFile_0.Name = "_fraReadingFile_0"
		Me._fraReadingFile_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fraReadingFile_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraReadingFile_0.Size = New System.Drawing.Size(761, 377)
		Me._fraReadingFile_0.TabIndex = 25
		Me._fraReadingFile_0.TabStop = False
		Me._fraReadingFile_0.Text = "Define the Input File Reading # 1"
		Me._fraReadingCols_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingName_7)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsCol_7)
		Me._fraReadingCols_0.Controls.Add(Me._txtReadingMaxDigits_7)
		Me._fraReadingCols_0.Controls.Add(Me._cboUnitsCol_7)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsPrevCol_7)
		Me._fraReadingCols_0.Controls.Add(Me._cboUsage_7)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDate_7)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDatePrev_7)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmt_7)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsIgnoreIf0_7)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmtBase_7)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingName_6)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsCol_6)
		Me._fraReadingCols_0.Controls.Add(Me._txtReadingMaxDigits_6)
		Me._fraReadingCols_0.Controls.Add(Me._cboUnitsCol_6)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsPrevCol_6)
		Me._fraReadingCols_0.Controls.Add(Me._cboUsage_6)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDate_6)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDatePrev_6)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmt_6)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsIgnoreIf0_6)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmtBase_6)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingName_5)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsCol_5)
		Me._fraReadingCols_0.Controls.Add(Me._txtReadingMaxDigits_5)
		Me._fraReadingCols_0.Controls.Add(Me._cboUnitsCol_5)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsPrevCol_5)
		Me._fraReadingCols_0.Controls.Add(Me._cboUsage_5)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDate_5)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDatePrev_5)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmt_5)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsIgnoreIf0_5)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmtBase_5)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmtBase_4)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmtBase_3)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmtBase_2)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmtBase_1)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmtBase_0)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsIgnoreIf0_4)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsIgnoreIf0_3)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsIgnoreIf0_2)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsIgnoreIf0_1)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsIgnoreIf0_0)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmt_4)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmt_3)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmt_2)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmt_1)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsAmt_0)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDatePrev_4)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDatePrev_3)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDatePrev_2)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDatePrev_1)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDatePrev_0)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDate_0)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDate_4)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDate_3)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDate_2)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsDate_1)
		Me._fraReadingCols_0.Controls.Add(Me._cboUsage_4)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsPrevCol_4)
		Me._fraReadingCols_0.Controls.Add(Me._cboUsage_3)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsPrevCol_3)
		Me._fraReadingCols_0.Controls.Add(Me._cboUsage_2)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsPrevCol_2)
		Me._fraReadingCols_0.Controls.Add(Me._cboUsage_1)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsPrevCol_1)
		Me._fraReadingCols_0.Controls.Add(Me._cboUsage_0)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsPrevCol_0)
		Me._fraReadingCols_0.Controls.Add(Me._cboUnitsCol_4)
		Me._fraReadingCols_0.Controls.Add(Me._txtReadingMaxDigits_4)
		Me._fraReadingCols_0.Controls.Add(Me._cboUnitsCol_3)
		Me._fraReadingCols_0.Controls.Add(Me._txtReadingMaxDigits_3)
		Me._fraReadingCols_0.Controls.Add(Me._cboUnitsCol_2)
		Me._fraReadingCols_0.Controls.Add(Me._txtReadingMaxDigits_2)
		Me._fraReadingCols_0.Controls.Add(Me._cboUnitsCol_1)
		Me._fraReadingCols_0.Controls.Add(Me._txtReadingMaxDigits_1)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsCol_4)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsCol_3)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsCol_2)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsCol_1)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingName_4)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingName_3)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingName_2)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingName_1)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingsCol_0)
		Me._fraReadingCols_0.Controls.Add(Me._cboUnitsCol_0)
		Me._fraReadingCols_0.Controls.Add(Me._txtReadingMaxDigits_0)
		Me._fraReadingCols_0.Controls.Add(Me._cboReadingName_0)
		Me._fraReadingCols_0.Controls.Add(Me._lblReadings_0)
		Me._fraReadingCols_0.Controls.Add(Me._lblReadings_1)
		Me._fraReadingCols_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraReadingCols_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraReadingCols_0.Location = New System.Drawing.Point(8, 56)
		Me._fraReadingCols_0.Name = "_fraReadingCols_0"
		Me._fraReadingCols_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fraReadingCols_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraReadingCols_0.Size = New System.Drawing.Size(745, 297)
		Me._fraReadingCols_0.TabIndex = 29
		Me._fraReadingCols_0.TabStop = False
		Me._fraReadingCols_0.Text = "Reading Columns"
		Me._cboReadingName_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingName_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingName_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingName_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingName_7.Location = New System.Drawing.Point(72, 216)
		Me._cboReadingName_7.Name = "_cboReadingName_7"
		Me._cboReadingName_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingName_7.Size = New System.Drawing.Size(129, 22)
		Me._cboReadingName_7.TabIndex = 149
		Me._cboReadingName_7.Tag = "cboReadingName"
		Me._cboReadingsCol_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsCol_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsCol_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsCol_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsCol_7.Location = New System.Drawing.Point(16, 216)
		Me._cboReadingsCol_7.Name = "_cboReadingsCol_7"
		Me._cboReadingsCol_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsCol_7.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsCol_7.TabIndex = 148
		Me._cboReadingsCol_7.Tag = "cboReadingsCol"
		Me._txtReadingMaxDigits_7.AcceptsReturn = True
		Me._txtReadingMaxDigits_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtReadingMaxDigits_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReadingMaxDigits_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReadingMaxDigits_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReadingMaxDigits_7.Location = New System.Drawing.Point(200, 216)
		Me._txtReadingMaxDigits_7.MaxLength = 0
		Me._txtReadingMaxDigits_7.Name = "_txtReadingMaxDigits_7"
		Me._txtReadingMaxDigits_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReadingMaxDigits_7.Size = New System.Drawing.Size(25, 20)
		Me._txtReadingMaxDigits_7.TabIndex = 147
		Me._txtReadingMaxDigits_7.Tag = "txtReadingMaxDigits"
		Me._txtReadingMaxDigits_7.Text = "9"
		Me._txtReadingMaxDigits_7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._cboUnitsCol_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboUnitsCol_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUnitsCol_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUnitsCol_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUnitsCol_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUnitsCol_7.Location = New System.Drawing.Point(688, 216)
		Me._cboUnitsCol_7.Name = "_cboUnitsCol_7"
		Me._cboUnitsCol_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUnitsCol_7.Size = New System.Drawing.Size(49, 22)
		Me._cboUnitsCol_7.TabIndex = 146
		Me._cboUnitsCol_7.Tag = "cboUnitsCol"
		Me._cboUnitsCol_7.Visible = False
		Me._cboReadingsDate_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDate_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDate_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDate_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDate_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDate_7.Location = New System.Drawing.Point(392, 216)
		Me._cboReadingsDate_7.Name = "_cboReadingsDate_7"
		Me._cboReadingsDate_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDate_7.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsDate_7.TabIndex = 143
		Me._cboReadingsDate_7.Tag = "cboReadingsDate"
		Me._cboReadingsDatePrev_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDatePrev_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDatePrev_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDatePrev_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDatePrev_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDatePrev_7.Location = New System.Drawing.Point(440, 216)
		Me._cboReadingsDatePrev_7.Name = "_cboReadingsDatePrev_7"
		Me._cboReadingsDatePrev_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDatePrev_7.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsDatePrev_7.TabIndex = 142
		Me._cboReadingsDatePrev_7.Tag = "cboReadingsDatePrev"
		Me._cboReadingsAmt_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmt_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmt_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmt_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmt_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmt_7.Location = New System.Drawing.Point(560, 216)
		Me._cboReadingsAmt_7.Name = "_cboReadingsAmt_7"
		Me._cboReadingsAmt_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmt_7.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsAmt_7.TabIndex = 141
		Me._cboReadingsAmt_7.Tag = "cboReadingsAmtrev"
		Me._cboReadingsIgnoreIf0_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsIgnoreIf0_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsIgnoreIf0_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsIgnoreIf0_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsIgnoreIf0_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsIgnoreIf0_7.Location = New System.Drawing.Point(232, 216)
		Me._cboReadingsIgnoreIf0_7.Name = "_cboReadingsIgnoreIf0_7"
		Me._cboReadingsIgnoreIf0_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsIgnoreIf0_7.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsIgnoreIf0_7.TabIndex = 140
		Me._cboReadingsIgnoreIf0_7.Tag = "cboReadingsIgnoreIf0"
		Me._cboReadingsAmtBase_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmtBase_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmtBase_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmtBase_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmtBase_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmtBase_7.Location = New System.Drawing.Point(624, 216)
		Me._cboReadingsAmtBase_7.Name = "_cboReadingsAmtBase_7"
		Me._cboReadingsAmtBase_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmtBase_7.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsAmtBase_7.TabIndex = 139
		Me._cboReadingsAmtBase_7.Tag = "cboReadingsAmtBase"
		Me._cboReadingsAmtBase_7.Visible = False
		Me._cboReadingName_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingName_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingName_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingName_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingName_6.Location = New System.Drawing.Point(72, 192)
		Me._cboReadingName_6.Name = "_cboReadingName_6"
		Me._cboReadingName_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingName_6.Size = New System.Drawing.Size(129, 22)
		Me._cboReadingName_6.TabIndex = 138
		Me._cboReadingName_6.Tag = "cboReadingName"
		Me._cboReadingsCol_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsCol_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsCol_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsCol_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsCol_6.Location = New System.Drawing.Point(16, 192)
		Me._cboReadingsCol_6.Name = "_cboReadingsCol_6"
		Me._cboReadingsCol_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsCol_6.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsCol_6.TabIndex = 137
		Me._cboReadingsCol_6.Tag = "cboReadingsCol"
		Me._txtReadingMaxDigits_6.AcceptsReturn = True
		Me._txtReadingMaxDigits_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtReadingMaxDigits_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReadingMaxDigits_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReadingMaxDigits_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReadingMaxDigits_6.Location = New System.Drawing.Point(200, 192)
		Me._txtReadingMaxDigits_6.MaxLength = 0
		Me._txtReadingMaxDigits_6.Name = "_txtReadingMaxDigits_6"
		Me._txtReadingMaxDigits_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReadingMaxDigits_6.Size = New System.Drawing.Size(25, 20)
		Me._txtReadingMaxDigits_6.TabIndex = 136
		Me._txtReadingMaxDigits_6.Tag = "txtReadingMaxDigits"
		Me._txtReadingMaxDigits_6.Text = "9"
		Me._txtReadingMaxDigits_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._cboUnitsCol_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboUnitsCol_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUnitsCol_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUnitsCol_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUnitsCol_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUnitsCol_6.Location = New System.Drawing.Point(688, 192)
		Me._cboUnitsCol_6.Name = "_cboUnitsCol_6"
		Me._cboUnitsCol_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUnitsCol_6.Size = New System.Drawing.Size(49, 22)
		Me._cboUnitsCol_6.TabIndex = 135
		Me._cboUnitsCol_6.Tag = "cboUnitsCol"
		Me._cboUnitsCol_6.Visible = False
		Me._cboReadingsDate_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDate_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDate_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDate_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDate_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDate_6.Location = New System.Drawing.Point(392, 192)
		Me._cboReadingsDate_6.Name = "_cboReadingsDate_6"
		Me._cboReadingsDate_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDate_6.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsDate_6.TabIndex = 132
		Me._cboReadingsDate_6.Tag = "cboReadingsDate"
		Me._cboReadingsDatePrev_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDatePrev_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDatePrev_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDatePrev_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDatePrev_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDatePrev_6.Location = New System.Drawing.Point(440, 192)
		Me._cboReadingsDatePrev_6.Name = "_cboReadingsDatePrev_6"
		Me._cboReadingsDatePrev_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDatePrev_6.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsDatePrev_6.TabIndex = 131
		Me._cboReadingsDatePrev_6.Tag = "cboReadingsDatePrev"
		Me._cboReadingsAmt_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmt_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmt_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmt_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmt_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmt_6.Location = New System.Drawing.Point(560, 192)
		Me._cboReadingsAmt_6.Name = "_cboReadingsAmt_6"
		Me._cboReadingsAmt_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmt_6.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsAmt_6.TabIndex = 130
		Me._cboReadingsAmt_6.Tag = "cboReadingsAmtrev"
		Me._cboReadingsIgnoreIf0_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsIgnoreIf0_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsIgnoreIf0_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsIgnoreIf0_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsIgnoreIf0_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsIgnoreIf0_6.Location = New System.Drawing.Point(232, 192)
		Me._cboReadingsIgnoreIf0_6.Name = "_cboReadingsIgnoreIf0_6"
		Me._cboReadingsIgnoreIf0_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsIgnoreIf0_6.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsIgnoreIf0_6.TabIndex = 129
		Me._cboReadingsIgnoreIf0_6.Tag = "cboReadingsIgnoreIf0"
		Me._cboReadingsAmtBase_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmtBase_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmtBase_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmtBase_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmtBase_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmtBase_6.Location = New System.Drawing.Point(624, 192)
		Me._cboReadingsAmtBase_6.Name = "_cboReadingsAmtBase_6"
		Me._cboReadingsAmtBase_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmtBase_6.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsAmtBase_6.TabIndex = 128
		Me._cboReadingsAmtBase_6.Tag = "cboReadingsAmtBase"
		Me._cboReadingsAmtBase_6.Visible = False
		Me._cboReadingName_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingName_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingName_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingName_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingName_5.Location = New System.Drawing.Point(72, 168)
		Me._cboReadingName_5.Name = "_cboReadingName_5"
		Me._cboReadingName_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingName_5.Size = New System.Drawing.Size(129, 22)
		Me._cboReadingName_5.TabIndex = 127
		Me._cboReadingName_5.Tag = "cboReadingName"
		Me._cboReadingsCol_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsCol_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsCol_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsCol_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsCol_5.Location = New System.Drawing.Point(16, 168)
		Me._cboReadingsCol_5.Name = "_cboReadingsCol_5"
		Me._cboReadingsCol_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsCol_5.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsCol_5.TabIndex = 126
		Me._cboReadingsCol_5.Tag = "cboReadingsCol"
		Me._txtReadingMaxDigits_5.AcceptsReturn = True
		Me._txtReadingMaxDigits_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtReadingMaxDigits_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReadingMaxDigits_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReadingMaxDigits_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReadingMaxDigits_5.Location = New System.Drawing.Point(200, 168)
		Me._txtReadingMaxDigits_5.MaxLength = 0
		Me._txtReadingMaxDigits_5.Name = "_txtReadingMaxDigits_5"
		Me._txtReadingMaxDigits_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReadingMaxDigits_5.Size = New System.Drawing.Size(25, 20)
		Me._txtReadingMaxDigits_5.TabIndex = 125
		Me._txtReadingMaxDigits_5.Tag = "txtReadingMaxDigits"
		Me._txtReadingMaxDigits_5.Text = "9"
		Me._txtReadingMaxDigits_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._cboUnitsCol_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboUnitsCol_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUnitsCol_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUnitsCol_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUnitsCol_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUnitsCol_5.Location = New System.Drawing.Point(688, 168)
		Me._cboUnitsCol_5.Name = "_cboUnitsCol_5"
		Me._cboUnitsCol_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUnitsCol_5.Size = New System.Drawing.Size(49, 22)
		Me._cboUnitsCol_5.TabIndex = 124
		Me._cboUnitsCol_5.Tag = "cboUnitsCol"
		Me._cboUnitsCol_5.Visible = False
		Me._cboReadingsDate_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDate_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDate_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDate_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDate_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDate_5.Location = New System.Drawing.Point(392, 168)
		Me._cboReadingsDate_5.Name = "_cboReadingsDate_5"
		Me._cboReadingsDate_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDate_5.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsDate_5.TabIndex = 121
		Me._cboReadingsDate_5.Tag = "cboReadingsDate"
		Me._cboReadingsDatePrev_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDatePrev_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDatePrev_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDatePrev_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDatePrev_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDatePrev_5.Location = New System.Drawing.Point(440, 168)
		Me._cboReadingsDatePrev_5.Name = "_cboReadingsDatePrev_5"
		Me._cboReadingsDatePrev_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDatePrev_5.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsDatePrev_5.TabIndex = 120
		Me._cboReadingsDatePrev_5.Tag = "cboReadingsDatePrev"
		Me._cboReadingsAmt_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmt_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmt_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmt_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmt_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmt_5.Location = New System.Drawing.Point(560, 168)
		Me._cboReadingsAmt_5.Name = "_cboReadingsAmt_5"
		Me._cboReadingsAmt_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmt_5.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsAmt_5.TabIndex = 119
		Me._cboReadingsAmt_5.Tag = "cboReadingsAmtrev"
		Me._cboReadingsIgnoreIf0_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsIgnoreIf0_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsIgnoreIf0_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsIgnoreIf0_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsIgnoreIf0_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsIgnoreIf0_5.Location = New System.Drawing.Point(232, 168)
		Me._cboReadingsIgnoreIf0_5.Name = "_cboReadingsIgnoreIf0_5"
		Me._cboReadingsIgnoreIf0_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsIgnoreIf0_5.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsIgnoreIf0_5.TabIndex = 118
		Me._cboReadingsIgnoreIf0_5.Tag = "cboReadingsIgnoreIf0"
		Me._cboReadingsAmtBase_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmtBase_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmtBase_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmtBase_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmtBase_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmtBase_5.Location = New System.Drawing.Point(624, 168)
		Me._cboReadingsAmtBase_5.Name = "_cboReadingsAmtBase_5"
		Me._cboReadingsAmtBase_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmtBase_5.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsAmtBase_5.TabIndex = 117
		Me._cboReadingsAmtBase_5.Tag = "cboReadingsAmtBase"
		Me._cboReadingsAmtBase_5.Visible = False
		Me._cboReadingsAmtBase_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmtBase_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmtBase_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmtBase_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmtBase_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmtBase_4.Location = New System.Drawing.Point(624, 144)
		Me._cboReadingsAmtBase_4.Name = "_cboReadingsAmtBase_4"
		Me._cboReadingsAmtBase_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmtBase_4.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsAmtBase_4.TabIndex = 90
		Me._cboReadingsAmtBase_4.Tag = "cboReadingsAmtBase"
		Me._cboReadingsAmtBase_4.Visible = False
		Me._cboReadingsAmtBase_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmtBase_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmtBase_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmtBase_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmtBase_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmtBase_3.Location = New System.Drawing.Point(624, 120)
		Me._cboReadingsAmtBase_3.Name = "_cboReadingsAmtBase_3"
		Me._cboReadingsAmtBase_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmtBase_3.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsAmtBase_3.TabIndex = 89
		Me._cboReadingsAmtBase_3.Tag = "cboReadingsAmtBase"
		Me._cboReadingsAmtBase_3.Visible = False
		Me._cboReadingsAmtBase_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmtBase_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmtBase_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmtBase_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmtBase_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmtBase_2.Location = New System.Drawing.Point(624, 96)
		Me._cboReadingsAmtBase_2.Name = "_cboReadingsAmtBase_2"
		Me._cboReadingsAmtBase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmtBase_2.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsAmtBase_2.TabIndex = 88
		Me._cboReadingsAmtBase_2.Tag = "cboReadingsAmtBase"
		Me._cboReadingsAmtBase_2.Visible = False
		Me._cboReadingsAmtBase_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmtBase_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmtBase_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmtBase_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmtBase_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmtBase_1.Location = New System.Drawing.Point(624, 72)
		Me._cboReadingsAmtBase_1.Name = "_cboReadingsAmtBase_1"
		Me._cboReadingsAmtBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmtBase_1.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsAmtBase_1.TabIndex = 87
		Me._cboReadingsAmtBase_1.Tag = "cboReadingsAmtBase"
		Me._cboReadingsAmtBase_1.Visible = False
		Me._cboReadingsAmtBase_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmtBase_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmtBase_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmtBase_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmtBase_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmtBase_0.Location = New System.Drawing.Point(624, 48)
		Me._cboReadingsAmtBase_0.Name = "_cboReadingsAmtBase_0"
		Me._cboReadingsAmtBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmtBase_0.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsAmtBase_0.TabIndex = 86
		Me._cboReadingsAmtBase_0.Tag = "cboReadingsAmtBase"
		Me._cboReadingsAmtBase_0.Visible = False
		Me._cboReadingsIgnoreIf0_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsIgnoreIf0_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsIgnoreIf0_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsIgnoreIf0_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsIgnoreIf0_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsIgnoreIf0_4.Location = New System.Drawing.Point(232, 144)
		Me._cboReadingsIgnoreIf0_4.Name = "_cboReadingsIgnoreIf0_4"
		Me._cboReadingsIgnoreIf0_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsIgnoreIf0_4.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsIgnoreIf0_4.TabIndex = 84
		Me._cboReadingsIgnoreIf0_4.Tag = "cboReadingsIgnoreIf0"
		Me._cboReadingsIgnoreIf0_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsIgnoreIf0_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsIgnoreIf0_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsIgnoreIf0_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsIgnoreIf0_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsIgnoreIf0_3.Location = New System.Drawing.Point(232, 120)
		Me._cboReadingsIgnoreIf0_3.Name = "_cboReadingsIgnoreIf0_3"
		Me._cboReadingsIgnoreIf0_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsIgnoreIf0_3.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsIgnoreIf0_3.TabIndex = 83
		Me._cboReadingsIgnoreIf0_3.Tag = "cboReadingsIgnoreIf0"
		Me._cboReadingsIgnoreIf0_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsIgnoreIf0_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsIgnoreIf0_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsIgnoreIf0_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsIgnoreIf0_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsIgnoreIf0_2.Location = New System.Drawing.Point(232, 96)
		Me._cboReadingsIgnoreIf0_2.Name = "_cboReadingsIgnoreIf0_2"
		Me._cboReadingsIgnoreIf0_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsIgnoreIf0_2.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsIgnoreIf0_2.TabIndex = 82
		Me._cboReadingsIgnoreIf0_2.Tag = "cboReadingsIgnoreIf0"
		Me._cboReadingsIgnoreIf0_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsIgnoreIf0_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsIgnoreIf0_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsIgnoreIf0_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsIgnoreIf0_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsIgnoreIf0_1.Location = New System.Drawing.Point(232, 72)
		Me._cboReadingsIgnoreIf0_1.Name = "_cboReadingsIgnoreIf0_1"
		Me._cboReadingsIgnoreIf0_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsIgnoreIf0_1.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsIgnoreIf0_1.TabIndex = 81
		Me._cboReadingsIgnoreIf0_1.Tag = "cboReadingsIgnoreIf0"
		Me._cboReadingsIgnoreIf0_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsIgnoreIf0_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsIgnoreIf0_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsIgnoreIf0_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsIgnoreIf0_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsIgnoreIf0_0.Location = New System.Drawing.Point(232, 48)
		Me._cboReadingsIgnoreIf0_0.Name = "_cboReadingsIgnoreIf0_0"
		Me._cboReadingsIgnoreIf0_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsIgnoreIf0_0.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsIgnoreIf0_0.TabIndex = 80
		Me._cboReadingsIgnoreIf0_0.Tag = "cboReadingsIgnoreIf0"
		Me._cboReadingsAmt_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmt_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmt_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmt_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmt_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmt_4.Location = New System.Drawing.Point(560, 144)
		Me._cboReadingsAmt_4.Name = "_cboReadingsAmt_4"
		Me._cboReadingsAmt_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmt_4.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsAmt_4.TabIndex = 79
		Me._cboReadingsAmt_4.Tag = "cboReadingsAmtrev"
		Me._cboReadingsAmt_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmt_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmt_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmt_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmt_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmt_3.Location = New System.Drawing.Point(560, 120)
		Me._cboReadingsAmt_3.Name = "_cboReadingsAmt_3"
		Me._cboReadingsAmt_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmt_3.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsAmt_3.TabIndex = 78
		Me._cboReadingsAmt_3.Tag = "cboReadingsAmtrev"
		Me._cboReadingsAmt_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmt_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmt_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmt_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmt_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmt_2.Location = New System.Drawing.Point(560, 96)
		Me._cboReadingsAmt_2.Name = "_cboReadingsAmt_2"
		Me._cboReadingsAmt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmt_2.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsAmt_2.TabIndex = 77
		Me._cboReadingsAmt_2.Tag = "cboReadingsAmtrev"
		Me._cboReadingsAmt_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmt_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmt_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmt_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmt_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmt_1.Location = New System.Drawing.Point(560, 72)
		Me._cboReadingsAmt_1.Name = "_cboReadingsAmt_1"
		Me._cboReadingsAmt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmt_1.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsAmt_1.TabIndex = 76
		Me._cboReadingsAmt_1.Tag = "cboReadingsAmtrev"
		Me._cboReadingsAmt_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsAmt_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsAmt_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsAmt_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsAmt_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsAmt_0.Location = New System.Drawing.Point(560, 48)
		Me._cboReadingsAmt_0.Name = "_cboReadingsAmt_0"
		Me._cboReadingsAmt_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsAmt_0.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsAmt_0.TabIndex = 75
		Me._cboReadingsAmt_0.Tag = "cboReadingsAmt"
		Me._cboReadingsDatePrev_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDatePrev_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDatePrev_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDatePrev_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDatePrev_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDatePrev_4.Location = New System.Drawing.Point(440, 144)
		Me._cboReadingsDatePrev_4.Name = "_cboReadingsDatePrev_4"
		Me._cboReadingsDatePrev_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDatePrev_4.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsDatePrev_4.TabIndex = 74
		Me._cboReadingsDatePrev_4.Tag = "cboReadingsDatePrev"
		Me._cboReadingsDatePrev_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDatePrev_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDatePrev_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDatePrev_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDatePrev_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDatePrev_3.Location = New System.Drawing.Point(440, 120)
		Me._cboReadingsDatePrev_3.Name = "_cboReadingsDatePrev_3"
		Me._cboReadingsDatePrev_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDatePrev_3.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsDatePrev_3.TabIndex = 73
		Me._cboReadingsDatePrev_3.Tag = "cboReadingsDatePrev"
		Me._cboReadingsDatePrev_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDatePrev_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDatePrev_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDatePrev_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDatePrev_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDatePrev_2.Location = New System.Drawing.Point(440, 96)
		Me._cboReadingsDatePrev_2.Name = "_cboReadingsDatePrev_2"
		Me._cboReadingsDatePrev_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDatePrev_2.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsDatePrev_2.TabIndex = 72
		Me._cboReadingsDatePrev_2.Tag = "cboReadingsDatePrev"
		Me._cboReadingsDatePrev_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDatePrev_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDatePrev_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDatePrev_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDatePrev_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDatePrev_1.Location = New System.Drawing.Point(440, 72)
		Me._cboReadingsDatePrev_1.Name = "_cboReadingsDatePrev_1"
		Me._cboReadingsDatePrev_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDatePrev_1.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsDatePrev_1.TabIndex = 71
		Me._cboReadingsDatePrev_1.Tag = "cboReadingsDatePrev"
		Me._cboReadingsDatePrev_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDatePrev_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDatePrev_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDatePrev_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDatePrev_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDatePrev_0.Location = New System.Drawing.Point(440, 48)
		Me._cboReadingsDatePrev_0.Name = "_cboReadingsDatePrev_0"
		Me._cboReadingsDatePrev_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDatePrev_0.Size = New System.Drawing.Size(57, 22)
		Me._cboReadingsDatePrev_0.TabIndex = 70
		Me._cboReadingsDatePrev_0.Tag = "cboReadingsDatePrev"
		Me._cboReadingsDate_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDate_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDate_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDate_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDate_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDate_0.Location = New System.Drawing.Point(392, 48)
		Me._cboReadingsDate_0.Name = "_cboReadingsDate_0"
		Me._cboReadingsDate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDate_0.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsDate_0.TabIndex = 69
		Me._cboReadingsDate_0.Tag = "cboReadingsDate"
		Me._cboReadingsDate_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDate_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDate_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDate_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDate_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDate_4.Location = New System.Drawing.Point(392, 144)
		Me._cboReadingsDate_4.Name = "_cboReadingsDate_4"
		Me._cboReadingsDate_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDate_4.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsDate_4.TabIndex = 68
		Me._cboReadingsDate_4.Tag = "cboReadingsDate"
		Me._cboReadingsDate_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDate_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDate_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDate_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDate_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDate_3.Location = New System.Drawing.Point(392, 120)
		Me._cboReadingsDate_3.Name = "_cboReadingsDate_3"
		Me._cboReadingsDate_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDate_3.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsDate_3.TabIndex = 67
		Me._cboReadingsDate_3.Tag = "cboReadingsDate"
		Me._cboReadingsDate_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDate_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDate_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDate_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDate_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDate_2.Location = New System.Drawing.Point(392, 96)
		Me._cboReadingsDate_2.Name = "_cboReadingsDate_2"
		Me._cboReadingsDate_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDate_2.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsDate_2.TabIndex = 66
		Me._cboReadingsDate_2.Tag = "cboReadingsDate"
		Me._cboReadingsDate_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsDate_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsDate_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReadingsDate_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsDate_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsDate_1.Location = New System.Drawing.Point(392, 72)
		Me._cboReadingsDate_1.Name = "_cboReadingsDate_1"
		Me._cboReadingsDate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsDate_1.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsDate_1.TabIndex = 65
		Me._cboReadingsDate_1.Tag = "cboReadingsDate"
		Me._cboUnitsCol_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboUnitsCol_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUnitsCol_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUnitsCol_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUnitsCol_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUnitsCol_4.Location = New System.Drawing.Point(688, 144)
		Me._cboUnitsCol_4.Name = "_cboUnitsCol_4"
		Me._cboUnitsCol_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUnitsCol_4.Size = New System.Drawing.Size(49, 22)
		Me._cboUnitsCol_4.TabIndex = 22
		Me._cboUnitsCol_4.Tag = "cboUnitsCol"
		Me._cboUnitsCol_4.Visible = False
		Me._txtReadingMaxDigits_4.AcceptsReturn = True
		Me._txtReadingMaxDigits_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtReadingMaxDigits_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReadingMaxDigits_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReadingMaxDigits_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReadingMaxDigits_4.Location = New System.Drawing.Point(200, 144)
		Me._txtReadingMaxDigits_4.MaxLength = 0
		Me._txtReadingMaxDigits_4.Name = "_txtReadingMaxDigits_4"
		Me._txtReadingMaxDigits_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReadingMaxDigits_4.Size = New System.Drawing.Size(25, 20)
		Me._txtReadingMaxDigits_4.TabIndex = 21
		Me._txtReadingMaxDigits_4.Tag = "txtReadingMaxDigits"
		Me._txtReadingMaxDigits_4.Text = "9"
		Me._txtReadingMaxDigits_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._cboUnitsCol_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboUnitsCol_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUnitsCol_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUnitsCol_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUnitsCol_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUnitsCol_3.Location = New System.Drawing.Point(688, 120)
		Me._cboUnitsCol_3.Name = "_cboUnitsCol_3"
		Me._cboUnitsCol_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUnitsCol_3.Size = New System.Drawing.Size(49, 22)
		Me._cboUnitsCol_3.TabIndex = 18
		Me._cboUnitsCol_3.Tag = "cboUnitsCol"
		Me._cboUnitsCol_3.Visible = False
		Me._txtReadingMaxDigits_3.AcceptsReturn = True
		Me._txtReadingMaxDigits_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtReadingMaxDigits_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReadingMaxDigits_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReadingMaxDigits_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReadingMaxDigits_3.Location = New System.Drawing.Point(200, 120)
		Me._txtReadingMaxDigits_3.MaxLength = 0
		Me._txtReadingMaxDigits_3.Name = "_txtReadingMaxDigits_3"
		Me._txtReadingMaxDigits_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReadingMaxDigits_3.Size = New System.Drawing.Size(25, 20)
		Me._txtReadingMaxDigits_3.TabIndex = 17
		Me._txtReadingMaxDigits_3.Tag = "txtReadingMaxDigits"
		Me._txtReadingMaxDigits_3.Text = "9"
		Me._txtReadingMaxDigits_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._cboUnitsCol_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboUnitsCol_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUnitsCol_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUnitsCol_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUnitsCol_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUnitsCol_2.Location = New System.Drawing.Point(688, 96)
		Me._cboUnitsCol_2.Name = "_cboUnitsCol_2"
		Me._cboUnitsCol_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUnitsCol_2.Size = New System.Drawing.Size(49, 22)
		Me._cboUnitsCol_2.TabIndex = 14
		Me._cboUnitsCol_2.Tag = "cboUnitsCol"
		Me._cboUnitsCol_2.Visible = False
		Me._txtReadingMaxDigits_2.AcceptsReturn = True
		Me._txtReadingMaxDigits_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtReadingMaxDigits_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReadingMaxDigits_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReadingMaxDigits_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReadingMaxDigits_2.Location = New System.Drawing.Point(200, 96)
		Me._txtReadingMaxDigits_2.MaxLength = 0
		Me._txtReadingMaxDigits_2.Name = "_txtReadingMaxDigits_2"
		Me._txtReadingMaxDigits_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReadingMaxDigits_2.Size = New System.Drawing.Size(25, 20)
		Me._txtReadingMaxDigits_2.TabIndex = 13
		Me._txtReadingMaxDigits_2.Tag = "txtReadingMaxDigits"
		Me._txtReadingMaxDigits_2.Text = "9"
		Me._txtReadingMaxDigits_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._cboUnitsCol_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboUnitsCol_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUnitsCol_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUnitsCol_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUnitsCol_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUnitsCol_1.Location = New System.Drawing.Point(688, 72)
		Me._cboUnitsCol_1.Name = "_cboUnitsCol_1"
		Me._cboUnitsCol_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUnitsCol_1.Size = New System.Drawing.Size(49, 22)
		Me._cboUnitsCol_1.TabIndex = 10
		Me._cboUnitsCol_1.Tag = "cboUnitsCol"
		Me._cboUnitsCol_1.Visible = False
		Me._txtReadingMaxDigits_1.AcceptsReturn = True
		Me._txtReadingMaxDigits_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtReadingMaxDigits_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReadingMaxDigits_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReadingMaxDigits_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReadingMaxDigits_1.Location = New System.Drawing.Point(200, 72)
		Me._txtReadingMaxDigits_1.MaxLength = 0
		Me._txtReadingMaxDigits_1.Name = "_txtReadingMaxDigits_1"
		Me._txtReadingMaxDigits_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReadingMaxDigits_1.Size = New System.Drawing.Size(25, 20)
		Me._txtReadingMaxDigits_1.TabIndex = 9
		Me._txtReadingMaxDigits_1.Tag = "txtReadingMaxDigits"
		Me._txtReadingMaxDigits_1.Text = "9"
		Me._txtReadingMaxDigits_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._cboReadingsCol_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsCol_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsCol_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsCol_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsCol_4.Location = New System.Drawing.Point(16, 144)
		Me._cboReadingsCol_4.Name = "_cboReadingsCol_4"
		Me._cboReadingsCol_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsCol_4.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsCol_4.TabIndex = 19
		Me._cboReadingsCol_4.Tag = "cboReadingsCol"
		Me._cboReadingsCol_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsCol_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsCol_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsCol_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsCol_3.Location = New System.Drawing.Point(16, 120)
		Me._cboReadingsCol_3.Name = "_cboReadingsCol_3"
		Me._cboReadingsCol_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsCol_3.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsCol_3.TabIndex = 15
		Me._cboReadingsCol_3.Tag = "cboReadingsCol"
		Me._cboReadingsCol_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsCol_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsCol_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsCol_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsCol_2.Location = New System.Drawing.Point(16, 96)
		Me._cboReadingsCol_2.Name = "_cboReadingsCol_2"
		Me._cboReadingsCol_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsCol_2.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsCol_2.TabIndex = 11
		Me._cboReadingsCol_2.Tag = "cboReadingsCol"
		Me._cboReadingsCol_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsCol_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsCol_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsCol_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsCol_1.Location = New System.Drawing.Point(16, 72)
		Me._cboReadingsCol_1.Name = "_cboReadingsCol_1"
		Me._cboReadingsCol_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsCol_1.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsCol_1.TabIndex = 7
		Me._cboReadingsCol_1.Tag = "cboReadingsCol"
		Me._cboReadingName_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingName_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingName_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingName_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingName_4.Location = New System.Drawing.Point(72, 144)
		Me._cboReadingName_4.Name = "_cboReadingName_4"
		Me._cboReadingName_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingName_4.Size = New System.Drawing.Size(129, 22)
		Me._cboReadingName_4.TabIndex = 20
		Me._cboReadingName_4.Tag = "cboReadingName"
		Me._cboReadingName_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingName_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingName_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingName_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingName_3.Location = New System.Drawing.Point(72, 120)
		Me._cboReadingName_3.Name = "_cboReadingName_3"
		Me._cboReadingName_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingName_3.Size = New System.Drawing.Size(129, 22)
		Me._cboReadingName_3.TabIndex = 16
		Me._cboReadingName_3.Tag = "cboReadingName"
		Me._cboReadingName_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingName_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingName_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingName_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingName_2.Location = New System.Drawing.Point(72, 96)
		Me._cboReadingName_2.Name = "_cboReadingName_2"
		Me._cboReadingName_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingName_2.Size = New System.Drawing.Size(129, 22)
		Me._cboReadingName_2.TabIndex = 12
		Me._cboReadingName_2.Tag = "cboReadingName"
		Me._cboReadingName_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingName_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingName_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingName_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingName_1.Location = New System.Drawing.Point(72, 72)
		Me._cboReadingName_1.Name = "_cboReadingName_1"
		Me._cboReadingName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingName_1.Size = New System.Drawing.Size(129, 22)
		Me._cboReadingName_1.TabIndex = 8
		Me._cboReadingName_1.Tag = "cboReadingName"
		Me._cboReadingsCol_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingsCol_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingsCol_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingsCol_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingsCol_0.Location = New System.Drawing.Point(16, 48)
		Me._cboReadingsCol_0.Name = "_cboReadingsCol_0"
		Me._cboReadingsCol_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingsCol_0.Size = New System.Drawing.Size(49, 22)
		Me._cboReadingsCol_0.TabIndex = 3
		Me._cboReadingsCol_0.Tag = "cboReadingsCol"
		Me._cboUnitsCol_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboUnitsCol_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboUnitsCol_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboUnitsCol_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboUnitsCol_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboUnitsCol_0.Location = New System.Drawing.Point(688, 48)
		Me._cboUnitsCol_0.Name = "_cboUnitsCol_0"
		Me._cboUnitsCol_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboUnitsCol_0.Size = New System.Drawing.Size(49, 22)
		Me._cboUnitsCol_0.TabIndex = 6
		Me._cboUnitsCol_0.Tag = "cboUnitsCol"
		Me._cboUnitsCol_0.Visible = False
		Me._txtReadingMaxDigits_0.AcceptsReturn = True
		Me._txtReadingMaxDigits_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtReadingMaxDigits_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReadingMaxDigits_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReadingMaxDigits_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReadingMaxDigits_0.Location = New System.Drawing.Point(200, 48)
		Me._txtReadingMaxDigits_0.MaxLength = 0
		Me._txtReadingMaxDigits_0.Name = "_txtReadingMaxDigits_0"
		Me._txtReadingMaxDigits_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReadingMaxDigits_0.Size = New System.Drawing.Size(25, 20)
		Me._txtReadingMaxDigits_0.TabIndex = 5
		Me._txtReadingMaxDigits_0.Tag = "txtReadingMaxDigits"
		Me._txtReadingMaxDigits_0.Text = "9"
		Me._txtReadingMaxDigits_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._cboReadingName_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboReadingName_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReadingName_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReadingName_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReadingName_0.Location = New System.Drawing.Point(72, 48)
		Me._cboReadingName_0.Name = "_cboReadingName_0"
		Me._cboReadingName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReadingName_0.Size = New System.Drawing.Size(129, 22)
		Me._cboReadingName_0.TabIndex = 4
		Me._cboReadingName_0.Tag = "cboReadingName"
		Me._lblReadings_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblReadings_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblReadings_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblReadings_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblReadings_0.Location = New System.Drawing.Point(176, 16)
		Me._lblReadings_0.Name = "_lblReadings_0"
		Me._lblReadings_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblReadings_0.Size = New System.Drawing.Size(97, 17)
		Me._lblReadings_0.TabIndex = 54
		Me._lblReadings_0.Text = "Max Digits Ignore If     Base         Previous                       Reading    Reading"
		Me._lblReadings_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblReadings_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblReadings_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblReadings_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblReadings_1.Location = New System.Drawing.Point(16, 32)
		Me._lblReadings_1.Name = "_lblReadings_1"
		Me._lblReadings_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblReadings_1.Size = New System.Drawing.Size(257, 17)
		Me._lblReadings_1.TabIndex = 30
		Me._lblReadings_1.Text = "Col#           Reading Name          before wrap  Blank/0 Amt          Reading     Usage        Date           Prev Date         Amt                                   Uniits"
		Me._cboCustomerCol_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboCustomerCol_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCustomerCol_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCustomerCol_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCustomerCol_0.Location = New System.Drawing.Point(176, 24)
		Me._cboCustomerCol_0.Name = "_cboCustomerCol_0"
		Me._cboCustomerCol_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCustomerCol_0.Size = New System.Drawing.Size(49, 22)
		Me._cboCustomerCol_0.TabIndex = 0
		Me._cboCustomerCol_0.Tag = "cboCustomerCol"
		Me._txtRowStart_0.AcceptsReturn = True
		Me._txtRowStart_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtRowStart_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtRowStart_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRowStart_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtRowStart_0.Location = New System.Drawing.Point(312, 24)
		Me._txtRowStart_0.MaxLength = 0
		Me._txtRowStart_0.Name = "_txtRowStart_0"
		Me._txtRowStart_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRowStart_0.Size = New System.Drawing.Size(25, 20)
		Me._txtRowStart_0.TabIndex = 1
		Me._txtRowStart_0.Tag = "txtRowStart"
		Me._txtRowStart_0.Text = "2"
		Me._txtRowStart_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtMaxBlankRows_0.AcceptsReturn = True
		Me._txtMaxBlankRows_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtMaxBlankRows_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMaxBlankRows_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtMaxBlankRows_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtMaxBlankRows_0.Location = New System.Drawing.Point(376, 24)
		Me._txtMaxBlankRows_0.MaxLength = 0
		Me._txtMaxBlankRows_0.Name = "_txtMaxBlankRows_0"
		Me._txtMaxBlankRows_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMaxBlankRows_0.Size = New System.Drawing.Size(25, 20)
		Me._txtMaxBlankRows_0.TabIndex = 2
		Me._txtMaxBlankRows_0.Tag = "txtMaxBlankRows"
		Me._txtMaxBlankRows_0.Text = "5"
		Me._txtMaxBlankRows_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_5.Location = New System.Drawing.Point(472, 16)
		Me._lbl_5.Name = "_lbl_5"
		Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_5.Size = New System.Drawing.Size(105, 17)
		Me._lbl_5.TabIndex = 53
		Me._lbl_5.Text = "Reading Date Column"
		Me._Label21_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label21_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label21_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label21_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label21_0.Location = New System.Drawing.Point(256, 24)
		Me._Label21_0.Name = "_Label21_0"
		Me._Label21_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label21_0.Size = New System.Drawing.Size(49, 17)
		Me._Label21_0.TabIndex = 28
		Me._Label21_0.Text = "Row Start"
		Me._lbl_10.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_10.Location = New System.Drawing.Point(80, 24)
		Me._lbl_10.Name = "_lbl_10"
		Me._lbl_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_10.Size = New System.Drawing.Size(97, 17)
		Me._lbl_10.TabIndex = 27
		Me._lbl_10.Text = "Customer/Meter ID"
		Me._Label10_0.BackColor = System.Drawing.SystemColors.Control
		Me._Label10_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label10_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_0.Location = New System.Drawing.Point(408, 24)
		Me._Label10_0.Name = "_Label10_0"
		Me._Label10_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label10_0.Size = New System.Drawing.Size(65, 25)
		Me._Label10_0.TabIndex = 26
		Me._Label10_0.Text = "Blank Rows = end"
		Me.chkUseZeroForNoReading.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseZeroForNoReading.Checked = True
		Me.chkUseZeroForNoReading.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkUseZeroForNoReading.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseZeroForNoReading.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseZeroForNoReading.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseZeroForNoReading.Location = New System.Drawing.Point(112, 32)
		Me.chkUseZeroForNoReading.Name = "chkUseZeroForNoReading"
		Me.chkUseZeroForNoReading.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseZeroForNoReading.Size = New System.Drawing.Size(209, 17)
		Me.chkUseZeroForNoReading.TabIndex = 116
		Me.chkUseZeroForNoReading.Tag = "chkUseZeroForNoReading"
		Me.chkUseZeroForNoReading.Text = "Use Zero For No Reading"
		Me.chkUseZeroForNoReading.UseVisualStyleBackColor = False
		Me._SSTab1_TabPage1.Controls.Add(Me._fraBase_0)
		Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
		Me._SSTab1_TabPage1.Size = New System.Drawing.Size(793, 463)
		Me._SSTab1_TabPage1.TabIndex = 1
		Me._SSTab1_TabPage1.Text = "Tab 1"
		Me._fraBase_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_0.Controls.Add(Me._fraReadingFile_1)
		Me._fraBase_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_0.Location = New System.Drawing.Point(8, 32)
		Me._fraBase_0.Name = "_fraBase_0"
		Me._fraBase_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_0.Size = New System.Drawing.Size(625, 481)
		Me._fraBase_0.TabIndex = 31
		Me._fraBase_0.TabStop = False
		Me._fraBase_0.Text = "Input"
		Me._fraReadingFile_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraReadingFile_1.Controls.Add(Me._txtMaxBlankRows_1)
		Me._fraReadingFile_1.Controls.Add(Me._txtRowStart_1)
		Me._fraReadingFile_1.Controls.Add(Me._cboCustomerCol_1)
		Me._fraReadingFile_1.Controls.Add(Me._Label10_1)
		Me._fraReadingFile_1.Controls.Add(Me._lbl_2)
		Me._fraReadingFile_1.Controls.Add(Me._Label21_1)
		Me._fraReadingFile_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraReadingFile_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraReadingFile_1.Location = New System.Drawing.Point(16, 16)
		Me._fraReadingFile_1.Name = "_fraReadingFile_1"
		Me._fraReadingFile_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fraReadingFile_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraReadingFile_1.Size = New System.Drawing.Size(585, 425)
		Me._fraReadingFile_1.TabIndex = 32
		Me._fraReadingFile_1.TabStop = False
		Me._fraReadingFile_1.Text = "Define the Input File Reading # 1"
		Me._txtMaxBlankRows_1.AcceptsReturn = True
		Me._txtMaxBlankRows_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtMaxBlankRows_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMaxBlankRows_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtMaxBlankRows_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtMaxBlankRows_1.Location = New System.Drawing.Point(376, 24)
		Me._txtMaxBlankRows_1.MaxLength = 0
		Me._txtMaxBlankRows_1.Name = "_txtMaxBlankRows_1"
		Me._txtMaxBlankRows_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMaxBlankRows_1.Size = New System.Drawing.Size(25, 20)
		Me._txtMaxBlankRows_1.TabIndex = 35
		Me._txtMaxBlankRows_1.Tag = "txtMaxBlankRows"
		Me._txtMaxBlankRows_1.Text = "5"
		Me._txtMaxBlankRows_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtRowStart_1.AcceptsReturn = True
		Me._txtRowStart_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtRowStart_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtRowStart_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRowStart_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtRowStart_1.Location = New System.Drawing.Point(312, 24)
		Me._txtRowStart_1.MaxLength = 0
		Me._txtRowStart_1.Name = "_txtRowStart_1"
		Me._txtRowStart_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRowStart_1.Size = New System.Drawing.Size(25, 20)
		Me._txtRowStart_1.TabIndex = 34
		Me._txtRowStart_1.Tag = "txtRowStart"
		Me._txtRowStart_1.Text = "2"
		Me._txtRowStart_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._cboCustomerCol_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboCustomerCol_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCustomerCol_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCustomerCol_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCustomerCol_1.Location = New System.Drawing.Point(24, 24)
		Me._cboCustomerCol_1.Name = "_cboCustomerCol_1"
		Me._cboCustomerCol_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCustomerCol_1.Size = New System.Drawing.Size(49, 22)
		Me._cboCustomerCol_1.TabIndex = 33
		Me._cboCustomerCol_1.Tag = "cboCustomerCol"
		Me._Label10_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label10_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label10_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_1.Location = New System.Drawing.Point(408, 24)
		Me._Label10_1.Name = "_Label10_1"
		Me._Label10_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label10_1.Size = New System.Drawing.Size(65, 25)
		Me._Label10_1.TabIndex = 38
		Me._Label10_1.Text = "Blank Rows = end"
		Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_2.Location = New System.Drawing.Point(80, 24)
		Me._lbl_2.Name = "_lbl_2"
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.Size = New System.Drawing.Size(97, 17)
		Me._lbl_2.TabIndex = 37
		Me._lbl_2.Text = "Customer/Meter ID"
		Me._Label21_1.BackColor = System.Drawing.SystemColors.Control
		Me._Label21_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label21_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label21_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label21_1.Location = New System.Drawing.Point(256, 24)
		Me._Label21_1.Name = "_Label21_1"
		Me._Label21_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label21_1.Size = New System.Drawing.Size(49, 17)
		Me._Label21_1.TabIndex = 36
		Me._Label21_1.Text = "Row Start"
		Me._SSTab1_TabPage2.Controls.Add(Me._fraBase_1)
		Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
		Me._SSTab1_TabPage2.Size = New System.Drawing.Size(793, 463)
		Me._SSTab1_TabPage2.TabIndex = 2
		Me._SSTab1_TabPage2.Text = "Tab 2"
		Me._fraBase_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_1.Controls.Add(Me._fraReadingFile_2)
		Me._fraBase_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_1.Location = New System.Drawing.Point(16, 32)
		Me._fraBase_1.Name = "_fraBase_1"
		Me._fraBase_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_1.Size = New System.Drawing.Size(625, 481)
		Me._fraBase_1.TabIndex = 39
		Me._fraBase_1.TabStop = False
		Me._fraBase_1.Text = "Input"
		Me._fraReadingFile_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraReadingFile_2.Controls.Add(Me._txtMaxBlankRows_2)
		Me._fraReadingFile_2.Controls.Add(Me._txtRowStart_2)
		Me._fraReadingFile_2.Controls.Add(Me._cboCustomerCol_2)
		Me._fraReadingFile_2.Controls.Add(Me._Label10_2)
		Me._fraReadingFile_2.Controls.Add(Me._lbl_4)
		Me._fraReadingFile_2.Controls.Add(Me._Label21_2)
		Me._fraReadingFile_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraReadingFile_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraReadingFile_2.Location = New System.Drawing.Point(8, 40)
		Me._fraReadingFile_2.Name = "_fraReadingFile_2"
		Me._fraReadingFile_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fraReadingFile_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraReadingFile_2.Size = New System.Drawing.Size(585, 425)
		Me._fraReadingFile_2.TabIndex = 40
		Me._fraReadingFile_2.TabStop = False
		Me._fraReadingFile_2.Text = "Define the Input File Reading # 1"
		Me._txtMaxBlankRows_2.AcceptsReturn = True
		Me._txtMaxBlankRows_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtMaxBlankRows_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtMaxBlankRows_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtMaxBlankRows_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtMaxBlankRows_2.Location = New System.Drawing.Point(376, 24)
		Me._txtMaxBlankRows_2.MaxLength = 0
		Me._txtMaxBlankRows_2.Name = "_txtMaxBlankRows_2"
		Me._txtMaxBlankRows_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtMaxBlankRows_2.Size = New System.Drawing.Size(25, 20)
		Me._txtMaxBlankRows_2.TabIndex = 43
		Me._txtMaxBlankRows_2.Tag = "txtMaxBlankRows"
		Me._txtMaxBlankRows_2.Text = "5"
		Me._txtMaxBlankRows_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._txtRowStart_2.AcceptsReturn = True
		Me._txtRowStart_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtRowStart_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtRowStart_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtRowStart_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtRowStart_2.Location = New System.Drawing.Point(312, 24)
		Me._txtRowStart_2.MaxLength = 0
		Me._txtRowStart_2.Name = "_txtRowStart_2"
		Me._txtRowStart_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtRowStart_2.Size = New System.Drawing.Size(25, 20)
		Me._txtRowStart_2.TabIndex = 42
		Me._txtRowStart_2.Tag = "txtRowStart"
		Me._txtRowStart_2.Text = "2"
		Me._txtRowStart_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me._cboCustomerCol_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboCustomerCol_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCustomerCol_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCustomerCol_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCustomerCol_2.Location = New System.Drawing.Point(24, 24)
		Me._cboCustomerCol_2.Name = "_cboCustomerCol_2"
		Me._cboCustomerCol_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCustomerCol_2.Size = New System.Drawing.Size(49, 22)
		Me._cboCustomerCol_2.TabIndex = 41
		Me._cboCustomerCol_2.Tag = "cboCustomerCol"
		Me._Label10_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label10_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label10_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label10_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label10_2.Location = New System.Drawing.Point(408, 24)
		Me._Label10_2.Name = "_Label10_2"
		Me._Label10_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label10_2.Size = New System.Drawing.Size(65, 25)
		Me._Label10_2.TabIndex = 46
		Me._Label10_2.Text = "Blank Rows = end"
		Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_4.Location = New System.Drawing.Point(80, 24)
		Me._lbl_4.Name = "_lbl_4"
		Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_4.Size = New System.Drawing.Size(97, 17)
		Me._lbl_4.TabIndex = 45
		Me._lbl_4.Text = "Customer/Meter ID"
		Me._Label21_2.BackColor = System.Drawing.SystemColors.Control
		Me._Label21_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label21_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label21_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label21_2.Location = New System.Drawing.Point(256, 24)
		Me._Label21_2.Name = "_Label21_2"
		Me._Label21_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label21_2.Size = New System.Drawing.Size(49, 17)
		Me._Label21_2.TabIndex = 44
		Me._Label21_2.Text = "Row Start"
		Me._SSTab1_TabPage3.Controls.Add(Me._fraBase_2)
		Me._SSTab1_TabPage3.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage3.Name = "_SSTab1_TabPage3"
		Me._SSTab1_TabPage3.Size = New System.Drawing.Size(793, 463)
		Me._SSTab1_TabPage3.TabIndex = 3
		Me._SSTab1_TabPage3.Text = "Extra Items"
		Me._fraBase_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_2.Controls.Add(Me.chkAddtilItemsIsFixPosText)
		Me._fraBase_2.Controls.Add(Me.chkReadingsFileIsFixPosText)
		Me._fraBase_2.Controls.Add(Me.cmdExtraItemDisabled)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_9)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_8)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_10)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_7)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_6)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_5)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_11)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_4)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_3)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_2)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_1)
		Me._fraBase_2.Controls.Add(Me._cboExtraItem_0)
		Me._fraBase_2.Controls.Add(Me.txtExtraItemsRowsInGroup)
		Me._fraBase_2.Controls.Add(Me.Label1)
		Me._fraBase_2.Controls.Add(Me._lbl_9)
		Me._fraBase_2.Controls.Add(Me._lbl_8)
		Me._fraBase_2.Controls.Add(Me._lbl_6)
		Me._fraBase_2.Controls.Add(Me._lbl_3)
		Me._fraBase_2.Controls.Add(Me._lbl_1)
		Me._fraBase_2.Controls.Add(Me._lbl_7)
		Me._fraBase_2.Controls.Add(Me._lbl_0)
		Me._fraBase_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_2.Location = New System.Drawing.Point(16, 32)
		Me._fraBase_2.Name = "_fraBase_2"
		Me._fraBase_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_2.Size = New System.Drawing.Size(761, 441)
		Me._fraBase_2.TabIndex = 91
		Me._fraBase_2.TabStop = False
		Me._fraBase_2.Text = "Extra Items to be added on the invoice via the Readings file."
		Me.cmdExtraItemDisabled.BackColor = System.Drawing.SystemColors.Control
		Me.cmdExtraItemDisabled.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExtraItemDisabled.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdExtraItemDisabled.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExtraItemDisabled.Location = New System.Drawing.Point(648, 16)
		Me.cmdExtraItemDisabled.Name = "cmdExtraItemDisabled"
		Me.cmdExtraItemDisabled.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExtraItemDisabled.Size = New System.Drawing.Size(81, 17)
		Me.cmdExtraItemDisabled.TabIndex = 112
		Me.cmdExtraItemDisabled.Tag = "cmdExtraItemDisabled"
		Me.cmdExtraItemDisabled.Text = "Disabled"
		Me.cmdExtraItemDisabled.UseVisualStyleBackColor = False
		Me._cboExtraItem_9.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_9.Location = New System.Drawing.Point(376, 208)
		Me._cboExtraItem_9.Name = "_cboExtraItem_9"
		Me._cboExtraItem_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_9.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_9.TabIndex = 111
		Me._cboExtraItem_9.Tag = "cboExtraItem"
		Me._cboExtraItem_9.Visible = False
		Me._cboExtraItem_8.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_8.Location = New System.Drawing.Point(376, 184)
		Me._cboExtraItem_8.Name = "_cboExtraItem_8"
		Me._cboExtraItem_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_8.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_8.TabIndex = 110
		Me._cboExtraItem_8.Tag = "cboExtraItem"
		Me._cboExtraItem_8.Visible = False
		Me._cboExtraItem_10.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_10.Location = New System.Drawing.Point(376, 232)
		Me._cboExtraItem_10.Name = "_cboExtraItem_10"
		Me._cboExtraItem_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_10.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_10.TabIndex = 109
		Me._cboExtraItem_10.Tag = "cboExtraItem"
		Me._cboExtraItem_10.Visible = False
		Me._cboExtraItem_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_7.Location = New System.Drawing.Point(376, 160)
		Me._cboExtraItem_7.Name = "_cboExtraItem_7"
		Me._cboExtraItem_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_7.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_7.TabIndex = 108
		Me._cboExtraItem_7.Tag = "cboExtraItem"
		Me._cboExtraItem_7.Visible = False
		Me._cboExtraItem_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_6.Location = New System.Drawing.Point(376, 128)
		Me._cboExtraItem_6.Name = "_cboExtraItem_6"
		Me._cboExtraItem_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_6.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_6.TabIndex = 107
		Me._cboExtraItem_6.Tag = "cboExtraItem"
		Me._cboExtraItem_6.Visible = False
		Me._cboExtraItem_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboExtraItem_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboExtraItem_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboExtraItem_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboExtraItem_5.Location = New System.Drawing.Point(376, 96)
		Me._cboExtraItem_5.Name = "_cboExtraItem_5"
		Me._cboExtraItem_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboExtraItem_5.Size = New System.Drawing.Size(65, 22)
		Me._cboExtraItem_5.TabIndex = 106
		Me._cboExtraItem_5.Tag = "cboExtraItem"
		Me._cboExtraItem_5.Visible = False
		Me.txtExtraItemsRowsInGroup.AcceptsReturn = True
		Me.txtExtraItemsRowsInGroup.BackColor = System.Drawing.SystemColors.Window
		Me.txtExtraItemsRowsInGroup.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtExtraItemsRowsInGroup.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtExtraItemsRowsInGroup.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtExtraItemsRowsInGroup.Location = New System.Drawing.Point(296, 32)
		Me.txtExtraItemsRowsInGroup.MaxLength = 0
		Me.txtExtraItemsRowsInGroup.Name = "txtExtraItemsRowsInGroup"
		Me.txtExtraItemsRowsInGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtExtraItemsRowsInGroup.Size = New System.Drawing.Size(33, 20)
		Me.txtExtraItemsRowsInGroup.TabIndex = 92
		Me.txtExtraItemsRowsInGroup.Tag = "txtExtraItemsRowsInGroup"
		Me.txtExtraItemsRowsInGroup.Text = "5"
		Me.txtExtraItemsRowsInGroup.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(352, 32)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(233, 25)
		Me.Label1.TabIndex = 113
		Me.Label1.Text = "The number of columns in a item group including blank columns."
		Me._lbl_8.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_8.Location = New System.Drawing.Point(80, 128)
		Me._lbl_8.Name = "_lbl_8"
		Me._lbl_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_8.Size = New System.Drawing.Size(129, 17)
		Me._lbl_8.TabIndex = 103
		Me._lbl_8.Text = "Class (optional)"
		Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_3.Location = New System.Drawing.Point(80, 80)
		Me._lbl_3.Name = "_lbl_3"
		Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_3.Size = New System.Drawing.Size(129, 17)
		Me._lbl_3.TabIndex = 99
		Me._lbl_3.Text = "Qty (optional)"
		Me._lbl_7.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_7.Location = New System.Drawing.Point(240, 32)
		Me._lbl_7.Name = "_lbl_7"
		Me._lbl_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_7.Size = New System.Drawing.Size(49, 33)
		Me._lbl_7.TabIndex = 95
		Me._lbl_7.Text = "Columns in group"
		Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_0.Location = New System.Drawing.Point(80, 32)
		Me._lbl_0.Name = "_lbl_0"
		Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_0.Size = New System.Drawing.Size(129, 17)
		Me._lbl_0.TabIndex = 94
		Me._lbl_0.Text = "Item Full Name (required)"
		Me._SSTab1_TabPage4.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage4.Name = "_SSTab1_TabPage4"
		Me._SSTab1_TabPage4.Size = New System.Drawing.Size(793, 463)
		Me._SSTab1_TabPage4.TabIndex = 4
		Me._SSTab1_TabPage4.Text = "Tab 4"
		Me._SSTab1_TabPage5.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage5.Name = "_SSTab1_TabPage5"
		Me._SSTab1_TabPage5.Size = New System.Drawing.Size(793, 463)
		Me._SSTab1_TabPage5.TabIndex = 5
		Me._SSTab1_TabPage5.Text = "Tab 5"
		Me._SSTab1_TabPage6.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage6.Name = "_SSTab1_TabPage6"
		Me._SSTab1_TabPage6.Size = New System.Drawing.Size(793, 463)
		Me._SSTab1_TabPage6.TabIndex = 6
		Me._SSTab1_TabPage6.Text = "Tab 6"
		Me._SSTab1_TabPage7.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage7.Name = "_SSTab1_TabPage7"
		Me._SSTab1_TabPage7.Size = New System.Drawing.Size(793, 463)
		Me._SSTab1_TabPage7.TabIndex = 7
		Me._SSTab1_TabPage7.Text = "Tab 7"
		Me._SSTab1_TabPage8.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage8.Name = "_SSTab1_TabPage8"
		Me._SSTab1_TabPage8.Size = New System.Drawing.Size(793, 463)
		Me._SSTab1_TabPage8.TabIndex = 8
		Me._SSTab1_TabPage8.Text = "Tab 8"
		Me._SSTab1_TabPage9.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage9.Name = "_SSTab1_TabPage9"
		Me._SSTab1_TabPage9.Size = New System.Drawing.Size(793, 463)
		Me._SSTab1_TabPage9.TabIndex = 9
		Me._SSTab1_TabPage9.Text = "Tab 9"
		Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
		Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMsg.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMsg.Location = New System.Drawing.Point(8, 528)
		Me.lblMsg.Name = "lblMsg"
		Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMsg.Size = New System.Drawing.Size(809, 33)
		Me.lblMsg.TabIndex = 51
		Me.lblCopyright.BackColor = System.Drawing.SystemColors.Control
		Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCopyright.Location = New System.Drawing.Point(8, 576)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCopyright.Size = New System.Drawing.Size(801, 17)
		Me.lblCopyright.TabIndex = 50
		Me.lblCopyright.Text = "Copyright® 2006-2009 Example Software Corp. Springfield, USA All rights reserved."
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(921, 603)
		Me.Controls.Add(Me.cmdTest)
		Me.Controls.Add(Me.cmdQuit)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdSaveSettings)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.lblMsg)
		Me.Controls.Add(Me.lblCopyright)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 30)
		Me.Name = "frmReadings"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Readings"
		Me.SSTab1.ResumeLayout(False)
		Me._SSTab1_TabPage0.ResumeLayout(False)
		Me._fraBase_12.ResumeLayout(False)
		Me._fraReadingFile_0.ResumeLayout(False)
		Me._fraReadingFile_0.PerformLayout()
		Me._fraReadingCols_0.ResumeLayout(False)
		Me._fraReadingCols_0.PerformLayout()
		Me._SSTab1_TabPage1.ResumeLayout(False)
		Me._fraBase_0.ResumeLayout(False)
		Me._fraReadingFile_1.ResumeLayout(False)
		Me._fraReadingFile_1.PerformLayout()
		Me._SSTab1_TabPage2.ResumeLayout(False)
		Me._fraBase_1.ResumeLayout(False)
		Me._fraReadingFile_2.ResumeLayout(False)
		Me._fraReadingFile_2.PerformLayout()
		Me._SSTab1_TabPage3.ResumeLayout(False)
		Me._fraBase_2.ResumeLayout(False)
		Me._fraBase_2.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
#End Region 
End Class
