<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSettingsBase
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
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdQuit As System.Windows.Forms.Button
	Public WithEvents cboExpirationDaysReset As System.Windows.Forms.ComboBox
	Public WithEvents chkDontUseScriptAutoAns As System.Windows.Forms.CheckBox
	Public WithEvents chkKeepQuickBooksOnlineConnectionAlive As System.Windows.Forms.CheckBox
	Public WithEvents txtQBContextMinorVersion As System.Windows.Forms.TextBox
	Public WithEvents lblExpirationDaysReset As System.Windows.Forms.Label
	Public WithEvents lblQBContextMinorVersion As System.Windows.Forms.Label
	Public WithEvents _fraBase_0 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me._fraBase_0 = New System.Windows.Forms.GroupBox()
		Me.cboExpirationDaysReset = New System.Windows.Forms.ComboBox()
		Me.lblExpirationDaysReset = New System.Windows.Forms.Label()
		Me.chkDontUseScriptAutoAns = New System.Windows.Forms.CheckBox()
		Me.chkKeepQuickBooksOnlineConnectionAlive = New System.Windows.Forms.CheckBox()
		Me.txtQBContextMinorVersion = New System.Windows.Forms.TextBox()
		Me.lblQBContextMinorVersion = New System.Windows.Forms.Label()
		Me.cmdClose = New System.Windows.Forms.Button()
		Me.cmdQuit = New System.Windows.Forms.Button()
		Me._fraBase_0.SuspendLayout()
		Me.SuspendLayout()
		'
		'_fraBase_0
		'
		Me._fraBase_0.Controls.Add(Me.cboExpirationDaysReset)
		Me._fraBase_0.Controls.Add(Me.lblExpirationDaysReset)
		Me._fraBase_0.Controls.Add(Me.chkDontUseScriptAutoAns)
		Me._fraBase_0.Controls.Add(Me.chkKeepQuickBooksOnlineConnectionAlive)
		Me._fraBase_0.Controls.Add(Me.txtQBContextMinorVersion)
		Me._fraBase_0.Controls.Add(Me.lblQBContextMinorVersion)
		Me._fraBase_0.Location = New System.Drawing.Point(8, 8)
		Me._fraBase_0.Name = "_fraBase_0"
		Me._fraBase_0.Size = New System.Drawing.Size(416, 140)
		Me._fraBase_0.TabIndex = 0
		Me._fraBase_0.TabStop = False
		Me._fraBase_0.Text = "QuickBooks connection"
		'
		'lblExpirationDaysReset
		'
		Me.lblExpirationDaysReset.Location = New System.Drawing.Point(12, 24)
		Me.lblExpirationDaysReset.Name = "lblExpirationDaysReset"
		Me.lblExpirationDaysReset.Size = New System.Drawing.Size(300, 17)
		Me.lblExpirationDaysReset.TabIndex = 0
		Me.lblExpirationDaysReset.Text = "Renew the online connection when fewer days than this remain"
		'
		'cboExpirationDaysReset
		'
		Me.cboExpirationDaysReset.Items.AddRange(New Object() {"", "7", "14", "30", "60", "90"})
		Me.cboExpirationDaysReset.Location = New System.Drawing.Point(320, 20)
		Me.cboExpirationDaysReset.Name = "cboExpirationDaysReset"
		Me.cboExpirationDaysReset.Size = New System.Drawing.Size(81, 22)
		Me.cboExpirationDaysReset.TabIndex = 1
		Me.cboExpirationDaysReset.Tag = "cboExpirationDaysReset"
		Me.ToolTip1.SetToolTip(Me.cboExpirationDaysReset, "Blank renews only after the connection has expired")
		'
		'chkDontUseScriptAutoAns
		'
		Me.chkDontUseScriptAutoAns.Location = New System.Drawing.Point(12, 52)
		Me.chkDontUseScriptAutoAns.Name = "chkDontUseScriptAutoAns"
		Me.chkDontUseScriptAutoAns.Size = New System.Drawing.Size(390, 17)
		Me.chkDontUseScriptAutoAns.TabIndex = 2
		Me.chkDontUseScriptAutoAns.Tag = "chkDontUseScriptAutoAns"
		Me.chkDontUseScriptAutoAns.Text = "Don't answer browser script error messages automatically"
		'
		'chkKeepQuickBooksOnlineConnectionAlive
		'
		Me.chkKeepQuickBooksOnlineConnectionAlive.Location = New System.Drawing.Point(12, 76)
		Me.chkKeepQuickBooksOnlineConnectionAlive.Name = "chkKeepQuickBooksOnlineConnectionAlive"
		Me.chkKeepQuickBooksOnlineConnectionAlive.Size = New System.Drawing.Size(390, 17)
		Me.chkKeepQuickBooksOnlineConnectionAlive.TabIndex = 3
		Me.chkKeepQuickBooksOnlineConnectionAlive.Tag = "chkKeepQuickBooksOnlineConnectionAlive"
		Me.chkKeepQuickBooksOnlineConnectionAlive.Text = "Keep the QuickBooks Online connection alive"
		'
		'lblQBContextMinorVersion
		'
		Me.lblQBContextMinorVersion.Location = New System.Drawing.Point(12, 106)
		Me.lblQBContextMinorVersion.Name = "lblQBContextMinorVersion"
		Me.lblQBContextMinorVersion.Size = New System.Drawing.Size(300, 17)
		Me.lblQBContextMinorVersion.TabIndex = 4
		Me.lblQBContextMinorVersion.Text = "QuickBooks Online API minor version (26 or higher)"
		'
		'txtQBContextMinorVersion
		'
		Me.txtQBContextMinorVersion.Location = New System.Drawing.Point(320, 102)
		Me.txtQBContextMinorVersion.Name = "txtQBContextMinorVersion"
		Me.txtQBContextMinorVersion.Size = New System.Drawing.Size(81, 20)
		Me.txtQBContextMinorVersion.TabIndex = 5
		Me.txtQBContextMinorVersion.Tag = "txtQBContextMinorVersion"
		'
		'cmdClose
		'
		Me.cmdClose.Location = New System.Drawing.Point(248, 156)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(85, 25)
		Me.cmdClose.TabIndex = 1
		Me.cmdClose.Text = "&Close"
		Me.ToolTip1.SetToolTip(Me.cmdClose, "Save the settings and close")
		'
		'cmdQuit
		'
		Me.cmdQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdQuit.Location = New System.Drawing.Point(339, 156)
		Me.cmdQuit.Name = "cmdQuit"
		Me.cmdQuit.Size = New System.Drawing.Size(85, 25)
		Me.cmdQuit.TabIndex = 2
		Me.cmdQuit.Text = "&Quit"
		Me.ToolTip1.SetToolTip(Me.cmdQuit, "Close without saving")
		'
		'frmSettingsBase
		'
		Me.AcceptButton = Me.cmdClose
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.cmdQuit
		Me.ClientSize = New System.Drawing.Size(432, 190)
		Me.Controls.Add(Me._fraBase_0)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdQuit)
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSettingsBase"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "QuickBooks Connection Settings"
		Me._fraBase_0.ResumeLayout(False)
		Me._fraBase_0.PerformLayout()
		Me.ResumeLayout(False)
	End Sub
#End Region
End Class
