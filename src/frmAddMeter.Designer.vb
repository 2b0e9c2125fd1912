<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddMeter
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
	Public WithEvents txtMeterNoOfDigitsDefault As System.Windows.Forms.TextBox
	Public WithEvents txtMeterPrefix As System.Windows.Forms.TextBox
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents txtMeterCount As System.Windows.Forms.TextBox
	Public WithEvents txtMeterStart As System.Windows.Forms.TextBox
	Public WithEvents blb As System.Windows.Forms.Label
	Public WithEvents lblMsg As System.Windows.Forms.Label
	Public WithEvents lblCopyright As System.Windows.Forms.Label
	Public WithEvents _lbl_2 As System.Windows.Forms.Label
	Public WithEvents _lbl_0 As System.Windows.Forms.Label
	Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddMeter))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtMeterNoOfDigitsDefault = New System.Windows.Forms.TextBox()
		Me.txtMeterPrefix = New System.Windows.Forms.TextBox()
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.cmdAdd = New System.Windows.Forms.Button()
		Me.txtMeterCount = New System.Windows.Forms.TextBox()
		Me.txtMeterStart = New System.Windows.Forms.TextBox()
		Me.blb = New System.Windows.Forms.Label()
		Me.lblMsg = New System.Windows.Forms.Label()
		Me.lblCopyright = New System.Windows.Forms.Label()
		Me._lbl_2 = New System.Windows.Forms.Label()
		Me._lbl_0 = New System.Windows.Forms.Label()
		Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.txtMeterNoOfDigitsDefault.AcceptsReturn = True
		Me.txtMeterNoOfDigitsDefault.BackColor = System.Drawing.SystemColors.Window
		Me.txtMeterNoOfDigitsDefault.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMeterNoOfDigitsDefault.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMeterNoOfDigitsDefault.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMeterNoOfDigitsDefault.Location = New System.Drawing.Point(344, 40)
		Me.txtMeterNoOfDigitsDefault.MaxLength = 0
		Me.txtMeterNoOfDigitsDefault.Name = "txtMeterNoOfDigitsDefault"
		Me.txtMeterNoOfDigitsDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMeterNoOfDigitsDefault.Size = New System.Drawing.Size(41, 20)
		Me.txtMeterNoOfDigitsDefault.TabIndex = 10
		Me.txtMeterNoOfDigitsDefault.Text = "4"
		Me.txtMeterNoOfDigitsDefault.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtMeterPrefix.AcceptsReturn = True
		Me.txtMeterPrefix.BackColor = System.Drawing.SystemColors.Window
		Me.txtMeterPrefix.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMeterPrefix.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMeterPrefix.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMeterPrefix.Location = New System.Drawing.Point(272, 40)
		Me.txtMeterPrefix.MaxLength = 0
		Me.txtMeterPrefix.Name = "txtMeterPrefix"
		Me.txtMeterPrefix.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMeterPrefix.Size = New System.Drawing.Size(33, 20)
		Me.txtMeterPrefix.TabIndex = 8
		Me.cmdClose.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(512, 48)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(81, 33)
		Me.cmdClose.TabIndex = 7
		Me.cmdClose.Text = "Close"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.cmdAdd.BackColor = System.Drawing.SystemColors.ActiveBorder
		Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAdd.Location = New System.Drawing.Point(512, 8)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdd.Size = New System.Drawing.Size(81, 33)
		Me.cmdAdd.TabIndex = 6
		Me.cmdAdd.Text = "Add"
		Me.cmdAdd.UseVisualStyleBackColor = False
		Me.txtMeterCount.AcceptsReturn = True
		Me.txtMeterCount.BackColor = System.Drawing.SystemColors.Window
		Me.txtMeterCount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMeterCount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMeterCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMeterCount.Location = New System.Drawing.Point(144, 40)
		Me.txtMeterCount.MaxLength = 0
		Me.txtMeterCount.Name = "txtMeterCount"
		Me.txtMeterCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMeterCount.Size = New System.Drawing.Size(89, 20)
		Me.txtMeterCount.TabIndex = 2
		Me.txtMeterStart.AcceptsReturn = True
		Me.txtMeterStart.BackColor = System.Drawing.SystemColors.Window
		Me.txtMeterStart.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMeterStart.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMeterStart.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMeterStart.Location = New System.Drawing.Point(40, 40)
		Me.txtMeterStart.MaxLength = 0
		Me.txtMeterStart.Name = "txtMeterStart"
		Me.txtMeterStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMeterStart.Size = New System.Drawing.Size(81, 20)
		Me.txtMeterStart.TabIndex = 0
		Me.blb.BackColor = System.Drawing.SystemColors.Control
		Me.blb.Cursor = System.Windows.Forms.Cursors.Default
		Me.blb.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.blb.ForeColor = System.Drawing.SystemColors.ControlText
		Me.blb.Location = New System.Drawing.Point(8, 192)
		Me.blb.Name = "blb"
		Me.blb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.blb.Size = New System.Drawing.Size(465, 17)
		Me.blb.TabIndex = 9
		Me.blb.Text = "Program must be restarted for NEW Meters to be used."
		Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
		Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMsg.Location = New System.Drawing.Point(0, 224)
		Me.lblMsg.Name = "lblMsg"
		Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMsg.Size = New System.Drawing.Size(497, 17)
		Me.lblMsg.TabIndex = 5
		Me.lblCopyright.BackColor = System.Drawing.SystemColors.Control
		Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCopyright.Location = New System.Drawing.Point(0, 264)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCopyright.Size = New System.Drawing.Size(401, 17)
		Me.lblCopyright.TabIndex = 4
		Me.lblCopyright.Text = "Copyright® 2006-2008 LorveTor Corp. Sample City, ST USA All rights reserved."
		Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl.SetIndex(Me._lbl_2, CType(2, Short))
		Me._lbl_2.Location = New System.Drawing.Point(16, 112)
		Me._lbl_2.Name = "_lbl_2"
		Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_2.Size = New System.Drawing.Size(569, 65)
		Me._lbl_2.TabIndex = 3
		Me._lbl_2.Text = "Enter a Start Meter ID # (without Prefix) and if the Meter IDs are numeric you ca" & "n also specify a count of meters to be added. Otherwise 1 meter will be added."
		Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
		Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl.SetIndex(Me._lbl_0, CType(0, Short))
		Me._lbl_0.Location = New System.Drawing.Point(40, 24)
		Me._lbl_0.Name = "_lbl_0"
		Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lbl_0.Size = New System.Drawing.Size(369, 17)
		Me._lbl_0.TabIndex = 1
		Me._lbl_0.Text = "Meter Start                  Count                           Overriding Prefix  " & "   #of Digits"
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(603, 290)
		Me.Controls.Add(Me.txtMeterNoOfDigitsDefault)
		Me.Controls.Add(Me.txtMeterPrefix)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdAdd)
		Me.Controls.Add(Me.txtMeterCount)
		Me.Controls.Add(Me.txtMeterStart)
		Me.Controls.Add(Me.blb)
		Me.Controls.Add(Me.lblMsg)
		Me.Controls.Add(Me.lblCopyright)
		Me.Controls.Add(Me._lbl_2)
		Me.Controls.Add(Me._lbl_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(4, 30)
		Me.Name = "frmAddMeter"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Add Meter"
		CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
