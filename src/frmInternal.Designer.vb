<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmInternal
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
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
    Public WithEvents chkSaveIniBlankBypass As System.Windows.Forms.CheckBox
    Public WithEvents chkReadIniBypassNew As System.Windows.Forms.CheckBox
    Public WithEvents chkCombineDataExts As System.Windows.Forms.CheckBox
    Public WithEvents chkUpdateCFs As System.Windows.Forms.CheckBox
    Public WithEvents txtSep2 As System.Windows.Forms.TextBox
    Public WithEvents txtSep As System.Windows.Forms.TextBox
    Public WithEvents chkDontAskAgainAccountQueryWarning As System.Windows.Forms.CheckBox
    Public WithEvents chkSupportLineDEs As System.Windows.Forms.CheckBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents _fraBase_0 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _fraBase_1 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _fraBase_2 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSaveIniBlankBypass = New System.Windows.Forms.CheckBox()
        Me.chkReadIniBypassNew = New System.Windows.Forms.CheckBox()
        Me.chkUpdateCFs = New System.Windows.Forms.CheckBox()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me._fraBase_0 = New System.Windows.Forms.GroupBox()
        Me.chkCombineDataExts = New System.Windows.Forms.CheckBox()
        Me.txtSep2 = New System.Windows.Forms.TextBox()
        Me.txtSep = New System.Windows.Forms.TextBox()
        Me.chkDontAskAgainAccountQueryWarning = New System.Windows.Forms.CheckBox()
        Me.chkSupportLineDEs = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me._fraBase_1 = New System.Windows.Forms.GroupBox()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me._fraBase_2 = New System.Windows.Forms.GroupBox()
        Me.chkDontDoSpecial = New System.Windows.Forms.CheckBox()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._fraBase_0.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._SSTab1_TabPage2.SuspendLayout()
        Me.SuspendLayout
        '
        'chkSaveIniBlankBypass
        '
        Me.chkSaveIniBlankBypass.BackColor = System.Drawing.SystemColors.Control
        Me.chkSaveIniBlankBypass.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSaveIniBlankBypass.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaveIniBlankBypass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaveIniBlankBypass.Location = New System.Drawing.Point(224, 248)
        Me.chkSaveIniBlankBypass.Name = "chkSaveIniBlankBypass"
        Me.chkSaveIniBlankBypass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSaveIniBlankBypass.Size = New System.Drawing.Size(177, 13)
        Me.chkSaveIniBlankBypass.TabIndex = 11
        Me.chkSaveIniBlankBypass.Tag = "chkSaveIniBlankBypass"
        Me.chkSaveIniBlankBypass.Text = "chkSaveIniBlankBypass"
        Me.ToolTip1.SetToolTip(Me.chkSaveIniBlankBypass, "chkReadIniBypassNew")
        Me.chkSaveIniBlankBypass.UseVisualStyleBackColor = False
        Me.chkSaveIniBlankBypass.Visible = False
        '
        'chkReadIniBypassNew
        '
        Me.chkReadIniBypassNew.BackColor = System.Drawing.SystemColors.Control
        Me.chkReadIniBypassNew.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReadIniBypassNew.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReadIniBypassNew.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReadIniBypassNew.Location = New System.Drawing.Point(224, 224)
        Me.chkReadIniBypassNew.Name = "chkReadIniBypassNew"
        Me.chkReadIniBypassNew.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkReadIniBypassNew.Size = New System.Drawing.Size(177, 13)
        Me.chkReadIniBypassNew.TabIndex = 10
        Me.chkReadIniBypassNew.Tag = "chkUseDisplayToSetEmailOn"
        Me.chkReadIniBypassNew.Text = "chkReadIniBypassNew"
        Me.ToolTip1.SetToolTip(Me.chkReadIniBypassNew, "chkReadIniBypassNew")
        Me.chkReadIniBypassNew.UseVisualStyleBackColor = False
        Me.chkReadIniBypassNew.Visible = False
        '
        'chkUpdateCFs
        '
        Me.chkUpdateCFs.BackColor = System.Drawing.SystemColors.Control
        Me.chkUpdateCFs.Checked = True
        Me.chkUpdateCFs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpdateCFs.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUpdateCFs.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUpdateCFs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUpdateCFs.Location = New System.Drawing.Point(216, 40)
        Me.chkUpdateCFs.Name = "chkUpdateCFs"
        Me.chkUpdateCFs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkUpdateCFs.Size = New System.Drawing.Size(137, 17)
        Me.chkUpdateCFs.TabIndex = 8
        Me.chkUpdateCFs.Tag = "chkUpdateCFs"
        Me.chkUpdateCFs.Text = "Update CFs"
        Me.ToolTip1.SetToolTip(Me.chkUpdateCFs, "(for testing only)")
        Me.chkUpdateCFs.UseVisualStyleBackColor = False
        Me.chkUpdateCFs.Visible = False
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(16, 24)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(729, 353)
        Me.SSTab1.TabIndex = 0
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me._fraBase_0)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(721, 327)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "Tab 0"
        '
        '_fraBase_0
        '
        Me._fraBase_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_0.Controls.Add(Me.chkDontDoSpecial)
        Me._fraBase_0.Controls.Add(Me.chkSaveIniBlankBypass)
        Me._fraBase_0.Controls.Add(Me.chkReadIniBypassNew)
        Me._fraBase_0.Controls.Add(Me.chkCombineDataExts)
        Me._fraBase_0.Controls.Add(Me.chkUpdateCFs)
        Me._fraBase_0.Controls.Add(Me.txtSep2)
        Me._fraBase_0.Controls.Add(Me.txtSep)
        Me._fraBase_0.Controls.Add(Me.chkDontAskAgainAccountQueryWarning)
        Me._fraBase_0.Controls.Add(Me.chkSupportLineDEs)
        Me._fraBase_0.Controls.Add(Me.Label4)
        Me._fraBase_0.Controls.Add(Me.Label12)
        Me._fraBase_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_0.Location = New System.Drawing.Point(16, 32)
        Me._fraBase_0.Name = "_fraBase_0"
        Me._fraBase_0.Padding = New System.Windows.Forms.Padding(0)
        Me._fraBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_0.Size = New System.Drawing.Size(697, 305)
        Me._fraBase_0.TabIndex = 1
        Me._fraBase_0.TabStop = False
        '
        'chkCombineDataExts
        '
        Me.chkCombineDataExts.BackColor = System.Drawing.SystemColors.Control
        Me.chkCombineDataExts.Checked = True
        Me.chkCombineDataExts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCombineDataExts.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCombineDataExts.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCombineDataExts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCombineDataExts.Location = New System.Drawing.Point(216, 80)
        Me.chkCombineDataExts.Name = "chkCombineDataExts"
        Me.chkCombineDataExts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCombineDataExts.Size = New System.Drawing.Size(137, 25)
        Me.chkCombineDataExts.TabIndex = 9
        Me.chkCombineDataExts.Tag = "chkCombineDataExts"
        Me.chkCombineDataExts.Text = "CombineDataExts"
        Me.chkCombineDataExts.UseVisualStyleBackColor = False
        Me.chkCombineDataExts.Visible = False
        '
        'txtSep2
        '
        Me.txtSep2.AcceptsReturn = True
        Me.txtSep2.BackColor = System.Drawing.SystemColors.Window
        Me.txtSep2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSep2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSep2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSep2.Location = New System.Drawing.Point(184, 168)
        Me.txtSep2.MaxLength = 0
        Me.txtSep2.Name = "txtSep2"
        Me.txtSep2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSep2.Size = New System.Drawing.Size(17, 20)
        Me.txtSep2.TabIndex = 7
        Me.txtSep2.Tag = "txtSep2"
        Me.txtSep2.Text = "~"
        Me.txtSep2.Visible = False
        '
        'txtSep
        '
        Me.txtSep.AcceptsReturn = True
        Me.txtSep.BackColor = System.Drawing.SystemColors.Window
        Me.txtSep.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSep.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSep.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSep.Location = New System.Drawing.Point(128, 168)
        Me.txtSep.MaxLength = 0
        Me.txtSep.Name = "txtSep"
        Me.txtSep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSep.Size = New System.Drawing.Size(17, 20)
        Me.txtSep.TabIndex = 6
        Me.txtSep.Tag = "txtSep"
        Me.txtSep.Text = "|"
        Me.txtSep.Visible = False
        '
        'chkDontAskAgainAccountQueryWarning
        '
        Me.chkDontAskAgainAccountQueryWarning.BackColor = System.Drawing.SystemColors.Control
        Me.chkDontAskAgainAccountQueryWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDontAskAgainAccountQueryWarning.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDontAskAgainAccountQueryWarning.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDontAskAgainAccountQueryWarning.Location = New System.Drawing.Point(208, 120)
        Me.chkDontAskAgainAccountQueryWarning.Name = "chkDontAskAgainAccountQueryWarning"
        Me.chkDontAskAgainAccountQueryWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDontAskAgainAccountQueryWarning.Size = New System.Drawing.Size(225, 17)
        Me.chkDontAskAgainAccountQueryWarning.TabIndex = 5
        Me.chkDontAskAgainAccountQueryWarning.Tag = "chkDontAskAgainAccountQueryWarning"
        Me.chkDontAskAgainAccountQueryWarning.Text = "Dont Ask Again Account Query Warning"
        Me.chkDontAskAgainAccountQueryWarning.UseVisualStyleBackColor = False
        Me.chkDontAskAgainAccountQueryWarning.Visible = False
        '
        'chkSupportLineDEs
        '
        Me.chkSupportLineDEs.BackColor = System.Drawing.SystemColors.Control
        Me.chkSupportLineDEs.Checked = True
        Me.chkSupportLineDEs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSupportLineDEs.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSupportLineDEs.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSupportLineDEs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSupportLineDEs.Location = New System.Drawing.Point(24, 24)
        Me.chkSupportLineDEs.Name = "chkSupportLineDEs"
        Me.chkSupportLineDEs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSupportLineDEs.Size = New System.Drawing.Size(169, 17)
        Me.chkSupportLineDEs.TabIndex = 4
        Me.chkSupportLineDEs.Tag = "chkSupportLineDEs"
        Me.chkSupportLineDEs.Text = "chkSupportLineDEs"
        Me.chkSupportLineDEs.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(184, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(17, 17)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "2"
        Me.Label4.Visible = False
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(120, 152)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(73, 17)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Seperator 1"
        Me.Label12.Visible = False
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me._fraBase_1)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(721, 327)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Tab 1"
        '
        '_fraBase_1
        '
        Me._fraBase_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_1.Location = New System.Drawing.Point(16, 32)
        Me._fraBase_1.Name = "_fraBase_1"
        Me._fraBase_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fraBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_1.Size = New System.Drawing.Size(697, 305)
        Me._fraBase_1.TabIndex = 2
        Me._fraBase_1.TabStop = False
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.Controls.Add(Me._fraBase_2)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(721, 327)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Text = "Tab 2"
        '
        '_fraBase_2
        '
        Me._fraBase_2.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraBase_2.Location = New System.Drawing.Point(16, 32)
        Me._fraBase_2.Name = "_fraBase_2"
        Me._fraBase_2.Padding = New System.Windows.Forms.Padding(0)
        Me._fraBase_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_2.Size = New System.Drawing.Size(697, 305)
        Me._fraBase_2.TabIndex = 3
        Me._fraBase_2.TabStop = False
        '
        'chkDontDoSpecial
        '
        Me.chkDontDoSpecial.BackColor = System.Drawing.SystemColors.Control
        Me.chkDontDoSpecial.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDontDoSpecial.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDontDoSpecial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDontDoSpecial.Location = New System.Drawing.Point(414, 49)
        Me.chkDontDoSpecial.Name = "chkDontDoSpecial"
        Me.chkDontDoSpecial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDontDoSpecial.Size = New System.Drawing.Size(121, 17)
        Me.chkDontDoSpecial.TabIndex = 154
        Me.chkDontDoSpecial.Tag = "chkDontDoSpecial"
        Me.chkDontDoSpecial.Text = "Don't Do Special"
        Me.chkDontDoSpecial.UseVisualStyleBackColor = False
        '
        'frmInternal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 14!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(784, 416)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmInternal"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Form1"
        Me.SSTab1.ResumeLayout(false)
        Me._SSTab1_TabPage0.ResumeLayout(false)
        Me._fraBase_0.ResumeLayout(false)
        Me._fraBase_0.PerformLayout
        Me._SSTab1_TabPage1.ResumeLayout(false)
        Me._SSTab1_TabPage2.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Public WithEvents chkDontDoSpecial As System.Windows.Forms.CheckBox
#End Region
End Class
