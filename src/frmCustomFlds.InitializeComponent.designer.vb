Partial Class frmCustomFlds
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomFlds))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me._fraCustomFlds_1 = New System.Windows.Forms.GroupBox
		Me._cboCFItems_1 = New System.Windows.Forms.ComboBox
		Me._cboCFItems_2 = New System.Windows.Forms.ComboBox
		Me._cboCFItems_3 = New System.Windows.Forms.ComboBox
		Me._cboCFItems_0 = New System.Windows.Forms.ComboBox
		Me._cboCFItems_4 = New System.Windows.Forms.ComboBox
		Me._Frame2_1 = New System.Windows.Forms.GroupBox
		Me._optCFItemUpdate_1 = New System.Windows.Forms.RadioButton
		Me._optCFItemUpdate_0 = New System.Windows.Forms.RadioButton
		Me._optCFItemUpdate_2 = New System.Windows.Forms.RadioButton
		Me._lbl_1 = New System.Windows.Forms.Label
		Me._lbl_2 = New System.Windows.Forms.Label
		Me._lbl_3 = New System.Windows.Forms.Label
		Me._lbl_0 = New System.Windows.Forms.Label
		Me._lbl_4 = New System.Windows.Forms.Label
		Me._Frame1_1 = New System.Windows.Forms.GroupBox
		Me._cboCFCustomers_0 = New System.Windows.Forms.ComboBox
		Me._Frame2_0 = New System.Windows.Forms.GroupBox
		Me._optCFCustomerUpdate_0 = New System.Windows.Forms.RadioButton
		Me._optCFCustomerUpdate_1 = New System.Windows.Forms.RadioButton
		Me._optCFCustomerUpdate_2 = New System.Windows.Forms.RadioButton
		Me._cboBarCodeCode_0 = New System.Windows.Forms.ComboBox
		Me._cboCFCustomers_1 = New System.Windows.Forms.ComboBox
		Me._cboCFCustomers_2 = New System.Windows.Forms.ComboBox
		Me._cboCFCustomers_3 = New System.Windows.Forms.ComboBox
		Me._cboCFCustomers_4 = New System.Windows.Forms.ComboBox
		Me._cboCFCustomers_5 = New System.Windows.Forms.ComboBox
		Me._cboCFCustomers_6 = New System.Windows.Forms.ComboBox
		Me._chkCFCustomersNoOfLines_0 = New System.Windows.Forms.CheckBox
		Me._chkCFCustomersNoOfLines_1 = New System.Windows.Forms.CheckBox
		Me._chkCFCustomersNoOfLines_2 = New System.Windows.Forms.CheckBox
		Me._chkCFCustomersNoOfLines_3 = New System.Windows.Forms.CheckBox
		Me._chkCFCustomersNoOfLines_4 = New System.Windows.Forms.CheckBox
		Me._chkCFCustomersNoOfLines_5 = New System.Windows.Forms.CheckBox
		Me._chkCFCustomersNoOfLines_6 = New System.Windows.Forms.CheckBox
		Me._lbl_11 = New System.Windows.Forms.Label
		Me._lbl_12 = New System.Windows.Forms.Label
		Me._lbl_13 = New System.Windows.Forms.Label
		Me._lbl_14 = New System.Windows.Forms.Label
		Me._lbl_15 = New System.Windows.Forms.Label
		Me._lbl_16 = New System.Windows.Forms.Label
		Me._lbl_17 = New System.Windows.Forms.Label
		Me.cboCFCustMeterIDPgm = New System.Windows.Forms.ComboBox
		Me.cmdTest = New System.Windows.Forms.Button
		Me.txtFind = New System.Windows.Forms.TextBox
		Me.chkFind = New System.Windows.Forms.CheckBox
		Me.cmdDisplay = New System.Windows.Forms.Button
		Me.txtCustomerType = New System.Windows.Forms.TextBox
		Me.cmdReport = New System.Windows.Forms.Button
		Me.cboCustomer = New System.Windows.Forms.ComboBox
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
		Me._fraBase_0 = New System.Windows.Forms.GroupBox
		Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
		Me._fraBase_1 = New System.Windows.Forms.GroupBox
		Me.txtCFCustMeterPgm = New System.Windows.Forms.TextBox
		Me.txtCFCustPreviousPgm = New System.Windows.Forms.TextBox
		Me.cmdDefine = New System.Windows.Forms.Button
		Me.cmdTestIfThere = New System.Windows.Forms.Button
		Me.cboCFCustPreviousPgm = New System.Windows.Forms.ComboBox
		Me._lbl_6 = New System.Windows.Forms.Label
		Me._lbl_5 = New System.Windows.Forms.Label
		Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
		Me._fraBase_2 = New System.Windows.Forms.GroupBox
		Me._cboCFName_7 = New System.Windows.Forms.ComboBox
		Me._cboCFName_6 = New System.Windows.Forms.ComboBox
		Me._cboCFName_5 = New System.Windows.Forms.ComboBox
		Me._cboCFName_4 = New System.Windows.Forms.ComboBox
		Me._cboCFName_3 = New System.Windows.Forms.ComboBox
		Me._cboCFName_2 = New System.Windows.Forms.ComboBox
		Me._cboCFName_1 = New System.Windows.Forms.ComboBox
		Me._cboCFName_0 = New System.Windows.Forms.ComboBox
		Me.cmdChange = New System.Windows.Forms.Button
		Me._txtCFData_7 = New System.Windows.Forms.TextBox
		Me._txtCFData_6 = New System.Windows.Forms.TextBox
		Me._txtCFData_5 = New System.Windows.Forms.TextBox
		Me._txtCFData_4 = New System.Windows.Forms.TextBox
		Me._txtCFData_3 = New System.Windows.Forms.TextBox
		Me._txtCFData_2 = New System.Windows.Forms.TextBox
		Me._txtCFData_1 = New System.Windows.Forms.TextBox
		Me._txtCFData_0 = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me._lblCFType_7 = New System.Windows.Forms.Label
		Me._lblCFOwner_7 = New System.Windows.Forms.Label
		Me._lblCFType_6 = New System.Windows.Forms.Label
		Me._lblCFOwner_6 = New System.Windows.Forms.Label
		Me._lblCFType_5 = New System.Windows.Forms.Label
		Me._lblCFOwner_5 = New System.Windows.Forms.Label
		Me._lblCFType_4 = New System.Windows.Forms.Label
		Me._lblCFOwner_4 = New System.Windows.Forms.Label
		Me._lblCFType_3 = New System.Windows.Forms.Label
		Me._lblCFOwner_3 = New System.Windows.Forms.Label
		Me._lblCFType_2 = New System.Windows.Forms.Label
		Me._lblCFOwner_2 = New System.Windows.Forms.Label
		Me._lblCFType_1 = New System.Windows.Forms.Label
		Me._lblCFOwner_1 = New System.Windows.Forms.Label
		Me._lblCFType_0 = New System.Windows.Forms.Label
		Me._lblCFOwner_0 = New System.Windows.Forms.Label
		Me.cmdQuit = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me._lbl_8 = New System.Windows.Forms.Label
		Me._lbl_7 = New System.Windows.Forms.Label
		Me.lblMsg = New System.Windows.Forms.Label
		Me.lblCopyRight = New System.Windows.Forms.Label
		Me.cmdCustomerPrev = New System.Windows.Forms.Button
		Me.cmdCustomerNext = New System.Windows.Forms.Button
		Me._fraCustomFlds_1.SuspendLayout()
		Me._Frame2_1.SuspendLayout()
		Me._Frame1_1.SuspendLayout()
		Me._Frame2_0.SuspendLayout()
		Me.SSTab1.SuspendLayout()
		Me._SSTab1_TabPage0.SuspendLayout()
		Me._fraBase_0.SuspendLayout()
		Me._SSTab1_TabPage1.SuspendLayout()
		Me._fraBase_1.SuspendLayout()
		Me._SSTab1_TabPage2.SuspendLayout()
		Me._fraBase_2.SuspendLayout()
		Me.SuspendLayout()
		'
		'_fraCustomFlds_1
		'
		Me._fraCustomFlds_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraCustomFlds_1.Controls.Add(Me._cboCFItems_1)
		Me._fraCustomFlds_1.Controls.Add(Me._cboCFItems_2)
		Me._fraCustomFlds_1.Controls.Add(Me._cboCFItems_3)
		Me._fraCustomFlds_1.Controls.Add(Me._cboCFItems_0)
		Me._fraCustomFlds_1.Controls.Add(Me._cboCFItems_4)
		Me._fraCustomFlds_1.Controls.Add(Me._Frame2_1)
		Me._fraCustomFlds_1.Controls.Add(Me._lbl_1)
		Me._fraCustomFlds_1.Controls.Add(Me._lbl_2)
		Me._fraCustomFlds_1.Controls.Add(Me._lbl_3)
		Me._fraCustomFlds_1.Controls.Add(Me._lbl_0)
		Me._fraCustomFlds_1.Controls.Add(Me._lbl_4)
		Me._fraCustomFlds_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraCustomFlds_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraCustomFlds_1.Location = New System.Drawing.Point(8, 16)
		Me._fraCustomFlds_1.Name = "_fraCustomFlds_1"
		Me._fraCustomFlds_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fraCustomFlds_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraCustomFlds_1.Size = New System.Drawing.Size(377, 281)
		Me._fraCustomFlds_1.TabIndex = 34
		Me._fraCustomFlds_1.TabStop = False
		Me._fraCustomFlds_1.Text = "Item Custom Fiels"
		Me.ToolTip1.SetToolTip(Me._fraCustomFlds_1, "(Pro Version Only)")
		'
		'_cboCFItems_1
		'
		Me._cboCFItems_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFItems_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFItems_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFItems_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFItems_1.Location = New System.Drawing.Point(40, 49)
		Me._cboCFItems_1.Name = "_cboCFItems_1"
		Me._cboCFItems_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFItems_1.Size = New System.Drawing.Size(193, 22)
		Me._cboCFItems_1.TabIndex = 43
		Me._cboCFItems_1.Tag = "cboCFItems"
		'
		'_cboCFItems_2
		'
		Me._cboCFItems_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFItems_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFItems_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFItems_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFItems_2.Location = New System.Drawing.Point(40, 74)
		Me._cboCFItems_2.Name = "_cboCFItems_2"
		Me._cboCFItems_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFItems_2.Size = New System.Drawing.Size(193, 22)
		Me._cboCFItems_2.TabIndex = 42
		Me._cboCFItems_2.Tag = "cboCFItems"
		'
		'_cboCFItems_3
		'
		Me._cboCFItems_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFItems_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFItems_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFItems_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFItems_3.Location = New System.Drawing.Point(40, 99)
		Me._cboCFItems_3.Name = "_cboCFItems_3"
		Me._cboCFItems_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFItems_3.Size = New System.Drawing.Size(193, 22)
		Me._cboCFItems_3.TabIndex = 41
		Me._cboCFItems_3.Tag = "cboCFItems"
		'
		'_cboCFItems_0
		'
		Me._cboCFItems_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFItems_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFItems_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFItems_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFItems_0.Location = New System.Drawing.Point(40, 24)
		Me._cboCFItems_0.Name = "_cboCFItems_0"
		Me._cboCFItems_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFItems_0.Size = New System.Drawing.Size(193, 22)
		Me._cboCFItems_0.TabIndex = 40
		Me._cboCFItems_0.Tag = "cboCFItems"
		'
		'_cboCFItems_4
		'
		Me._cboCFItems_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFItems_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFItems_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFItems_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFItems_4.Location = New System.Drawing.Point(40, 124)
		Me._cboCFItems_4.Name = "_cboCFItems_4"
		Me._cboCFItems_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFItems_4.Size = New System.Drawing.Size(193, 22)
		Me._cboCFItems_4.TabIndex = 39
		Me._cboCFItems_4.Tag = "cboCFItems"
		'
		'_Frame2_1
		'
		Me._Frame2_1.BackColor = System.Drawing.SystemColors.Control
		Me._Frame2_1.Controls.Add(Me._optCFItemUpdate_1)
		Me._Frame2_1.Controls.Add(Me._optCFItemUpdate_0)
		Me._Frame2_1.Controls.Add(Me._optCFItemUpdate_2)
		Me._Frame2_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame2_1.Location = New System.Drawing.Point(16, 232)
		Me._Frame2_1.Name = "_Frame2_1"
		Me._Frame2_1.Padding = New System.Windows.Forms.Padding(0)
		Me._Frame2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame2_1.Size = New System.Drawing.Size(345, 41)
		Me._Frame2_1.TabIndex = 35
		Me._Frame2_1.TabStop = False
		Me._Frame2_1.Text = "Update"
		Me._Frame2_1.Visible = False
		'
		'_optCFItemUpdate_1
		'
		Me._optCFItemUpdate_1.BackColor = System.Drawing.SystemColors.Control
		Me._optCFItemUpdate_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCFItemUpdate_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCFItemUpdate_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCFItemUpdate_1.Location = New System.Drawing.Point(88, 16)
		Me._optCFItemUpdate_1.Name = "_optCFItemUpdate_1"
		Me._optCFItemUpdate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCFItemUpdate_1.Size = New System.Drawing.Size(121, 17)
		Me._optCFItemUpdate_1.TabIndex = 38
		Me._optCFItemUpdate_1.TabStop = True
		Me._optCFItemUpdate_1.Tag = "optCFItemUpdate"
		Me._optCFItemUpdate_1.Text = "Transaction Only"
		Me._optCFItemUpdate_1.UseVisualStyleBackColor = False
		'
		'_optCFItemUpdate_0
		'
		Me._optCFItemUpdate_0.BackColor = System.Drawing.SystemColors.Control
		Me._optCFItemUpdate_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCFItemUpdate_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCFItemUpdate_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCFItemUpdate_0.Location = New System.Drawing.Point(16, 16)
		Me._optCFItemUpdate_0.Name = "_optCFItemUpdate_0"
		Me._optCFItemUpdate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCFItemUpdate_0.Size = New System.Drawing.Size(81, 17)
		Me._optCFItemUpdate_0.TabIndex = 37
		Me._optCFItemUpdate_0.TabStop = True
		Me._optCFItemUpdate_0.Tag = "optCFItemUpdate"
		Me._optCFItemUpdate_0.Text = "None"
		Me._optCFItemUpdate_0.UseVisualStyleBackColor = False
		'
		'_optCFItemUpdate_2
		'
		Me._optCFItemUpdate_2.BackColor = System.Drawing.SystemColors.Control
		Me._optCFItemUpdate_2.Checked = True
		Me._optCFItemUpdate_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCFItemUpdate_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCFItemUpdate_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCFItemUpdate_2.Location = New System.Drawing.Point(216, 16)
		Me._optCFItemUpdate_2.Name = "_optCFItemUpdate_2"
		Me._optCFItemUpdate_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCFItemUpdate_2.Size = New System.Drawing.Size(121, 17)
		Me._optCFItemUpdate_2.TabIndex = 36
		Me._optCFItemUpdate_2.TabStop = True
		Me._optCFItemUpdate_2.Tag = "optCFItemUpdate"
		Me._optCFItemUpdate_2.Text = "Item (and Trans)"
		Me._optCFItemUpdate_2.UseVisualStyleBackColor = False
		'
		'_lbl_1
		'
		Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_1.Location = New System.Drawing.Point(24, 49)
		Me._lbl_1.Name = "_lbl_1"
		Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_1.Size = New System.Drawing.Size(17, 17)
		Me._lbl_1.TabIndex = 48
		Me._lbl_1.Text = "02"
		'
		'_lbl_2
		'
		Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_2.Location = New System.Drawing.Point(24, 74)
		Me._lbl_2.Name = "_lbl_2"
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.Size = New System.Drawing.Size(17, 17)
		Me._lbl_2.TabIndex = 47
		Me._lbl_2.Text = "03"
		'
		'_lbl_3
		'
		Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_3.Location = New System.Drawing.Point(24, 99)
		Me._lbl_3.Name = "_lbl_3"
		Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_3.Size = New System.Drawing.Size(17, 17)
		Me._lbl_3.TabIndex = 46
		Me._lbl_3.Text = "04"
		'
		'_lbl_0
		'
		Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_0.Location = New System.Drawing.Point(24, 24)
		Me._lbl_0.Name = "_lbl_0"
		Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_0.Size = New System.Drawing.Size(17, 17)
		Me._lbl_0.TabIndex = 45
		Me._lbl_0.Text = "01"
		'
		'_lbl_4
		'
		Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_4.Location = New System.Drawing.Point(24, 124)
		Me._lbl_4.Name = "_lbl_4"
		Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_4.Size = New System.Drawing.Size(17, 17)
		Me._lbl_4.TabIndex = 44
		Me._lbl_4.Text = "05"
		'
		'_Frame1_1
		'
		Me._Frame1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Frame1_1.Controls.Add(Me._cboCFCustomers_0)
		Me._Frame1_1.Controls.Add(Me._Frame2_0)
		Me._Frame1_1.Controls.Add(Me._cboBarCodeCode_0)
		Me._Frame1_1.Controls.Add(Me._cboCFCustomers_1)
		Me._Frame1_1.Controls.Add(Me._cboCFCustomers_2)
		Me._Frame1_1.Controls.Add(Me._cboCFCustomers_3)
		Me._Frame1_1.Controls.Add(Me._cboCFCustomers_4)
		Me._Frame1_1.Controls.Add(Me._cboCFCustomers_5)
		Me._Frame1_1.Controls.Add(Me._cboCFCustomers_6)
		Me._Frame1_1.Controls.Add(Me._chkCFCustomersNoOfLines_0)
		Me._Frame1_1.Controls.Add(Me._chkCFCustomersNoOfLines_1)
		Me._Frame1_1.Controls.Add(Me._chkCFCustomersNoOfLines_2)
		Me._Frame1_1.Controls.Add(Me._chkCFCustomersNoOfLines_3)
		Me._Frame1_1.Controls.Add(Me._chkCFCustomersNoOfLines_4)
		Me._Frame1_1.Controls.Add(Me._chkCFCustomersNoOfLines_5)
		Me._Frame1_1.Controls.Add(Me._chkCFCustomersNoOfLines_6)
		Me._Frame1_1.Controls.Add(Me._lbl_11)
		Me._Frame1_1.Controls.Add(Me._lbl_12)
		Me._Frame1_1.Controls.Add(Me._lbl_13)
		Me._Frame1_1.Controls.Add(Me._lbl_14)
		Me._Frame1_1.Controls.Add(Me._lbl_15)
		Me._Frame1_1.Controls.Add(Me._lbl_16)
		Me._Frame1_1.Controls.Add(Me._lbl_17)
		Me._Frame1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame1_1.Location = New System.Drawing.Point(384, 16)
		Me._Frame1_1.Name = "_Frame1_1"
		Me._Frame1_1.Padding = New System.Windows.Forms.Padding(0)
		Me._Frame1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame1_1.Size = New System.Drawing.Size(449, 281)
		Me._Frame1_1.TabIndex = 7
		Me._Frame1_1.TabStop = False
		Me._Frame1_1.Text = "Customer Custom Fields                           Check the one that is the numb" & _
			"er of lines"
		Me.ToolTip1.SetToolTip(Me._Frame1_1, "(Pro Version Only)")
		'
		'_cboCFCustomers_0
		'
		Me._cboCFCustomers_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFCustomers_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFCustomers_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFCustomers_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFCustomers_0.Location = New System.Drawing.Point(40, 16)
		Me._cboCFCustomers_0.Name = "_cboCFCustomers_0"
		Me._cboCFCustomers_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFCustomers_0.Size = New System.Drawing.Size(193, 22)
		Me._cboCFCustomers_0.TabIndex = 26
		Me._cboCFCustomers_0.Tag = "cboCFCustomers"
		'
		'_Frame2_0
		'
		Me._Frame2_0.BackColor = System.Drawing.SystemColors.Control
		Me._Frame2_0.Controls.Add(Me._optCFCustomerUpdate_0)
		Me._Frame2_0.Controls.Add(Me._optCFCustomerUpdate_1)
		Me._Frame2_0.Controls.Add(Me._optCFCustomerUpdate_2)
		Me._Frame2_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame2_0.Location = New System.Drawing.Point(24, 232)
		Me._Frame2_0.Name = "_Frame2_0"
		Me._Frame2_0.Padding = New System.Windows.Forms.Padding(0)
		Me._Frame2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame2_0.Size = New System.Drawing.Size(393, 41)
		Me._Frame2_0.TabIndex = 22
		Me._Frame2_0.TabStop = False
		Me._Frame2_0.Text = "Update"
		Me._Frame2_0.Visible = False
		'
		'_optCFCustomerUpdate_0
		'
		Me._optCFCustomerUpdate_0.BackColor = System.Drawing.SystemColors.Control
		Me._optCFCustomerUpdate_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCFCustomerUpdate_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCFCustomerUpdate_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCFCustomerUpdate_0.Location = New System.Drawing.Point(16, 16)
		Me._optCFCustomerUpdate_0.Name = "_optCFCustomerUpdate_0"
		Me._optCFCustomerUpdate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCFCustomerUpdate_0.Size = New System.Drawing.Size(81, 17)
		Me._optCFCustomerUpdate_0.TabIndex = 25
		Me._optCFCustomerUpdate_0.TabStop = True
		Me._optCFCustomerUpdate_0.Tag = "optCFCustomerUpdate"
		Me._optCFCustomerUpdate_0.Text = "None"
		Me._optCFCustomerUpdate_0.UseVisualStyleBackColor = False
		'
		'_optCFCustomerUpdate_1
		'
		Me._optCFCustomerUpdate_1.BackColor = System.Drawing.SystemColors.Control
		Me._optCFCustomerUpdate_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCFCustomerUpdate_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCFCustomerUpdate_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCFCustomerUpdate_1.Location = New System.Drawing.Point(96, 16)
		Me._optCFCustomerUpdate_1.Name = "_optCFCustomerUpdate_1"
		Me._optCFCustomerUpdate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCFCustomerUpdate_1.Size = New System.Drawing.Size(121, 17)
		Me._optCFCustomerUpdate_1.TabIndex = 24
		Me._optCFCustomerUpdate_1.TabStop = True
		Me._optCFCustomerUpdate_1.Tag = "optCFCustomerUpdate"
		Me._optCFCustomerUpdate_1.Text = "Transaction Only"
		Me._optCFCustomerUpdate_1.UseVisualStyleBackColor = False
		'
		'_optCFCustomerUpdate_2
		'
		Me._optCFCustomerUpdate_2.BackColor = System.Drawing.SystemColors.Control
		Me._optCFCustomerUpdate_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._optCFCustomerUpdate_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._optCFCustomerUpdate_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optCFCustomerUpdate_2.Location = New System.Drawing.Point(232, 16)
		Me._optCFCustomerUpdate_2.Name = "_optCFCustomerUpdate_2"
		Me._optCFCustomerUpdate_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._optCFCustomerUpdate_2.Size = New System.Drawing.Size(137, 17)
		Me._optCFCustomerUpdate_2.TabIndex = 23
		Me._optCFCustomerUpdate_2.TabStop = True
		Me._optCFCustomerUpdate_2.Tag = "optCFCustomerUpdate"
		Me._optCFCustomerUpdate_2.Text = "Customer (and Trans)"
		Me._optCFCustomerUpdate_2.UseVisualStyleBackColor = False
		'
		'_cboBarCodeCode_0
		'
		Me._cboBarCodeCode_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboBarCodeCode_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboBarCodeCode_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboBarCodeCode_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboBarCodeCode_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboBarCodeCode_0.Items.AddRange(New Object() {"Code39"})
		Me._cboBarCodeCode_0.Location = New System.Drawing.Point(296, 168)
		Me._cboBarCodeCode_0.Name = "_cboBarCodeCode_0"
		Me._cboBarCodeCode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboBarCodeCode_0.Size = New System.Drawing.Size(105, 22)
		Me._cboBarCodeCode_0.TabIndex = 21
		Me._cboBarCodeCode_0.Tag = "cboBarCodeCode"
		Me.ToolTip1.SetToolTip(Me._cboBarCodeCode_0, "Select the type of barcoding (Gold Edition or better)")
		Me._cboBarCodeCode_0.Visible = False
		'
		'_cboCFCustomers_1
		'
		Me._cboCFCustomers_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFCustomers_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFCustomers_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFCustomers_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFCustomers_1.Location = New System.Drawing.Point(40, 40)
		Me._cboCFCustomers_1.Name = "_cboCFCustomers_1"
		Me._cboCFCustomers_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFCustomers_1.Size = New System.Drawing.Size(193, 22)
		Me._cboCFCustomers_1.TabIndex = 20
		Me._cboCFCustomers_1.Tag = "cboCFCustomers"
		'
		'_cboCFCustomers_2
		'
		Me._cboCFCustomers_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFCustomers_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFCustomers_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFCustomers_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFCustomers_2.Location = New System.Drawing.Point(40, 64)
		Me._cboCFCustomers_2.Name = "_cboCFCustomers_2"
		Me._cboCFCustomers_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFCustomers_2.Size = New System.Drawing.Size(193, 22)
		Me._cboCFCustomers_2.TabIndex = 19
		Me._cboCFCustomers_2.Tag = "cboCFCustomers"
		'
		'_cboCFCustomers_3
		'
		Me._cboCFCustomers_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFCustomers_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFCustomers_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFCustomers_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFCustomers_3.Location = New System.Drawing.Point(40, 88)
		Me._cboCFCustomers_3.Name = "_cboCFCustomers_3"
		Me._cboCFCustomers_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFCustomers_3.Size = New System.Drawing.Size(193, 22)
		Me._cboCFCustomers_3.TabIndex = 18
		Me._cboCFCustomers_3.Tag = "cboCFCustomers"
		'
		'_cboCFCustomers_4
		'
		Me._cboCFCustomers_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFCustomers_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFCustomers_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFCustomers_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFCustomers_4.Location = New System.Drawing.Point(40, 112)
		Me._cboCFCustomers_4.Name = "_cboCFCustomers_4"
		Me._cboCFCustomers_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFCustomers_4.Size = New System.Drawing.Size(193, 22)
		Me._cboCFCustomers_4.TabIndex = 17
		Me._cboCFCustomers_4.Tag = "cboCFCustomers"
		'
		'_cboCFCustomers_5
		'
		Me._cboCFCustomers_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFCustomers_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFCustomers_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFCustomers_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFCustomers_5.Location = New System.Drawing.Point(40, 136)
		Me._cboCFCustomers_5.Name = "_cboCFCustomers_5"
		Me._cboCFCustomers_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFCustomers_5.Size = New System.Drawing.Size(193, 22)
		Me._cboCFCustomers_5.TabIndex = 16
		Me._cboCFCustomers_5.Tag = "cboCFCustomers"
		'
		'_cboCFCustomers_6
		'
		Me._cboCFCustomers_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFCustomers_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFCustomers_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFCustomers_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFCustomers_6.Location = New System.Drawing.Point(40, 160)
		Me._cboCFCustomers_6.Name = "_cboCFCustomers_6"
		Me._cboCFCustomers_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFCustomers_6.Size = New System.Drawing.Size(193, 22)
		Me._cboCFCustomers_6.TabIndex = 15
		Me._cboCFCustomers_6.Tag = "cboCFCustomers"
		'
		'_chkCFCustomersNoOfLines_0
		'
		Me._chkCFCustomersNoOfLines_0.BackColor = System.Drawing.SystemColors.Control
		Me._chkCFCustomersNoOfLines_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkCFCustomersNoOfLines_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkCFCustomersNoOfLines_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkCFCustomersNoOfLines_0.Location = New System.Drawing.Point(240, 16)
		Me._chkCFCustomersNoOfLines_0.Name = "_chkCFCustomersNoOfLines_0"
		Me._chkCFCustomersNoOfLines_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkCFCustomersNoOfLines_0.Size = New System.Drawing.Size(17, 21)
		Me._chkCFCustomersNoOfLines_0.TabIndex = 14
		Me._chkCFCustomersNoOfLines_0.Tag = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_0.Text = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_0.UseVisualStyleBackColor = False
		'
		'_chkCFCustomersNoOfLines_1
		'
		Me._chkCFCustomersNoOfLines_1.BackColor = System.Drawing.SystemColors.Control
		Me._chkCFCustomersNoOfLines_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkCFCustomersNoOfLines_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkCFCustomersNoOfLines_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkCFCustomersNoOfLines_1.Location = New System.Drawing.Point(240, 40)
		Me._chkCFCustomersNoOfLines_1.Name = "_chkCFCustomersNoOfLines_1"
		Me._chkCFCustomersNoOfLines_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkCFCustomersNoOfLines_1.Size = New System.Drawing.Size(17, 21)
		Me._chkCFCustomersNoOfLines_1.TabIndex = 13
		Me._chkCFCustomersNoOfLines_1.Tag = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_1.Text = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_1.UseVisualStyleBackColor = False
		Me._chkCFCustomersNoOfLines_1.Visible = False
		'
		'_chkCFCustomersNoOfLines_2
		'
		Me._chkCFCustomersNoOfLines_2.BackColor = System.Drawing.SystemColors.Control
		Me._chkCFCustomersNoOfLines_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkCFCustomersNoOfLines_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkCFCustomersNoOfLines_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkCFCustomersNoOfLines_2.Location = New System.Drawing.Point(240, 64)
		Me._chkCFCustomersNoOfLines_2.Name = "_chkCFCustomersNoOfLines_2"
		Me._chkCFCustomersNoOfLines_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkCFCustomersNoOfLines_2.Size = New System.Drawing.Size(17, 21)
		Me._chkCFCustomersNoOfLines_2.TabIndex = 12
		Me._chkCFCustomersNoOfLines_2.Tag = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_2.Text = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_2.UseVisualStyleBackColor = False
		Me._chkCFCustomersNoOfLines_2.Visible = False
		'
		'_chkCFCustomersNoOfLines_3
		'
		Me._chkCFCustomersNoOfLines_3.BackColor = System.Drawing.SystemColors.Control
		Me._chkCFCustomersNoOfLines_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkCFCustomersNoOfLines_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkCFCustomersNoOfLines_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkCFCustomersNoOfLines_3.Location = New System.Drawing.Point(240, 88)
		Me._chkCFCustomersNoOfLines_3.Name = "_chkCFCustomersNoOfLines_3"
		Me._chkCFCustomersNoOfLines_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkCFCustomersNoOfLines_3.Size = New System.Drawing.Size(17, 21)
		Me._chkCFCustomersNoOfLines_3.TabIndex = 11
		Me._chkCFCustomersNoOfLines_3.Tag = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_3.Text = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_3.UseVisualStyleBackColor = False
		Me._chkCFCustomersNoOfLines_3.Visible = False
		'
		'_chkCFCustomersNoOfLines_4
		'
		Me._chkCFCustomersNoOfLines_4.BackColor = System.Drawing.SystemColors.Control
		Me._chkCFCustomersNoOfLines_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkCFCustomersNoOfLines_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkCFCustomersNoOfLines_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkCFCustomersNoOfLines_4.Location = New System.Drawing.Point(240, 112)
		Me._chkCFCustomersNoOfLines_4.Name = "_chkCFCustomersNoOfLines_4"
		Me._chkCFCustomersNoOfLines_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkCFCustomersNoOfLines_4.Size = New System.Drawing.Size(17, 21)
		Me._chkCFCustomersNoOfLines_4.TabIndex = 10
		Me._chkCFCustomersNoOfLines_4.Tag = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_4.Text = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_4.UseVisualStyleBackColor = False
		Me._chkCFCustomersNoOfLines_4.Visible = False
		'
		'_chkCFCustomersNoOfLines_5
		'
		Me._chkCFCustomersNoOfLines_5.BackColor = System.Drawing.SystemColors.Control
		Me._chkCFCustomersNoOfLines_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkCFCustomersNoOfLines_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkCFCustomersNoOfLines_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkCFCustomersNoOfLines_5.Location = New System.Drawing.Point(240, 136)
		Me._chkCFCustomersNoOfLines_5.Name = "_chkCFCustomersNoOfLines_5"
		Me._chkCFCustomersNoOfLines_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkCFCustomersNoOfLines_5.Size = New System.Drawing.Size(17, 21)
		Me._chkCFCustomersNoOfLines_5.TabIndex = 9
		Me._chkCFCustomersNoOfLines_5.Tag = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_5.Text = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_5.UseVisualStyleBackColor = False
		Me._chkCFCustomersNoOfLines_5.Visible = False
		'
		'_chkCFCustomersNoOfLines_6
		'
		Me._chkCFCustomersNoOfLines_6.BackColor = System.Drawing.SystemColors.Control
		Me._chkCFCustomersNoOfLines_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._chkCFCustomersNoOfLines_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._chkCFCustomersNoOfLines_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._chkCFCustomersNoOfLines_6.Location = New System.Drawing.Point(240, 160)
		Me._chkCFCustomersNoOfLines_6.Name = "_chkCFCustomersNoOfLines_6"
		Me._chkCFCustomersNoOfLines_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._chkCFCustomersNoOfLines_6.Size = New System.Drawing.Size(17, 21)
		Me._chkCFCustomersNoOfLines_6.TabIndex = 8
		Me._chkCFCustomersNoOfLines_6.Tag = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_6.Text = "chkCFCustomersNoOfLines"
		Me._chkCFCustomersNoOfLines_6.UseVisualStyleBackColor = False
		Me._chkCFCustomersNoOfLines_6.Visible = False
		'
		'_lbl_11
		'
		Me._lbl_11.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_11.Location = New System.Drawing.Point(24, 116)
		Me._lbl_11.Name = "_lbl_11"
		Me._lbl_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_11.Size = New System.Drawing.Size(17, 17)
		Me._lbl_11.TabIndex = 33
		Me._lbl_11.Text = "05"
		'
		'_lbl_12
		'
		Me._lbl_12.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_12.Location = New System.Drawing.Point(24, 166)
		Me._lbl_12.Name = "_lbl_12"
		Me._lbl_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_12.Size = New System.Drawing.Size(17, 17)
		Me._lbl_12.TabIndex = 32
		Me._lbl_12.Text = "07"
		'
		'_lbl_13
		'
		Me._lbl_13.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_13.Location = New System.Drawing.Point(24, 141)
		Me._lbl_13.Name = "_lbl_13"
		Me._lbl_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_13.Size = New System.Drawing.Size(17, 17)
		Me._lbl_13.TabIndex = 31
		Me._lbl_13.Text = "06"
		'
		'_lbl_14
		'
		Me._lbl_14.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_14.Location = New System.Drawing.Point(24, 16)
		Me._lbl_14.Name = "_lbl_14"
		Me._lbl_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_14.Size = New System.Drawing.Size(17, 17)
		Me._lbl_14.TabIndex = 30
		Me._lbl_14.Text = "01"
		'
		'_lbl_15
		'
		Me._lbl_15.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_15.Location = New System.Drawing.Point(24, 91)
		Me._lbl_15.Name = "_lbl_15"
		Me._lbl_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_15.Size = New System.Drawing.Size(17, 17)
		Me._lbl_15.TabIndex = 29
		Me._lbl_15.Text = "04"
		'
		'_lbl_16
		'
		Me._lbl_16.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_16.Location = New System.Drawing.Point(24, 66)
		Me._lbl_16.Name = "_lbl_16"
		Me._lbl_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_16.Size = New System.Drawing.Size(17, 17)
		Me._lbl_16.TabIndex = 28
		Me._lbl_16.Text = "03"
		'
		'_lbl_17
		'
		Me._lbl_17.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_17.Location = New System.Drawing.Point(24, 41)
		Me._lbl_17.Name = "_lbl_17"
		Me._lbl_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_17.Size = New System.Drawing.Size(17, 17)
		Me._lbl_17.TabIndex = 27
		Me._lbl_17.Text = "02"
		'
		'cboCFCustMeterIDPgm
		'
		Me.cboCFCustMeterIDPgm.BackColor = System.Drawing.SystemColors.Window
		Me.cboCFCustMeterIDPgm.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCFCustMeterIDPgm.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCFCustMeterIDPgm.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCFCustMeterIDPgm.Items.AddRange(New Object() {"AaaTeXMBMeterID"})
		Me.cboCFCustMeterIDPgm.Location = New System.Drawing.Point(16, 88)
		Me.cboCFCustMeterIDPgm.Name = "cboCFCustMeterIDPgm"
		Me.cboCFCustMeterIDPgm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCFCustMeterIDPgm.Size = New System.Drawing.Size(153, 22)
		Me.cboCFCustMeterIDPgm.TabIndex = 51
		Me.cboCFCustMeterIDPgm.Tag = "cboCFCustMeterIDPgm"
		Me.cboCFCustMeterIDPgm.Text = "AaaTeXMBMeterID"
		Me.ToolTip1.SetToolTip(Me.cboCFCustMeterIDPgm, "This ID is the name of the Meter ID customer record")
		'
		'cmdTest
		'
		Me.cmdTest.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTest.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTest.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTest.Location = New System.Drawing.Point(910, 216)
		Me.cmdTest.Name = "cmdTest"
		Me.cmdTest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTest.Size = New System.Drawing.Size(57, 33)
		Me.cmdTest.TabIndex = 4
		Me.cmdTest.Text = "Test"
		Me.ToolTip1.SetToolTip(Me.cmdTest, "(For Testing Only)")
		Me.cmdTest.UseVisualStyleBackColor = False
		Me.cmdTest.Visible = False
		'
		'txtFind
		'
		Me.txtFind.AcceptsReturn = True
		Me.txtFind.BackColor = System.Drawing.SystemColors.Window
		Me.txtFind.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFind.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFind.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFind.Location = New System.Drawing.Point(328, 320)
		Me.txtFind.MaxLength = 0
		Me.txtFind.Name = "txtFind"
		Me.txtFind.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFind.Size = New System.Drawing.Size(169, 20)
		Me.txtFind.TabIndex = 96
		Me.ToolTip1.SetToolTip(Me.txtFind, "(For Testing Only)")
		'
		'chkFind
		'
		Me.chkFind.AutoSize = True
		Me.chkFind.BackColor = System.Drawing.SystemColors.Control
		Me.chkFind.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFind.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFind.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFind.Location = New System.Drawing.Point(520, 320)
		Me.chkFind.Name = "chkFind"
		Me.chkFind.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFind.Size = New System.Drawing.Size(63, 18)
		Me.chkFind.TabIndex = 95
		Me.chkFind.Text = "chkFind"
		Me.ToolTip1.SetToolTip(Me.chkFind, "(For Testing Only)")
		Me.chkFind.UseVisualStyleBackColor = False
		'
		'cmdDisplay
		'
		Me.cmdDisplay.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDisplay.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDisplay.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDisplay.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDisplay.Location = New System.Drawing.Point(523, 7)
		Me.cmdDisplay.Name = "cmdDisplay"
		Me.cmdDisplay.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDisplay.Size = New System.Drawing.Size(65, 35)
		Me.cmdDisplay.TabIndex = 76
		Me.cmdDisplay.Text = "Display"
		Me.ToolTip1.SetToolTip(Me.cmdDisplay, "(For Testing Only)")
		Me.cmdDisplay.UseVisualStyleBackColor = False
		'
		'txtCustomerType
		'
		Me.txtCustomerType.AcceptsReturn = True
		Me.txtCustomerType.BackColor = System.Drawing.SystemColors.Window
		Me.txtCustomerType.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCustomerType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCustomerType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCustomerType.Location = New System.Drawing.Point(681, 22)
		Me.txtCustomerType.MaxLength = 0
		Me.txtCustomerType.Name = "txtCustomerType"
		Me.txtCustomerType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCustomerType.Size = New System.Drawing.Size(193, 20)
		Me.txtCustomerType.TabIndex = 98
		'
		'cmdReport
		'
		Me.cmdReport.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdReport.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReport.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdReport.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReport.Location = New System.Drawing.Point(886, 144)
		Me.cmdReport.Name = "cmdReport"
		Me.cmdReport.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReport.Size = New System.Drawing.Size(89, 49)
		Me.cmdReport.TabIndex = 97
		Me.cmdReport.Text = "Produce Report"
		Me.cmdReport.UseVisualStyleBackColor = False
		'
		'cboCustomer
		'
		Me.cboCustomer.BackColor = System.Drawing.SystemColors.Window
		Me.cboCustomer.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCustomer.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCustomer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCustomer.Location = New System.Drawing.Point(98, 8)
		Me.cboCustomer.Name = "cboCustomer"
		Me.cboCustomer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCustomer.Size = New System.Drawing.Size(269, 22)
		Me.cboCustomer.TabIndex = 78
		'
		'SSTab1
		'
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
		Me.SSTab1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab1.Location = New System.Drawing.Point(12, 59)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 2
		Me.SSTab1.Size = New System.Drawing.Size(866, 383)
		Me.SSTab1.TabIndex = 5
		'
		'_SSTab1_TabPage0
		'
		Me._SSTab1_TabPage0.Controls.Add(Me._fraBase_0)
		Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
		Me._SSTab1_TabPage0.Size = New System.Drawing.Size(858, 357)
		Me._SSTab1_TabPage0.TabIndex = 0
		Me._SSTab1_TabPage0.Text = "Tab User Custom Fields"
		Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
		'
		'_fraBase_0
		'
		Me._fraBase_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_0.Controls.Add(Me._fraCustomFlds_1)
		Me._fraBase_0.Controls.Add(Me._Frame1_1)
		Me._fraBase_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_0.Location = New System.Drawing.Point(8, 32)
		Me._fraBase_0.Name = "_fraBase_0"
		Me._fraBase_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_0.Size = New System.Drawing.Size(849, 345)
		Me._fraBase_0.TabIndex = 6
		Me._fraBase_0.TabStop = False
		Me._fraBase_0.Text = "Frame1"
		'
		'_SSTab1_TabPage1
		'
		Me._SSTab1_TabPage1.Controls.Add(Me._fraBase_1)
		Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
		Me._SSTab1_TabPage1.Size = New System.Drawing.Size(858, 357)
		Me._SSTab1_TabPage1.TabIndex = 1
		Me._SSTab1_TabPage1.Text = "Tab User Custom Fields"
		Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
		'
		'_fraBase_1
		'
		Me._fraBase_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_1.Controls.Add(Me.txtCFCustMeterPgm)
		Me._fraBase_1.Controls.Add(Me.txtCFCustPreviousPgm)
		Me._fraBase_1.Controls.Add(Me.cmdDefine)
		Me._fraBase_1.Controls.Add(Me.cmdTestIfThere)
		Me._fraBase_1.Controls.Add(Me.cboCFCustMeterIDPgm)
		Me._fraBase_1.Controls.Add(Me.cboCFCustPreviousPgm)
		Me._fraBase_1.Controls.Add(Me._lbl_6)
		Me._fraBase_1.Controls.Add(Me._lbl_5)
		Me._fraBase_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_1.Location = New System.Drawing.Point(5, 3)
		Me._fraBase_1.Name = "_fraBase_1"
		Me._fraBase_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_1.Size = New System.Drawing.Size(857, 345)
		Me._fraBase_1.TabIndex = 49
		Me._fraBase_1.TabStop = False
		'
		'txtCFCustMeterPgm
		'
		Me.txtCFCustMeterPgm.AcceptsReturn = True
		Me.txtCFCustMeterPgm.BackColor = System.Drawing.SystemColors.Window
		Me.txtCFCustMeterPgm.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCFCustMeterPgm.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCFCustMeterPgm.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCFCustMeterPgm.Location = New System.Drawing.Point(176, 88)
		Me.txtCFCustMeterPgm.MaxLength = 0
		Me.txtCFCustMeterPgm.Name = "txtCFCustMeterPgm"
		Me.txtCFCustMeterPgm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCFCustMeterPgm.Size = New System.Drawing.Size(513, 20)
		Me.txtCFCustMeterPgm.TabIndex = 55
		'
		'txtCFCustPreviousPgm
		'
		Me.txtCFCustPreviousPgm.AcceptsReturn = True
		Me.txtCFCustPreviousPgm.BackColor = System.Drawing.SystemColors.Window
		Me.txtCFCustPreviousPgm.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCFCustPreviousPgm.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCFCustPreviousPgm.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCFCustPreviousPgm.Location = New System.Drawing.Point(176, 48)
		Me.txtCFCustPreviousPgm.MaxLength = 0
		Me.txtCFCustPreviousPgm.Name = "txtCFCustPreviousPgm"
		Me.txtCFCustPreviousPgm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCFCustPreviousPgm.Size = New System.Drawing.Size(513, 20)
		Me.txtCFCustPreviousPgm.TabIndex = 54
		'
		'cmdDefine
		'
		Me.cmdDefine.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.cmdDefine.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDefine.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDefine.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDefine.Location = New System.Drawing.Point(752, 304)
		Me.cmdDefine.Name = "cmdDefine"
		Me.cmdDefine.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDefine.Size = New System.Drawing.Size(89, 25)
		Me.cmdDefine.TabIndex = 53
		Me.cmdDefine.Text = "Define"
		Me.cmdDefine.UseVisualStyleBackColor = False
		'
		'cmdTestIfThere
		'
		Me.cmdTestIfThere.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdTestIfThere.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTestIfThere.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTestIfThere.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTestIfThere.Location = New System.Drawing.Point(752, 272)
		Me.cmdTestIfThere.Name = "cmdTestIfThere"
		Me.cmdTestIfThere.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTestIfThere.Size = New System.Drawing.Size(89, 25)
		Me.cmdTestIfThere.TabIndex = 52
		Me.cmdTestIfThere.Text = "Test If There"
		Me.cmdTestIfThere.UseVisualStyleBackColor = False
		'
		'cboCFCustPreviousPgm
		'
		Me.cboCFCustPreviousPgm.BackColor = System.Drawing.SystemColors.Window
		Me.cboCFCustPreviousPgm.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCFCustPreviousPgm.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCFCustPreviousPgm.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCFCustPreviousPgm.Items.AddRange(New Object() {"AaaTeXMBPrevReading"})
		Me.cboCFCustPreviousPgm.Location = New System.Drawing.Point(16, 48)
		Me.cboCFCustPreviousPgm.Name = "cboCFCustPreviousPgm"
		Me.cboCFCustPreviousPgm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCFCustPreviousPgm.Size = New System.Drawing.Size(153, 22)
		Me.cboCFCustPreviousPgm.TabIndex = 50
		Me.cboCFCustPreviousPgm.Tag = "cboCFCustPreviousPgm"
		Me.cboCFCustPreviousPgm.Text = "AaaTeXMBPrevReading"
		'
		'_lbl_6
		'
		Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_6.Location = New System.Drawing.Point(16, 72)
		Me._lbl_6.Name = "_lbl_6"
		Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_6.Size = New System.Drawing.Size(401, 17)
		Me._lbl_6.TabIndex = 57
		Me._lbl_6.Text = "MeterIDs                                       Data"
		'
		'_lbl_5
		'
		Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_5.Location = New System.Drawing.Point(16, 32)
		Me._lbl_5.Name = "_lbl_5"
		Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_5.Size = New System.Drawing.Size(401, 17)
		Me._lbl_5.TabIndex = 56
		Me._lbl_5.Text = "Previous Reading                           Data"
		'
		'_SSTab1_TabPage2
		'
		Me._SSTab1_TabPage2.Controls.Add(Me._fraBase_2)
		Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
		Me._SSTab1_TabPage2.Size = New System.Drawing.Size(858, 357)
		Me._SSTab1_TabPage2.TabIndex = 2
		Me._SSTab1_TabPage2.Text = "Get Fields"
		Me._SSTab1_TabPage2.UseVisualStyleBackColor = True
		'
		'_fraBase_2
		'
		Me._fraBase_2.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_2.Controls.Add(Me.txtFind)
		Me._fraBase_2.Controls.Add(Me.chkFind)
		Me._fraBase_2.Controls.Add(Me._cboCFName_7)
		Me._fraBase_2.Controls.Add(Me._cboCFName_6)
		Me._fraBase_2.Controls.Add(Me._cboCFName_5)
		Me._fraBase_2.Controls.Add(Me._cboCFName_4)
		Me._fraBase_2.Controls.Add(Me._cboCFName_3)
		Me._fraBase_2.Controls.Add(Me._cboCFName_2)
		Me._fraBase_2.Controls.Add(Me._cboCFName_1)
		Me._fraBase_2.Controls.Add(Me._cboCFName_0)
		Me._fraBase_2.Controls.Add(Me.cmdChange)
		Me._fraBase_2.Controls.Add(Me._txtCFData_7)
		Me._fraBase_2.Controls.Add(Me._txtCFData_6)
		Me._fraBase_2.Controls.Add(Me._txtCFData_5)
		Me._fraBase_2.Controls.Add(Me._txtCFData_4)
		Me._fraBase_2.Controls.Add(Me._txtCFData_3)
		Me._fraBase_2.Controls.Add(Me._txtCFData_2)
		Me._fraBase_2.Controls.Add(Me._txtCFData_1)
		Me._fraBase_2.Controls.Add(Me._txtCFData_0)
		Me._fraBase_2.Controls.Add(Me.Label1)
		Me._fraBase_2.Controls.Add(Me._lblCFType_7)
		Me._fraBase_2.Controls.Add(Me._lblCFOwner_7)
		Me._fraBase_2.Controls.Add(Me._lblCFType_6)
		Me._fraBase_2.Controls.Add(Me._lblCFOwner_6)
		Me._fraBase_2.Controls.Add(Me._lblCFType_5)
		Me._fraBase_2.Controls.Add(Me._lblCFOwner_5)
		Me._fraBase_2.Controls.Add(Me._lblCFType_4)
		Me._fraBase_2.Controls.Add(Me._lblCFOwner_4)
		Me._fraBase_2.Controls.Add(Me._lblCFType_3)
		Me._fraBase_2.Controls.Add(Me._lblCFOwner_3)
		Me._fraBase_2.Controls.Add(Me._lblCFType_2)
		Me._fraBase_2.Controls.Add(Me._lblCFOwner_2)
		Me._fraBase_2.Controls.Add(Me._lblCFType_1)
		Me._fraBase_2.Controls.Add(Me._lblCFOwner_1)
		Me._fraBase_2.Controls.Add(Me._lblCFType_0)
		Me._fraBase_2.Controls.Add(Me._lblCFOwner_0)
		Me._fraBase_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_2.Location = New System.Drawing.Point(7, 3)
		Me._fraBase_2.Name = "_fraBase_2"
		Me._fraBase_2.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_2.Size = New System.Drawing.Size(841, 345)
		Me._fraBase_2.TabIndex = 58
		Me._fraBase_2.TabStop = False
		'
		'_cboCFName_7
		'
		Me._cboCFName_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFName_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFName_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFName_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFName_7.Location = New System.Drawing.Point(8, 256)
		Me._cboCFName_7.Name = "_cboCFName_7"
		Me._cboCFName_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFName_7.Size = New System.Drawing.Size(145, 22)
		Me._cboCFName_7.TabIndex = 94
		'
		'_cboCFName_6
		'
		Me._cboCFName_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFName_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFName_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFName_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFName_6.Location = New System.Drawing.Point(8, 224)
		Me._cboCFName_6.Name = "_cboCFName_6"
		Me._cboCFName_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFName_6.Size = New System.Drawing.Size(145, 22)
		Me._cboCFName_6.TabIndex = 93
		'
		'_cboCFName_5
		'
		Me._cboCFName_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFName_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFName_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFName_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFName_5.Location = New System.Drawing.Point(8, 192)
		Me._cboCFName_5.Name = "_cboCFName_5"
		Me._cboCFName_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFName_5.Size = New System.Drawing.Size(145, 22)
		Me._cboCFName_5.TabIndex = 92
		'
		'_cboCFName_4
		'
		Me._cboCFName_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFName_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFName_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFName_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFName_4.Location = New System.Drawing.Point(8, 160)
		Me._cboCFName_4.Name = "_cboCFName_4"
		Me._cboCFName_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFName_4.Size = New System.Drawing.Size(145, 22)
		Me._cboCFName_4.TabIndex = 91
		'
		'_cboCFName_3
		'
		Me._cboCFName_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFName_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFName_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFName_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFName_3.Location = New System.Drawing.Point(8, 128)
		Me._cboCFName_3.Name = "_cboCFName_3"
		Me._cboCFName_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFName_3.Size = New System.Drawing.Size(145, 22)
		Me._cboCFName_3.TabIndex = 90
		'
		'_cboCFName_2
		'
		Me._cboCFName_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFName_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFName_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFName_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFName_2.Location = New System.Drawing.Point(8, 96)
		Me._cboCFName_2.Name = "_cboCFName_2"
		Me._cboCFName_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFName_2.Size = New System.Drawing.Size(145, 22)
		Me._cboCFName_2.TabIndex = 89
		'
		'_cboCFName_1
		'
		Me._cboCFName_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFName_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFName_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFName_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFName_1.Location = New System.Drawing.Point(8, 64)
		Me._cboCFName_1.Name = "_cboCFName_1"
		Me._cboCFName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFName_1.Size = New System.Drawing.Size(145, 22)
		Me._cboCFName_1.TabIndex = 88
		'
		'_cboCFName_0
		'
		Me._cboCFName_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboCFName_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboCFName_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboCFName_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboCFName_0.Location = New System.Drawing.Point(8, 32)
		Me._cboCFName_0.Name = "_cboCFName_0"
		Me._cboCFName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboCFName_0.Size = New System.Drawing.Size(145, 22)
		Me._cboCFName_0.TabIndex = 87
		'
		'cmdChange
		'
		Me.cmdChange.BackColor = System.Drawing.SystemColors.Control
		Me.cmdChange.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdChange.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdChange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdChange.Location = New System.Drawing.Point(8, 295)
		Me.cmdChange.Name = "cmdChange"
		Me.cmdChange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdChange.Size = New System.Drawing.Size(65, 33)
		Me.cmdChange.TabIndex = 86
		Me.cmdChange.Text = "Change"
		Me.cmdChange.UseVisualStyleBackColor = False
		'
		'_txtCFData_7
		'
		Me._txtCFData_7.AcceptsReturn = True
		Me._txtCFData_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtCFData_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCFData_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtCFData_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCFData_7.Location = New System.Drawing.Point(160, 256)
		Me._txtCFData_7.MaxLength = 0
		Me._txtCFData_7.Name = "_txtCFData_7"
		Me._txtCFData_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCFData_7.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me._txtCFData_7.Size = New System.Drawing.Size(281, 20)
		Me._txtCFData_7.TabIndex = 85
		Me._txtCFData_7.WordWrap = False
		'
		'_txtCFData_6
		'
		Me._txtCFData_6.AcceptsReturn = True
		Me._txtCFData_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtCFData_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCFData_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtCFData_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCFData_6.Location = New System.Drawing.Point(160, 224)
		Me._txtCFData_6.MaxLength = 0
		Me._txtCFData_6.Name = "_txtCFData_6"
		Me._txtCFData_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCFData_6.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me._txtCFData_6.Size = New System.Drawing.Size(281, 20)
		Me._txtCFData_6.TabIndex = 84
		Me._txtCFData_6.WordWrap = False
		'
		'_txtCFData_5
		'
		Me._txtCFData_5.AcceptsReturn = True
		Me._txtCFData_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtCFData_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCFData_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtCFData_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCFData_5.Location = New System.Drawing.Point(160, 192)
		Me._txtCFData_5.MaxLength = 0
		Me._txtCFData_5.Name = "_txtCFData_5"
		Me._txtCFData_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCFData_5.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me._txtCFData_5.Size = New System.Drawing.Size(281, 20)
		Me._txtCFData_5.TabIndex = 83
		Me._txtCFData_5.WordWrap = False
		'
		'_txtCFData_4
		'
		Me._txtCFData_4.AcceptsReturn = True
		Me._txtCFData_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtCFData_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCFData_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtCFData_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCFData_4.Location = New System.Drawing.Point(160, 160)
		Me._txtCFData_4.MaxLength = 0
		Me._txtCFData_4.Name = "_txtCFData_4"
		Me._txtCFData_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCFData_4.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me._txtCFData_4.Size = New System.Drawing.Size(281, 20)
		Me._txtCFData_4.TabIndex = 82
		Me._txtCFData_4.WordWrap = False
		'
		'_txtCFData_3
		'
		Me._txtCFData_3.AcceptsReturn = True
		Me._txtCFData_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtCFData_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCFData_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtCFData_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCFData_3.Location = New System.Drawing.Point(160, 128)
		Me._txtCFData_3.MaxLength = 0
		Me._txtCFData_3.Name = "_txtCFData_3"
		Me._txtCFData_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCFData_3.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me._txtCFData_3.Size = New System.Drawing.Size(281, 20)
		Me._txtCFData_3.TabIndex = 81
		Me._txtCFData_3.WordWrap = False
		'
		'_txtCFData_2
		'
		Me._txtCFData_2.AcceptsReturn = True
		Me._txtCFData_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtCFData_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCFData_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtCFData_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCFData_2.Location = New System.Drawing.Point(160, 96)
		Me._txtCFData_2.MaxLength = 0
		Me._txtCFData_2.Name = "_txtCFData_2"
		Me._txtCFData_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCFData_2.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me._txtCFData_2.Size = New System.Drawing.Size(281, 20)
		Me._txtCFData_2.TabIndex = 80
		Me._txtCFData_2.WordWrap = False
		'
		'_txtCFData_1
		'
		Me._txtCFData_1.AcceptsReturn = True
		Me._txtCFData_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtCFData_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCFData_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtCFData_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCFData_1.Location = New System.Drawing.Point(160, 64)
		Me._txtCFData_1.MaxLength = 0
		Me._txtCFData_1.Name = "_txtCFData_1"
		Me._txtCFData_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCFData_1.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me._txtCFData_1.Size = New System.Drawing.Size(281, 20)
		Me._txtCFData_1.TabIndex = 79
		Me._txtCFData_1.WordWrap = False
		'
		'_txtCFData_0
		'
		Me._txtCFData_0.AcceptsReturn = True
		Me._txtCFData_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtCFData_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtCFData_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtCFData_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtCFData_0.Location = New System.Drawing.Point(160, 32)
		Me._txtCFData_0.MaxLength = 0
		Me._txtCFData_0.Name = "_txtCFData_0"
		Me._txtCFData_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtCFData_0.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
		Me._txtCFData_0.Size = New System.Drawing.Size(281, 20)
		Me._txtCFData_0.TabIndex = 59
		Me._txtCFData_0.WordWrap = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(16, 16)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(777, 17)
		Me.Label1.TabIndex = 77
		Me.Label1.Text = resources.GetString("Label1.Text")
		'
		'_lblCFType_7
		'
		Me._lblCFType_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFType_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFType_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFType_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFType_7.Location = New System.Drawing.Point(712, 256)
		Me._lblCFType_7.Name = "_lblCFType_7"
		Me._lblCFType_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFType_7.Size = New System.Drawing.Size(113, 17)
		Me._lblCFType_7.TabIndex = 75
		Me._lblCFType_7.Text = "lblCFOwner"
		'
		'_lblCFOwner_7
		'
		Me._lblCFOwner_7.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFOwner_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFOwner_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFOwner_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFOwner_7.Location = New System.Drawing.Point(448, 256)
		Me._lblCFOwner_7.Name = "_lblCFOwner_7"
		Me._lblCFOwner_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFOwner_7.Size = New System.Drawing.Size(233, 17)
		Me._lblCFOwner_7.TabIndex = 74
		Me._lblCFOwner_7.Text = "lblCFOwner"
		'
		'_lblCFType_6
		'
		Me._lblCFType_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFType_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFType_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFType_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFType_6.Location = New System.Drawing.Point(712, 224)
		Me._lblCFType_6.Name = "_lblCFType_6"
		Me._lblCFType_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFType_6.Size = New System.Drawing.Size(113, 17)
		Me._lblCFType_6.TabIndex = 73
		Me._lblCFType_6.Text = "lblCFOwner"
		'
		'_lblCFOwner_6
		'
		Me._lblCFOwner_6.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFOwner_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFOwner_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFOwner_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFOwner_6.Location = New System.Drawing.Point(448, 224)
		Me._lblCFOwner_6.Name = "_lblCFOwner_6"
		Me._lblCFOwner_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFOwner_6.Size = New System.Drawing.Size(233, 17)
		Me._lblCFOwner_6.TabIndex = 72
		Me._lblCFOwner_6.Text = "lblCFOwner"
		'
		'_lblCFType_5
		'
		Me._lblCFType_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFType_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFType_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFType_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFType_5.Location = New System.Drawing.Point(712, 192)
		Me._lblCFType_5.Name = "_lblCFType_5"
		Me._lblCFType_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFType_5.Size = New System.Drawing.Size(113, 17)
		Me._lblCFType_5.TabIndex = 71
		Me._lblCFType_5.Text = "lblCFOwner"
		'
		'_lblCFOwner_5
		'
		Me._lblCFOwner_5.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFOwner_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFOwner_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFOwner_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFOwner_5.Location = New System.Drawing.Point(448, 192)
		Me._lblCFOwner_5.Name = "_lblCFOwner_5"
		Me._lblCFOwner_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFOwner_5.Size = New System.Drawing.Size(233, 17)
		Me._lblCFOwner_5.TabIndex = 70
		Me._lblCFOwner_5.Text = "lblCFOwner"
		'
		'_lblCFType_4
		'
		Me._lblCFType_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFType_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFType_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFType_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFType_4.Location = New System.Drawing.Point(712, 160)
		Me._lblCFType_4.Name = "_lblCFType_4"
		Me._lblCFType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFType_4.Size = New System.Drawing.Size(113, 17)
		Me._lblCFType_4.TabIndex = 69
		Me._lblCFType_4.Text = "lblCFOwner"
		'
		'_lblCFOwner_4
		'
		Me._lblCFOwner_4.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFOwner_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFOwner_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFOwner_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFOwner_4.Location = New System.Drawing.Point(448, 160)
		Me._lblCFOwner_4.Name = "_lblCFOwner_4"
		Me._lblCFOwner_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFOwner_4.Size = New System.Drawing.Size(233, 17)
		Me._lblCFOwner_4.TabIndex = 68
		Me._lblCFOwner_4.Text = "lblCFOwner"
		'
		'_lblCFType_3
		'
		Me._lblCFType_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFType_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFType_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFType_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFType_3.Location = New System.Drawing.Point(712, 128)
		Me._lblCFType_3.Name = "_lblCFType_3"
		Me._lblCFType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFType_3.Size = New System.Drawing.Size(113, 17)
		Me._lblCFType_3.TabIndex = 67
		Me._lblCFType_3.Text = "lblCFOwner"
		'
		'_lblCFOwner_3
		'
		Me._lblCFOwner_3.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFOwner_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFOwner_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFOwner_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFOwner_3.Location = New System.Drawing.Point(448, 128)
		Me._lblCFOwner_3.Name = "_lblCFOwner_3"
		Me._lblCFOwner_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFOwner_3.Size = New System.Drawing.Size(233, 17)
		Me._lblCFOwner_3.TabIndex = 66
		Me._lblCFOwner_3.Text = "lblCFOwner"
		'
		'_lblCFType_2
		'
		Me._lblCFType_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFType_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFType_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFType_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFType_2.Location = New System.Drawing.Point(712, 96)
		Me._lblCFType_2.Name = "_lblCFType_2"
		Me._lblCFType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFType_2.Size = New System.Drawing.Size(113, 17)
		Me._lblCFType_2.TabIndex = 65
		Me._lblCFType_2.Text = "lblCFOwner"
		'
		'_lblCFOwner_2
		'
		Me._lblCFOwner_2.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFOwner_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFOwner_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFOwner_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFOwner_2.Location = New System.Drawing.Point(448, 96)
		Me._lblCFOwner_2.Name = "_lblCFOwner_2"
		Me._lblCFOwner_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFOwner_2.Size = New System.Drawing.Size(233, 17)
		Me._lblCFOwner_2.TabIndex = 64
		Me._lblCFOwner_2.Text = "lblCFOwner"
		'
		'_lblCFType_1
		'
		Me._lblCFType_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFType_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFType_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFType_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFType_1.Location = New System.Drawing.Point(712, 64)
		Me._lblCFType_1.Name = "_lblCFType_1"
		Me._lblCFType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFType_1.Size = New System.Drawing.Size(113, 17)
		Me._lblCFType_1.TabIndex = 63
		Me._lblCFType_1.Text = "lblCFOwner"
		'
		'_lblCFOwner_1
		'
		Me._lblCFOwner_1.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFOwner_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFOwner_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFOwner_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFOwner_1.Location = New System.Drawing.Point(448, 64)
		Me._lblCFOwner_1.Name = "_lblCFOwner_1"
		Me._lblCFOwner_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFOwner_1.Size = New System.Drawing.Size(233, 17)
		Me._lblCFOwner_1.TabIndex = 62
		Me._lblCFOwner_1.Text = "lblCFOwner"
		'
		'_lblCFType_0
		'
		Me._lblCFType_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFType_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFType_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFType_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFType_0.Location = New System.Drawing.Point(712, 32)
		Me._lblCFType_0.Name = "_lblCFType_0"
		Me._lblCFType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFType_0.Size = New System.Drawing.Size(113, 17)
		Me._lblCFType_0.TabIndex = 61
		Me._lblCFType_0.Text = "lblCFType"
		'
		'_lblCFOwner_0
		'
		Me._lblCFOwner_0.BackColor = System.Drawing.SystemColors.Control
		Me._lblCFOwner_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblCFOwner_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblCFOwner_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblCFOwner_0.Location = New System.Drawing.Point(448, 32)
		Me._lblCFOwner_0.Name = "_lblCFOwner_0"
		Me._lblCFOwner_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblCFOwner_0.Size = New System.Drawing.Size(233, 17)
		Me._lblCFOwner_0.TabIndex = 60
		Me._lblCFOwner_0.Text = "lblCFOwner"
		'
		'cmdQuit
		'
		Me.cmdQuit.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdQuit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdQuit.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdQuit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdQuit.Location = New System.Drawing.Point(886, 80)
		Me.cmdQuit.Name = "cmdQuit"
		Me.cmdQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdQuit.Size = New System.Drawing.Size(89, 49)
		Me.cmdQuit.TabIndex = 3
		Me.cmdQuit.Text = "Quit (no Save)"
		Me.cmdQuit.UseVisualStyleBackColor = False
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(886, 8)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(89, 49)
		Me.cmdClose.TabIndex = 2
		Me.cmdClose.Text = "Close and Save Settings"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'_lbl_8
		'
		Me._lbl_8.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_8.Location = New System.Drawing.Point(678, 2)
		Me._lbl_8.Name = "_lbl_8"
		Me._lbl_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_8.Size = New System.Drawing.Size(41, 17)
		Me._lbl_8.TabIndex = 100
		Me._lbl_8.Text = "Type="
		'
		'_lbl_7
		'
		Me._lbl_7.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lbl_7.Location = New System.Drawing.Point(18, 8)
		Me._lbl_7.Name = "_lbl_7"
		Me._lbl_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_7.Size = New System.Drawing.Size(73, 17)
		Me._lbl_7.TabIndex = 99
		Me._lbl_7.Text = "Customers="
		'
		'lblMsg
		'
		Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
		Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMsg.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMsg.Location = New System.Drawing.Point(12, 445)
		Me.lblMsg.Name = "lblMsg"
		Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMsg.Size = New System.Drawing.Size(722, 55)
		Me.lblMsg.TabIndex = 1
		'
		'lblCopyRight
		'
		Me.lblCopyRight.BackColor = System.Drawing.SystemColors.Control
		Me.lblCopyRight.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCopyRight.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyRight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCopyRight.Location = New System.Drawing.Point(8, 520)
		Me.lblCopyRight.Name = "lblCopyRight"
		Me.lblCopyRight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCopyRight.Size = New System.Drawing.Size(473, 17)
		Me.lblCopyRight.TabIndex = 0
		Me.lblCopyRight.Text = "Copyright 2006-2009 by Northwind Software, Springfield, ST. All Rights Reserved."
		'
		'cmdCustomerPrev
		'
		Me.cmdCustomerPrev.AutoSize = True
		Me.cmdCustomerPrev.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCustomerPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCustomerPrev.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCustomerPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCustomerPrev.Location = New System.Drawing.Point(373, 7)
		Me.cmdCustomerPrev.Name = "cmdCustomerPrev"
		Me.cmdCustomerPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCustomerPrev.Size = New System.Drawing.Size(65, 35)
		Me.cmdCustomerPrev.TabIndex = 98
		Me.cmdCustomerPrev.Text = "Prev"
		Me.cmdCustomerPrev.UseVisualStyleBackColor = False
		'
		'cmdCustomerNext
		'
		Me.cmdCustomerNext.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCustomerNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCustomerNext.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCustomerNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCustomerNext.Location = New System.Drawing.Point(444, 7)
		Me.cmdCustomerNext.Name = "cmdCustomerNext"
		Me.cmdCustomerNext.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCustomerNext.Size = New System.Drawing.Size(65, 35)
		Me.cmdCustomerNext.TabIndex = 97
		Me.cmdCustomerNext.Text = "Next"
		Me.cmdCustomerNext.UseVisualStyleBackColor = False
		'
		'frmCustomFlds
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(980, 552)
		Me.Controls.Add(Me.cmdCustomerPrev)
		Me.Controls.Add(Me.txtCustomerType)
		Me.Controls.Add(Me.cmdCustomerNext)
		Me.Controls.Add(Me.cmdReport)
		Me.Controls.Add(Me.cboCustomer)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.cmdTest)
		Me.Controls.Add(Me.cmdQuit)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me._lbl_8)
		Me.Controls.Add(Me._lbl_7)
		Me.Controls.Add(Me.lblMsg)
		Me.Controls.Add(Me.lblCopyRight)
		Me.Controls.Add(Me.cmdDisplay)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 30)
		Me.Name = "frmCustomFlds"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Custom Fields"
		Me._fraCustomFlds_1.ResumeLayout(False)
		Me._Frame2_1.ResumeLayout(False)
		Me._Frame1_1.ResumeLayout(False)
		Me._Frame2_0.ResumeLayout(False)
		Me.SSTab1.ResumeLayout(False)
		Me._SSTab1_TabPage0.ResumeLayout(False)
		Me._fraBase_0.ResumeLayout(False)
		Me._SSTab1_TabPage1.ResumeLayout(False)
		Me._fraBase_1.ResumeLayout(False)
		Me._fraBase_1.PerformLayout()
		Me._SSTab1_TabPage2.ResumeLayout(False)
		Me._fraBase_2.ResumeLayout(False)
		Me._fraBase_2.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
