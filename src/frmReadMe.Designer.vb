<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmReadMe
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
	Public WithEvents lstReadMe As System.Windows.Forms.ListBox
	Public WithEvents cmdAccept As System.Windows.Forms.Button
	Public WithEvents cmdDecline As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.lstReadMe = New System.Windows.Forms.ListBox()
		Me.cmdAccept = New System.Windows.Forms.Button()
		Me.cmdDecline = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'lstReadMe
		'
		Me.lstReadMe.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstReadMe.HorizontalScrollbar = True
		Me.lstReadMe.IntegralHeight = False
		Me.lstReadMe.Location = New System.Drawing.Point(8, 8)
		Me.lstReadMe.Name = "lstReadMe"
		Me.lstReadMe.Size = New System.Drawing.Size(560, 344)
		Me.lstReadMe.TabIndex = 0
		'
		'cmdAccept
		'
		Me.cmdAccept.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdAccept.Location = New System.Drawing.Point(392, 360)
		Me.cmdAccept.Name = "cmdAccept"
		Me.cmdAccept.Size = New System.Drawing.Size(85, 25)
		Me.cmdAccept.TabIndex = 1
		Me.cmdAccept.Text = "&Accept"
		Me.ToolTip1.SetToolTip(Me.cmdAccept, "I accept the licence agreement")
		'
		'cmdDecline
		'
		Me.cmdDecline.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdDecline.Location = New System.Drawing.Point(483, 360)
		Me.cmdDecline.Name = "cmdDecline"
		Me.cmdDecline.Size = New System.Drawing.Size(85, 25)
		Me.cmdDecline.TabIndex = 2
		Me.cmdDecline.Text = "&Decline"
		Me.ToolTip1.SetToolTip(Me.cmdDecline, "I do not accept the licence agreement")
		'
		'frmReadMe
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdDecline
		Me.ClientSize = New System.Drawing.Size(576, 393)
		Me.ControlBox = False
		Me.Controls.Add(Me.lstReadMe)
		Me.Controls.Add(Me.cmdAccept)
		Me.Controls.Add(Me.cmdDecline)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "frmReadMe"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Licence Agreement"
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
