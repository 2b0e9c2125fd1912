<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntry
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboCustomers = New System.Windows.Forms.ComboBox()
        Me.txtReadingNew = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdCreateInvoice = New System.Windows.Forms.Button()
        Me.txtReadingPrev = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtUsage = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.label10 = New System.Windows.Forms.Label()
        Me.txtAllowed = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lstAddrBilling = New System.Windows.Forms.ListBox()
        Me.lstAddrShipping = New System.Windows.Forms.ListBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtAccntNo = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMeterID = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cboCustomers
        '
        Me.cboCustomers.FormattingEnabled = True
        Me.cboCustomers.Location = New System.Drawing.Point(25, 60)
        Me.cboCustomers.Name = "cboCustomers"
        Me.cboCustomers.Size = New System.Drawing.Size(311, 21)
        Me.cboCustomers.TabIndex = 0
        '
        'txtReadingNew
        '
        Me.txtReadingNew.Location = New System.Drawing.Point(396, 61)
        Me.txtReadingNew.Name = "txtReadingNew"
        Me.txtReadingNew.Size = New System.Drawing.Size(129, 20)
        Me.txtReadingNew.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Customer Full Name"
        '
        'cmdCreateInvoice
        '
        Me.cmdCreateInvoice.Location = New System.Drawing.Point(638, 12)
        Me.cmdCreateInvoice.Name = "cmdCreateInvoice"
        Me.cmdCreateInvoice.Size = New System.Drawing.Size(91, 37)
        Me.cmdCreateInvoice.TabIndex = 3
        Me.cmdCreateInvoice.Text = "Create Invoice"
        Me.cmdCreateInvoice.UseVisualStyleBackColor = True
        '
        'txtReadingPrev
        '
        Me.txtReadingPrev.Enabled = False
        Me.txtReadingPrev.Location = New System.Drawing.Point(396, 101)
        Me.txtReadingPrev.Name = "txtReadingPrev"
        Me.txtReadingPrev.Size = New System.Drawing.Size(129, 20)
        Me.txtReadingPrev.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(393, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(47, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Reading"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(531, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "New"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(531, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Previous"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(531, 144)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Usage"
        '
        'txtUsage
        '
        Me.txtUsage.Enabled = False
        Me.txtUsage.Location = New System.Drawing.Point(396, 141)
        Me.txtUsage.Name = "txtUsage"
        Me.txtUsage.Size = New System.Drawing.Size(129, 20)
        Me.txtUsage.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(22, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(159, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Billing Scenario (Customer Type)"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(25, 111)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(171, 20)
        Me.TextBox1.TabIndex = 10
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Enabled = False
        Me.label10.Location = New System.Drawing.Point(531, 182)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(44, 13)
        Me.label10.TabIndex = 13
        Me.label10.Text = "Allowed"
        '
        'txtAllowed
        '
        Me.txtAllowed.Location = New System.Drawing.Point(396, 181)
        Me.txtAllowed.Name = "txtAllowed"
        Me.txtAllowed.Size = New System.Drawing.Size(129, 20)
        Me.txtAllowed.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Location = New System.Drawing.Point(22, 254)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Billing Address"
        '
        'lstAddrBilling
        '
        Me.lstAddrBilling.Enabled = False
        Me.lstAddrBilling.FormattingEnabled = True
        Me.lstAddrBilling.Location = New System.Drawing.Point(25, 279)
        Me.lstAddrBilling.Name = "lstAddrBilling"
        Me.lstAddrBilling.Size = New System.Drawing.Size(260, 95)
        Me.lstAddrBilling.TabIndex = 17
        '
        'lstAddrShipping
        '
        Me.lstAddrShipping.Enabled = False
        Me.lstAddrShipping.FormattingEnabled = True
        Me.lstAddrShipping.Location = New System.Drawing.Point(327, 279)
        Me.lstAddrShipping.Name = "lstAddrShipping"
        Me.lstAddrShipping.Size = New System.Drawing.Size(260, 95)
        Me.lstAddrShipping.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Location = New System.Drawing.Point(324, 254)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(89, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Shipping Address"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(202, 95)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Account Number"
        '
        'txtAccntNo
        '
        Me.txtAccntNo.Location = New System.Drawing.Point(205, 111)
        Me.txtAccntNo.Name = "txtAccntNo"
        Me.txtAccntNo.Size = New System.Drawing.Size(131, 20)
        Me.txtAccntNo.TabIndex = 20
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(22, 148)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Meter ID"
        '
        'txtMeterID
        '
        Me.txtMeterID.Location = New System.Drawing.Point(25, 164)
        Me.txtMeterID.Name = "txtMeterID"
        Me.txtMeterID.Size = New System.Drawing.Size(131, 20)
        Me.txtMeterID.TabIndex = 22
        '
        'frmEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 449)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtMeterID)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtAccntNo)
        Me.Controls.Add(Me.lstAddrShipping)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lstAddrBilling)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.label10)
        Me.Controls.Add(Me.txtAllowed)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtUsage)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtReadingPrev)
        Me.Controls.Add(Me.cmdCreateInvoice)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtReadingNew)
        Me.Controls.Add(Me.cboCustomers)
        Me.Name = "frmEntry"
        Me.Text = "Customer Reading Entry"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cboCustomers As ComboBox
    Friend WithEvents txtReadingNew As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents cmdCreateInvoice As Button
    Friend WithEvents txtReadingPrev As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents txtUsage As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents label10 As Label
    Friend WithEvents txtAllowed As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents lstAddrBilling As ListBox
    Friend WithEvents lstAddrShipping As ListBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents txtAccntNo As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtMeterID As TextBox
End Class
