<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReprint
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
	Public WithEvents cmdQuit As System.Windows.Forms.Button
	Public WithEvents cmdClose As System.Windows.Forms.Button
	Public WithEvents cmdSaveSettings As System.Windows.Forms.Button
	Public WithEvents cmdGo As System.Windows.Forms.Button
	Public WithEvents _cboReprintNameIs_15 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_14 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_13 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_12 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_11 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_10 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_9 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_8 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_7 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_6 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_5 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_4 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_3 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_2 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_1 As System.Windows.Forms.ComboBox
	Public WithEvents _cboReprintNameIs_0 As System.Windows.Forms.ComboBox
	Public WithEvents _txtReprintName_15 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_14 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_13 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_12 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_11 As System.Windows.Forms.TextBox
	Public WithEvents chkReprintSameDate As System.Windows.Forms.CheckBox
	Public WithEvents _txtReprintName_10 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_9 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_8 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_7 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_6 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_5 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_4 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_3 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_2 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_1 As System.Windows.Forms.TextBox
	Public WithEvents _txtReprintName_0 As System.Windows.Forms.TextBox
	Public WithEvents lbl As System.Windows.Forms.Label
    Public WithEvents fraBase As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents lblMsg As System.Windows.Forms.Label
	Public WithEvents lblCopyright As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdQuit = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdSaveSettings = New System.Windows.Forms.Button
		Me.cmdGo = New System.Windows.Forms.Button
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage
		Me.fraBase = New System.Windows.Forms.GroupBox
		Me._dtpReprint_15 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_15 = New System.Windows.Forms.TextBox
		Me._txtReprintDate_14 = New System.Windows.Forms.TextBox
		Me._dtpReprint_14 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_13 = New System.Windows.Forms.TextBox
		Me._dtpReprint_13 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_12 = New System.Windows.Forms.TextBox
		Me._dtpReprint_12 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_11 = New System.Windows.Forms.TextBox
		Me._dtpReprint_11 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_10 = New System.Windows.Forms.TextBox
		Me._dtpReprint_10 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_9 = New System.Windows.Forms.TextBox
		Me._dtpReprint_9 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_8 = New System.Windows.Forms.TextBox
		Me._dtpReprint_8 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_7 = New System.Windows.Forms.TextBox
		Me._dtpReprint_7 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_6 = New System.Windows.Forms.TextBox
		Me._dtpReprint_6 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_5 = New System.Windows.Forms.TextBox
		Me._dtpReprint_5 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_4 = New System.Windows.Forms.TextBox
		Me._dtpReprint_4 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_3 = New System.Windows.Forms.TextBox
		Me._dtpReprint_3 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_2 = New System.Windows.Forms.TextBox
		Me._dtpReprint_2 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_1 = New System.Windows.Forms.TextBox
		Me._dtpReprint_1 = New System.Windows.Forms.DateTimePicker
		Me._txtReprintDate_0 = New System.Windows.Forms.TextBox
		Me._dtpReprint_0 = New System.Windows.Forms.DateTimePicker
		Me._cboReprintNameIs_15 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_14 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_13 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_12 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_11 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_10 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_9 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_8 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_7 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_6 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_5 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_4 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_3 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_2 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_1 = New System.Windows.Forms.ComboBox
		Me._cboReprintNameIs_0 = New System.Windows.Forms.ComboBox
		Me._txtReprintName_15 = New System.Windows.Forms.TextBox
		Me._txtReprintName_14 = New System.Windows.Forms.TextBox
		Me._txtReprintName_13 = New System.Windows.Forms.TextBox
		Me._txtReprintName_12 = New System.Windows.Forms.TextBox
		Me._txtReprintName_11 = New System.Windows.Forms.TextBox
		Me.chkReprintSameDate = New System.Windows.Forms.CheckBox
		Me._txtReprintName_10 = New System.Windows.Forms.TextBox
		Me._txtReprintName_9 = New System.Windows.Forms.TextBox
		Me._txtReprintName_8 = New System.Windows.Forms.TextBox
		Me._txtReprintName_7 = New System.Windows.Forms.TextBox
		Me._txtReprintName_6 = New System.Windows.Forms.TextBox
		Me._txtReprintName_5 = New System.Windows.Forms.TextBox
		Me._txtReprintName_4 = New System.Windows.Forms.TextBox
		Me._txtReprintName_3 = New System.Windows.Forms.TextBox
		Me._txtReprintName_2 = New System.Windows.Forms.TextBox
		Me._txtReprintName_1 = New System.Windows.Forms.TextBox
		Me._txtReprintName_0 = New System.Windows.Forms.TextBox
		Me.lbl = New System.Windows.Forms.Label
		Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage
		Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage
		Me.lblMsg = New System.Windows.Forms.Label
		Me.lblCopyright = New System.Windows.Forms.Label
		Me.SSTab1.SuspendLayout()
		Me._SSTab1_TabPage0.SuspendLayout()
		Me.fraBase.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdQuit
		'
		Me.cmdQuit.BackColor = System.Drawing.SystemColors.Control
		Me.cmdQuit.CausesValidation = False
		Me.cmdQuit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdQuit.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdQuit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdQuit.Location = New System.Drawing.Point(728, 144)
		Me.cmdQuit.Name = "cmdQuit"
		Me.cmdQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdQuit.Size = New System.Drawing.Size(65, 57)
		Me.cmdQuit.TabIndex = 26
		Me.cmdQuit.Text = "Quit (Don't save Settings)"
		Me.cmdQuit.UseVisualStyleBackColor = False
		Me.cmdQuit.Visible = False
		'
		'cmdClose
		'
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(728, 72)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(65, 49)
		Me.cmdClose.TabIndex = 25
		Me.cmdClose.Text = "Close (Return)"
		Me.cmdClose.UseVisualStyleBackColor = False
		'
		'cmdSaveSettings
		'
		Me.cmdSaveSettings.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSaveSettings.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSaveSettings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSaveSettings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSaveSettings.Location = New System.Drawing.Point(728, 232)
		Me.cmdSaveSettings.Name = "cmdSaveSettings"
		Me.cmdSaveSettings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSaveSettings.Size = New System.Drawing.Size(65, 49)
		Me.cmdSaveSettings.TabIndex = 24
		Me.cmdSaveSettings.Text = "Save Settings"
		Me.cmdSaveSettings.UseVisualStyleBackColor = False
		Me.cmdSaveSettings.Visible = False
		'
		'cmdGo
		'
		Me.cmdGo.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGo.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdGo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGo.Location = New System.Drawing.Point(728, 8)
		Me.cmdGo.Name = "cmdGo"
		Me.cmdGo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGo.Size = New System.Drawing.Size(65, 41)
		Me.cmdGo.TabIndex = 23
		Me.cmdGo.Text = "&Go"
		Me.cmdGo.UseVisualStyleBackColor = False
		'
		'SSTab1
		'
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
		Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
		Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab1.Location = New System.Drawing.Point(8, 8)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.Size = New System.Drawing.Size(705, 489)
		Me.SSTab1.TabIndex = 0
		'
		'_SSTab1_TabPage0
		'
		Me._SSTab1_TabPage0.Controls.Add(Me.fraBase)
		Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
		Me._SSTab1_TabPage0.Size = New System.Drawing.Size(697, 463)
		Me._SSTab1_TabPage0.TabIndex = 0
		Me._SSTab1_TabPage0.Text = "Names / Dates"
		'
		'fraBase
		'
		Me.fraBase.BackColor = System.Drawing.SystemColors.Control
		Me.fraBase.Controls.Add(Me._dtpReprint_15)
		Me.fraBase.Controls.Add(Me._txtReprintDate_15)
		Me.fraBase.Controls.Add(Me._txtReprintDate_14)
		Me.fraBase.Controls.Add(Me._dtpReprint_14)
		Me.fraBase.Controls.Add(Me._txtReprintDate_13)
		Me.fraBase.Controls.Add(Me._dtpReprint_13)
		Me.fraBase.Controls.Add(Me._txtReprintDate_12)
		Me.fraBase.Controls.Add(Me._dtpReprint_12)
		Me.fraBase.Controls.Add(Me._txtReprintDate_11)
		Me.fraBase.Controls.Add(Me._dtpReprint_11)
		Me.fraBase.Controls.Add(Me._txtReprintDate_10)
		Me.fraBase.Controls.Add(Me._dtpReprint_10)
		Me.fraBase.Controls.Add(Me._txtReprintDate_9)
		Me.fraBase.Controls.Add(Me._dtpReprint_9)
		Me.fraBase.Controls.Add(Me._txtReprintDate_8)
		Me.fraBase.Controls.Add(Me._dtpReprint_8)
		Me.fraBase.Controls.Add(Me._txtReprintDate_7)
		Me.fraBase.Controls.Add(Me._dtpReprint_7)
		Me.fraBase.Controls.Add(Me._txtReprintDate_6)
		Me.fraBase.Controls.Add(Me._dtpReprint_6)
		Me.fraBase.Controls.Add(Me._txtReprintDate_5)
		Me.fraBase.Controls.Add(Me._dtpReprint_5)
		Me.fraBase.Controls.Add(Me._txtReprintDate_4)
		Me.fraBase.Controls.Add(Me._dtpReprint_4)
		Me.fraBase.Controls.Add(Me._txtReprintDate_3)
		Me.fraBase.Controls.Add(Me._dtpReprint_3)
		Me.fraBase.Controls.Add(Me._txtReprintDate_2)
		Me.fraBase.Controls.Add(Me._dtpReprint_2)
		Me.fraBase.Controls.Add(Me._txtReprintDate_1)
		Me.fraBase.Controls.Add(Me._dtpReprint_1)
		Me.fraBase.Controls.Add(Me._txtReprintDate_0)
		Me.fraBase.Controls.Add(Me._dtpReprint_0)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_15)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_14)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_13)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_12)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_11)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_10)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_9)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_8)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_7)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_6)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_5)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_4)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_3)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_2)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_1)
		Me.fraBase.Controls.Add(Me._cboReprintNameIs_0)
		Me.fraBase.Controls.Add(Me._txtReprintName_15)
		Me.fraBase.Controls.Add(Me._txtReprintName_14)
		Me.fraBase.Controls.Add(Me._txtReprintName_13)
		Me.fraBase.Controls.Add(Me._txtReprintName_12)
		Me.fraBase.Controls.Add(Me._txtReprintName_11)
		Me.fraBase.Controls.Add(Me.chkReprintSameDate)
		Me.fraBase.Controls.Add(Me._txtReprintName_10)
		Me.fraBase.Controls.Add(Me._txtReprintName_9)
		Me.fraBase.Controls.Add(Me._txtReprintName_8)
		Me.fraBase.Controls.Add(Me._txtReprintName_7)
		Me.fraBase.Controls.Add(Me._txtReprintName_6)
		Me.fraBase.Controls.Add(Me._txtReprintName_5)
		Me.fraBase.Controls.Add(Me._txtReprintName_4)
		Me.fraBase.Controls.Add(Me._txtReprintName_3)
		Me.fraBase.Controls.Add(Me._txtReprintName_2)
		Me.fraBase.Controls.Add(Me._txtReprintName_1)
		Me.fraBase.Controls.Add(Me._txtReprintName_0)
		Me.fraBase.Controls.Add(Me.lbl)
		Me.fraBase.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fraBase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBase.Location = New System.Drawing.Point(16, 32)
		Me.fraBase.Name = "fraBase"
		Me.fraBase.Padding = New System.Windows.Forms.Padding(0)
		Me.fraBase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBase.Size = New System.Drawing.Size(673, 433)
		Me.fraBase.TabIndex = 3
		Me.fraBase.TabStop = False
		Me.fraBase.Text = "Enter Names and Dates for Reprint from Archive"
		'
		'_dtpReprint_15
		'
		Me._dtpReprint_15.Location = New System.Drawing.Point(533, 408)
		Me._dtpReprint_15.Name = "_dtpReprint_15"
		Me._dtpReprint_15.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_15.TabIndex = 74
		'
		'_txtReprintDate_15
		'
		Me._txtReprintDate_15.Location = New System.Drawing.Point(446, 408)
		Me._txtReprintDate_15.Name = "_txtReprintDate_15"
		Me._txtReprintDate_15.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_15.TabIndex = 73
		'
		'_txtReprintDate_14
		'
		Me._txtReprintDate_14.Location = New System.Drawing.Point(446, 384)
		Me._txtReprintDate_14.Name = "_txtReprintDate_14"
		Me._txtReprintDate_14.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_14.TabIndex = 72
		'
		'_dtpReprint_14
		'
		Me._dtpReprint_14.Location = New System.Drawing.Point(533, 384)
		Me._dtpReprint_14.Name = "_dtpReprint_14"
		Me._dtpReprint_14.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_14.TabIndex = 71
		'
		'_txtReprintDate_13
		'
		Me._txtReprintDate_13.Location = New System.Drawing.Point(446, 358)
		Me._txtReprintDate_13.Name = "_txtReprintDate_13"
		Me._txtReprintDate_13.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_13.TabIndex = 70
		'
		'_dtpReprint_13
		'
		Me._dtpReprint_13.Location = New System.Drawing.Point(533, 358)
		Me._dtpReprint_13.Name = "_dtpReprint_13"
		Me._dtpReprint_13.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_13.TabIndex = 69
		'
		'_txtReprintDate_12
		'
		Me._txtReprintDate_12.Location = New System.Drawing.Point(446, 334)
		Me._txtReprintDate_12.Name = "_txtReprintDate_12"
		Me._txtReprintDate_12.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_12.TabIndex = 68
		'
		'_dtpReprint_12
		'
		Me._dtpReprint_12.Location = New System.Drawing.Point(533, 334)
		Me._dtpReprint_12.Name = "_dtpReprint_12"
		Me._dtpReprint_12.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_12.TabIndex = 67
		'
		'_txtReprintDate_11
		'
		Me._txtReprintDate_11.Location = New System.Drawing.Point(446, 308)
		Me._txtReprintDate_11.Name = "_txtReprintDate_11"
		Me._txtReprintDate_11.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_11.TabIndex = 66
		'
		'_dtpReprint_11
		'
		Me._dtpReprint_11.Location = New System.Drawing.Point(533, 308)
		Me._dtpReprint_11.Name = "_dtpReprint_11"
		Me._dtpReprint_11.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_11.TabIndex = 65
		'
		'_txtReprintDate_10
		'
		Me._txtReprintDate_10.Location = New System.Drawing.Point(446, 282)
		Me._txtReprintDate_10.Name = "_txtReprintDate_10"
		Me._txtReprintDate_10.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_10.TabIndex = 64
		'
		'_dtpReprint_10
		'
		Me._dtpReprint_10.Location = New System.Drawing.Point(533, 282)
		Me._dtpReprint_10.Name = "_dtpReprint_10"
		Me._dtpReprint_10.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_10.TabIndex = 63
		'
		'_txtReprintDate_9
		'
		Me._txtReprintDate_9.Location = New System.Drawing.Point(446, 258)
		Me._txtReprintDate_9.Name = "_txtReprintDate_9"
		Me._txtReprintDate_9.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_9.TabIndex = 62
		'
		'_dtpReprint_9
		'
		Me._dtpReprint_9.Location = New System.Drawing.Point(533, 258)
		Me._dtpReprint_9.Name = "_dtpReprint_9"
		Me._dtpReprint_9.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_9.TabIndex = 61
		'
		'_txtReprintDate_8
		'
		Me._txtReprintDate_8.Location = New System.Drawing.Point(446, 236)
		Me._txtReprintDate_8.Name = "_txtReprintDate_8"
		Me._txtReprintDate_8.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_8.TabIndex = 60
		'
		'_dtpReprint_8
		'
		Me._dtpReprint_8.Location = New System.Drawing.Point(533, 236)
		Me._dtpReprint_8.Name = "_dtpReprint_8"
		Me._dtpReprint_8.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_8.TabIndex = 59
		'
		'_txtReprintDate_7
		'
		Me._txtReprintDate_7.Location = New System.Drawing.Point(446, 210)
		Me._txtReprintDate_7.Name = "_txtReprintDate_7"
		Me._txtReprintDate_7.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_7.TabIndex = 58
		'
		'_dtpReprint_7
		'
		Me._dtpReprint_7.Location = New System.Drawing.Point(533, 210)
		Me._dtpReprint_7.Name = "_dtpReprint_7"
		Me._dtpReprint_7.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_7.TabIndex = 57
		'
		'_txtReprintDate_6
		'
		Me._txtReprintDate_6.Location = New System.Drawing.Point(446, 186)
		Me._txtReprintDate_6.Name = "_txtReprintDate_6"
		Me._txtReprintDate_6.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_6.TabIndex = 56
		'
		'_dtpReprint_6
		'
		Me._dtpReprint_6.Location = New System.Drawing.Point(533, 186)
		Me._dtpReprint_6.Name = "_dtpReprint_6"
		Me._dtpReprint_6.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_6.TabIndex = 55
		'
		'_txtReprintDate_5
		'
		Me._txtReprintDate_5.Location = New System.Drawing.Point(446, 164)
		Me._txtReprintDate_5.Name = "_txtReprintDate_5"
		Me._txtReprintDate_5.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_5.TabIndex = 54
		'
		'_dtpReprint_5
		'
		Me._dtpReprint_5.Location = New System.Drawing.Point(533, 164)
		Me._dtpReprint_5.Name = "_dtpReprint_5"
		Me._dtpReprint_5.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_5.TabIndex = 53
		'
		'_txtReprintDate_4
		'
		Me._txtReprintDate_4.Location = New System.Drawing.Point(446, 138)
		Me._txtReprintDate_4.Name = "_txtReprintDate_4"
		Me._txtReprintDate_4.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_4.TabIndex = 52
		'
		'_dtpReprint_4
		'
		Me._dtpReprint_4.Location = New System.Drawing.Point(533, 138)
		Me._dtpReprint_4.Name = "_dtpReprint_4"
		Me._dtpReprint_4.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_4.TabIndex = 51
		'
		'_txtReprintDate_3
		'
		Me._txtReprintDate_3.Location = New System.Drawing.Point(446, 114)
		Me._txtReprintDate_3.Name = "_txtReprintDate_3"
		Me._txtReprintDate_3.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_3.TabIndex = 50
		'
		'_dtpReprint_3
		'
		Me._dtpReprint_3.Location = New System.Drawing.Point(533, 114)
		Me._dtpReprint_3.Name = "_dtpReprint_3"
		Me._dtpReprint_3.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_3.TabIndex = 49
		'
		'_txtReprintDate_2
		'
		Me._txtReprintDate_2.Location = New System.Drawing.Point(446, 92)
		Me._txtReprintDate_2.Name = "_txtReprintDate_2"
		Me._txtReprintDate_2.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_2.TabIndex = 48
		'
		'_dtpReprint_2
		'
		Me._dtpReprint_2.Location = New System.Drawing.Point(533, 92)
		Me._dtpReprint_2.Name = "_dtpReprint_2"
		Me._dtpReprint_2.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_2.TabIndex = 47
		'
		'_txtReprintDate_1
		'
		Me._txtReprintDate_1.Location = New System.Drawing.Point(446, 66)
		Me._txtReprintDate_1.Name = "_txtReprintDate_1"
		Me._txtReprintDate_1.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_1.TabIndex = 46
		'
		'_dtpReprint_1
		'
		Me._dtpReprint_1.Location = New System.Drawing.Point(533, 66)
		Me._dtpReprint_1.Name = "_dtpReprint_1"
		Me._dtpReprint_1.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_1.TabIndex = 45
		'
		'_txtReprintDate_0
		'
		Me._txtReprintDate_0.Location = New System.Drawing.Point(446, 42)
		Me._txtReprintDate_0.Name = "_txtReprintDate_0"
		Me._txtReprintDate_0.Size = New System.Drawing.Size(91, 20)
		Me._txtReprintDate_0.TabIndex = 44
		'
		'_dtpReprint_0
		'
		Me._dtpReprint_0.Location = New System.Drawing.Point(533, 42)
		Me._dtpReprint_0.Name = "_dtpReprint_0"
		Me._dtpReprint_0.Size = New System.Drawing.Size(23, 20)
		Me._dtpReprint_0.TabIndex = 43
		'
		'_cboReprintNameIs_15
		'
		Me._cboReprintNameIs_15.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_15.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_15.Location = New System.Drawing.Point(296, 400)
		Me._cboReprintNameIs_15.Name = "_cboReprintNameIs_15"
		Me._cboReprintNameIs_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_15.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_15.TabIndex = 42
		'
		'_cboReprintNameIs_14
		'
		Me._cboReprintNameIs_14.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_14.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_14.Location = New System.Drawing.Point(296, 376)
		Me._cboReprintNameIs_14.Name = "_cboReprintNameIs_14"
		Me._cboReprintNameIs_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_14.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_14.TabIndex = 41
		'
		'_cboReprintNameIs_13
		'
		Me._cboReprintNameIs_13.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_13.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_13.Location = New System.Drawing.Point(296, 352)
		Me._cboReprintNameIs_13.Name = "_cboReprintNameIs_13"
		Me._cboReprintNameIs_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_13.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_13.TabIndex = 40
		'
		'_cboReprintNameIs_12
		'
		Me._cboReprintNameIs_12.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_12.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_12.Location = New System.Drawing.Point(296, 328)
		Me._cboReprintNameIs_12.Name = "_cboReprintNameIs_12"
		Me._cboReprintNameIs_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_12.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_12.TabIndex = 39
		'
		'_cboReprintNameIs_11
		'
		Me._cboReprintNameIs_11.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_11.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_11.Location = New System.Drawing.Point(296, 304)
		Me._cboReprintNameIs_11.Name = "_cboReprintNameIs_11"
		Me._cboReprintNameIs_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_11.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_11.TabIndex = 38
		'
		'_cboReprintNameIs_10
		'
		Me._cboReprintNameIs_10.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_10.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_10.Location = New System.Drawing.Point(296, 280)
		Me._cboReprintNameIs_10.Name = "_cboReprintNameIs_10"
		Me._cboReprintNameIs_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_10.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_10.TabIndex = 37
		'
		'_cboReprintNameIs_9
		'
		Me._cboReprintNameIs_9.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_9.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_9.Location = New System.Drawing.Point(296, 256)
		Me._cboReprintNameIs_9.Name = "_cboReprintNameIs_9"
		Me._cboReprintNameIs_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_9.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_9.TabIndex = 36
		'
		'_cboReprintNameIs_8
		'
		Me._cboReprintNameIs_8.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_8.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_8.Location = New System.Drawing.Point(296, 232)
		Me._cboReprintNameIs_8.Name = "_cboReprintNameIs_8"
		Me._cboReprintNameIs_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_8.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_8.TabIndex = 35
		'
		'_cboReprintNameIs_7
		'
		Me._cboReprintNameIs_7.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_7.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_7.Location = New System.Drawing.Point(296, 208)
		Me._cboReprintNameIs_7.Name = "_cboReprintNameIs_7"
		Me._cboReprintNameIs_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_7.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_7.TabIndex = 34
		'
		'_cboReprintNameIs_6
		'
		Me._cboReprintNameIs_6.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_6.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_6.Location = New System.Drawing.Point(296, 184)
		Me._cboReprintNameIs_6.Name = "_cboReprintNameIs_6"
		Me._cboReprintNameIs_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_6.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_6.TabIndex = 33
		'
		'_cboReprintNameIs_5
		'
		Me._cboReprintNameIs_5.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_5.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_5.Location = New System.Drawing.Point(296, 160)
		Me._cboReprintNameIs_5.Name = "_cboReprintNameIs_5"
		Me._cboReprintNameIs_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_5.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_5.TabIndex = 32
		'
		'_cboReprintNameIs_4
		'
		Me._cboReprintNameIs_4.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_4.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_4.Location = New System.Drawing.Point(296, 136)
		Me._cboReprintNameIs_4.Name = "_cboReprintNameIs_4"
		Me._cboReprintNameIs_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_4.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_4.TabIndex = 31
		'
		'_cboReprintNameIs_3
		'
		Me._cboReprintNameIs_3.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_3.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_3.Location = New System.Drawing.Point(296, 112)
		Me._cboReprintNameIs_3.Name = "_cboReprintNameIs_3"
		Me._cboReprintNameIs_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_3.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_3.TabIndex = 30
		'
		'_cboReprintNameIs_2
		'
		Me._cboReprintNameIs_2.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_2.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_2.Location = New System.Drawing.Point(296, 88)
		Me._cboReprintNameIs_2.Name = "_cboReprintNameIs_2"
		Me._cboReprintNameIs_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_2.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_2.TabIndex = 29
		'
		'_cboReprintNameIs_1
		'
		Me._cboReprintNameIs_1.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_1.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_1.Location = New System.Drawing.Point(296, 64)
		Me._cboReprintNameIs_1.Name = "_cboReprintNameIs_1"
		Me._cboReprintNameIs_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_1.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_1.TabIndex = 28
		'
		'_cboReprintNameIs_0
		'
		Me._cboReprintNameIs_0.BackColor = System.Drawing.SystemColors.Window
		Me._cboReprintNameIs_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._cboReprintNameIs_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me._cboReprintNameIs_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._cboReprintNameIs_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._cboReprintNameIs_0.Items.AddRange(New Object() {"Meter", "Customer Full Name", "Customer Addr Line 1", "Lot #"})
		Me._cboReprintNameIs_0.Location = New System.Drawing.Point(296, 40)
		Me._cboReprintNameIs_0.Name = "_cboReprintNameIs_0"
		Me._cboReprintNameIs_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._cboReprintNameIs_0.Size = New System.Drawing.Size(121, 22)
		Me._cboReprintNameIs_0.TabIndex = 27
		'
		'_txtReprintName_15
		'
		Me._txtReprintName_15.AcceptsReturn = True
		Me._txtReprintName_15.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_15.Location = New System.Drawing.Point(8, 400)
		Me._txtReprintName_15.MaxLength = 0
		Me._txtReprintName_15.Name = "_txtReprintName_15"
		Me._txtReprintName_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_15.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_15.TabIndex = 22
		'
		'_txtReprintName_14
		'
		Me._txtReprintName_14.AcceptsReturn = True
		Me._txtReprintName_14.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_14.Location = New System.Drawing.Point(8, 376)
		Me._txtReprintName_14.MaxLength = 0
		Me._txtReprintName_14.Name = "_txtReprintName_14"
		Me._txtReprintName_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_14.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_14.TabIndex = 21
		'
		'_txtReprintName_13
		'
		Me._txtReprintName_13.AcceptsReturn = True
		Me._txtReprintName_13.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_13.Location = New System.Drawing.Point(8, 352)
		Me._txtReprintName_13.MaxLength = 0
		Me._txtReprintName_13.Name = "_txtReprintName_13"
		Me._txtReprintName_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_13.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_13.TabIndex = 20
		'
		'_txtReprintName_12
		'
		Me._txtReprintName_12.AcceptsReturn = True
		Me._txtReprintName_12.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_12.Location = New System.Drawing.Point(8, 328)
		Me._txtReprintName_12.MaxLength = 0
		Me._txtReprintName_12.Name = "_txtReprintName_12"
		Me._txtReprintName_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_12.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_12.TabIndex = 19
		'
		'_txtReprintName_11
		'
		Me._txtReprintName_11.AcceptsReturn = True
		Me._txtReprintName_11.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_11.Location = New System.Drawing.Point(8, 304)
		Me._txtReprintName_11.MaxLength = 0
		Me._txtReprintName_11.Name = "_txtReprintName_11"
		Me._txtReprintName_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_11.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_11.TabIndex = 18
		'
		'chkReprintSameDate
		'
		Me.chkReprintSameDate.AutoSize = True
		Me.chkReprintSameDate.BackColor = System.Drawing.SystemColors.Control
		Me.chkReprintSameDate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkReprintSameDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkReprintSameDate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReprintSameDate.Location = New System.Drawing.Point(574, 10)
		Me.chkReprintSameDate.Name = "chkReprintSameDate"
		Me.chkReprintSameDate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkReprintSameDate.Size = New System.Drawing.Size(78, 18)
		Me.chkReprintSameDate.TabIndex = 16
		Me.chkReprintSameDate.Text = "Same Date"
		Me.chkReprintSameDate.UseVisualStyleBackColor = False
		'
		'_txtReprintName_10
		'
		Me._txtReprintName_10.AcceptsReturn = True
		Me._txtReprintName_10.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_10.Location = New System.Drawing.Point(8, 280)
		Me._txtReprintName_10.MaxLength = 0
		Me._txtReprintName_10.Name = "_txtReprintName_10"
		Me._txtReprintName_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_10.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_10.TabIndex = 15
		'
		'_txtReprintName_9
		'
		Me._txtReprintName_9.AcceptsReturn = True
		Me._txtReprintName_9.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_9.Location = New System.Drawing.Point(8, 256)
		Me._txtReprintName_9.MaxLength = 0
		Me._txtReprintName_9.Name = "_txtReprintName_9"
		Me._txtReprintName_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_9.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_9.TabIndex = 14
		'
		'_txtReprintName_8
		'
		Me._txtReprintName_8.AcceptsReturn = True
		Me._txtReprintName_8.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_8.Location = New System.Drawing.Point(8, 232)
		Me._txtReprintName_8.MaxLength = 0
		Me._txtReprintName_8.Name = "_txtReprintName_8"
		Me._txtReprintName_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_8.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_8.TabIndex = 13
		'
		'_txtReprintName_7
		'
		Me._txtReprintName_7.AcceptsReturn = True
		Me._txtReprintName_7.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_7.Location = New System.Drawing.Point(8, 208)
		Me._txtReprintName_7.MaxLength = 0
		Me._txtReprintName_7.Name = "_txtReprintName_7"
		Me._txtReprintName_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_7.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_7.TabIndex = 12
		'
		'_txtReprintName_6
		'
		Me._txtReprintName_6.AcceptsReturn = True
		Me._txtReprintName_6.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_6.Location = New System.Drawing.Point(8, 184)
		Me._txtReprintName_6.MaxLength = 0
		Me._txtReprintName_6.Name = "_txtReprintName_6"
		Me._txtReprintName_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_6.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_6.TabIndex = 11
		'
		'_txtReprintName_5
		'
		Me._txtReprintName_5.AcceptsReturn = True
		Me._txtReprintName_5.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_5.Location = New System.Drawing.Point(8, 160)
		Me._txtReprintName_5.MaxLength = 0
		Me._txtReprintName_5.Name = "_txtReprintName_5"
		Me._txtReprintName_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_5.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_5.TabIndex = 10
		'
		'_txtReprintName_4
		'
		Me._txtReprintName_4.AcceptsReturn = True
		Me._txtReprintName_4.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_4.Location = New System.Drawing.Point(8, 136)
		Me._txtReprintName_4.MaxLength = 0
		Me._txtReprintName_4.Name = "_txtReprintName_4"
		Me._txtReprintName_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_4.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_4.TabIndex = 9
		'
		'_txtReprintName_3
		'
		Me._txtReprintName_3.AcceptsReturn = True
		Me._txtReprintName_3.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_3.Location = New System.Drawing.Point(8, 112)
		Me._txtReprintName_3.MaxLength = 0
		Me._txtReprintName_3.Name = "_txtReprintName_3"
		Me._txtReprintName_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_3.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_3.TabIndex = 8
		'
		'_txtReprintName_2
		'
		Me._txtReprintName_2.AcceptsReturn = True
		Me._txtReprintName_2.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_2.Location = New System.Drawing.Point(8, 88)
		Me._txtReprintName_2.MaxLength = 0
		Me._txtReprintName_2.Name = "_txtReprintName_2"
		Me._txtReprintName_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_2.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_2.TabIndex = 7
		'
		'_txtReprintName_1
		'
		Me._txtReprintName_1.AcceptsReturn = True
		Me._txtReprintName_1.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_1.Location = New System.Drawing.Point(8, 64)
		Me._txtReprintName_1.MaxLength = 0
		Me._txtReprintName_1.Name = "_txtReprintName_1"
		Me._txtReprintName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_1.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_1.TabIndex = 6
		'
		'_txtReprintName_0
		'
		Me._txtReprintName_0.AcceptsReturn = True
		Me._txtReprintName_0.BackColor = System.Drawing.SystemColors.Window
		Me._txtReprintName_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._txtReprintName_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._txtReprintName_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._txtReprintName_0.Location = New System.Drawing.Point(8, 40)
		Me._txtReprintName_0.MaxLength = 0
		Me._txtReprintName_0.Name = "_txtReprintName_0"
		Me._txtReprintName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._txtReprintName_0.Size = New System.Drawing.Size(273, 20)
		Me._txtReprintName_0.TabIndex = 1
		'
		'lbl
		'
		Me.lbl.BackColor = System.Drawing.SystemColors.Control
		Me.lbl.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lbl.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl.Location = New System.Drawing.Point(5, 13)
		Me.lbl.Name = "lbl"
		Me.lbl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl.Size = New System.Drawing.Size(545, 17)
		Me.lbl.TabIndex = 17
		Me.lbl.Text = "Name                                                                                        Name is                                      Date"
		'
		'_SSTab1_TabPage1
		'
		Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
		Me._SSTab1_TabPage1.Size = New System.Drawing.Size(697, 463)
		Me._SSTab1_TabPage1.TabIndex = 1
		Me._SSTab1_TabPage1.Text = "Tab 1"
		'
		'_SSTab1_TabPage2
		'
		Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
		Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
		Me._SSTab1_TabPage2.Size = New System.Drawing.Size(697, 463)
		Me._SSTab1_TabPage2.TabIndex = 2
		Me._SSTab1_TabPage2.Text = "Tab 2"
		'
		'lblMsg
		'
		Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
		Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblMsg.Location = New System.Drawing.Point(8, 520)
		Me.lblMsg.Name = "lblMsg"
		Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMsg.Size = New System.Drawing.Size(593, 17)
		Me.lblMsg.TabIndex = 2
		'
		'lblCopyright
		'
		Me.lblCopyright.BackColor = System.Drawing.SystemColors.Control
		Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCopyright.Location = New System.Drawing.Point(0, 544)
		Me.lblCopyright.Name = "lblCopyright"
		Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCopyright.Size = New System.Drawing.Size(553, 17)
		Me.lblCopyright.TabIndex = 1
		Me.lblCopyright.Text = "Copyright® 2006/2007 LorveTor Corp. Example City, XX USA All rights reserved."
		'
		'frmReprint
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(802, 570)
		Me.Controls.Add(Me.cmdQuit)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdSaveSettings)
		Me.Controls.Add(Me.cmdGo)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.lblMsg)
		Me.Controls.Add(Me.lblCopyright)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Location = New System.Drawing.Point(4, 30)
		Me.Name = "frmReprint"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Text = "Reprint"
		Me.SSTab1.ResumeLayout(False)
		Me._SSTab1_TabPage0.ResumeLayout(False)
		Me.fraBase.ResumeLayout(False)
		Me.fraBase.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents _dtpReprint_15 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_15 As System.Windows.Forms.TextBox
    Friend WithEvents _txtReprintDate_14 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_14 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_13 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_13 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_12 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_12 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_11 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_11 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_10 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_10 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_9 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_9 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_8 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_8 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_7 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_7 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_6 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_6 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_5 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_5 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_4 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_3 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_2 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_1 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents _txtReprintDate_0 As System.Windows.Forms.TextBox
    Friend WithEvents _dtpReprint_0 As System.Windows.Forms.DateTimePicker
#End Region 
End Class
