<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomersNew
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
    Public WithEvents cmdAddMeters As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdQuit As System.Windows.Forms.Button
    Public WithEvents lstCustomerTypes As System.Windows.Forms.ListBox
    Public WithEvents cmdAddCust As System.Windows.Forms.Button
    Public WithEvents chkAutoMultiSelectOff As System.Windows.Forms.CheckBox
    Public WithEvents cmdClear As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents lstMetersFree As System.Windows.Forms.ListBox
    Public WithEvents lstCustomersFree As System.Windows.Forms.ListBox
    Public WithEvents _lbl_3 As System.Windows.Forms.Label
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents _lbl_2 As System.Windows.Forms.Label
    Public WithEvents lblCopyRight As System.Windows.Forms.Label
    Public WithEvents lblMsg As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomersNew))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdAddMeters = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.lstCustomerTypes = New System.Windows.Forms.ListBox()
        Me.cmdAddCust = New System.Windows.Forms.Button()
        Me.chkAutoMultiSelectOff = New System.Windows.Forms.CheckBox()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.lstMetersFree = New System.Windows.Forms.ListBox()
        Me.lstCustomersFree = New System.Windows.Forms.ListBox()
        Me._lbl_3 = New System.Windows.Forms.Label()
        Me._lbl_1 = New System.Windows.Forms.Label()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me._lbl_2 = New System.Windows.Forms.Label()
        Me.lblCopyRight = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdAddMeters
        '
        Me.cmdAddMeters.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdAddMeters.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddMeters.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddMeters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddMeters.Location = New System.Drawing.Point(768, 208)
        Me.cmdAddMeters.Name = "cmdAddMeters"
        Me.cmdAddMeters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddMeters.Size = New System.Drawing.Size(97, 49)
        Me.cmdAddMeters.TabIndex = 11
        Me.cmdAddMeters.Text = "Add Meters"
        Me.ToolTip1.SetToolTip(Me.cmdAddMeters, "Add Meters")
        Me.cmdAddMeters.UseVisualStyleBackColor = False
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.lstCustomerTypes)
        Me.Frame1.Controls.Add(Me.cmdAddCust)
        Me.Frame1.Controls.Add(Me.chkAutoMultiSelectOff)
        Me.Frame1.Controls.Add(Me.cmdClear)
        Me.Frame1.Controls.Add(Me.cmdAdd)
        Me.Frame1.Controls.Add(Me.lstMetersFree)
        Me.Frame1.Controls.Add(Me.lstCustomersFree)
        Me.Frame1.Controls.Add(Me._lbl_3)
        Me.Frame1.Controls.Add(Me._lbl_1)
        Me.Frame1.Controls.Add(Me._lbl_0)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 40)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(734, 337)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "New customers must be associated with a meter"
        Me.ToolTip1.SetToolTip(Me.Frame1, "Select the customer below then the meter.")
        '
        'lstCustomerTypes
        '
        Me.lstCustomerTypes.BackColor = System.Drawing.SystemColors.Window
        Me.lstCustomerTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCustomerTypes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCustomerTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCustomerTypes.ItemHeight = 14
        Me.lstCustomerTypes.Location = New System.Drawing.Point(310, 176)
        Me.lstCustomerTypes.Name = "lstCustomerTypes"
        Me.lstCustomerTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCustomerTypes.Size = New System.Drawing.Size(137, 144)
        Me.lstCustomerTypes.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.lstCustomerTypes, "You can assign as customer type to the customer to the left by selecting one")
        '
        'cmdAddCust
        '
        Me.cmdAddCust.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdAddCust.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddCust.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddCust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddCust.Location = New System.Drawing.Point(310, 64)
        Me.cmdAddCust.Name = "cmdAddCust"
        Me.cmdAddCust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddCust.Size = New System.Drawing.Size(138, 92)
        Me.cmdAddCust.TabIndex = 14
        Me.cmdAddCust.Text = "Add A Cust in QuickBooks"
        Me.cmdAddCust.UseVisualStyleBackColor = False
        '
        'chkAutoMultiSelectOff
        '
        Me.chkAutoMultiSelectOff.AutoSize = True
        Me.chkAutoMultiSelectOff.BackColor = System.Drawing.SystemColors.Control
        Me.chkAutoMultiSelectOff.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoMultiSelectOff.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAutoMultiSelectOff.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoMultiSelectOff.Location = New System.Drawing.Point(464, 47)
        Me.chkAutoMultiSelectOff.Name = "chkAutoMultiSelectOff"
        Me.chkAutoMultiSelectOff.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAutoMultiSelectOff.Size = New System.Drawing.Size(125, 18)
        Me.chkAutoMultiSelectOff.TabIndex = 13
        Me.chkAutoMultiSelectOff.Text = "Auto Multi Select Off"
        Me.ToolTip1.SetToolTip(Me.chkAutoMultiSelectOff, "If not checked then all Meters with matching #s will be added.  Uncheck if you if" &
        " need to do just one or select manually.")
        Me.chkAutoMultiSelectOff.UseVisualStyleBackColor = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(680, 256)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(57, 41)
        Me.cmdClear.TabIndex = 12
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.Color.PaleGreen
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(672, 8)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(65, 33)
        Me.cmdAdd.TabIndex = 9
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'lstMetersFree
        '
        Me.lstMetersFree.BackColor = System.Drawing.SystemColors.Window
        Me.lstMetersFree.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstMetersFree.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstMetersFree.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstMetersFree.ItemHeight = 14
        Me.lstMetersFree.Location = New System.Drawing.Point(464, 64)
        Me.lstMetersFree.Name = "lstMetersFree"
        Me.lstMetersFree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstMetersFree.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstMetersFree.Size = New System.Drawing.Size(209, 256)
        Me.lstMetersFree.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.lstMetersFree, "You can double click on the meter or click Add")
        '
        'lstCustomersFree
        '
        Me.lstCustomersFree.BackColor = System.Drawing.SystemColors.Window
        Me.lstCustomersFree.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCustomersFree.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCustomersFree.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCustomersFree.ItemHeight = 14
        Me.lstCustomersFree.Location = New System.Drawing.Point(16, 64)
        Me.lstCustomersFree.Name = "lstCustomersFree"
        Me.lstCustomersFree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCustomersFree.Size = New System.Drawing.Size(289, 256)
        Me.lstCustomersFree.TabIndex = 3
        '
        '_lbl_3
        '
        Me._lbl_3.AutoSize = True
        Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_3.Location = New System.Drawing.Point(307, 159)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_3.Size = New System.Drawing.Size(85, 14)
        Me._lbl_3.TabIndex = 16
        Me._lbl_3.Text = "Customer Types"
        '
        '_lbl_1
        '
        Me._lbl_1.AutoSize = True
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_1.Location = New System.Drawing.Point(225, 19)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(349, 14)
        Me._lbl_1.TabIndex = 6
        Me._lbl_1.Text = "Unassigned Meters (select a customer then meter(s), then click on Add"
        '
        '_lbl_0
        '
        Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_0.Location = New System.Drawing.Point(16, 48)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(193, 17)
        Me._lbl_0.TabIndex = 5
        Me._lbl_0.Text = "New / Unassigned Customers"
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(768, 16)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(97, 57)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "Close (Back to previous window)"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'cmdQuit
        '
        Me.cmdQuit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdQuit.CausesValidation = False
        Me.cmdQuit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdQuit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdQuit.Location = New System.Drawing.Point(768, 96)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdQuit.Size = New System.Drawing.Size(97, 73)
        Me.cmdQuit.TabIndex = 7
        Me.cmdQuit.Text = "Quit / Terminate Program  (Don't save Settings)"
        Me.cmdQuit.UseVisualStyleBackColor = False
        '
        '_lbl_2
        '
        Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_2.Location = New System.Drawing.Point(232, 8)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(281, 17)
        Me._lbl_2.TabIndex = 10
        Me._lbl_2.Text = "Select a customer then a meter"
        '
        'lblCopyRight
        '
        Me.lblCopyRight.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyRight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyRight.Location = New System.Drawing.Point(5, 467)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyRight.Size = New System.Drawing.Size(681, 17)
        Me.lblCopyRight.TabIndex = 1
        Me.lblCopyRight.Text = "Label1"
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(5, 395)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(849, 57)
        Me.lblMsg.TabIndex = 0
        '
        'frmCustomersNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(879, 502)
        Me.Controls.Add(Me.cmdAddMeters)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me._lbl_2)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Controls.Add(Me.lblMsg)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmCustomersNew"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "New / Unassigned Customers"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
