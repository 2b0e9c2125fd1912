<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmQBCompanyWhich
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
	Public WithEvents lblMsg As System.Windows.Forms.Label
	Public WithEvents lstCompanies As System.Windows.Forms.ListBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdNone As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.lblMsg = New System.Windows.Forms.Label()
		Me.lstCompanies = New System.Windows.Forms.ListBox()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.cmdNone = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'lblMsg
		'
		Me.lblMsg.Location = New System.Drawing.Point(8, 8)
		Me.lblMsg.Name = "lblMsg"
		Me.lblMsg.Size = New System.Drawing.Size(320, 17)
		Me.lblMsg.TabIndex = 0
		Me.lblMsg.Text = "Select the QuickBooks Online company to open"
		'
		'lstCompanies
		'
		Me.lstCompanies.IntegralHeight = False
		Me.lstCompanies.Location = New System.Drawing.Point(8, 28)
		Me.lstCompanies.Name = "lstCompanies"
		Me.lstCompanies.Size = New System.Drawing.Size(320, 150)
		Me.lstCompanies.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.lstCompanies, "Double-click a company to open it")
		'
		'cmdOK
		'
		Me.cmdOK.Location = New System.Drawing.Point(152, 186)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(85, 25)
		Me.cmdOK.TabIndex = 2
		Me.cmdOK.Text = "&OK"
		'
		'cmdNone
		'
		Me.cmdNone.Location = New System.Drawing.Point(243, 186)
		Me.cmdNone.Name = "cmdNone"
		Me.cmdNone.Size = New System.Drawing.Size(85, 25)
		Me.cmdNone.TabIndex = 3
		Me.cmdNone.Text = "&None"
		Me.ToolTip1.SetToolTip(Me.cmdNone, "Open no company")
		'
		'frmQBCompanyWhich
		'
		Me.AcceptButton = Me.cmdOK
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdNone
		Me.ClientSize = New System.Drawing.Size(336, 219)
		Me.Controls.Add(Me.lblMsg)
		Me.Controls.Add(Me.lstCompanies)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.cmdNone)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmQBCompanyWhich"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Which Company"
		Me.TopMost = True
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
