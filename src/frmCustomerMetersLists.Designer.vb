<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCustomerMetersLists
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
	Public WithEvents chkMeterLinkCheck As System.Windows.Forms.Button
	Public WithEvents cmdGoToQB As System.Windows.Forms.Button
	Public WithEvents cmdGetCustomers As System.Windows.Forms.Button
	Public WithEvents chkFind As System.Windows.Forms.CheckBox
	Public WithEvents cboCustomer As System.Windows.Forms.ComboBox
	Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
	Public WithEvents cmdReturn As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents _fraBase_0 As System.Windows.Forms.GroupBox
	Public WithEvents cmdGoToMeter As System.Windows.Forms.Button
	Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
	Public WithEvents _fraBase_1 As System.Windows.Forms.GroupBox
	Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents lblMsg As System.Windows.Forms.Label
	Public WithEvents lblCopyright As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerMetersLists))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkFind = New System.Windows.Forms.CheckBox
		Me.chkMeterLinkCheck = New System.Windows.Forms.Button
		Me.cmdGoToQB = New System.Windows.Forms.Button
		Me.cmdGetCustomers = New System.Windows.Forms.Button
		Me.cboCustomer = New System.Windows.Forms.ComboBox
		Me.cmdSaveSettings = New System.Windows.Forms.Button
		Me.cmdReturn = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
		Me._fraBase_0 = New System.Windows.Forms.GroupBox
		Me.grdCustomers = New System.Windows.Forms.DataGridView
		Me.cmdGoToMeter = New System.Windows.Forms.Button
		Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
		Me._fraBase_1 = New System.Windows.Forms.GroupBox
		Me.grdMeters = New System.Windows.Forms.DataGridView
		Me.lblMsg = New System.Windows.Forms.Label
		Me.lblCopyright = New System.Windows.Forms.Label
		Me.SSTab1.SuspendLayout()
		Me._SSTab1_TabPage0.SuspendLayout()
		Me._fraBase_0.SuspendLayout()
		CType(Me.grdCustomers, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._SSTab1_TabPage1.SuspendLayout()
		Me._fraBase_1.SuspendLayout()
		CType(Me.grdMeters, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.chkFind.BackColor = System.Drawing.SystemColors.Control
		Me.chkFind.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkFind.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkFind.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkFind.Location = New System.Drawing.Point(688, 32)
		Me.chkFind.Name = "chkFind"
		Me.chkFind.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkFind.Size = New System.Drawing.Size(73, 17)
		Me.chkFind.TabIndex = 11
		Me.chkFind.Text = "chkFind"
		Me.ToolTip1.SetToolTip(Me.chkFind, "(For Testing Only)")
		Me.chkFind.UseVisualStyleBackColor = False
		Me.chkMeterLinkCheck.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.chkMeterLinkCheck.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMeterLinkCheck.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMeterLinkCheck.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMeterLinkCheck.Location = New System.Drawing.Point(768, 40)
		Me.chkMeterLinkCheck.Name = "chkMeterLinkCheck"
		Me.chkMeterLinkCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMeterLinkCheck.Size = New System.Drawing.Size(89, 33)
		Me.chkMeterLinkCheck.TabIndex = 15
		Me.chkMeterLinkCheck.Text = "Meter Link Check"
		Me.chkMeterLinkCheck.UseVisualStyleBackColor = False
		Me.cmdGoToQB.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdGoToQB.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGoToQB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdGoToQB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGoToQB.Location = New System.Drawing.Point(768, 0)
		Me.cmdGoToQB.Name = "cmdGoToQB"
		Me.cmdGoToQB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGoToQB.Size = New System.Drawing.Size(89, 33)
		Me.cmdGoToQB.TabIndex = 13
		Me.cmdGoToQB.Text = "GoTo QuickBooks"
		Me.cmdGoToQB.UseVisualStyleBackColor = False
		Me.cmdGoToQB.Visible = False
		Me.cmdGetCustomers.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.cmdGetCustomers.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGetCustomers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdGetCustomers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGetCustomers.Location = New System.Drawing.Point(872, 8)
		Me.cmdGetCustomers.Name = "cmdGetCustomers"
		Me.cmdGetCustomers.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGetCustomers.Size = New System.Drawing.Size(89, 33)
		Me.cmdGetCustomers.TabIndex = 12
		Me.cmdGetCustomers.Text = "Get Customers"
		Me.cmdGetCustomers.UseVisualStyleBackColor = False
		Me.cboCustomer.BackColor = System.Drawing.SystemColors.Window
		Me.cboCustomer.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCustomer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCustomer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCustomer.Location = New System.Drawing.Point(240, 32)
		Me.cboCustomer.Name = "cboCustomer"
		Me.cboCustomer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCustomer.Size = New System.Drawing.Size(433, 22)
		Me.cboCustomer.TabIndex = 10
		Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSaveSettings.Location = New System.Drawing.Point(120, 8)
		Me.cmdSaveSettings.Name = "cmdSaveSettings"
		Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSaveSettings.Size = New System.Drawing.Size(89, 49)
		Me.cmdSaveSettings.TabIndex = 9
		Me.cmdSaveSettings.Text = "Save Settings"
		Me.cmdSaveSettings.UseVisualStyleBackColor = False
		Me.cmdSaveSettings.Visible = False
		Me.cmdReturn.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdReturn.CausesValidation = False
		Me.cmdReturn.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReturn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReturn.Location = New System.Drawing.Point(880, 552)
		Me.cmdReturn.Name = "cmdReturn"
		Me.cmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReturn.Size = New System.Drawing.Size(89, 33)
		Me.cmdReturn.TabIndex = 6
		Me.cmdReturn.Text = "Return"
		Me.cmdReturn.UseVisualStyleBackColor = False
		Me.cmdClose.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(16, 8)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(89, 49)
		Me.cmdClose.TabIndex = 5
		Me.cmdClose.Text = "Close (Save Settings)"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.cmdClose.Visible = False
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
		Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab1.Location = New System.Drawing.Point(16, 72)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 1
		Me.SSTab1.Size = New System.Drawing.Size(945, 465)
		Me.SSTab1.TabIndex = 0
		Me._SSTab1_TabPage0.Controls.Add(Me._fraBase_0)
		Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
		Me._SSTab1_TabPage0.Size = New System.Drawing.Size(937, 439)
		Me._SSTab1_TabPage0.TabIndex = 0
		Me._SSTab1_TabPage0.Text = "Customers"
		Me._fraBase_0.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_0.Controls.Add(Me.grdCustomers)
		Me._fraBase_0.Controls.Add(Me.cmdGoToMeter)
		Me._fraBase_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_0.Location = New System.Drawing.Point(16, 24)
		Me._fraBase_0.Name = "_fraBase_0"
		Me._fraBase_0.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_0.Size = New System.Drawing.Size(913, 409)
		Me._fraBase_0.TabIndex = 1
		Me._fraBase_0.TabStop = False
		Me.grdCustomers.AllowUserToAddRows = False
		Me.grdCustomers.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdCustomers.Location = New System.Drawing.Point(19, 25)
		Me.grdCustomers.Name = "grdCustomers"
		Me.grdCustomers.Size = New System.Drawing.Size(880, 345)
		Me.grdCustomers.TabIndex = 0
		Me.cmdGoToMeter.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdGoToMeter.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGoToMeter.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdGoToMeter.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGoToMeter.Location = New System.Drawing.Point(786, 384)
		Me.cmdGoToMeter.Name = "cmdGoToMeter"
		Me.cmdGoToMeter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGoToMeter.Size = New System.Drawing.Size(89, 25)
		Me.cmdGoToMeter.TabIndex = 14
		Me.cmdGoToMeter.Text = "GoTo Meter"
		Me.cmdGoToMeter.UseVisualStyleBackColor = False
		Me.cmdGoToMeter.Visible = False
		Me._SSTab1_TabPage1.Controls.Add(Me._fraBase_1)
		Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
		Me._SSTab1_TabPage1.Size = New System.Drawing.Size(937, 439)
		Me._SSTab1_TabPage1.TabIndex = 1
		Me._SSTab1_TabPage1.Text = "Meters"
		Me._fraBase_1.BackColor = System.Drawing.SystemColors.Control
		Me._fraBase_1.Controls.Add(Me.grdMeters)
		Me._fraBase_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._fraBase_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._fraBase_1.Location = New System.Drawing.Point(8, 32)
		Me._fraBase_1.Name = "_fraBase_1"
		Me._fraBase_1.Padding = New System.Windows.Forms.Padding(0)
		Me._fraBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._fraBase_1.Size = New System.Drawing.Size(817, 409)
		Me._fraBase_1.TabIndex = 3
		Me._fraBase_1.TabStop = False
		Me.grdMeters.AllowUserToAddRows = False
		Me.grdMeters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdMeters.Location = New System.Drawing.Point(-32, 32)
		Me.grdMeters.Name = "grdMeters"
		Me.grdMeters.Size = New System.Drawing.Size(880, 345)
		Me.grdMeters.TabIndex = 1
		Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
		Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMsg.Location = New System.Drawing.Point(8, 536)
		Me.lblMsg.Name = "lblMsg"
		Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMsg.Size = New System.Drawing.Size(849, 17)
		Me.lblMsg.TabIndex = 8
		Me.lblCopyright.BackColor = System.Drawing.SystemColors.Control
		Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCopyright.Location = New System.Drawing.Point(8, 568)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCopyright.Size = New System.Drawing.Size(801, 17)
		Me.lblCopyright.TabIndex = 7
		Me.lblCopyright.Text = "Copyright® 2006-2008 LorveTor Corp. Sampleton, ST USA All rights reserved."
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(974, 592)
		Me.Controls.Add(Me.chkMeterLinkCheck)
		Me.Controls.Add(Me.cmdGoToQB)
		Me.Controls.Add(Me.cmdGetCustomers)
		Me.Controls.Add(Me.chkFind)
		Me.Controls.Add(Me.cboCustomer)
		Me.Controls.Add(Me.cmdSaveSettings)
		Me.Controls.Add(Me.cmdReturn)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.lblMsg)
		Me.Controls.Add(Me.lblCopyright)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 30)
		Me.Name = "frmCustomerMetersLists"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "List Customers / Meters"
		Me.SSTab1.ResumeLayout(False)
		Me._SSTab1_TabPage0.ResumeLayout(False)
		Me._fraBase_0.ResumeLayout(False)
		CType(Me.grdCustomers, System.ComponentModel.ISupportInitialize).EndInit()
		Me._SSTab1_TabPage1.ResumeLayout(False)
		Me._fraBase_1.ResumeLayout(False)
		CType(Me.grdMeters, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
	Friend WithEvents grdCustomers As System.Windows.Forms.DataGridView
	Friend WithEvents grdMeters As System.Windows.Forms.DataGridView
#End Region 
End Class
