<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSplash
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
	Public WithEvents lblProduct As System.Windows.Forms.Label
	Public WithEvents lblVersion As System.Windows.Forms.Label
	Public WithEvents lblCopyright As System.Windows.Forms.Label
	Public WithEvents lblMsg As System.Windows.Forms.Label
	Public WithEvents fraSplash As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.fraSplash = New System.Windows.Forms.GroupBox()
		Me.lblProduct = New System.Windows.Forms.Label()
		Me.lblVersion = New System.Windows.Forms.Label()
		Me.lblCopyright = New System.Windows.Forms.Label()
		Me.lblMsg = New System.Windows.Forms.Label()
		Me.fraSplash.SuspendLayout()
		Me.SuspendLayout()
		'
		'fraSplash
		'
		Me.fraSplash.Controls.Add(Me.lblProduct)
		Me.fraSplash.Controls.Add(Me.lblVersion)
		Me.fraSplash.Controls.Add(Me.lblCopyright)
		Me.fraSplash.Controls.Add(Me.lblMsg)
		Me.fraSplash.Location = New System.Drawing.Point(8, 4)
		Me.fraSplash.Name = "fraSplash"
		Me.fraSplash.Size = New System.Drawing.Size(424, 176)
		Me.fraSplash.TabIndex = 0
		Me.fraSplash.TabStop = False
		'
		'lblProduct
		'
		Me.lblProduct.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProduct.Location = New System.Drawing.Point(12, 20)
		Me.lblProduct.Name = "lblProduct"
		Me.lblProduct.Size = New System.Drawing.Size(400, 36)
		Me.lblProduct.TabIndex = 0
		Me.lblProduct.Text = "Meter Billing Manager"
		Me.lblProduct.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblVersion
		'
		Me.lblVersion.Location = New System.Drawing.Point(12, 64)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.Size = New System.Drawing.Size(400, 20)
		Me.lblVersion.TabIndex = 1
		Me.lblVersion.Text = "Version"
		Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblCopyright
		'
		Me.lblCopyright.Location = New System.Drawing.Point(12, 88)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.Size = New System.Drawing.Size(400, 20)
		Me.lblCopyright.TabIndex = 2
		Me.lblCopyright.Text = "Copyright"
		Me.lblCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblMsg
		'
		Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblMsg.Location = New System.Drawing.Point(12, 128)
		Me.lblMsg.Name = "lblMsg"
		Me.lblMsg.Size = New System.Drawing.Size(400, 36)
		Me.lblMsg.TabIndex = 3
		Me.lblMsg.Text = "Starting ..."
		'
		'frmSplash
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(440, 188)
		Me.ControlBox = False
		Me.Controls.Add(Me.fraSplash)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		Me.Name = "frmSplash"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.TopMost = True
		Me.fraSplash.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
