<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpecialBilling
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
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
	Public WithEvents cboFixedUsageCustomerCol As System.Windows.Forms.ComboBox
	Public WithEvents cboFixedUsage As System.Windows.Forms.ComboBox
	Public WithEvents optFixedUsageFile As System.Windows.Forms.RadioButton
	Public WithEvents optFixedUsageCF As System.Windows.Forms.RadioButton
	Public WithEvents optFixedUsageInSettings As System.Windows.Forms.RadioButton
	Public WithEvents cboCFCustFixedUsage As System.Windows.Forms.ComboBox
	Public WithEvents cmdBrowseFixedUsage As System.Windows.Forms.Button
	Public WithEvents _lbl_177 As System.Windows.Forms.Label
	Public WithEvents _lbl_175 As System.Windows.Forms.Label
	Public WithEvents _lbl_176 As System.Windows.Forms.Label
	Public WithEvents _lbl_92 As System.Windows.Forms.Label
	Public WithEvents lblFixedUsageFile As System.Windows.Forms.Label
	Public WithEvents _lbl_174 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents _fraBase_0 As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents optRunningCharges As System.Windows.Forms.RadioButton
	Public WithEvents optRunningDateNone As System.Windows.Forms.RadioButton
	Public WithEvents optRunningDateDesc As System.Windows.Forms.RadioButton
	Public WithEvents optRunningDateService As System.Windows.Forms.RadioButton
	Public WithEvents Frame5 As System.Windows.Forms.GroupBox
	Public WithEvents chkBaseWithDate As System.Windows.Forms.CheckBox
	Public WithEvents chkBaseActiveNotPending As System.Windows.Forms.CheckBox
	Public WithEvents txtBaseIDRefNum As System.Windows.Forms.TextBox
	Public WithEvents _optBase_2 As System.Windows.Forms.RadioButton
	Public WithEvents _optBase_1 As System.Windows.Forms.RadioButton
	Public WithEvents _optBase_0 As System.Windows.Forms.RadioButton
	Public WithEvents _optBase_3 As System.Windows.Forms.RadioButton
	Public WithEvents chkAnnualAmts As System.Windows.Forms.CheckBox
	Public WithEvents Label35 As System.Windows.Forms.Label
	Public WithEvents Label34 As System.Windows.Forms.Label
	Public WithEvents _frame1_1 As System.Windows.Forms.GroupBox
	Public WithEvents optRunningPending As System.Windows.Forms.RadioButton
	Public WithEvents optRunningNone As System.Windows.Forms.RadioButton
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents cboItemReturnFee As System.Windows.Forms.ComboBox
	Public WithEvents _lbl_1 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents chkLateFeeOnTotalDue As System.Windows.Forms.CheckBox
	Public WithEvents txtLateFees As System.Windows.Forms.TextBox
	Public WithEvents optLateFeeCalcOnly As System.Windows.Forms.RadioButton
	Public WithEvents txtLateDayOfMonth As System.Windows.Forms.TextBox
	Public WithEvents cboClassLateFee As System.Windows.Forms.ComboBox
	Public WithEvents cboCFCustLateFee As System.Windows.Forms.ComboBox
	Public WithEvents cboCFCustLateAmt As System.Windows.Forms.ComboBox
	Public WithEvents chkLateFeeByType As System.Windows.Forms.CheckBox
	Public WithEvents optLateFeeChargeEaMoPerInv As System.Windows.Forms.RadioButton
	Public WithEvents optLateFeeChargeOncePerLateInv As System.Windows.Forms.RadioButton
	Public WithEvents optLateFeeNone As System.Windows.Forms.RadioButton
	Public WithEvents cboItemLateFee As System.Windows.Forms.ComboBox
	Public WithEvents _lbl_6 As System.Windows.Forms.Label
	Public WithEvents _lbl_5 As System.Windows.Forms.Label
	Public WithEvents _lbl_4 As System.Windows.Forms.Label
	Public WithEvents _lbl_3 As System.Windows.Forms.Label
	Public WithEvents _lbl_2 As System.Windows.Forms.Label
	Public WithEvents _lbl_0 As System.Windows.Forms.Label
	Public WithEvents _frame1_0 As System.Windows.Forms.GroupBox
	Public WithEvents _fraBase_1 As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents lblMsg As System.Windows.Forms.Label
	Public WithEvents lblCopyright As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSpecialBilling))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox
        Me.cboFixedUsageCustomerCol = New System.Windows.Forms.ComboBox
        Me.cboFixedUsage = New System.Windows.Forms.ComboBox
        Me.optFixedUsageFile = New System.Windows.Forms.RadioButton
        Me.optFixedUsageCF = New System.Windows.Forms.RadioButton
        Me.optFixedUsageInSettings = New System.Windows.Forms.RadioButton
        Me.cboCFCustFixedUsage = New System.Windows.Forms.ComboBox
        Me.cmdBrowseFixedUsage = New System.Windows.Forms.Button
        Me._lbl_177 = New System.Windows.Forms.Label
        Me._lbl_175 = New System.Windows.Forms.Label
        Me._lbl_176 = New System.Windows.Forms.Label
        Me._lbl_92 = New System.Windows.Forms.Label
        Me.lblFixedUsageFile = New System.Windows.Forms.Label
        Me._lbl_174 = New System.Windows.Forms.Label
        Me._fraBase_1 = New System.Windows.Forms.GroupBox
        Me.Frame4 = New System.Windows.Forms.GroupBox
        Me.optRunningCharges = New System.Windows.Forms.RadioButton
        Me.Frame5 = New System.Windows.Forms.GroupBox
        Me.optRunningDateNone = New System.Windows.Forms.RadioButton
        Me.optRunningDateDesc = New System.Windows.Forms.RadioButton
        Me.optRunningDateService = New System.Windows.Forms.RadioButton
        Me._frame1_1 = New System.Windows.Forms.GroupBox
        Me.dtpBaseID = New System.Windows.Forms.DateTimePicker
        Me.chkBaseWithDate = New System.Windows.Forms.CheckBox
        Me.chkBaseActiveNotPending = New System.Windows.Forms.CheckBox
        Me.txtBaseIDRefNum = New System.Windows.Forms.TextBox
        Me._optBase_2 = New System.Windows.Forms.RadioButton
        Me._optBase_1 = New System.Windows.Forms.RadioButton
        Me._optBase_0 = New System.Windows.Forms.RadioButton
        Me._optBase_3 = New System.Windows.Forms.RadioButton
        Me.chkAnnualAmts = New System.Windows.Forms.CheckBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.optRunningPending = New System.Windows.Forms.RadioButton
        Me.optRunningNone = New System.Windows.Forms.RadioButton
        Me.grpNoReading = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNoReadingsFee = New System.Windows.Forms.TextBox
        Me.cboItemNoReading = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.cboItemReturnFee = New System.Windows.Forms.ComboBox
        Me._lbl_1 = New System.Windows.Forms.Label
        Me._frame1_0 = New System.Windows.Forms.GroupBox
        Me.nudLateShortPayAllowance = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkLateFeeOnTotalDue = New System.Windows.Forms.CheckBox
        Me.txtLateFees = New System.Windows.Forms.TextBox
        Me.optLateFeeCalcOnly = New System.Windows.Forms.RadioButton
        Me.txtLateDayOfMonth = New System.Windows.Forms.TextBox
        Me.cboClassLateFee = New System.Windows.Forms.ComboBox
        Me.cboCFCustLateFee = New System.Windows.Forms.ComboBox
        Me.cboCFCustLateAmt = New System.Windows.Forms.ComboBox
        Me.chkLateFeeByType = New System.Windows.Forms.CheckBox
        Me.optLateFeeChargeEaMoPerInv = New System.Windows.Forms.RadioButton
        Me.optLateFeeChargeOncePerLateInv = New System.Windows.Forms.RadioButton
        Me.optLateFeeNone = New System.Windows.Forms.RadioButton
        Me.cboItemLateFee = New System.Windows.Forms.ComboBox
        Me._lbl_6 = New System.Windows.Forms.Label
        Me._lbl_5 = New System.Windows.Forms.Label
        Me._lbl_4 = New System.Windows.Forms.Label
        Me._lbl_3 = New System.Windows.Forms.Label
        Me._lbl_2 = New System.Windows.Forms.Label
        Me._lbl_0 = New System.Windows.Forms.Label
        Me.cmdReturn = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSaveSettings = New System.Windows.Forms.Button
        Me.SSTab1 = New System.Windows.Forms.TabControl
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
        Me._fraBase_0 = New System.Windows.Forms.GroupBox
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.Frame2.SuspendLayout()
        Me._fraBase_1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me._frame1_1.SuspendLayout()
        Me.grpNoReading.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me._frame1_0.SuspendLayout()
        CType(Me.nudLateShortPayAllowance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._fraBase_0.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.cboFixedUsageCustomerCol)
        Me.Frame2.Controls.Add(Me.cboFixedUsage)
        Me.Frame2.Controls.Add(Me.optFixedUsageFile)
        Me.Frame2.Controls.Add(Me.optFixedUsageCF)
        Me.Frame2.Controls.Add(Me.optFixedUsageInSettings)
        Me.Frame2.Controls.Add(Me.cboCFCustFixedUsage)
        Me.Frame2.Controls.Add(Me.cmdBrowseFixedUsage)
        Me.Frame2.Controls.Add(Me._lbl_177)
        Me.Frame2.Controls.Add(Me._lbl_175)
        Me.Frame2.Controls.Add(Me._lbl_176)
        Me.Frame2.Controls.Add(Me._lbl_92)
        Me.Frame2.Controls.Add(Me.lblFixedUsageFile)
        Me.Frame2.Controls.Add(Me._lbl_174)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(8, 16)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(337, 169)
        Me.Frame2.TabIndex = 2
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Fix Usage (Footage, etc.)"
        Me.ToolTip1.SetToolTip(Me.Frame2, "Used  for Fixed Billing i.e. Sq Footage  (Gold Edition or Better)")
        '
        'cboFixedUsageCustomerCol
        '
        Me.cboFixedUsageCustomerCol.BackColor = System.Drawing.SystemColors.Window
        Me.cboFixedUsageCustomerCol.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFixedUsageCustomerCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFixedUsageCustomerCol.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFixedUsageCustomerCol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFixedUsageCustomerCol.Location = New System.Drawing.Point(88, 120)
        Me.cboFixedUsageCustomerCol.Name = "cboFixedUsageCustomerCol"
        Me.cboFixedUsageCustomerCol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFixedUsageCustomerCol.Size = New System.Drawing.Size(49, 22)
        Me.cboFixedUsageCustomerCol.TabIndex = 9
        Me.cboFixedUsageCustomerCol.Tag = "cboFixedUsageCustomerCol"
        Me.ToolTip1.SetToolTip(Me.cboFixedUsageCustomerCol, "Column for the customer idenifier (i.e. Name, Meter, Accnt#)")
        '
        'cboFixedUsage
        '
        Me.cboFixedUsage.BackColor = System.Drawing.SystemColors.Window
        Me.cboFixedUsage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFixedUsage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFixedUsage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFixedUsage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFixedUsage.Location = New System.Drawing.Point(88, 144)
        Me.cboFixedUsage.Name = "cboFixedUsage"
        Me.cboFixedUsage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFixedUsage.Size = New System.Drawing.Size(49, 22)
        Me.cboFixedUsage.TabIndex = 8
        Me.cboFixedUsage.Tag = "cboFixedUsage"
        Me.ToolTip1.SetToolTip(Me.cboFixedUsage, "Column for the Fixed Usage (i.e. 3,000 Sq. Ft.)")
        '
        'optFixedUsageFile
        '
        Me.optFixedUsageFile.AutoSize = True
        Me.optFixedUsageFile.BackColor = System.Drawing.SystemColors.Control
        Me.optFixedUsageFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFixedUsageFile.Enabled = False
        Me.optFixedUsageFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFixedUsageFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFixedUsageFile.Location = New System.Drawing.Point(224, 80)
        Me.optFixedUsageFile.Name = "optFixedUsageFile"
        Me.optFixedUsageFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFixedUsageFile.Size = New System.Drawing.Size(83, 18)
        Me.optFixedUsageFile.TabIndex = 7
        Me.optFixedUsageFile.TabStop = True
        Me.optFixedUsageFile.Tag = "optFixedUsageFile"
        Me.optFixedUsageFile.Text = "External File"
        Me.optFixedUsageFile.UseVisualStyleBackColor = False
        '
        'optFixedUsageCF
        '
        Me.optFixedUsageCF.AutoSize = True
        Me.optFixedUsageCF.BackColor = System.Drawing.SystemColors.Control
        Me.optFixedUsageCF.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFixedUsageCF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFixedUsageCF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFixedUsageCF.Location = New System.Drawing.Point(224, 56)
        Me.optFixedUsageCF.Name = "optFixedUsageCF"
        Me.optFixedUsageCF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFixedUsageCF.Size = New System.Drawing.Size(78, 18)
        Me.optFixedUsageCF.TabIndex = 6
        Me.optFixedUsageCF.TabStop = True
        Me.optFixedUsageCF.Tag = "optFixedUsageCF"
        Me.optFixedUsageCF.Text = "Custom Fld"
        Me.optFixedUsageCF.UseVisualStyleBackColor = False
        '
        'optFixedUsageInSettings
        '
        Me.optFixedUsageInSettings.AutoSize = True
        Me.optFixedUsageInSettings.BackColor = System.Drawing.SystemColors.Control
        Me.optFixedUsageInSettings.Checked = True
        Me.optFixedUsageInSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFixedUsageInSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFixedUsageInSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFixedUsageInSettings.Location = New System.Drawing.Point(224, 32)
        Me.optFixedUsageInSettings.Name = "optFixedUsageInSettings"
        Me.optFixedUsageInSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFixedUsageInSettings.Size = New System.Drawing.Size(94, 18)
        Me.optFixedUsageInSettings.TabIndex = 5
        Me.optFixedUsageInSettings.TabStop = True
        Me.optFixedUsageInSettings.Tag = "optFixedUsageInSettings"
        Me.optFixedUsageInSettings.Text = "In Min Settings"
        Me.optFixedUsageInSettings.UseVisualStyleBackColor = False
        '
        'cboCFCustFixedUsage
        '
        Me.cboCFCustFixedUsage.BackColor = System.Drawing.SystemColors.Window
        Me.cboCFCustFixedUsage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCFCustFixedUsage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCFCustFixedUsage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCFCustFixedUsage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCFCustFixedUsage.Location = New System.Drawing.Point(16, 48)
        Me.cboCFCustFixedUsage.Name = "cboCFCustFixedUsage"
        Me.cboCFCustFixedUsage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCFCustFixedUsage.Size = New System.Drawing.Size(153, 22)
        Me.cboCFCustFixedUsage.TabIndex = 4
        Me.cboCFCustFixedUsage.Tag = "cboCFCustFixedUsage"
        Me.ToolTip1.SetToolTip(Me.cboCFCustFixedUsage, "Contains the Footage used for calculations")
        '
        'cmdBrowseFixedUsage
        '
        Me.cmdBrowseFixedUsage.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowseFixedUsage.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowseFixedUsage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowseFixedUsage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowseFixedUsage.Location = New System.Drawing.Point(128, 88)
        Me.cmdBrowseFixedUsage.Name = "cmdBrowseFixedUsage"
        Me.cmdBrowseFixedUsage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowseFixedUsage.Size = New System.Drawing.Size(25, 17)
        Me.cmdBrowseFixedUsage.TabIndex = 3
        Me.cmdBrowseFixedUsage.Text = "..."
        Me.cmdBrowseFixedUsage.UseVisualStyleBackColor = False
        '
        '_lbl_177
        '
        Me._lbl_177.AutoSize = True
        Me._lbl_177.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_177.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_177.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_177.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_177.Location = New System.Drawing.Point(8, 120)
        Me._lbl_177.Name = "_lbl_177"
        Me._lbl_177.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_177.Size = New System.Drawing.Size(62, 14)
        Me._lbl_177.TabIndex = 15
        Me._lbl_177.Text = "CustomerID"
        Me._lbl_177.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lbl_175
        '
        Me._lbl_175.AutoSize = True
        Me._lbl_175.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_175.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_175.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_175.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_175.Location = New System.Drawing.Point(8, 144)
        Me._lbl_175.Name = "_lbl_175"
        Me._lbl_175.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_175.Size = New System.Drawing.Size(55, 14)
        Me._lbl_175.TabIndex = 14
        Me._lbl_175.Text = "Fix Usage"
        Me._lbl_175.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_lbl_176
        '
        Me._lbl_176.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_176.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_176.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_176.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_176.Location = New System.Drawing.Point(232, 16)
        Me._lbl_176.Name = "_lbl_176"
        Me._lbl_176.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_176.Size = New System.Drawing.Size(49, 17)
        Me._lbl_176.TabIndex = 13
        Me._lbl_176.Text = "Location"
        '
        '_lbl_92
        '
        Me._lbl_92.AutoSize = True
        Me._lbl_92.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_92.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_92.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_92.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_92.Location = New System.Drawing.Point(16, 32)
        Me._lbl_92.Name = "_lbl_92"
        Me._lbl_92.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_92.Size = New System.Drawing.Size(117, 14)
        Me._lbl_92.TabIndex = 12
        Me._lbl_92.Text = "Customer Custom Field"
        '
        'lblFixedUsageFile
        '
        Me.lblFixedUsageFile.BackColor = System.Drawing.SystemColors.Control
        Me.lblFixedUsageFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFixedUsageFile.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFixedUsageFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFixedUsageFile.Location = New System.Drawing.Point(8, 104)
        Me.lblFixedUsageFile.Name = "lblFixedUsageFile"
        Me.lblFixedUsageFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFixedUsageFile.Size = New System.Drawing.Size(305, 17)
        Me.lblFixedUsageFile.TabIndex = 11
        Me.lblFixedUsageFile.Tag = "lblFixedUsageFile"
        Me.lblFixedUsageFile.Text = "c:\Data\SqFtTable.txt"
        '
        '_lbl_174
        '
        Me._lbl_174.AutoSize = True
        Me._lbl_174.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_174.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_174.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_174.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_174.Location = New System.Drawing.Point(8, 88)
        Me._lbl_174.Name = "_lbl_174"
        Me._lbl_174.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_174.Size = New System.Drawing.Size(65, 14)
        Me._lbl_174.TabIndex = 10
        Me._lbl_174.Text = "External File"
        '
        '_fraBase_1
        '
        Me._fraBase_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_1.Controls.Add(Me.Frame4)
        Me._fraBase_1.Controls.Add(Me.grpNoReading)
        Me._fraBase_1.Controls.Add(Me.Frame3)
        Me._fraBase_1.Controls.Add(Me._frame1_0)
        Me._fraBase_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_1.Location = New System.Drawing.Point(3, 3)
        Me._fraBase_1.Name = "_fraBase_1"
        Me._fraBase_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fraBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_1.Size = New System.Drawing.Size(740, 417)
        Me._fraBase_1.TabIndex = 16
        Me._fraBase_1.TabStop = False
        Me.ToolTip1.SetToolTip(Me._fraBase_1, "(Gold Edition or Better)")
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.optRunningCharges)
        Me.Frame4.Controls.Add(Me.Frame5)
        Me.Frame4.Controls.Add(Me._frame1_1)
        Me.Frame4.Controls.Add(Me.optRunningPending)
        Me.Frame4.Controls.Add(Me.optRunningNone)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(8, 16)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(697, 145)
        Me.Frame4.TabIndex = 31
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Other Running Charges"
        '
        'optRunningCharges
        '
        Me.optRunningCharges.AutoSize = True
        Me.optRunningCharges.BackColor = System.Drawing.SystemColors.Control
        Me.optRunningCharges.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRunningCharges.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRunningCharges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRunningCharges.Location = New System.Drawing.Point(112, 16)
        Me.optRunningCharges.Name = "optRunningCharges"
        Me.optRunningCharges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRunningCharges.Size = New System.Drawing.Size(66, 18)
        Me.optRunningCharges.TabIndex = 64
        Me.optRunningCharges.TabStop = True
        Me.optRunningCharges.Tag = "optRunningPending"
        Me.optRunningCharges.Text = "Charges"
        Me.ToolTip1.SetToolTip(Me.optRunningCharges, "Statement Charges to be used (For Testing Only)")
        Me.optRunningCharges.UseVisualStyleBackColor = False
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.SystemColors.Control
        Me.Frame5.Controls.Add(Me.optRunningDateNone)
        Me.Frame5.Controls.Add(Me.optRunningDateDesc)
        Me.Frame5.Controls.Add(Me.optRunningDateService)
        Me.Frame5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(32, 56)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame5.Size = New System.Drawing.Size(161, 73)
        Me.Frame5.TabIndex = 46
        Me.Frame5.TabStop = False
        Me.Frame5.Text = "Add Date as"
        Me.ToolTip1.SetToolTip(Me.Frame5, "Add the date of the transaction to be included on the new invoice")
        '
        'optRunningDateNone
        '
        Me.optRunningDateNone.AutoSize = True
        Me.optRunningDateNone.BackColor = System.Drawing.SystemColors.Control
        Me.optRunningDateNone.Checked = True
        Me.optRunningDateNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRunningDateNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRunningDateNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRunningDateNone.Location = New System.Drawing.Point(16, 48)
        Me.optRunningDateNone.Name = "optRunningDateNone"
        Me.optRunningDateNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRunningDateNone.Size = New System.Drawing.Size(50, 18)
        Me.optRunningDateNone.TabIndex = 49
        Me.optRunningDateNone.TabStop = True
        Me.optRunningDateNone.Tag = "optRunningDateNone"
        Me.optRunningDateNone.Text = "None"
        Me.optRunningDateNone.UseVisualStyleBackColor = False
        '
        'optRunningDateDesc
        '
        Me.optRunningDateDesc.AutoSize = True
        Me.optRunningDateDesc.BackColor = System.Drawing.SystemColors.Control
        Me.optRunningDateDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRunningDateDesc.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRunningDateDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRunningDateDesc.Location = New System.Drawing.Point(16, 32)
        Me.optRunningDateDesc.Name = "optRunningDateDesc"
        Me.optRunningDateDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRunningDateDesc.Size = New System.Drawing.Size(103, 18)
        Me.optRunningDateDesc.TabIndex = 48
        Me.optRunningDateDesc.TabStop = True
        Me.optRunningDateDesc.Tag = "optRunningDateDesc"
        Me.optRunningDateDesc.Text = "Append to Desc"
        Me.ToolTip1.SetToolTip(Me.optRunningDateDesc, "Append to Desc")
        Me.optRunningDateDesc.UseVisualStyleBackColor = False
        '
        'optRunningDateService
        '
        Me.optRunningDateService.AutoSize = True
        Me.optRunningDateService.BackColor = System.Drawing.SystemColors.Control
        Me.optRunningDateService.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRunningDateService.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRunningDateService.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRunningDateService.Location = New System.Drawing.Point(16, 16)
        Me.optRunningDateService.Name = "optRunningDateService"
        Me.optRunningDateService.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRunningDateService.Size = New System.Drawing.Size(87, 18)
        Me.optRunningDateService.TabIndex = 47
        Me.optRunningDateService.TabStop = True
        Me.optRunningDateService.Tag = "optRunningDateService"
        Me.optRunningDateService.Text = "Service Date"
        Me.ToolTip1.SetToolTip(Me.optRunningDateService, "Put Date as new Service Date")
        Me.optRunningDateService.UseVisualStyleBackColor = False
        '
        '_frame1_1
        '
        Me._frame1_1.BackColor = System.Drawing.SystemColors.Control
        Me._frame1_1.Controls.Add(Me.dtpBaseID)
        Me._frame1_1.Controls.Add(Me.chkBaseWithDate)
        Me._frame1_1.Controls.Add(Me.chkBaseActiveNotPending)
        Me._frame1_1.Controls.Add(Me.txtBaseIDRefNum)
        Me._frame1_1.Controls.Add(Me._optBase_2)
        Me._frame1_1.Controls.Add(Me._optBase_1)
        Me._frame1_1.Controls.Add(Me._optBase_0)
        Me._frame1_1.Controls.Add(Me._optBase_3)
        Me._frame1_1.Controls.Add(Me.chkAnnualAmts)
        Me._frame1_1.Controls.Add(Me.Label35)
        Me._frame1_1.Controls.Add(Me.Label34)
        Me._frame1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frame1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frame1_1.Location = New System.Drawing.Point(224, 16)
        Me._frame1_1.Name = "_frame1_1"
        Me._frame1_1.Padding = New System.Windows.Forms.Padding(0)
        Me._frame1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frame1_1.Size = New System.Drawing.Size(377, 105)
        Me._frame1_1.TabIndex = 34
        Me._frame1_1.TabStop = False
        Me._frame1_1.Text = "Base Charge Transaction (Recurring)"
        Me.ToolTip1.SetToolTip(Me._frame1_1, "Identify the transaction type and how to find it. (For Testing Only)")
        '
        'dtpBaseID
        '
        Me.dtpBaseID.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpBaseID.Location = New System.Drawing.Point(112, 72)
        Me.dtpBaseID.Name = "dtpBaseID"
        Me.dtpBaseID.Size = New System.Drawing.Size(113, 20)
        Me.dtpBaseID.TabIndex = 46
        '
        'chkBaseWithDate
        '
        Me.chkBaseWithDate.AutoSize = True
        Me.chkBaseWithDate.BackColor = System.Drawing.SystemColors.Control
        Me.chkBaseWithDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBaseWithDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBaseWithDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBaseWithDate.Location = New System.Drawing.Point(8, 72)
        Me.chkBaseWithDate.Name = "chkBaseWithDate"
        Me.chkBaseWithDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBaseWithDate.Size = New System.Drawing.Size(72, 18)
        Me.chkBaseWithDate.TabIndex = 42
        Me.chkBaseWithDate.Tag = "chkBaseWithDate"
        Me.chkBaseWithDate.Text = "With Date"
        Me.ToolTip1.SetToolTip(Me.chkBaseWithDate, "Must have this date")
        Me.chkBaseWithDate.UseVisualStyleBackColor = False
        '
        'chkBaseActiveNotPending
        '
        Me.chkBaseActiveNotPending.AutoSize = True
        Me.chkBaseActiveNotPending.BackColor = System.Drawing.SystemColors.Control
        Me.chkBaseActiveNotPending.Checked = True
        Me.chkBaseActiveNotPending.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBaseActiveNotPending.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBaseActiveNotPending.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBaseActiveNotPending.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBaseActiveNotPending.Location = New System.Drawing.Point(248, 48)
        Me.chkBaseActiveNotPending.Name = "chkBaseActiveNotPending"
        Me.chkBaseActiveNotPending.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBaseActiveNotPending.Size = New System.Drawing.Size(119, 18)
        Me.chkBaseActiveNotPending.TabIndex = 41
        Me.chkBaseActiveNotPending.Tag = "chkBaseActiveNotPending"
        Me.chkBaseActiveNotPending.Text = "Pending or InActive"
        Me.ToolTip1.SetToolTip(Me.chkBaseActiveNotPending, "Transactions must be either Pending or Active")
        Me.chkBaseActiveNotPending.UseVisualStyleBackColor = False
        '
        'txtBaseIDRefNum
        '
        Me.txtBaseIDRefNum.AcceptsReturn = True
        Me.txtBaseIDRefNum.BackColor = System.Drawing.SystemColors.Window
        Me.txtBaseIDRefNum.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBaseIDRefNum.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBaseIDRefNum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBaseIDRefNum.Location = New System.Drawing.Point(112, 32)
        Me.txtBaseIDRefNum.MaxLength = 0
        Me.txtBaseIDRefNum.Name = "txtBaseIDRefNum"
        Me.txtBaseIDRefNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBaseIDRefNum.Size = New System.Drawing.Size(113, 20)
        Me.txtBaseIDRefNum.TabIndex = 40
        Me.txtBaseIDRefNum.Tag = "txtBaseIDRefNum"
        Me.ToolTip1.SetToolTip(Me.txtBaseIDRefNum, "Enter a number to be looked up otherwise leave blank")
        '
        '_optBase_2
        '
        Me._optBase_2.AutoSize = True
        Me._optBase_2.BackColor = System.Drawing.SystemColors.Control
        Me._optBase_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBase_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBase_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optBase_2.Location = New System.Drawing.Point(8, 48)
        Me._optBase_2.Name = "_optBase_2"
        Me._optBase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBase_2.Size = New System.Drawing.Size(83, 18)
        Me._optBase_2.TabIndex = 39
        Me._optBase_2.TabStop = True
        Me._optBase_2.Tag = "optBase"
        Me._optBase_2.Text = "Sales Order"
        Me._optBase_2.UseVisualStyleBackColor = False
        Me._optBase_2.Visible = False
        '
        '_optBase_1
        '
        Me._optBase_1.AutoSize = True
        Me._optBase_1.BackColor = System.Drawing.SystemColors.Control
        Me._optBase_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBase_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBase_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optBase_1.Location = New System.Drawing.Point(8, 32)
        Me._optBase_1.Name = "_optBase_1"
        Me._optBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBase_1.Size = New System.Drawing.Size(65, 18)
        Me._optBase_1.TabIndex = 38
        Me._optBase_1.TabStop = True
        Me._optBase_1.Tag = "optBase"
        Me._optBase_1.Text = "Estimate"
        Me._optBase_1.UseVisualStyleBackColor = False
        Me._optBase_1.Visible = False
        '
        '_optBase_0
        '
        Me._optBase_0.AutoSize = True
        Me._optBase_0.BackColor = System.Drawing.SystemColors.Control
        Me._optBase_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBase_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBase_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optBase_0.Location = New System.Drawing.Point(8, 16)
        Me._optBase_0.Name = "_optBase_0"
        Me._optBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBase_0.Size = New System.Drawing.Size(59, 18)
        Me._optBase_0.TabIndex = 37
        Me._optBase_0.TabStop = True
        Me._optBase_0.Tag = "optBase"
        Me._optBase_0.Text = "Invoice"
        Me._optBase_0.UseVisualStyleBackColor = False
        '
        '_optBase_3
        '
        Me._optBase_3.AutoSize = True
        Me._optBase_3.BackColor = System.Drawing.SystemColors.Control
        Me._optBase_3.Checked = True
        Me._optBase_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._optBase_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._optBase_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optBase_3.Location = New System.Drawing.Point(280, 8)
        Me._optBase_3.Name = "_optBase_3"
        Me._optBase_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._optBase_3.Size = New System.Drawing.Size(60, 18)
        Me._optBase_3.TabIndex = 36
        Me._optBase_3.TabStop = True
        Me._optBase_3.Tag = "optBase"
        Me._optBase_3.Text = "Not Set"
        Me._optBase_3.UseVisualStyleBackColor = False
        Me._optBase_3.Visible = False
        '
        'chkAnnualAmts
        '
        Me.chkAnnualAmts.AutoSize = True
        Me.chkAnnualAmts.BackColor = System.Drawing.SystemColors.Control
        Me.chkAnnualAmts.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAnnualAmts.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnnualAmts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAnnualAmts.Location = New System.Drawing.Point(240, 72)
        Me.chkAnnualAmts.Name = "chkAnnualAmts"
        Me.chkAnnualAmts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAnnualAmts.Size = New System.Drawing.Size(114, 18)
        Me.chkAnnualAmts.TabIndex = 35
        Me.chkAnnualAmts.Tag = "chkAnnualAmts"
        Me.chkAnnualAmts.Text = "ANNUAL Amounts"
        Me.ToolTip1.SetToolTip(Me.chkAnnualAmts, "Items is for the entire year (Pro Version)")
        Me.chkAnnualAmts.UseVisualStyleBackColor = False
        Me.chkAnnualAmts.Visible = False
        '
        'Label35
        '
        Me.Label35.BackColor = System.Drawing.SystemColors.Control
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(112, 56)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(121, 17)
        Me.Label35.TabIndex = 45
        Me.Label35.Text = "Date"
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.Control
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(112, 16)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(113, 17)
        Me.Label34.TabIndex = 44
        Me.Label34.Text = "Reference Number"
        '
        'optRunningPending
        '
        Me.optRunningPending.AutoSize = True
        Me.optRunningPending.BackColor = System.Drawing.SystemColors.Control
        Me.optRunningPending.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRunningPending.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRunningPending.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRunningPending.Location = New System.Drawing.Point(8, 32)
        Me.optRunningPending.Name = "optRunningPending"
        Me.optRunningPending.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRunningPending.Size = New System.Drawing.Size(167, 18)
        Me.optRunningPending.TabIndex = 33
        Me.optRunningPending.TabStop = True
        Me.optRunningPending.Tag = "optRunningPending"
        Me.optRunningPending.Text = "Pending/Inactive from last run"
        Me.ToolTip1.SetToolTip(Me.optRunningPending, "Pending or Inactive Transactions to be used ")
        Me.optRunningPending.UseVisualStyleBackColor = False
        '
        'optRunningNone
        '
        Me.optRunningNone.AutoSize = True
        Me.optRunningNone.BackColor = System.Drawing.SystemColors.Control
        Me.optRunningNone.Checked = True
        Me.optRunningNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRunningNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRunningNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRunningNone.Location = New System.Drawing.Point(8, 16)
        Me.optRunningNone.Name = "optRunningNone"
        Me.optRunningNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRunningNone.Size = New System.Drawing.Size(50, 18)
        Me.optRunningNone.TabIndex = 32
        Me.optRunningNone.TabStop = True
        Me.optRunningNone.Tag = "optRunningNone"
        Me.optRunningNone.Text = "None"
        Me.optRunningNone.UseVisualStyleBackColor = False
        '
        'grpNoReading
        '
        Me.grpNoReading.BackColor = System.Drawing.SystemColors.Control
        Me.grpNoReading.Controls.Add(Me.Label3)
        Me.grpNoReading.Controls.Add(Me.txtNoReadingsFee)
        Me.grpNoReading.Controls.Add(Me.cboItemNoReading)
        Me.grpNoReading.Controls.Add(Me.Label4)
        Me.grpNoReading.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpNoReading.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpNoReading.Location = New System.Drawing.Point(471, 240)
        Me.grpNoReading.Name = "grpNoReading"
        Me.grpNoReading.Padding = New System.Windows.Forms.Padding(0)
        Me.grpNoReading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpNoReading.Size = New System.Drawing.Size(265, 102)
        Me.grpNoReading.TabIndex = 33
        Me.grpNoReading.TabStop = False
        Me.grpNoReading.Text = "No Reading"
        Me.ToolTip1.SetToolTip(Me.grpNoReading, "(For Testing Only)")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(7, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(239, 14)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "Fee Amounts (blank=use QuickBooks item Price)"
        Me.ToolTip1.SetToolTip(Me.Label3, "If blank the price is in the QuickBooks Item")
        Me.Label3.Visible = False
        '
        'txtNoReadingsFee
        '
        Me.txtNoReadingsFee.AcceptsReturn = True
        Me.txtNoReadingsFee.BackColor = System.Drawing.SystemColors.Window
        Me.txtNoReadingsFee.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNoReadingsFee.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoReadingsFee.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNoReadingsFee.Location = New System.Drawing.Point(10, 75)
        Me.txtNoReadingsFee.MaxLength = 0
        Me.txtNoReadingsFee.Name = "txtNoReadingsFee"
        Me.txtNoReadingsFee.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNoReadingsFee.Size = New System.Drawing.Size(129, 20)
        Me.txtNoReadingsFee.TabIndex = 63
        Me.txtNoReadingsFee.Tag = "txtNoReadingsFee"
        Me.txtNoReadingsFee.Visible = False
        '
        'cboItemNoReading
        '
        Me.cboItemNoReading.BackColor = System.Drawing.SystemColors.Window
        Me.cboItemNoReading.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboItemNoReading.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItemNoReading.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboItemNoReading.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboItemNoReading.Location = New System.Drawing.Point(9, 34)
        Me.cboItemNoReading.Name = "cboItemNoReading"
        Me.cboItemNoReading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboItemNoReading.Size = New System.Drawing.Size(209, 22)
        Me.cboItemNoReading.TabIndex = 21
        Me.cboItemNoReading.Tag = "cboItemNoReading"
        Me.ToolTip1.SetToolTip(Me.cboItemNoReading, "Item to be used for a returned (bounced) check")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(6, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(82, 14)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Return Fee Item"
        Me.ToolTip1.SetToolTip(Me.Label4, "Item to be used for a returned (bounced) check")
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.cboItemReturnFee)
        Me.Frame3.Controls.Add(Me._lbl_1)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(472, 165)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(265, 64)
        Me.Frame3.TabIndex = 20
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Returned Checks"
        Me.ToolTip1.SetToolTip(Me.Frame3, "(For Testing Only)")
        '
        'cboItemReturnFee
        '
        Me.cboItemReturnFee.BackColor = System.Drawing.SystemColors.Window
        Me.cboItemReturnFee.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboItemReturnFee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboItemReturnFee.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboItemReturnFee.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboItemReturnFee.Location = New System.Drawing.Point(-1, 32)
        Me.cboItemReturnFee.Name = "cboItemReturnFee"
        Me.cboItemReturnFee.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboItemReturnFee.Size = New System.Drawing.Size(209, 22)
        Me.cboItemReturnFee.TabIndex = 21
        Me.cboItemReturnFee.Tag = "cboItemReturnFee"
        Me.ToolTip1.SetToolTip(Me.cboItemReturnFee, "Item to be used for a returned (bounced) check")
        '
        '_lbl_1
        '
        Me._lbl_1.AutoSize = True
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_1.Location = New System.Drawing.Point(6, 14)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(82, 14)
        Me._lbl_1.TabIndex = 22
        Me._lbl_1.Text = "Return Fee Item"
        Me.ToolTip1.SetToolTip(Me._lbl_1, "Item to be used for a returned (bounced) check")
        '
        '_frame1_0
        '
        Me._frame1_0.BackColor = System.Drawing.SystemColors.Control
        Me._frame1_0.Controls.Add(Me.nudLateShortPayAllowance)
        Me._frame1_0.Controls.Add(Me.Label1)
        Me._frame1_0.Controls.Add(Me.chkLateFeeOnTotalDue)
        Me._frame1_0.Controls.Add(Me.txtLateFees)
        Me._frame1_0.Controls.Add(Me.optLateFeeCalcOnly)
        Me._frame1_0.Controls.Add(Me.txtLateDayOfMonth)
        Me._frame1_0.Controls.Add(Me.cboClassLateFee)
        Me._frame1_0.Controls.Add(Me.cboCFCustLateFee)
        Me._frame1_0.Controls.Add(Me.cboCFCustLateAmt)
        Me._frame1_0.Controls.Add(Me.chkLateFeeByType)
        Me._frame1_0.Controls.Add(Me.optLateFeeChargeEaMoPerInv)
        Me._frame1_0.Controls.Add(Me.optLateFeeChargeOncePerLateInv)
        Me._frame1_0.Controls.Add(Me.optLateFeeNone)
        Me._frame1_0.Controls.Add(Me.cboItemLateFee)
        Me._frame1_0.Controls.Add(Me._lbl_6)
        Me._frame1_0.Controls.Add(Me._lbl_5)
        Me._frame1_0.Controls.Add(Me._lbl_4)
        Me._frame1_0.Controls.Add(Me._lbl_3)
        Me._frame1_0.Controls.Add(Me._lbl_2)
        Me._frame1_0.Controls.Add(Me._lbl_0)
        Me._frame1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._frame1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._frame1_0.Location = New System.Drawing.Point(8, 160)
        Me._frame1_0.Name = "_frame1_0"
        Me._frame1_0.Padding = New System.Windows.Forms.Padding(0)
        Me._frame1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._frame1_0.Size = New System.Drawing.Size(457, 254)
        Me._frame1_0.TabIndex = 17
        Me._frame1_0.TabStop = False
        Me._frame1_0.Text = "Late Payments"
        '
        'nudLateShortPayAllowance
        '
        Me.nudLateShortPayAllowance.Location = New System.Drawing.Point(8, 234)
        Me.nudLateShortPayAllowance.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.nudLateShortPayAllowance.Name = "nudLateShortPayAllowance"
        Me.nudLateShortPayAllowance.Size = New System.Drawing.Size(50, 20)
        Me.nudLateShortPayAllowance.TabIndex = 65
        Me.nudLateShortPayAllowance.Tag = "nudLateShortPayAllowance"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(5, 218)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(151, 14)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "Short Payment Allowance in $"
        Me.ToolTip1.SetToolTip(Me.Label1, "I shoart payment is equal or less than this do not charge Late Fee")
        '
        'chkLateFeeOnTotalDue
        '
        Me.chkLateFeeOnTotalDue.AutoSize = True
        Me.chkLateFeeOnTotalDue.BackColor = System.Drawing.SystemColors.Control
        Me.chkLateFeeOnTotalDue.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLateFeeOnTotalDue.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLateFeeOnTotalDue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLateFeeOnTotalDue.Location = New System.Drawing.Point(160, 112)
        Me.chkLateFeeOnTotalDue.Name = "chkLateFeeOnTotalDue"
        Me.chkLateFeeOnTotalDue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLateFeeOnTotalDue.Size = New System.Drawing.Size(87, 18)
        Me.chkLateFeeOnTotalDue.TabIndex = 63
        Me.chkLateFeeOnTotalDue.Tag = "chkLateFeeOnTotalDue"
        Me.chkLateFeeOnTotalDue.Text = "On Total Due"
        Me.ToolTip1.SetToolTip(Me.chkLateFeeOnTotalDue, "If checked then late fee percentages based on on Total Customer Bal else on the a" & _
                "mount for this utility")
        Me.chkLateFeeOnTotalDue.UseVisualStyleBackColor = False
        '
        'txtLateFees
        '
        Me.txtLateFees.AcceptsReturn = True
        Me.txtLateFees.BackColor = System.Drawing.SystemColors.Window
        Me.txtLateFees.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLateFees.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLateFees.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLateFees.Location = New System.Drawing.Point(8, 184)
        Me.txtLateFees.MaxLength = 0
        Me.txtLateFees.Name = "txtLateFees"
        Me.txtLateFees.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLateFees.Size = New System.Drawing.Size(129, 20)
        Me.txtLateFees.TabIndex = 61
        Me.txtLateFees.Tag = "txtLateFees"
        '
        'optLateFeeCalcOnly
        '
        Me.optLateFeeCalcOnly.AutoSize = True
        Me.optLateFeeCalcOnly.BackColor = System.Drawing.SystemColors.Control
        Me.optLateFeeCalcOnly.Checked = True
        Me.optLateFeeCalcOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLateFeeCalcOnly.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLateFeeCalcOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLateFeeCalcOnly.Location = New System.Drawing.Point(144, 184)
        Me.optLateFeeCalcOnly.Name = "optLateFeeCalcOnly"
        Me.optLateFeeCalcOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLateFeeCalcOnly.Size = New System.Drawing.Size(145, 18)
        Me.optLateFeeCalcOnly.TabIndex = 60
        Me.optLateFeeCalcOnly.TabStop = True
        Me.optLateFeeCalcOnly.Tag = "optLateFeeCalcOnly"
        Me.optLateFeeCalcOnly.Text = "Calculate this Cycle only "
        Me.ToolTip1.SetToolTip(Me.optLateFeeCalcOnly, "Only calculate the late fees. No not create invoices or late fee item lines.")
        Me.optLateFeeCalcOnly.UseVisualStyleBackColor = False
        '
        'txtLateDayOfMonth
        '
        Me.txtLateDayOfMonth.AcceptsReturn = True
        Me.txtLateDayOfMonth.BackColor = System.Drawing.SystemColors.Window
        Me.txtLateDayOfMonth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLateDayOfMonth.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLateDayOfMonth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLateDayOfMonth.Location = New System.Drawing.Point(272, 155)
        Me.txtLateDayOfMonth.MaxLength = 0
        Me.txtLateDayOfMonth.Name = "txtLateDayOfMonth"
        Me.txtLateDayOfMonth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLateDayOfMonth.Size = New System.Drawing.Size(41, 20)
        Me.txtLateDayOfMonth.TabIndex = 57
        Me.txtLateDayOfMonth.Tag = "txtLateDayOfMonth"
        Me.ToolTip1.SetToolTip(Me.txtLateDayOfMonth, "Payments after this date are considered LATE")
        '
        'cboClassLateFee
        '
        Me.cboClassLateFee.BackColor = System.Drawing.SystemColors.Window
        Me.cboClassLateFee.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboClassLateFee.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboClassLateFee.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboClassLateFee.Location = New System.Drawing.Point(8, 136)
        Me.cboClassLateFee.Name = "cboClassLateFee"
        Me.cboClassLateFee.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboClassLateFee.Size = New System.Drawing.Size(137, 22)
        Me.cboClassLateFee.TabIndex = 55
        Me.cboClassLateFee.Tag = "cboClassLateFee"
        '
        'cboCFCustLateFee
        '
        Me.cboCFCustLateFee.BackColor = System.Drawing.SystemColors.Window
        Me.cboCFCustLateFee.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCFCustLateFee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCFCustLateFee.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCFCustLateFee.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCFCustLateFee.Location = New System.Drawing.Point(272, 47)
        Me.cboCFCustLateFee.Name = "cboCFCustLateFee"
        Me.cboCFCustLateFee.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCFCustLateFee.Size = New System.Drawing.Size(137, 22)
        Me.cboCFCustLateFee.TabIndex = 53
        Me.cboCFCustLateFee.Tag = "cboCFCustLateFee"
        '
        'cboCFCustLateAmt
        '
        Me.cboCFCustLateAmt.BackColor = System.Drawing.SystemColors.Window
        Me.cboCFCustLateAmt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCFCustLateAmt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCFCustLateAmt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCFCustLateAmt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCFCustLateAmt.Location = New System.Drawing.Point(272, 103)
        Me.cboCFCustLateAmt.Name = "cboCFCustLateAmt"
        Me.cboCFCustLateAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCFCustLateAmt.Size = New System.Drawing.Size(137, 22)
        Me.cboCFCustLateAmt.TabIndex = 51
        Me.cboCFCustLateAmt.Tag = "cboCFCustLateAmt"
        '
        'chkLateFeeByType
        '
        Me.chkLateFeeByType.BackColor = System.Drawing.SystemColors.Control
        Me.chkLateFeeByType.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLateFeeByType.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLateFeeByType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLateFeeByType.Location = New System.Drawing.Point(176, 16)
        Me.chkLateFeeByType.Name = "chkLateFeeByType"
        Me.chkLateFeeByType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLateFeeByType.Size = New System.Drawing.Size(73, 17)
        Me.chkLateFeeByType.TabIndex = 50
        Me.chkLateFeeByType.Tag = "chkLateFeeByType"
        Me.chkLateFeeByType.Text = "By Type"
        Me.ToolTip1.SetToolTip(Me.chkLateFeeByType, "There will be an item for each Reading Type (i.e. Water, Sewer) and %type% will b" & _
                "e replaced by it.")
        Me.chkLateFeeByType.UseVisualStyleBackColor = False
        '
        'optLateFeeChargeEaMoPerInv
        '
        Me.optLateFeeChargeEaMoPerInv.AutoSize = True
        Me.optLateFeeChargeEaMoPerInv.BackColor = System.Drawing.SystemColors.Control
        Me.optLateFeeChargeEaMoPerInv.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLateFeeChargeEaMoPerInv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLateFeeChargeEaMoPerInv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLateFeeChargeEaMoPerInv.Location = New System.Drawing.Point(8, 96)
        Me.optLateFeeChargeEaMoPerInv.Name = "optLateFeeChargeEaMoPerInv"
        Me.optLateFeeChargeEaMoPerInv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLateFeeChargeEaMoPerInv.Size = New System.Drawing.Size(175, 18)
        Me.optLateFeeChargeEaMoPerInv.TabIndex = 25
        Me.optLateFeeChargeEaMoPerInv.TabStop = True
        Me.optLateFeeChargeEaMoPerInv.Tag = "optLateFeeChargeEaMoPerInv"
        Me.optLateFeeChargeEaMoPerInv.Text = "Charge Each Month Per Invoice"
        Me.optLateFeeChargeEaMoPerInv.UseVisualStyleBackColor = False
        '
        'optLateFeeChargeOncePerLateInv
        '
        Me.optLateFeeChargeOncePerLateInv.AutoSize = True
        Me.optLateFeeChargeOncePerLateInv.BackColor = System.Drawing.SystemColors.Control
        Me.optLateFeeChargeOncePerLateInv.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLateFeeChargeOncePerLateInv.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLateFeeChargeOncePerLateInv.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLateFeeChargeOncePerLateInv.Location = New System.Drawing.Point(8, 80)
        Me.optLateFeeChargeOncePerLateInv.Name = "optLateFeeChargeOncePerLateInv"
        Me.optLateFeeChargeOncePerLateInv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLateFeeChargeOncePerLateInv.Size = New System.Drawing.Size(169, 18)
        Me.optLateFeeChargeOncePerLateInv.TabIndex = 24
        Me.optLateFeeChargeOncePerLateInv.TabStop = True
        Me.optLateFeeChargeOncePerLateInv.Tag = "optLateFeeChargeOncePerLateInv"
        Me.optLateFeeChargeOncePerLateInv.Text = "Charge Once Per Late Invoice"
        Me.ToolTip1.SetToolTip(Me.optLateFeeChargeOncePerLateInv, "Charge only 1 time per late invoice")
        Me.optLateFeeChargeOncePerLateInv.UseVisualStyleBackColor = False
        '
        'optLateFeeNone
        '
        Me.optLateFeeNone.AutoSize = True
        Me.optLateFeeNone.BackColor = System.Drawing.SystemColors.Control
        Me.optLateFeeNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLateFeeNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLateFeeNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLateFeeNone.Location = New System.Drawing.Point(8, 64)
        Me.optLateFeeNone.Name = "optLateFeeNone"
        Me.optLateFeeNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLateFeeNone.Size = New System.Drawing.Size(50, 18)
        Me.optLateFeeNone.TabIndex = 23
        Me.optLateFeeNone.TabStop = True
        Me.optLateFeeNone.Tag = "optLateFeeNone"
        Me.optLateFeeNone.Text = "None"
        Me.optLateFeeNone.UseVisualStyleBackColor = False
        '
        'cboItemLateFee
        '
        Me.cboItemLateFee.BackColor = System.Drawing.SystemColors.Window
        Me.cboItemLateFee.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboItemLateFee.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboItemLateFee.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboItemLateFee.Location = New System.Drawing.Point(8, 32)
        Me.cboItemLateFee.Name = "cboItemLateFee"
        Me.cboItemLateFee.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboItemLateFee.Size = New System.Drawing.Size(241, 22)
        Me.cboItemLateFee.TabIndex = 18
        Me.cboItemLateFee.Tag = "cboItemLateFee"
        Me.ToolTip1.SetToolTip(Me.cboItemLateFee, "This is the item to be used for Late Fees")
        '
        '_lbl_6
        '
        Me._lbl_6.AutoSize = True
        Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_6.Location = New System.Drawing.Point(8, 168)
        Me._lbl_6.Name = "_lbl_6"
        Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_6.Size = New System.Drawing.Size(94, 14)
        Me._lbl_6.TabIndex = 62
        Me._lbl_6.Text = "Late Fee Amounts"
        Me.ToolTip1.SetToolTip(Me._lbl_6, "Multiple fees can be accessed. Just separate by commas.  Percent signs can be use" & _
                "d.")
        '
        '_lbl_5
        '
        Me._lbl_5.AutoSize = True
        Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_5.Location = New System.Drawing.Point(272, 139)
        Me._lbl_5.Name = "_lbl_5"
        Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_5.Size = New System.Drawing.Size(116, 14)
        Me._lbl_5.TabIndex = 58
        Me._lbl_5.Text = "Late Date of the month"
        Me.ToolTip1.SetToolTip(Me._lbl_5, "Payments after this date are considered LATE")
        '
        '_lbl_4
        '
        Me._lbl_4.AutoSize = True
        Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_4.Location = New System.Drawing.Point(8, 120)
        Me._lbl_4.Name = "_lbl_4"
        Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_4.Size = New System.Drawing.Size(34, 14)
        Me._lbl_4.TabIndex = 56
        Me._lbl_4.Text = "Class"
        '
        '_lbl_3
        '
        Me._lbl_3.AutoSize = True
        Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_3.Location = New System.Drawing.Point(272, 16)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_3.Size = New System.Drawing.Size(153, 28)
        Me._lbl_3.TabIndex = 54
        Me._lbl_3.Text = "Customer Custom Fld for Late " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Amount Only"
        '
        '_lbl_2
        '
        Me._lbl_2.AutoSize = True
        Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_2.Location = New System.Drawing.Point(272, 72)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(153, 28)
        Me._lbl_2.TabIndex = 52
        Me._lbl_2.Text = "Customer Custom Fld for Late " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Amount (Amt + fee)"
        '
        '_lbl_0
        '
        Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_0.Location = New System.Drawing.Point(8, 16)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(121, 17)
        Me._lbl_0.TabIndex = 19
        Me._lbl_0.Text = "Late Fee Item"
        Me.ToolTip1.SetToolTip(Me._lbl_0, "This is the item to be used for Late Fees")
        '
        'cmdReturn
        '
        Me.cmdReturn.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReturn.CausesValidation = False
        Me.cmdReturn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReturn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReturn.Location = New System.Drawing.Point(776, 88)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReturn.Size = New System.Drawing.Size(73, 57)
        Me.cmdReturn.TabIndex = 28
        Me.cmdReturn.Text = "Return (Don't save Settings)"
        Me.cmdReturn.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(776, 16)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(73, 57)
        Me.cmdClose.TabIndex = 27
        Me.cmdClose.Text = "Close (Save Settings)"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveSettings.Location = New System.Drawing.Point(776, 256)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSaveSettings.Size = New System.Drawing.Size(73, 57)
        Me.cmdSaveSettings.TabIndex = 26
        Me.cmdSaveSettings.Text = "Save Settings"
        Me.cmdSaveSettings.UseVisualStyleBackColor = False
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(16, 16)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 1
        Me.SSTab1.Size = New System.Drawing.Size(754, 449)
        Me.SSTab1.TabIndex = 0
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me._fraBase_0)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(746, 423)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Footage"
        '
        '_fraBase_0
        '
        Me._fraBase_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_0.Controls.Add(Me.Frame2)
        Me._fraBase_0.Enabled = False
        Me._fraBase_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_0.Location = New System.Drawing.Point(8, 32)
        Me._fraBase_0.Name = "_fraBase_0"
        Me._fraBase_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fraBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_0.Size = New System.Drawing.Size(713, 401)
        Me._fraBase_0.TabIndex = 1
        Me._fraBase_0.TabStop = False
        Me._fraBase_0.Visible = False
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me._fraBase_1)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(746, 423)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Additional Billing"
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(8, 464)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(809, 25)
        Me.lblMsg.TabIndex = 30
        '
        'lblCopyright
        '
        Me.lblCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyright.Location = New System.Drawing.Point(8, 496)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyright.Size = New System.Drawing.Size(801, 17)
        Me.lblCopyright.TabIndex = 29
        Me.lblCopyright.Text = "Copyright 2007 LorveTor Corp. Sampletown, USA All rights reserved."
        '
        'frmSpecialBilling
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(855, 515)
        Me.Controls.Add(Me.cmdReturn)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblCopyright)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmSpecialBilling"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Special Billing"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me._fraBase_1.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me._frame1_1.ResumeLayout(False)
        Me._frame1_1.PerformLayout()
        Me.grpNoReading.ResumeLayout(False)
        Me.grpNoReading.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me._frame1_0.ResumeLayout(False)
        Me._frame1_0.PerformLayout()
        CType(Me.nudLateShortPayAllowance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._fraBase_0.ResumeLayout(False)
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

	End Sub
    Friend WithEvents dtpBaseID As System.Windows.Forms.DateTimePicker
    Friend WithEvents nudLateShortPayAllowance As System.Windows.Forms.NumericUpDown
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents txtNoReadingsFee As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents grpNoReading As System.Windows.Forms.GroupBox
    Public WithEvents cboItemNoReading As System.Windows.Forms.ComboBox
    Public WithEvents Label4 As System.Windows.Forms.Label
#End Region
End Class
