Partial Class frmCustomerClose
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomerClose))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdRefreshCust = New System.Windows.Forms.Button()
        Me.chkPopulateReadings = New System.Windows.Forms.CheckBox()
        Me.txtProRatePC = New System.Windows.Forms.TextBox()
        Me.txtGarbageAmt = New System.Windows.Forms.TextBox()
        Me.fraCustomerHistory = New System.Windows.Forms.GroupBox()
        Me.optCustHistoryInMeterNotes = New System.Windows.Forms.RadioButton()
        Me.optCustHistoryInMeterByName = New System.Windows.Forms.RadioButton()
        Me.optCustHistoryInMeterByDate = New System.Windows.Forms.RadioButton()
        Me.optCustHistoryInMeterNone = New System.Windows.Forms.RadioButton()
        Me.chkCloseCustAddHistoryJob = New System.Windows.Forms.CheckBox()
        Me.lblProRate = New System.Windows.Forms.Label()
        Me.lblGarbage = New System.Windows.Forms.Label()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.chkMarkCustInactive = New System.Windows.Forms.CheckBox()
        Me.cmdReturn = New System.Windows.Forms.Button()
        Me.Frame11 = New System.Windows.Forms.GroupBox()
        Me.cboCustMsg = New System.Windows.Forms.ComboBox()
        Me.cboTemplateFinal = New System.Windows.Forms.ComboBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.lblCustomerViewing = New System.Windows.Forms.Label()
        Me.dtpReadingFinal = New System.Windows.Forms.DateTimePicker()
        Me.cmdClearReadings = New System.Windows.Forms.Button()
        Me.chkAcceptZeroReading = New System.Windows.Forms.CheckBox()
        Me.chkAcceptBlankReading = New System.Windows.Forms.CheckBox()
        Me._txtFinalReading_9 = New System.Windows.Forms.TextBox()
        Me._txtFinalReading_8 = New System.Windows.Forms.TextBox()
        Me._txtFinalReading_7 = New System.Windows.Forms.TextBox()
        Me._txtFinalReading_6 = New System.Windows.Forms.TextBox()
        Me._txtFinalReading_5 = New System.Windows.Forms.TextBox()
        Me._txtFinalReading_4 = New System.Windows.Forms.TextBox()
        Me._txtFinalReading_3 = New System.Windows.Forms.TextBox()
        Me._txtFinalReading_2 = New System.Windows.Forms.TextBox()
        Me._txtFinalReading_1 = New System.Windows.Forms.TextBox()
        Me.lstCustomers = New System.Windows.Forms.ListBox()
        Me._txtFinalReading_0 = New System.Windows.Forms.TextBox()
        Me.cmdCloseAccount = New System.Windows.Forms.Button()
        Me.chkCreateFinalInvoice = New System.Windows.Forms.CheckBox()
        Me._lbl_2 = New System.Windows.Forms.Label()
        Me._lblReading_9 = New System.Windows.Forms.Label()
        Me._lblReading_8 = New System.Windows.Forms.Label()
        Me._lblReading_7 = New System.Windows.Forms.Label()
        Me._lblReading_6 = New System.Windows.Forms.Label()
        Me._lblReading_5 = New System.Windows.Forms.Label()
        Me._lblReading_4 = New System.Windows.Forms.Label()
        Me._lblReading_3 = New System.Windows.Forms.Label()
        Me._lblReading_2 = New System.Windows.Forms.Label()
        Me._lblReading_1 = New System.Windows.Forms.Label()
        Me._lblReading_0 = New System.Windows.Forms.Label()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me._lbl_1 = New System.Windows.Forms.Label()
        Me.lblReadingPrev = New System.Windows.Forms.Label()
        Me.lblReadingPrevDate = New System.Windows.Forms.Label()
        Me._lbl_3 = New System.Windows.Forms.Label()
        Me._lbl_4 = New System.Windows.Forms.Label()
        Me._lbl_6 = New System.Windows.Forms.Label()
        Me._lbl_5 = New System.Windows.Forms.Label()
        Me.cmdQuit = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.lblCopyRight = New System.Windows.Forms.Label()
        Me.fraCustomerHistory.SuspendLayout()
        Me.Frame11.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdRefreshCust
        '
        Me.cmdRefreshCust.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdRefreshCust.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRefreshCust.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefreshCust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRefreshCust.Location = New System.Drawing.Point(200, 24)
        Me.cmdRefreshCust.Name = "cmdRefreshCust"
        Me.cmdRefreshCust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRefreshCust.Size = New System.Drawing.Size(73, 25)
        Me.cmdRefreshCust.TabIndex = 57
        Me.cmdRefreshCust.Text = "Refresh "
        Me.ToolTip1.SetToolTip(Me.cmdRefreshCust, "Refresh Customer List (For Testing Only)")
        Me.cmdRefreshCust.UseVisualStyleBackColor = False
        '
        'chkPopulateReadings
        '
        Me.chkPopulateReadings.AutoSize = True
        Me.chkPopulateReadings.BackColor = System.Drawing.SystemColors.Control
        Me.chkPopulateReadings.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPopulateReadings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPopulateReadings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPopulateReadings.Location = New System.Drawing.Point(375, 39)
        Me.chkPopulateReadings.Name = "chkPopulateReadings"
        Me.chkPopulateReadings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPopulateReadings.Size = New System.Drawing.Size(156, 18)
        Me.chkPopulateReadings.TabIndex = 56
        Me.chkPopulateReadings.Tag = "chkPopulateReadings"
        Me.chkPopulateReadings.Text = "Populate with last readings"
        Me.ToolTip1.SetToolTip(Me.chkPopulateReadings, "Put in the last readings")
        Me.chkPopulateReadings.UseVisualStyleBackColor = False
        '
        'txtProRatePC
        '
        Me.txtProRatePC.AcceptsReturn = True
        Me.txtProRatePC.BackColor = System.Drawing.SystemColors.Window
        Me.txtProRatePC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtProRatePC.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProRatePC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtProRatePC.Location = New System.Drawing.Point(600, 248)
        Me.txtProRatePC.MaxLength = 0
        Me.txtProRatePC.Name = "txtProRatePC"
        Me.txtProRatePC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtProRatePC.Size = New System.Drawing.Size(113, 20)
        Me.txtProRatePC.TabIndex = 49
        Me.ToolTip1.SetToolTip(Me.txtProRatePC, "Prorate Percentage (For Testing Only)")
        Me.txtProRatePC.Visible = False
        '
        'txtGarbageAmt
        '
        Me.txtGarbageAmt.AcceptsReturn = True
        Me.txtGarbageAmt.BackColor = System.Drawing.SystemColors.Window
        Me.txtGarbageAmt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGarbageAmt.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGarbageAmt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGarbageAmt.Location = New System.Drawing.Point(600, 176)
        Me.txtGarbageAmt.MaxLength = 0
        Me.txtGarbageAmt.Name = "txtGarbageAmt"
        Me.txtGarbageAmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGarbageAmt.Size = New System.Drawing.Size(113, 20)
        Me.txtGarbageAmt.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.txtGarbageAmt, "Garbage amount")
        Me.txtGarbageAmt.Visible = False
        '
        'fraCustomerHistory
        '
        Me.fraCustomerHistory.BackColor = System.Drawing.SystemColors.Control
        Me.fraCustomerHistory.Controls.Add(Me.optCustHistoryInMeterNotes)
        Me.fraCustomerHistory.Controls.Add(Me.optCustHistoryInMeterByName)
        Me.fraCustomerHistory.Controls.Add(Me.optCustHistoryInMeterByDate)
        Me.fraCustomerHistory.Controls.Add(Me.optCustHistoryInMeterNone)
        Me.fraCustomerHistory.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraCustomerHistory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCustomerHistory.Location = New System.Drawing.Point(8, 232)
        Me.fraCustomerHistory.Name = "fraCustomerHistory"
        Me.fraCustomerHistory.Padding = New System.Windows.Forms.Padding(0)
        Me.fraCustomerHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCustomerHistory.Size = New System.Drawing.Size(321, 73)
        Me.fraCustomerHistory.TabIndex = 35
        Me.fraCustomerHistory.TabStop = False
        Me.fraCustomerHistory.Text = "Customer History In Meter Customer Record"
        Me.ToolTip1.SetToolTip(Me.fraCustomerHistory, "The customer history can be saved as indicated")
        '
        'optCustHistoryInMeterNotes
        '
        Me.optCustHistoryInMeterNotes.AutoSize = True
        Me.optCustHistoryInMeterNotes.BackColor = System.Drawing.SystemColors.Control
        Me.optCustHistoryInMeterNotes.Checked = True
        Me.optCustHistoryInMeterNotes.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCustHistoryInMeterNotes.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCustHistoryInMeterNotes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCustHistoryInMeterNotes.Location = New System.Drawing.Point(192, 16)
        Me.optCustHistoryInMeterNotes.Name = "optCustHistoryInMeterNotes"
        Me.optCustHistoryInMeterNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCustHistoryInMeterNotes.Size = New System.Drawing.Size(53, 18)
        Me.optCustHistoryInMeterNotes.TabIndex = 46
        Me.optCustHistoryInMeterNotes.TabStop = True
        Me.optCustHistoryInMeterNotes.Tag = "optCustHistoryInMeterNotes"
        Me.optCustHistoryInMeterNotes.Text = "Notes"
        Me.optCustHistoryInMeterNotes.UseVisualStyleBackColor = False
        '
        'optCustHistoryInMeterByName
        '
        Me.optCustHistoryInMeterByName.AutoSize = True
        Me.optCustHistoryInMeterByName.BackColor = System.Drawing.SystemColors.Control
        Me.optCustHistoryInMeterByName.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCustHistoryInMeterByName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCustHistoryInMeterByName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCustHistoryInMeterByName.Location = New System.Drawing.Point(8, 48)
        Me.optCustHistoryInMeterByName.Name = "optCustHistoryInMeterByName"
        Me.optCustHistoryInMeterByName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCustHistoryInMeterByName.Size = New System.Drawing.Size(168, 18)
        Me.optCustHistoryInMeterByName.TabIndex = 13
        Me.optCustHistoryInMeterByName.TabStop = True
        Me.optCustHistoryInMeterByName.Tag = "optCustHistoryInMeterByName"
        Me.optCustHistoryInMeterByName.Text = "Create job as Customer Name"
        Me.ToolTip1.SetToolTip(Me.optCustHistoryInMeterByName, "A job is created with the job name being the customer name")
        Me.optCustHistoryInMeterByName.UseVisualStyleBackColor = False
        '
        'optCustHistoryInMeterByDate
        '
        Me.optCustHistoryInMeterByDate.AutoSize = True
        Me.optCustHistoryInMeterByDate.BackColor = System.Drawing.SystemColors.Control
        Me.optCustHistoryInMeterByDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCustHistoryInMeterByDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCustHistoryInMeterByDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCustHistoryInMeterByDate.Location = New System.Drawing.Point(8, 32)
        Me.optCustHistoryInMeterByDate.Name = "optCustHistoryInMeterByDate"
        Me.optCustHistoryInMeterByDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCustHistoryInMeterByDate.Size = New System.Drawing.Size(114, 18)
        Me.optCustHistoryInMeterByDate.TabIndex = 12
        Me.optCustHistoryInMeterByDate.TabStop = True
        Me.optCustHistoryInMeterByDate.Tag = "optCustHistoryInMeterByDate"
        Me.optCustHistoryInMeterByDate.Text = "Create job as Date"
        Me.ToolTip1.SetToolTip(Me.optCustHistoryInMeterByDate, "A job is created with the job name being closed date.")
        Me.optCustHistoryInMeterByDate.UseVisualStyleBackColor = False
        '
        'optCustHistoryInMeterNone
        '
        Me.optCustHistoryInMeterNone.AutoSize = True
        Me.optCustHistoryInMeterNone.BackColor = System.Drawing.SystemColors.Control
        Me.optCustHistoryInMeterNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCustHistoryInMeterNone.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCustHistoryInMeterNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCustHistoryInMeterNone.Location = New System.Drawing.Point(8, 16)
        Me.optCustHistoryInMeterNone.Name = "optCustHistoryInMeterNone"
        Me.optCustHistoryInMeterNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCustHistoryInMeterNone.Size = New System.Drawing.Size(50, 18)
        Me.optCustHistoryInMeterNone.TabIndex = 11
        Me.optCustHistoryInMeterNone.TabStop = True
        Me.optCustHistoryInMeterNone.Tag = "optCustHistoryInMeterNone"
        Me.optCustHistoryInMeterNone.Text = "None"
        Me.optCustHistoryInMeterNone.UseVisualStyleBackColor = False
        '
        'chkCloseCustAddHistoryJob
        '
        Me.chkCloseCustAddHistoryJob.AutoSize = True
        Me.chkCloseCustAddHistoryJob.BackColor = System.Drawing.SystemColors.Control
        Me.chkCloseCustAddHistoryJob.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCloseCustAddHistoryJob.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCloseCustAddHistoryJob.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCloseCustAddHistoryJob.Location = New System.Drawing.Point(536, 336)
        Me.chkCloseCustAddHistoryJob.Name = "chkCloseCustAddHistoryJob"
        Me.chkCloseCustAddHistoryJob.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCloseCustAddHistoryJob.Size = New System.Drawing.Size(174, 18)
        Me.chkCloseCustAddHistoryJob.TabIndex = 15
        Me.chkCloseCustAddHistoryJob.Tag = "chkCloseCustAddHistoryJob"
        Me.chkCloseCustAddHistoryJob.Text = "Customer History as Meter Job"
        Me.ToolTip1.SetToolTip(Me.chkCloseCustAddHistoryJob, "Add a job to the Meter Record with the Date as the job and copy the customer info")
        Me.chkCloseCustAddHistoryJob.UseVisualStyleBackColor = False
        Me.chkCloseCustAddHistoryJob.Visible = False
        '
        'lblProRate
        '
        Me.lblProRate.BackColor = System.Drawing.SystemColors.Control
        Me.lblProRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProRate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProRate.Location = New System.Drawing.Point(600, 232)
        Me.lblProRate.Name = "lblProRate"
        Me.lblProRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProRate.Size = New System.Drawing.Size(97, 17)
        Me.lblProRate.TabIndex = 50
        Me.lblProRate.Text = "Pro Rate %"
        Me.ToolTip1.SetToolTip(Me.lblProRate, "(For Testing Only)")
        Me.lblProRate.Visible = False
        '
        'lblGarbage
        '
        Me.lblGarbage.BackColor = System.Drawing.SystemColors.Control
        Me.lblGarbage.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGarbage.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGarbage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGarbage.Location = New System.Drawing.Point(600, 160)
        Me.lblGarbage.Name = "lblGarbage"
        Me.lblGarbage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGarbage.Size = New System.Drawing.Size(97, 17)
        Me.lblGarbage.TabIndex = 47
        Me.lblGarbage.Text = "Garbage Amount"
        Me.ToolTip1.SetToolTip(Me.lblGarbage, "Garbage amount")
        Me.lblGarbage.Visible = False
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(795, 324)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(65, 36)
        Me.cmdTest.TabIndex = 54
        Me.cmdTest.Text = "Test"
        Me.ToolTip1.SetToolTip(Me.cmdTest, "(For Testing Only)")
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'chkMarkCustInactive
        '
        Me.chkMarkCustInactive.AutoSize = True
        Me.chkMarkCustInactive.BackColor = System.Drawing.SystemColors.Control
        Me.chkMarkCustInactive.Checked = True
        Me.chkMarkCustInactive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMarkCustInactive.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMarkCustInactive.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMarkCustInactive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMarkCustInactive.Location = New System.Drawing.Point(584, 96)
        Me.chkMarkCustInactive.Name = "chkMarkCustInactive"
        Me.chkMarkCustInactive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMarkCustInactive.Size = New System.Drawing.Size(138, 18)
        Me.chkMarkCustInactive.TabIndex = 14
        Me.chkMarkCustInactive.Tag = "chkMarkCustInactive"
        Me.chkMarkCustInactive.Text = "Mark Customer Inactive"
        Me.chkMarkCustInactive.UseVisualStyleBackColor = False
        '
        'cmdReturn
        '
        Me.cmdReturn.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdReturn.CausesValidation = False
        Me.cmdReturn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReturn.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdReturn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReturn.Location = New System.Drawing.Point(784, 88)
        Me.cmdReturn.Name = "cmdReturn"
        Me.cmdReturn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReturn.Size = New System.Drawing.Size(89, 65)
        Me.cmdReturn.TabIndex = 53
        Me.cmdReturn.Text = "Close Window (Do NOT Save Settings)"
        Me.cmdReturn.UseVisualStyleBackColor = False
        '
        'Frame11
        '
        Me.Frame11.BackColor = System.Drawing.SystemColors.Control
        Me.Frame11.Controls.Add(Me.cboCustMsg)
        Me.Frame11.Controls.Add(Me.cboTemplateFinal)
        Me.Frame11.Controls.Add(Me.Frame1)
        Me.Frame11.Controls.Add(Me._lbl_6)
        Me.Frame11.Controls.Add(Me._lbl_5)
        Me.Frame11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame11.Location = New System.Drawing.Point(8, 8)
        Me.Frame11.Name = "Frame11"
        Me.Frame11.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame11.Size = New System.Drawing.Size(761, 433)
        Me.Frame11.TabIndex = 21
        Me.Frame11.TabStop = False
        '
        'cboCustMsg
        '
        Me.cboCustMsg.BackColor = System.Drawing.SystemColors.Window
        Me.cboCustMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboCustMsg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCustMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCustMsg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboCustMsg.Location = New System.Drawing.Point(8, 400)
        Me.cboCustMsg.Name = "cboCustMsg"
        Me.cboCustMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboCustMsg.Size = New System.Drawing.Size(465, 22)
        Me.cboCustMsg.TabIndex = 16
        Me.cboCustMsg.Tag = "cboCustMsg"
        '
        'cboTemplateFinal
        '
        Me.cboTemplateFinal.BackColor = System.Drawing.SystemColors.Window
        Me.cboTemplateFinal.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboTemplateFinal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTemplateFinal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTemplateFinal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboTemplateFinal.Location = New System.Drawing.Point(496, 400)
        Me.cboTemplateFinal.Name = "cboTemplateFinal"
        Me.cboTemplateFinal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboTemplateFinal.Size = New System.Drawing.Size(233, 22)
        Me.cboTemplateFinal.TabIndex = 17
        Me.cboTemplateFinal.Tag = "cboTemplate"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.lblCustomerViewing)
        Me.Frame1.Controls.Add(Me.dtpReadingFinal)
        Me.Frame1.Controls.Add(Me.cmdRefreshCust)
        Me.Frame1.Controls.Add(Me.chkPopulateReadings)
        Me.Frame1.Controls.Add(Me.cmdClearReadings)
        Me.Frame1.Controls.Add(Me.chkAcceptZeroReading)
        Me.Frame1.Controls.Add(Me.chkAcceptBlankReading)
        Me.Frame1.Controls.Add(Me.txtProRatePC)
        Me.Frame1.Controls.Add(Me.txtGarbageAmt)
        Me.Frame1.Controls.Add(Me._txtFinalReading_9)
        Me.Frame1.Controls.Add(Me._txtFinalReading_8)
        Me.Frame1.Controls.Add(Me._txtFinalReading_7)
        Me.Frame1.Controls.Add(Me._txtFinalReading_6)
        Me.Frame1.Controls.Add(Me._txtFinalReading_5)
        Me.Frame1.Controls.Add(Me._txtFinalReading_4)
        Me.Frame1.Controls.Add(Me._txtFinalReading_3)
        Me.Frame1.Controls.Add(Me._txtFinalReading_2)
        Me.Frame1.Controls.Add(Me._txtFinalReading_1)
        Me.Frame1.Controls.Add(Me.fraCustomerHistory)
        Me.Frame1.Controls.Add(Me.chkCloseCustAddHistoryJob)
        Me.Frame1.Controls.Add(Me.lstCustomers)
        Me.Frame1.Controls.Add(Me._txtFinalReading_0)
        Me.Frame1.Controls.Add(Me.cmdCloseAccount)
        Me.Frame1.Controls.Add(Me.chkCreateFinalInvoice)
        Me.Frame1.Controls.Add(Me.chkMarkCustInactive)
        Me.Frame1.Controls.Add(Me._lbl_2)
        Me.Frame1.Controls.Add(Me.lblProRate)
        Me.Frame1.Controls.Add(Me.lblGarbage)
        Me.Frame1.Controls.Add(Me._lblReading_9)
        Me.Frame1.Controls.Add(Me._lblReading_8)
        Me.Frame1.Controls.Add(Me._lblReading_7)
        Me.Frame1.Controls.Add(Me._lblReading_6)
        Me.Frame1.Controls.Add(Me._lblReading_5)
        Me.Frame1.Controls.Add(Me._lblReading_4)
        Me.Frame1.Controls.Add(Me._lblReading_3)
        Me.Frame1.Controls.Add(Me._lblReading_2)
        Me.Frame1.Controls.Add(Me._lblReading_1)
        Me.Frame1.Controls.Add(Me._lblReading_0)
        Me.Frame1.Controls.Add(Me._lbl_0)
        Me.Frame1.Controls.Add(Me._lbl_1)
        Me.Frame1.Controls.Add(Me.lblReadingPrev)
        Me.Frame1.Controls.Add(Me.lblReadingPrevDate)
        Me.Frame1.Controls.Add(Me._lbl_3)
        Me.Frame1.Controls.Add(Me._lbl_4)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(16, 16)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(737, 361)
        Me.Frame1.TabIndex = 22
        Me.Frame1.TabStop = False
        '
        'lblCustomerViewing
        '
        Me.lblCustomerViewing.AutoSize = True
        Me.lblCustomerViewing.BackColor = System.Drawing.SystemColors.Control
        Me.lblCustomerViewing.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCustomerViewing.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCustomerViewing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCustomerViewing.Location = New System.Drawing.Point(375, 22)
        Me.lblCustomerViewing.Name = "lblCustomerViewing"
        Me.lblCustomerViewing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCustomerViewing.Size = New System.Drawing.Size(53, 14)
        Me.lblCustomerViewing.TabIndex = 59
        Me.lblCustomerViewing.Text = "Customer"
        '
        'dtpReadingFinal
        '
        Me.dtpReadingFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpReadingFinal.Location = New System.Drawing.Point(605, 138)
        Me.dtpReadingFinal.Name = "dtpReadingFinal"
        Me.dtpReadingFinal.Size = New System.Drawing.Size(115, 20)
        Me.dtpReadingFinal.TabIndex = 58
        '
        'cmdClearReadings
        '
        Me.cmdClearReadings.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdClearReadings.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearReadings.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClearReadings.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearReadings.Location = New System.Drawing.Point(296, 48)
        Me.cmdClearReadings.Name = "cmdClearReadings"
        Me.cmdClearReadings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClearReadings.Size = New System.Drawing.Size(73, 41)
        Me.cmdClearReadings.TabIndex = 55
        Me.cmdClearReadings.Text = "Clear Readings"
        Me.cmdClearReadings.UseVisualStyleBackColor = False
        '
        'chkAcceptZeroReading
        '
        Me.chkAcceptZeroReading.AutoSize = True
        Me.chkAcceptZeroReading.BackColor = System.Drawing.SystemColors.Control
        Me.chkAcceptZeroReading.Checked = True
        Me.chkAcceptZeroReading.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAcceptZeroReading.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAcceptZeroReading.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAcceptZeroReading.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAcceptZeroReading.Location = New System.Drawing.Point(584, 318)
        Me.chkAcceptZeroReading.Name = "chkAcceptZeroReading"
        Me.chkAcceptZeroReading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAcceptZeroReading.Size = New System.Drawing.Size(129, 18)
        Me.chkAcceptZeroReading.TabIndex = 52
        Me.chkAcceptZeroReading.Tag = "chkAcceptZeroReading"
        Me.chkAcceptZeroReading.Text = "Accept Zero Reading"
        Me.chkAcceptZeroReading.UseVisualStyleBackColor = False
        '
        'chkAcceptBlankReading
        '
        Me.chkAcceptBlankReading.AutoSize = True
        Me.chkAcceptBlankReading.BackColor = System.Drawing.SystemColors.Control
        Me.chkAcceptBlankReading.Checked = True
        Me.chkAcceptBlankReading.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAcceptBlankReading.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAcceptBlankReading.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAcceptBlankReading.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAcceptBlankReading.Location = New System.Drawing.Point(584, 280)
        Me.chkAcceptBlankReading.Name = "chkAcceptBlankReading"
        Me.chkAcceptBlankReading.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkAcceptBlankReading.Size = New System.Drawing.Size(135, 32)
        Me.chkAcceptBlankReading.TabIndex = 51
        Me.chkAcceptBlankReading.Tag = "chkAcceptBlankReading"
        Me.chkAcceptBlankReading.Text = "Accept Blank Reading " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "for Previous"
        Me.chkAcceptBlankReading.UseVisualStyleBackColor = False
        '
        '_txtFinalReading_9
        '
        Me._txtFinalReading_9.AcceptsReturn = True
        Me._txtFinalReading_9.BackColor = System.Drawing.SystemColors.Window
        Me._txtFinalReading_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFinalReading_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtFinalReading_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFinalReading_9.Location = New System.Drawing.Point(375, 287)
        Me._txtFinalReading_9.MaxLength = 0
        Me._txtFinalReading_9.Name = "_txtFinalReading_9"
        Me._txtFinalReading_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFinalReading_9.Size = New System.Drawing.Size(113, 20)
        Me._txtFinalReading_9.TabIndex = 10
        Me._txtFinalReading_9.Visible = False
        '
        '_txtFinalReading_8
        '
        Me._txtFinalReading_8.AcceptsReturn = True
        Me._txtFinalReading_8.BackColor = System.Drawing.SystemColors.Window
        Me._txtFinalReading_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFinalReading_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtFinalReading_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFinalReading_8.Location = New System.Drawing.Point(375, 263)
        Me._txtFinalReading_8.MaxLength = 0
        Me._txtFinalReading_8.Name = "_txtFinalReading_8"
        Me._txtFinalReading_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFinalReading_8.Size = New System.Drawing.Size(113, 20)
        Me._txtFinalReading_8.TabIndex = 9
        Me._txtFinalReading_8.Visible = False
        '
        '_txtFinalReading_7
        '
        Me._txtFinalReading_7.AcceptsReturn = True
        Me._txtFinalReading_7.BackColor = System.Drawing.SystemColors.Window
        Me._txtFinalReading_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFinalReading_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtFinalReading_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFinalReading_7.Location = New System.Drawing.Point(375, 239)
        Me._txtFinalReading_7.MaxLength = 0
        Me._txtFinalReading_7.Name = "_txtFinalReading_7"
        Me._txtFinalReading_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFinalReading_7.Size = New System.Drawing.Size(113, 20)
        Me._txtFinalReading_7.TabIndex = 8
        Me._txtFinalReading_7.Visible = False
        '
        '_txtFinalReading_6
        '
        Me._txtFinalReading_6.AcceptsReturn = True
        Me._txtFinalReading_6.BackColor = System.Drawing.SystemColors.Window
        Me._txtFinalReading_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFinalReading_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtFinalReading_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFinalReading_6.Location = New System.Drawing.Point(375, 215)
        Me._txtFinalReading_6.MaxLength = 0
        Me._txtFinalReading_6.Name = "_txtFinalReading_6"
        Me._txtFinalReading_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFinalReading_6.Size = New System.Drawing.Size(113, 20)
        Me._txtFinalReading_6.TabIndex = 7
        Me._txtFinalReading_6.Visible = False
        '
        '_txtFinalReading_5
        '
        Me._txtFinalReading_5.AcceptsReturn = True
        Me._txtFinalReading_5.BackColor = System.Drawing.SystemColors.Window
        Me._txtFinalReading_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFinalReading_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtFinalReading_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFinalReading_5.Location = New System.Drawing.Point(375, 191)
        Me._txtFinalReading_5.MaxLength = 0
        Me._txtFinalReading_5.Name = "_txtFinalReading_5"
        Me._txtFinalReading_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFinalReading_5.Size = New System.Drawing.Size(113, 20)
        Me._txtFinalReading_5.TabIndex = 6
        Me._txtFinalReading_5.Visible = False
        '
        '_txtFinalReading_4
        '
        Me._txtFinalReading_4.AcceptsReturn = True
        Me._txtFinalReading_4.BackColor = System.Drawing.SystemColors.Window
        Me._txtFinalReading_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFinalReading_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtFinalReading_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFinalReading_4.Location = New System.Drawing.Point(375, 167)
        Me._txtFinalReading_4.MaxLength = 0
        Me._txtFinalReading_4.Name = "_txtFinalReading_4"
        Me._txtFinalReading_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFinalReading_4.Size = New System.Drawing.Size(113, 20)
        Me._txtFinalReading_4.TabIndex = 5
        Me._txtFinalReading_4.Visible = False
        '
        '_txtFinalReading_3
        '
        Me._txtFinalReading_3.AcceptsReturn = True
        Me._txtFinalReading_3.BackColor = System.Drawing.SystemColors.Window
        Me._txtFinalReading_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFinalReading_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtFinalReading_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFinalReading_3.Location = New System.Drawing.Point(375, 143)
        Me._txtFinalReading_3.MaxLength = 0
        Me._txtFinalReading_3.Name = "_txtFinalReading_3"
        Me._txtFinalReading_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFinalReading_3.Size = New System.Drawing.Size(113, 20)
        Me._txtFinalReading_3.TabIndex = 4
        Me._txtFinalReading_3.Visible = False
        '
        '_txtFinalReading_2
        '
        Me._txtFinalReading_2.AcceptsReturn = True
        Me._txtFinalReading_2.BackColor = System.Drawing.SystemColors.Window
        Me._txtFinalReading_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFinalReading_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtFinalReading_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFinalReading_2.Location = New System.Drawing.Point(375, 119)
        Me._txtFinalReading_2.MaxLength = 0
        Me._txtFinalReading_2.Name = "_txtFinalReading_2"
        Me._txtFinalReading_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFinalReading_2.Size = New System.Drawing.Size(113, 20)
        Me._txtFinalReading_2.TabIndex = 3
        Me._txtFinalReading_2.Visible = False
        '
        '_txtFinalReading_1
        '
        Me._txtFinalReading_1.AcceptsReturn = True
        Me._txtFinalReading_1.BackColor = System.Drawing.SystemColors.Window
        Me._txtFinalReading_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFinalReading_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtFinalReading_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFinalReading_1.Location = New System.Drawing.Point(375, 95)
        Me._txtFinalReading_1.MaxLength = 0
        Me._txtFinalReading_1.Name = "_txtFinalReading_1"
        Me._txtFinalReading_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFinalReading_1.Size = New System.Drawing.Size(113, 20)
        Me._txtFinalReading_1.TabIndex = 2
        Me._txtFinalReading_1.Visible = False
        '
        'lstCustomers
        '
        Me.lstCustomers.BackColor = System.Drawing.SystemColors.Window
        Me.lstCustomers.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstCustomers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstCustomers.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstCustomers.ItemHeight = 14
        Me.lstCustomers.Location = New System.Drawing.Point(8, 48)
        Me.lstCustomers.Name = "lstCustomers"
        Me.lstCustomers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstCustomers.Size = New System.Drawing.Size(281, 172)
        Me.lstCustomers.TabIndex = 0
        '
        '_txtFinalReading_0
        '
        Me._txtFinalReading_0.AcceptsReturn = True
        Me._txtFinalReading_0.BackColor = System.Drawing.SystemColors.Window
        Me._txtFinalReading_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._txtFinalReading_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._txtFinalReading_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._txtFinalReading_0.Location = New System.Drawing.Point(375, 71)
        Me._txtFinalReading_0.MaxLength = 0
        Me._txtFinalReading_0.Name = "_txtFinalReading_0"
        Me._txtFinalReading_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._txtFinalReading_0.Size = New System.Drawing.Size(113, 20)
        Me._txtFinalReading_0.TabIndex = 1
        '
        'cmdCloseAccount
        '
        Me.cmdCloseAccount.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdCloseAccount.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCloseAccount.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCloseAccount.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCloseAccount.Location = New System.Drawing.Point(624, 16)
        Me.cmdCloseAccount.Name = "cmdCloseAccount"
        Me.cmdCloseAccount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCloseAccount.Size = New System.Drawing.Size(105, 33)
        Me.cmdCloseAccount.TabIndex = 24
        Me.cmdCloseAccount.Text = "Close Account"
        Me.cmdCloseAccount.UseVisualStyleBackColor = False
        '
        'chkCreateFinalInvoice
        '
        Me.chkCreateFinalInvoice.AutoSize = True
        Me.chkCreateFinalInvoice.BackColor = System.Drawing.SystemColors.Control
        Me.chkCreateFinalInvoice.Checked = True
        Me.chkCreateFinalInvoice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCreateFinalInvoice.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCreateFinalInvoice.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCreateFinalInvoice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCreateFinalInvoice.Location = New System.Drawing.Point(584, 80)
        Me.chkCreateFinalInvoice.Name = "chkCreateFinalInvoice"
        Me.chkCreateFinalInvoice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCreateFinalInvoice.Size = New System.Drawing.Size(120, 18)
        Me.chkCreateFinalInvoice.TabIndex = 23
        Me.chkCreateFinalInvoice.Tag = "chkCreateFinalInvoice"
        Me.chkCreateFinalInvoice.Text = "Create Final Invoice"
        Me.chkCreateFinalInvoice.UseVisualStyleBackColor = False
        '
        '_lbl_2
        '
        Me._lbl_2.AutoSize = True
        Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_2.Location = New System.Drawing.Point(152, 312)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(46, 14)
        Me._lbl_2.TabIndex = 54
        Me._lbl_2.Text = "Reading"
        '
        '_lblReading_9
        '
        Me._lblReading_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblReading_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReading_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblReading_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblReading_9.Location = New System.Drawing.Point(495, 287)
        Me._lblReading_9.Name = "_lblReading_9"
        Me._lblReading_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReading_9.Size = New System.Drawing.Size(81, 17)
        Me._lblReading_9.TabIndex = 45
        Me._lblReading_9.Text = "Reading Type"
        Me._lblReading_9.Visible = False
        '
        '_lblReading_8
        '
        Me._lblReading_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblReading_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReading_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblReading_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblReading_8.Location = New System.Drawing.Point(495, 263)
        Me._lblReading_8.Name = "_lblReading_8"
        Me._lblReading_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReading_8.Size = New System.Drawing.Size(81, 17)
        Me._lblReading_8.TabIndex = 44
        Me._lblReading_8.Text = "Reading Type"
        Me._lblReading_8.Visible = False
        '
        '_lblReading_7
        '
        Me._lblReading_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblReading_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReading_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblReading_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblReading_7.Location = New System.Drawing.Point(495, 239)
        Me._lblReading_7.Name = "_lblReading_7"
        Me._lblReading_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReading_7.Size = New System.Drawing.Size(81, 17)
        Me._lblReading_7.TabIndex = 43
        Me._lblReading_7.Text = "Reading Type"
        Me._lblReading_7.Visible = False
        '
        '_lblReading_6
        '
        Me._lblReading_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblReading_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReading_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblReading_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblReading_6.Location = New System.Drawing.Point(495, 215)
        Me._lblReading_6.Name = "_lblReading_6"
        Me._lblReading_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReading_6.Size = New System.Drawing.Size(81, 17)
        Me._lblReading_6.TabIndex = 42
        Me._lblReading_6.Text = "Reading Type"
        Me._lblReading_6.Visible = False
        '
        '_lblReading_5
        '
        Me._lblReading_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblReading_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReading_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblReading_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblReading_5.Location = New System.Drawing.Point(495, 191)
        Me._lblReading_5.Name = "_lblReading_5"
        Me._lblReading_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReading_5.Size = New System.Drawing.Size(81, 17)
        Me._lblReading_5.TabIndex = 41
        Me._lblReading_5.Text = "Reading Type"
        Me._lblReading_5.Visible = False
        '
        '_lblReading_4
        '
        Me._lblReading_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblReading_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReading_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblReading_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblReading_4.Location = New System.Drawing.Point(495, 167)
        Me._lblReading_4.Name = "_lblReading_4"
        Me._lblReading_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReading_4.Size = New System.Drawing.Size(81, 17)
        Me._lblReading_4.TabIndex = 40
        Me._lblReading_4.Text = "Reading Type"
        Me._lblReading_4.Visible = False
        '
        '_lblReading_3
        '
        Me._lblReading_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblReading_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReading_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblReading_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblReading_3.Location = New System.Drawing.Point(495, 143)
        Me._lblReading_3.Name = "_lblReading_3"
        Me._lblReading_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReading_3.Size = New System.Drawing.Size(81, 17)
        Me._lblReading_3.TabIndex = 39
        Me._lblReading_3.Text = "Reading Type"
        Me._lblReading_3.Visible = False
        '
        '_lblReading_2
        '
        Me._lblReading_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblReading_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReading_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblReading_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblReading_2.Location = New System.Drawing.Point(495, 119)
        Me._lblReading_2.Name = "_lblReading_2"
        Me._lblReading_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReading_2.Size = New System.Drawing.Size(81, 17)
        Me._lblReading_2.TabIndex = 38
        Me._lblReading_2.Text = "Reading Type"
        Me._lblReading_2.Visible = False
        '
        '_lblReading_1
        '
        Me._lblReading_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblReading_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReading_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblReading_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblReading_1.Location = New System.Drawing.Point(495, 95)
        Me._lblReading_1.Name = "_lblReading_1"
        Me._lblReading_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReading_1.Size = New System.Drawing.Size(81, 17)
        Me._lblReading_1.TabIndex = 37
        Me._lblReading_1.Text = "Reading Type"
        Me._lblReading_1.Visible = False
        '
        '_lblReading_0
        '
        Me._lblReading_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblReading_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblReading_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblReading_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblReading_0.Location = New System.Drawing.Point(495, 71)
        Me._lblReading_0.Name = "_lblReading_0"
        Me._lblReading_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblReading_0.Size = New System.Drawing.Size(81, 17)
        Me._lblReading_0.TabIndex = 36
        Me._lblReading_0.Text = "Reading Type"
        '
        '_lbl_0
        '
        Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_0.Location = New System.Drawing.Point(8, 24)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(161, 17)
        Me._lbl_0.TabIndex = 30
        Me._lbl_0.Text = "Select a Customer to Close"
        '
        '_lbl_1
        '
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_1.Location = New System.Drawing.Point(375, 55)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(81, 17)
        Me._lbl_1.TabIndex = 29
        Me._lbl_1.Text = "Final Reading"
        '
        'lblReadingPrev
        '
        Me.lblReadingPrev.AutoSize = True
        Me.lblReadingPrev.BackColor = System.Drawing.SystemColors.Control
        Me.lblReadingPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReadingPrev.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReadingPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReadingPrev.Location = New System.Drawing.Point(152, 329)
        Me.lblReadingPrev.Name = "lblReadingPrev"
        Me.lblReadingPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReadingPrev.Size = New System.Drawing.Size(78, 14)
        Me.lblReadingPrev.TabIndex = 28
        Me.lblReadingPrev.Text = "lblReadingPrev"
        Me.lblReadingPrev.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblReadingPrevDate
        '
        Me.lblReadingPrevDate.AutoSize = True
        Me.lblReadingPrevDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblReadingPrevDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblReadingPrevDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReadingPrevDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblReadingPrevDate.Location = New System.Drawing.Point(40, 328)
        Me.lblReadingPrevDate.Name = "lblReadingPrevDate"
        Me.lblReadingPrevDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblReadingPrevDate.Size = New System.Drawing.Size(100, 14)
        Me.lblReadingPrevDate.TabIndex = 27
        Me.lblReadingPrevDate.Text = "lblReadingPrevDate"
        '
        '_lbl_3
        '
        Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_3.Location = New System.Drawing.Point(40, 312)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_3.Size = New System.Drawing.Size(41, 17)
        Me._lbl_3.TabIndex = 26
        Me._lbl_3.Text = "Date"
        '
        '_lbl_4
        '
        Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_4.Location = New System.Drawing.Point(600, 120)
        Me._lbl_4.Name = "_lbl_4"
        Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_4.Size = New System.Drawing.Size(97, 17)
        Me._lbl_4.TabIndex = 25
        Me._lbl_4.Text = "Final Invoice Date"
        '
        '_lbl_6
        '
        Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_6.Location = New System.Drawing.Point(496, 384)
        Me._lbl_6.Name = "_lbl_6"
        Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_6.Size = New System.Drawing.Size(225, 17)
        Me._lbl_6.TabIndex = 32
        Me._lbl_6.Text = "Final Customer Template (overrides normal)"
        '
        '_lbl_5
        '
        Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lbl_5.Location = New System.Drawing.Point(8, 384)
        Me._lbl_5.Name = "_lbl_5"
        Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_5.Size = New System.Drawing.Size(273, 17)
        Me._lbl_5.TabIndex = 31
        Me._lbl_5.Text = "Customer Message (overrides normal)"
        '
        'cmdQuit
        '
        Me.cmdQuit.BackColor = System.Drawing.Color.Red
        Me.cmdQuit.CausesValidation = False
        Me.cmdQuit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdQuit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdQuit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdQuit.Location = New System.Drawing.Point(784, 168)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdQuit.Size = New System.Drawing.Size(89, 65)
        Me.cmdQuit.TabIndex = 19
        Me.cmdQuit.Text = "Quit Program (Don't save Settings)"
        Me.cmdQuit.UseVisualStyleBackColor = False
        '
        'cmdClose
        '
        Me.cmdClose.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.cmdClose.CausesValidation = False
        Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClose.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClose.Location = New System.Drawing.Point(784, 16)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClose.Size = New System.Drawing.Size(89, 65)
        Me.cmdClose.TabIndex = 18
        Me.cmdClose.Text = "Close Window (Save Settings)"
        Me.cmdClose.UseVisualStyleBackColor = False
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(8, 456)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(865, 41)
        Me.lblMsg.TabIndex = 34
        '
        'lblCopyRight
        '
        Me.lblCopyRight.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyRight.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyRight.Location = New System.Drawing.Point(8, 512)
        Me.lblCopyRight.Name = "lblCopyRight"
        Me.lblCopyRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyRight.Size = New System.Drawing.Size(681, 17)
        Me.lblCopyRight.TabIndex = 33
        Me.lblCopyRight.Text = "Copyright ® LorveTor Corp."
        '
        'frmCustomerClose
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(882, 547)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.cmdReturn)
        Me.Controls.Add(Me.Frame11)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblCopyRight)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmCustomerClose"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Close Customer Account"
        Me.fraCustomerHistory.ResumeLayout(False)
        Me.fraCustomerHistory.PerformLayout()
        Me.Frame11.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
