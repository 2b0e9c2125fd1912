Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAbout))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdTest2 = New System.Windows.Forms.Button()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.cmdShowDate = New System.Windows.Forms.CheckBox()
        Me.cmdHelpSupport = New System.Windows.Forms.Button()
        Me._fraBase_1 = New System.Windows.Forms.GroupBox()
        Me._cmdOK_2 = New System.Windows.Forms.Button()
        Me._cmdSelClear_13 = New System.Windows.Forms.Button()
        Me._cmdSelClear_12 = New System.Windows.Forms.Button()
        Me._filErrDebug_6 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me.cmdOpen = New System.Windows.Forms.Button()
        Me._cmdSelClear_5 = New System.Windows.Forms.Button()
        Me._cmdSelClear_4 = New System.Windows.Forms.Button()
        Me._filErrDebug_2 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me._cmdSelClear_6 = New System.Windows.Forms.Button()
        Me._cmdSelClear_7 = New System.Windows.Forms.Button()
        Me._filErrDebug_3 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me._filErrDebug_4 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me._cmdSelClear_8 = New System.Windows.Forms.Button()
        Me._cmdSelClear_9 = New System.Windows.Forms.Button()
        Me._filErrDebug_5 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me._cmdSelClear_10 = New System.Windows.Forms.Button()
        Me._cmdSelClear_11 = New System.Windows.Forms.Button()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me._cmdSelClear_3 = New System.Windows.Forms.Button()
        Me._cmdSelClear_2 = New System.Windows.Forms.Button()
        Me._cmdSelClear_1 = New System.Windows.Forms.Button()
        Me._cmdSelClear_0 = New System.Windows.Forms.Button()
        Me.cmdEmail = New System.Windows.Forms.Button()
        Me._filErrDebug_0 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me._filErrDebug_1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox()
        Me.dtpSelect = New System.Windows.Forms.DateTimePicker()
        Me._lbl_15 = New System.Windows.Forms.Label()
        Me._lblWorkingFolder_1 = New System.Windows.Forms.Label()
        Me._lbl_14 = New System.Windows.Forms.Label()
        Me._lbl_13 = New System.Windows.Forms.Label()
        Me._lbl_12 = New System.Windows.Forms.Label()
        Me._lbl_11 = New System.Windows.Forms.Label()
        Me._lbl_10 = New System.Windows.Forms.Label()
        Me._lbl_9 = New System.Windows.Forms.Label()
        Me._lbl_8 = New System.Windows.Forms.Label()
        Me.cmdEmailClip = New System.Windows.Forms.Button()
        Me.cmdGoToForum = New System.Windows.Forms.Button()
        Me.cmdGoToSupportPage = New System.Windows.Forms.Button()
        Me.cmdGoToSupportTab = New System.Windows.Forms.Button()
        Me.lblThisWorkStationsIPNo = New System.Windows.Forms.Label()
        Me.lblThisWorkStationsIPNoPrev = New System.Windows.Forms.Label()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me._fraBase_0 = New System.Windows.Forms.GroupBox()
        Me._cmdOK_1 = New System.Windows.Forms.Button()
        Me._cmdOK_0 = New System.Windows.Forms.Button()
        Me.cmdSysInfo = New System.Windows.Forms.Button()
        Me.fraQBInfo = New System.Windows.Forms.GroupBox()
        Me._lbl_3 = New System.Windows.Forms.Label()
        Me.lblQBTlgSize = New System.Windows.Forms.Label()
        Me.lblQBWSize = New System.Windows.Forms.Label()
        Me.lblQBFileName = New System.Windows.Forms.Label()
        Me.lblQBCompName = New System.Windows.Forms.Label()
        Me.lblQBProductName = New System.Windows.Forms.Label()
        Me.lblQBVer = New System.Windows.Forms.Label()
        Me._lbl_4 = New System.Windows.Forms.Label()
        Me._lbl_2 = New System.Windows.Forms.Label()
        Me.lblQBIsUnattended = New System.Windows.Forms.Label()
        Me._lbl_5 = New System.Windows.Forms.Label()
        Me.lblQBCountry = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.labThisWorkStationsIPNo = New System.Windows.Forms.Label()
        Me.txtRegisteredOrg = New System.Windows.Forms.TextBox()
        Me.txtRegisteredOwner = New System.Windows.Forms.TextBox()
        Me._lbl_1 = New System.Windows.Forms.Label()
        Me._lbl_0 = New System.Windows.Forms.Label()
        Me._lbl_6 = New System.Windows.Forms.Label()
        Me.lblOSCountry = New System.Windows.Forms.Label()
        Me.lblOrgWarning = New System.Windows.Forms.Label()
        Me.lblDateFormat = New System.Windows.Forms.Label()
        Me._lbl_7 = New System.Windows.Forms.Label()
        Me.lblExeFolder = New System.Windows.Forms.Label()
        Me.lblDisclaimer = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me._Line1_0 = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblDescription = New System.Windows.Forms.Label()
        Me._Line1_1 = New System.Windows.Forms.Label()
        Me.lblCompany = New System.Windows.Forms.Label()
        Me._lblWorkingFolder_0 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me._SSTab1_Support = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me._cmdOK_3 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me._SSTab1_Overview = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me._cmdOverViewNext_0 = New System.Windows.Forms.Button()
        Me.cmdGoToOperationsPdf = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me._SSTab1_Billing = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me._cmdOverViewNext_1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me._SSTab_Procedure = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me._cmdOK_4 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.LblCopyright = New System.Windows.Forms.Label()
        Me.Line1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.cmdSelClear = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.filErrDebug = New Microsoft.VisualBasic.Compatibility.VB6.FileListBoxArray(Me.components)
        Me.fraBase = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.lbl = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblWorkingFolder = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabelArray1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.ButtonArray1 = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.FileListBoxArray1 = New Microsoft.VisualBasic.Compatibility.VB6.FileListBoxArray(Me.components)
        Me.GroupBoxArray1 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.LabelArray2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me._fraBase_1.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        Me._fraBase_0.SuspendLayout()
        Me.fraQBInfo.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me._SSTab1_TabPage1.SuspendLayout()
        Me._SSTab1_Support.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me._SSTab1_Overview.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me._SSTab1_Billing.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me._SSTab_Procedure.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSelClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.filErrDebug, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fraBase, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWorkingFolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileListBoxArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupBoxArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdTest2
        '
        Me.cmdTest2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTest2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTest2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTest2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTest2.Location = New System.Drawing.Point(1041, 632)
        Me.cmdTest2.Name = "cmdTest2"
        Me.cmdTest2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTest2.Size = New System.Drawing.Size(89, 33)
        Me.cmdTest2.TabIndex = 73
        Me.cmdTest2.Text = "test"
        Me.ToolTip1.SetToolTip(Me.cmdTest2, "(For Testing Only)")
        Me.cmdTest2.UseVisualStyleBackColor = False
        '
        'cmdTest
        '
        Me.cmdTest.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTest.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTest.Location = New System.Drawing.Point(1012, 80)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTest.Size = New System.Drawing.Size(89, 33)
        Me.cmdTest.TabIndex = 72
        Me.cmdTest.Text = "test"
        Me.ToolTip1.SetToolTip(Me.cmdTest, "(For Testing Only)")
        Me.cmdTest.UseVisualStyleBackColor = False
        '
        'cmdShowDate
        '
        Me.cmdShowDate.AutoSize = True
        Me.cmdShowDate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdShowDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdShowDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdShowDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdShowDate.Location = New System.Drawing.Point(854, 16)
        Me.cmdShowDate.Name = "cmdShowDate"
        Me.cmdShowDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdShowDate.Size = New System.Drawing.Size(122, 18)
        Me.cmdShowDate.TabIndex = 71
        Me.cmdShowDate.Text = "Show Only for Date"
        Me.ToolTip1.SetToolTip(Me.cmdShowDate, "(For Testing Only)")
        Me.cmdShowDate.UseVisualStyleBackColor = False
        '
        'cmdHelpSupport
        '
        Me.cmdHelpSupport.BackColor = System.Drawing.SystemColors.ControlDark
        Me.cmdHelpSupport.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHelpSupport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHelpSupport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHelpSupport.Location = New System.Drawing.Point(16, 224)
        Me.cmdHelpSupport.Name = "cmdHelpSupport"
        Me.cmdHelpSupport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHelpSupport.Size = New System.Drawing.Size(457, 33)
        Me.cmdHelpSupport.TabIndex = 27
        Me.cmdHelpSupport.Text = "Click Here to go to Support Site - www.LorveTor.com/Support.htm"
        Me.ToolTip1.SetToolTip(Me.cmdHelpSupport, "Go to our support page via your web browser")
        Me.cmdHelpSupport.UseVisualStyleBackColor = False
        '
        '_fraBase_1
        '
        Me._fraBase_1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me._fraBase_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_1.Controls.Add(Me._cmdOK_2)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_13)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_12)
        Me._fraBase_1.Controls.Add(Me._filErrDebug_6)
        Me._fraBase_1.Controls.Add(Me.cmdTest)
        Me._fraBase_1.Controls.Add(Me.cmdShowDate)
        Me._fraBase_1.Controls.Add(Me.cmdOpen)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_5)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_4)
        Me._fraBase_1.Controls.Add(Me._filErrDebug_2)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_6)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_7)
        Me._fraBase_1.Controls.Add(Me._filErrDebug_3)
        Me._fraBase_1.Controls.Add(Me._filErrDebug_4)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_8)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_9)
        Me._fraBase_1.Controls.Add(Me._filErrDebug_5)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_10)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_11)
        Me._fraBase_1.Controls.Add(Me.List1)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_3)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_2)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_1)
        Me._fraBase_1.Controls.Add(Me._cmdSelClear_0)
        Me._fraBase_1.Controls.Add(Me.cmdEmail)
        Me._fraBase_1.Controls.Add(Me._filErrDebug_0)
        Me._fraBase_1.Controls.Add(Me._filErrDebug_1)
        Me._fraBase_1.Controls.Add(Me.dtpSelect)
        Me._fraBase_1.Controls.Add(Me._lbl_15)
        Me._fraBase_1.Controls.Add(Me._lblWorkingFolder_1)
        Me._fraBase_1.Controls.Add(Me._lbl_14)
        Me._fraBase_1.Controls.Add(Me._lbl_13)
        Me._fraBase_1.Controls.Add(Me._lbl_12)
        Me._fraBase_1.Controls.Add(Me._lbl_11)
        Me._fraBase_1.Controls.Add(Me._lbl_10)
        Me._fraBase_1.Controls.Add(Me._lbl_9)
        Me._fraBase_1.Controls.Add(Me._lbl_8)
        Me._fraBase_1.Enabled = False
        Me._fraBase_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBase.SetIndex(Me._fraBase_1, CType(1, Short))
        Me._fraBase_1.Location = New System.Drawing.Point(3, 3)
        Me._fraBase_1.Name = "_fraBase_1"
        Me._fraBase_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_1.Size = New System.Drawing.Size(1107, 519)
        Me._fraBase_1.TabIndex = 39
        Me._fraBase_1.TabStop = False
        Me.ToolTip1.SetToolTip(Me._fraBase_1, "Our vaious support files are shown here from our Working Folder.  You con open or copy and drage into email messages, setc.")
        '
        '_cmdOK_2
        '
        Me._cmdOK_2.BackColor = System.Drawing.Color.LightGreen
        Me._cmdOK_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOK_2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._cmdOK_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdOK_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdOK_2.Image = CType(resources.GetObject("_cmdOK_2.Image"), System.Drawing.Image)
        Me._cmdOK_2.Location = New System.Drawing.Point(6, 490)
        Me._cmdOK_2.Name = "_cmdOK_2"
        Me._cmdOK_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOK_2.Size = New System.Drawing.Size(44, 23)
        Me._cmdOK_2.TabIndex = 78
        Me._cmdOK_2.Text = "OK"
        Me._cmdOK_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdOK_2.UseVisualStyleBackColor = False
        '
        '_cmdSelClear_13
        '
        Me._cmdSelClear_13.AutoSize = True
        Me._cmdSelClear_13.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_13, CType(13, Short))
        Me._cmdSelClear_13.Location = New System.Drawing.Point(496, 264)
        Me._cmdSelClear_13.Name = "_cmdSelClear_13"
        Me._cmdSelClear_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_13.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_13.TabIndex = 77
        Me._cmdSelClear_13.Text = "Select All"
        Me._cmdSelClear_13.UseVisualStyleBackColor = False
        '
        '_cmdSelClear_12
        '
        Me._cmdSelClear_12.AutoSize = True
        Me._cmdSelClear_12.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_12, CType(12, Short))
        Me._cmdSelClear_12.Location = New System.Drawing.Point(624, 264)
        Me._cmdSelClear_12.Name = "_cmdSelClear_12"
        Me._cmdSelClear_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_12.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_12.TabIndex = 76
        Me._cmdSelClear_12.Text = "Clear"
        Me._cmdSelClear_12.UseVisualStyleBackColor = False
        '
        '_filErrDebug_6
        '
        Me._filErrDebug_6.BackColor = System.Drawing.SystemColors.Window
        Me._filErrDebug_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._filErrDebug_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._filErrDebug_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me._filErrDebug_6.FormattingEnabled = True
        Me.filErrDebug.SetIndex(Me._filErrDebug_6, CType(6, Short))
        Me._filErrDebug_6.Location = New System.Drawing.Point(496, 32)
        Me._filErrDebug_6.Name = "_filErrDebug_6"
        Me._filErrDebug_6.Pattern = "*.txt;*.tdt;*.xls*;*.tab;*.tsv"
        Me._filErrDebug_6.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me._filErrDebug_6.Size = New System.Drawing.Size(352, 214)
        Me._filErrDebug_6.TabIndex = 74
        Me.ToolTip1.SetToolTip(Me._filErrDebug_6, "Downloaded data files.  Name usually start LorveTorDownload and may have date=yyyymmdd, time=hhmmss when the file was downloaded")
        '
        'cmdOpen
        '
        Me.cmdOpen.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOpen.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpen.Location = New System.Drawing.Point(1017, 7)
        Me.cmdOpen.Name = "cmdOpen"
        Me.cmdOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOpen.Size = New System.Drawing.Size(89, 33)
        Me.cmdOpen.TabIndex = 68
        Me.cmdOpen.Text = "Open Selected"
        Me.cmdOpen.UseVisualStyleBackColor = False
        '
        '_cmdSelClear_5
        '
        Me._cmdSelClear_5.AutoSize = True
        Me._cmdSelClear_5.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_5, CType(5, Short))
        Me._cmdSelClear_5.Location = New System.Drawing.Point(856, 448)
        Me._cmdSelClear_5.Name = "_cmdSelClear_5"
        Me._cmdSelClear_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_5.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_5.TabIndex = 62
        Me._cmdSelClear_5.Text = "Clear"
        Me._cmdSelClear_5.UseVisualStyleBackColor = False
        Me._cmdSelClear_5.Visible = False
        '
        '_cmdSelClear_4
        '
        Me._cmdSelClear_4.AutoSize = True
        Me._cmdSelClear_4.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_4, CType(4, Short))
        Me._cmdSelClear_4.Location = New System.Drawing.Point(736, 448)
        Me._cmdSelClear_4.Name = "_cmdSelClear_4"
        Me._cmdSelClear_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_4.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_4.TabIndex = 61
        Me._cmdSelClear_4.Text = "Select All"
        Me._cmdSelClear_4.UseVisualStyleBackColor = False
        Me._cmdSelClear_4.Visible = False
        '
        '_filErrDebug_2
        '
        Me._filErrDebug_2.BackColor = System.Drawing.SystemColors.Window
        Me._filErrDebug_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._filErrDebug_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._filErrDebug_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me._filErrDebug_2.FormattingEnabled = True
        Me.filErrDebug.SetIndex(Me._filErrDebug_2, CType(2, Short))
        Me._filErrDebug_2.Location = New System.Drawing.Point(736, 320)
        Me._filErrDebug_2.Name = "_filErrDebug_2"
        Me._filErrDebug_2.Pattern = "*.map"
        Me._filErrDebug_2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me._filErrDebug_2.Size = New System.Drawing.Size(225, 116)
        Me._filErrDebug_2.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me._filErrDebug_2, "MAP files. Each store must have a map file.  Name can be Cart.MAP or StoreName.map")
        Me._filErrDebug_2.Visible = False
        '
        '_cmdSelClear_6
        '
        Me._cmdSelClear_6.AutoSize = True
        Me._cmdSelClear_6.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_6, CType(6, Short))
        Me._cmdSelClear_6.Location = New System.Drawing.Point(624, 448)
        Me._cmdSelClear_6.Name = "_cmdSelClear_6"
        Me._cmdSelClear_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_6.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_6.TabIndex = 59
        Me._cmdSelClear_6.Text = "Clear"
        Me._cmdSelClear_6.UseVisualStyleBackColor = False
        Me._cmdSelClear_6.Visible = False
        '
        '_cmdSelClear_7
        '
        Me._cmdSelClear_7.AutoSize = True
        Me._cmdSelClear_7.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_7, CType(7, Short))
        Me._cmdSelClear_7.Location = New System.Drawing.Point(496, 448)
        Me._cmdSelClear_7.Name = "_cmdSelClear_7"
        Me._cmdSelClear_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_7.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_7.TabIndex = 58
        Me._cmdSelClear_7.Text = "Select All"
        Me._cmdSelClear_7.UseVisualStyleBackColor = False
        Me._cmdSelClear_7.Visible = False
        '
        '_filErrDebug_3
        '
        Me._filErrDebug_3.BackColor = System.Drawing.SystemColors.Window
        Me._filErrDebug_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._filErrDebug_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._filErrDebug_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me._filErrDebug_3.FormattingEnabled = True
        Me.filErrDebug.SetIndex(Me._filErrDebug_3, CType(3, Short))
        Me._filErrDebug_3.Location = New System.Drawing.Point(496, 320)
        Me._filErrDebug_3.Name = "_filErrDebug_3"
        Me._filErrDebug_3.Pattern = "*.rep"
        Me._filErrDebug_3.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me._filErrDebug_3.Size = New System.Drawing.Size(233, 116)
        Me._filErrDebug_3.TabIndex = 57
        Me.ToolTip1.SetToolTip(Me._filErrDebug_3, "REP files (Lookup/REPlacement) nmaes ...Type.REP")
        Me._filErrDebug_3.Visible = False
        '
        '_filErrDebug_4
        '
        Me._filErrDebug_4.BackColor = System.Drawing.SystemColors.Window
        Me._filErrDebug_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._filErrDebug_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._filErrDebug_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me._filErrDebug_4.FormattingEnabled = True
        Me.filErrDebug.SetIndex(Me._filErrDebug_4, CType(4, Short))
        Me._filErrDebug_4.Location = New System.Drawing.Point(8, 320)
        Me._filErrDebug_4.Name = "_filErrDebug_4"
        Me._filErrDebug_4.Pattern = "*.xml"
        Me._filErrDebug_4.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me._filErrDebug_4.Size = New System.Drawing.Size(233, 116)
        Me._filErrDebug_4.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me._filErrDebug_4, "XML files")
        Me._filErrDebug_4.Visible = False
        '
        '_cmdSelClear_8
        '
        Me._cmdSelClear_8.AutoSize = True
        Me._cmdSelClear_8.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_8, CType(8, Short))
        Me._cmdSelClear_8.Location = New System.Drawing.Point(8, 448)
        Me._cmdSelClear_8.Name = "_cmdSelClear_8"
        Me._cmdSelClear_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_8.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_8.TabIndex = 55
        Me._cmdSelClear_8.Text = "Select All"
        Me._cmdSelClear_8.UseVisualStyleBackColor = False
        Me._cmdSelClear_8.Visible = False
        '
        '_cmdSelClear_9
        '
        Me._cmdSelClear_9.AutoSize = True
        Me._cmdSelClear_9.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_9, CType(9, Short))
        Me._cmdSelClear_9.Location = New System.Drawing.Point(136, 448)
        Me._cmdSelClear_9.Name = "_cmdSelClear_9"
        Me._cmdSelClear_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_9.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_9.TabIndex = 54
        Me._cmdSelClear_9.Text = "Clear"
        Me._cmdSelClear_9.UseVisualStyleBackColor = False
        Me._cmdSelClear_9.Visible = False
        '
        '_filErrDebug_5
        '
        Me._filErrDebug_5.BackColor = System.Drawing.SystemColors.Window
        Me._filErrDebug_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._filErrDebug_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._filErrDebug_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me._filErrDebug_5.FormattingEnabled = True
        Me.filErrDebug.SetIndex(Me._filErrDebug_5, CType(5, Short))
        Me._filErrDebug_5.Location = New System.Drawing.Point(256, 320)
        Me._filErrDebug_5.Name = "_filErrDebug_5"
        Me._filErrDebug_5.Pattern = "*.sql"
        Me._filErrDebug_5.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me._filErrDebug_5.Size = New System.Drawing.Size(233, 116)
        Me._filErrDebug_5.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me._filErrDebug_5, "SQL or other command files")
        Me._filErrDebug_5.Visible = False
        '
        '_cmdSelClear_10
        '
        Me._cmdSelClear_10.AutoSize = True
        Me._cmdSelClear_10.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_10, CType(10, Short))
        Me._cmdSelClear_10.Location = New System.Drawing.Point(256, 448)
        Me._cmdSelClear_10.Name = "_cmdSelClear_10"
        Me._cmdSelClear_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_10.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_10.TabIndex = 52
        Me._cmdSelClear_10.Text = "Select All"
        Me._cmdSelClear_10.UseVisualStyleBackColor = False
        Me._cmdSelClear_10.Visible = False
        '
        '_cmdSelClear_11
        '
        Me._cmdSelClear_11.AutoSize = True
        Me._cmdSelClear_11.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_11, CType(11, Short))
        Me._cmdSelClear_11.Location = New System.Drawing.Point(384, 448)
        Me._cmdSelClear_11.Name = "_cmdSelClear_11"
        Me._cmdSelClear_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_11.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_11.TabIndex = 51
        Me._cmdSelClear_11.Text = "Clear"
        Me._cmdSelClear_11.UseVisualStyleBackColor = False
        Me._cmdSelClear_11.Visible = False
        '
        'List1
        '
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        Me.List1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.ItemHeight = 14
        Me.List1.Location = New System.Drawing.Point(988, 184)
        Me.List1.Name = "List1"
        Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List1.Size = New System.Drawing.Size(113, 256)
        Me.List1.TabIndex = 50
        Me.List1.Visible = False
        '
        '_cmdSelClear_3
        '
        Me._cmdSelClear_3.AutoSize = True
        Me._cmdSelClear_3.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_3, CType(3, Short))
        Me._cmdSelClear_3.Location = New System.Drawing.Point(384, 264)
        Me._cmdSelClear_3.Name = "_cmdSelClear_3"
        Me._cmdSelClear_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_3.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_3.TabIndex = 48
        Me._cmdSelClear_3.Text = "Clear"
        Me._cmdSelClear_3.UseVisualStyleBackColor = False
        '
        '_cmdSelClear_2
        '
        Me._cmdSelClear_2.AutoSize = True
        Me._cmdSelClear_2.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_2, CType(2, Short))
        Me._cmdSelClear_2.Location = New System.Drawing.Point(256, 264)
        Me._cmdSelClear_2.Name = "_cmdSelClear_2"
        Me._cmdSelClear_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_2.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_2.TabIndex = 47
        Me._cmdSelClear_2.Text = "Select All"
        Me._cmdSelClear_2.UseVisualStyleBackColor = False
        '
        '_cmdSelClear_1
        '
        Me._cmdSelClear_1.AutoSize = True
        Me._cmdSelClear_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_1, CType(1, Short))
        Me._cmdSelClear_1.Location = New System.Drawing.Point(136, 264)
        Me._cmdSelClear_1.Name = "_cmdSelClear_1"
        Me._cmdSelClear_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_1.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_1.TabIndex = 46
        Me._cmdSelClear_1.Text = "Clear"
        Me._cmdSelClear_1.UseVisualStyleBackColor = False
        '
        '_cmdSelClear_0
        '
        Me._cmdSelClear_0.AutoSize = True
        Me._cmdSelClear_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdSelClear_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdSelClear_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdSelClear_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelClear.SetIndex(Me._cmdSelClear_0, CType(0, Short))
        Me._cmdSelClear_0.Location = New System.Drawing.Point(8, 264)
        Me._cmdSelClear_0.Name = "_cmdSelClear_0"
        Me._cmdSelClear_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdSelClear_0.Size = New System.Drawing.Size(105, 24)
        Me._cmdSelClear_0.TabIndex = 45
        Me._cmdSelClear_0.Text = "Select All"
        Me._cmdSelClear_0.UseVisualStyleBackColor = False
        '
        'cmdEmail
        '
        Me.cmdEmail.AutoSize = True
        Me.cmdEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEmail.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEmail.Location = New System.Drawing.Point(988, 119)
        Me.cmdEmail.Name = "cmdEmail"
        Me.cmdEmail.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEmail.Size = New System.Drawing.Size(113, 55)
        Me.cmdEmail.TabIndex = 44
        Me.cmdEmail.Text = "Email Selected to" & vbCrLf & "Support"
        Me.cmdEmail.UseVisualStyleBackColor = False
        Me.cmdEmail.Visible = False
        '
        '_filErrDebug_0
        '
        Me._filErrDebug_0.BackColor = System.Drawing.SystemColors.Window
        Me._filErrDebug_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._filErrDebug_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._filErrDebug_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._filErrDebug_0.FormattingEnabled = True
        Me.filErrDebug.SetIndex(Me._filErrDebug_0, CType(0, Short))
        Me._filErrDebug_0.Location = New System.Drawing.Point(8, 32)
        Me._filErrDebug_0.Name = "_filErrDebug_0"
        Me._filErrDebug_0.Pattern = "Debug*.log"
        Me._filErrDebug_0.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me._filErrDebug_0.Size = New System.Drawing.Size(233, 214)
        Me._filErrDebug_0.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me._filErrDebug_0, "Debug log files.  Name Debug_date_time.log where date=yyyymmdd, time=hhmmss when the program started")
        '
        '_filErrDebug_1
        '
        Me._filErrDebug_1.BackColor = System.Drawing.SystemColors.Window
        Me._filErrDebug_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._filErrDebug_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._filErrDebug_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._filErrDebug_1.FormattingEnabled = True
        Me.filErrDebug.SetIndex(Me._filErrDebug_1, CType(1, Short))
        Me._filErrDebug_1.Location = New System.Drawing.Point(256, 32)
        Me._filErrDebug_1.Name = "_filErrDebug_1"
        Me._filErrDebug_1.Pattern = "Err*.log;Trans*.log"
        Me._filErrDebug_1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me._filErrDebug_1.Size = New System.Drawing.Size(233, 214)
        Me._filErrDebug_1.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me._filErrDebug_1, "Err/Trans log files.  Name Err_date_time.log where date=yyyymmdd, time=hhmmss when the program started")
        '
        'dtpSelect
        '
        Me.dtpSelect.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpSelect.Location = New System.Drawing.Point(854, 32)
        Me.dtpSelect.Name = "dtpSelect"
        Me.dtpSelect.Size = New System.Drawing.Size(121, 20)
        Me.dtpSelect.TabIndex = 70
        '
        '_lbl_15
        '
        Me._lbl_15.AutoSize = True
        Me._lbl_15.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_15, CType(15, Short))
        Me._lbl_15.Location = New System.Drawing.Point(496, 16)
        Me._lbl_15.Name = "_lbl_15"
        Me._lbl_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_15.Size = New System.Drawing.Size(54, 14)
        Me._lbl_15.TabIndex = 75
        Me._lbl_15.Text = "Data Files"
        '
        '_lblWorkingFolder_1
        '
        Me._lblWorkingFolder_1.AutoSize = True
        Me._lblWorkingFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblWorkingFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblWorkingFolder_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblWorkingFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWorkingFolder.SetIndex(Me._lblWorkingFolder_1, CType(1, Short))
        Me._lblWorkingFolder_1.Location = New System.Drawing.Point(16, 472)
        Me._lblWorkingFolder_1.Name = "_lblWorkingFolder_1"
        Me._lblWorkingFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblWorkingFolder_1.Size = New System.Drawing.Size(86, 14)
        Me._lblWorkingFolder_1.TabIndex = 69
        Me._lblWorkingFolder_1.Text = "lblWorkingFolder"
        Me._lblWorkingFolder_1.Visible = False
        '
        '_lbl_14
        '
        Me._lbl_14.AutoSize = True
        Me._lbl_14.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_14, CType(14, Short))
        Me._lbl_14.Location = New System.Drawing.Point(496, 304)
        Me._lbl_14.Name = "_lbl_14"
        Me._lbl_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_14.Size = New System.Drawing.Size(32, 14)
        Me._lbl_14.TabIndex = 66
        Me._lbl_14.Text = "REPs"
        Me._lbl_14.Visible = False
        '
        '_lbl_13
        '
        Me._lbl_13.AutoSize = True
        Me._lbl_13.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_13, CType(13, Short))
        Me._lbl_13.Location = New System.Drawing.Point(256, 304)
        Me._lbl_13.Name = "_lbl_13"
        Me._lbl_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_13.Size = New System.Drawing.Size(84, 14)
        Me._lbl_13.TabIndex = 65
        Me._lbl_13.Text = "SQL / CMD Files"
        Me._lbl_13.Visible = False
        '
        '_lbl_12
        '
        Me._lbl_12.AutoSize = True
        Me._lbl_12.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_12, CType(12, Short))
        Me._lbl_12.Location = New System.Drawing.Point(16, 304)
        Me._lbl_12.Name = "_lbl_12"
        Me._lbl_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_12.Size = New System.Drawing.Size(53, 14)
        Me._lbl_12.TabIndex = 64
        Me._lbl_12.Text = "XML Files"
        Me._lbl_12.Visible = False
        '
        '_lbl_11
        '
        Me._lbl_11.AutoSize = True
        Me._lbl_11.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_11, CType(11, Short))
        Me._lbl_11.Location = New System.Drawing.Point(736, 304)
        Me._lbl_11.Name = "_lbl_11"
        Me._lbl_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_11.Size = New System.Drawing.Size(35, 14)
        Me._lbl_11.TabIndex = 63
        Me._lbl_11.Text = "MAPs"
        Me._lbl_11.Visible = False
        '
        '_lbl_10
        '
        Me._lbl_10.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_10, CType(10, Short))
        Me._lbl_10.Location = New System.Drawing.Point(168, 192)
        Me._lbl_10.Name = "_lbl_10"
        Me._lbl_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_10.Size = New System.Drawing.Size(281, 17)
        Me._lbl_10.TabIndex = 49
        Me._lbl_10.Text = "Err/Trans logs"
        '
        '_lbl_9
        '
        Me._lbl_9.AutoSize = True
        Me._lbl_9.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_9, CType(9, Short))
        Me._lbl_9.Location = New System.Drawing.Point(256, 16)
        Me._lbl_9.Name = "_lbl_9"
        Me._lbl_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_9.Size = New System.Drawing.Size(75, 14)
        Me._lbl_9.TabIndex = 43
        Me._lbl_9.Text = "Err/Trans logs"
        '
        '_lbl_8
        '
        Me._lbl_8.AutoSize = True
        Me._lbl_8.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_8, CType(8, Short))
        Me._lbl_8.Location = New System.Drawing.Point(8, 16)
        Me._lbl_8.Name = "_lbl_8"
        Me._lbl_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_8.Size = New System.Drawing.Size(61, 14)
        Me._lbl_8.TabIndex = 42
        Me._lbl_8.Text = "Debug logs"
        '
        'cmdEmailClip
        '
        Me.cmdEmailClip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEmailClip.Location = New System.Drawing.Point(679, 451)
        Me.cmdEmailClip.Name = "cmdEmailClip"
        Me.cmdEmailClip.Size = New System.Drawing.Size(331, 55)
        Me.cmdEmailClip.TabIndex = 2
        Me.cmdEmailClip.Text = "Email Support at support@LorveTor.com " & vbCrLf & "Click here to put email in clipboard"
        Me.ToolTip1.SetToolTip(Me.cmdEmailClip, "Get our email address for support into your clipboard and just paste into your email's to address")
        Me.cmdEmailClip.UseVisualStyleBackColor = True
        '
        'cmdGoToForum
        '
        Me.cmdGoToForum.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGoToForum.Location = New System.Drawing.Point(342, 453)
        Me.cmdGoToForum.Name = "cmdGoToForum"
        Me.cmdGoToForum.Size = New System.Drawing.Size(331, 55)
        Me.cmdGoToForum.TabIndex = 1
        Me.cmdGoToForum.Text = "Go to LorveTor Free Forum " & vbCrLf & "www.billing-forum.example/forum3"
        Me.ToolTip1.SetToolTip(Me.cmdGoToForum, "Invoke your web browser to go to our free forum at" & vbCrLf & " www.billing-forum.example/forum3")
        Me.cmdGoToForum.UseVisualStyleBackColor = True
        '
        'cmdGoToSupportPage
        '
        Me.cmdGoToSupportPage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGoToSupportPage.Location = New System.Drawing.Point(5, 453)
        Me.cmdGoToSupportPage.Name = "cmdGoToSupportPage"
        Me.cmdGoToSupportPage.Size = New System.Drawing.Size(331, 53)
        Me.cmdGoToSupportPage.TabIndex = 0
        Me.cmdGoToSupportPage.Text = "Go to LorveTor Support Page" & vbCrLf & "www.LorveTor.com/Support.htm"
        Me.ToolTip2.SetToolTip(Me.cmdGoToSupportPage, "https://www.lorvetor.com/Suport.htm")
        Me.ToolTip1.SetToolTip(Me.cmdGoToSupportPage, "Invoke your browser to go to our support page. www.LorveTor.com/Suport.htm")
        Me.cmdGoToSupportPage.UseVisualStyleBackColor = True
        '
        'cmdGoToSupportTab
        '
        Me.cmdGoToSupportTab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGoToSupportTab.Location = New System.Drawing.Point(3, 488)
        Me.cmdGoToSupportTab.Name = "cmdGoToSupportTab"
        Me.cmdGoToSupportTab.Size = New System.Drawing.Size(511, 35)
        Me.cmdGoToSupportTab.TabIndex = 0
        Me.cmdGoToSupportTab.Text = "Go to Support tab"
        Me.ToolTip1.SetToolTip(Me.cmdGoToSupportTab, "Go to the Support Tab")
        Me.cmdGoToSupportTab.UseVisualStyleBackColor = True
        '
        'lblThisWorkStationsIPNo
        '
        Me.lblThisWorkStationsIPNo.AutoSize = True
        Me.lblThisWorkStationsIPNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblThisWorkStationsIPNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThisWorkStationsIPNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThisWorkStationsIPNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThisWorkStationsIPNo.Location = New System.Drawing.Point(104, 87)
        Me.lblThisWorkStationsIPNo.Name = "lblThisWorkStationsIPNo"
        Me.lblThisWorkStationsIPNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThisWorkStationsIPNo.Size = New System.Drawing.Size(53, 14)
        Me.lblThisWorkStationsIPNo.TabIndex = 15
        Me.lblThisWorkStationsIPNo.Text = "Your IP#="
        Me.ToolTip1.SetToolTip(Me.lblThisWorkStationsIPNo, "Your Workstations IP#. Double Click on it to copy into clipboard then you can paste it.")
        '
        'lblThisWorkStationsIPNoPrev
        '
        Me.lblThisWorkStationsIPNoPrev.AutoSize = True
        Me.lblThisWorkStationsIPNoPrev.BackColor = System.Drawing.SystemColors.Control
        Me.lblThisWorkStationsIPNoPrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblThisWorkStationsIPNoPrev.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThisWorkStationsIPNoPrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThisWorkStationsIPNoPrev.Location = New System.Drawing.Point(216, 87)
        Me.lblThisWorkStationsIPNoPrev.Name = "lblThisWorkStationsIPNoPrev"
        Me.lblThisWorkStationsIPNoPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblThisWorkStationsIPNoPrev.Size = New System.Drawing.Size(49, 14)
        Me.lblThisWorkStationsIPNoPrev.TabIndex = 16
        Me.lblThisWorkStationsIPNoPrev.Tag = "lblThisWorkStationsIPNoPrev"
        Me.lblThisWorkStationsIPNoPrev.Text = "Previous"
        Me.ToolTip1.SetToolTip(Me.lblThisWorkStationsIPNoPrev, "Your Previous Workstations IP#. Double Click on it to copy into clipboard then you can paste it.")
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_Support)
        Me.SSTab1.Controls.Add(Me._SSTab1_Overview)
        Me.SSTab1.Controls.Add(Me._SSTab1_Billing)
        Me.SSTab1.Controls.Add(Me._SSTab_Procedure)
        Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(17, 27)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 1
        Me.SSTab1.Size = New System.Drawing.Size(1123, 561)
        Me.SSTab1.TabIndex = 2
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.Controls.Add(Me._fraBase_0)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(1115, 535)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Text = "General"
        Me._SSTab1_TabPage0.UseVisualStyleBackColor = True
        '
        '_fraBase_0
        '
        Me._fraBase_0.BackColor = System.Drawing.SystemColors.Control
        Me._fraBase_0.Controls.Add(Me._cmdOK_1)
        Me._fraBase_0.Controls.Add(Me._cmdOK_0)
        Me._fraBase_0.Controls.Add(Me.cmdSysInfo)
        Me._fraBase_0.Controls.Add(Me.cmdHelpSupport)
        Me._fraBase_0.Controls.Add(Me.fraQBInfo)
        Me._fraBase_0.Controls.Add(Me.Frame2)
        Me._fraBase_0.Controls.Add(Me.lblExeFolder)
        Me._fraBase_0.Controls.Add(Me.lblDisclaimer)
        Me._fraBase_0.Controls.Add(Me.lblVersion)
        Me._fraBase_0.Controls.Add(Me._Line1_0)
        Me._fraBase_0.Controls.Add(Me.lblTitle)
        Me._fraBase_0.Controls.Add(Me.lblDescription)
        Me._fraBase_0.Controls.Add(Me._Line1_1)
        Me._fraBase_0.Controls.Add(Me.lblCompany)
        Me._fraBase_0.Controls.Add(Me._lblWorkingFolder_0)
        Me._fraBase_0.Controls.Add(Me.Label2)
        Me._fraBase_0.Controls.Add(Me.Label3)
        Me._fraBase_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraBase_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBase.SetIndex(Me._fraBase_0, CType(0, Short))
        Me._fraBase_0.Location = New System.Drawing.Point(3, 3)
        Me._fraBase_0.Name = "_fraBase_0"
        Me._fraBase_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraBase_0.Size = New System.Drawing.Size(1107, 529)
        Me._fraBase_0.TabIndex = 3
        Me._fraBase_0.TabStop = False
        '
        '_cmdOK_1
        '
        Me._cmdOK_1.BackColor = System.Drawing.Color.LightGreen
        Me._cmdOK_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOK_1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._cmdOK_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdOK_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdOK_1.Image = CType(resources.GetObject("_cmdOK_1.Image"), System.Drawing.Image)
        Me._cmdOK_1.Location = New System.Drawing.Point(6, 500)
        Me._cmdOK_1.Name = "_cmdOK_1"
        Me._cmdOK_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOK_1.Size = New System.Drawing.Size(44, 23)
        Me._cmdOK_1.TabIndex = 70
        Me._cmdOK_1.Text = "OK"
        Me._cmdOK_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdOK_1.UseVisualStyleBackColor = False
        '
        '_cmdOK_0
        '
        Me._cmdOK_0.BackColor = System.Drawing.Color.LightGreen
        Me._cmdOK_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOK_0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._cmdOK_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdOK_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdOK_0.Image = CType(resources.GetObject("_cmdOK_0.Image"), System.Drawing.Image)
        Me._cmdOK_0.Location = New System.Drawing.Point(1048, 10)
        Me._cmdOK_0.Name = "_cmdOK_0"
        Me._cmdOK_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOK_0.Size = New System.Drawing.Size(44, 23)
        Me._cmdOK_0.TabIndex = 38
        Me._cmdOK_0.Text = "OK"
        Me._cmdOK_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdOK_0.UseVisualStyleBackColor = False
        '
        'cmdSysInfo
        '
        Me.cmdSysInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSysInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSysInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSysInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSysInfo.Location = New System.Drawing.Point(232, 320)
        Me.cmdSysInfo.Name = "cmdSysInfo"
        Me.cmdSysInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSysInfo.Size = New System.Drawing.Size(83, 23)
        Me.cmdSysInfo.TabIndex = 28
        Me.cmdSysInfo.Text = "&System Info..."
        Me.cmdSysInfo.UseVisualStyleBackColor = False
        Me.cmdSysInfo.Visible = False
        '
        'fraQBInfo
        '
        Me.fraQBInfo.BackColor = System.Drawing.SystemColors.Control
        Me.fraQBInfo.Controls.Add(Me._lbl_3)
        Me.fraQBInfo.Controls.Add(Me.lblQBTlgSize)
        Me.fraQBInfo.Controls.Add(Me.lblQBWSize)
        Me.fraQBInfo.Controls.Add(Me.lblQBFileName)
        Me.fraQBInfo.Controls.Add(Me.lblQBCompName)
        Me.fraQBInfo.Controls.Add(Me.lblQBProductName)
        Me.fraQBInfo.Controls.Add(Me.lblQBVer)
        Me.fraQBInfo.Controls.Add(Me._lbl_4)
        Me.fraQBInfo.Controls.Add(Me._lbl_2)
        Me.fraQBInfo.Controls.Add(Me.lblQBIsUnattended)
        Me.fraQBInfo.Controls.Add(Me._lbl_5)
        Me.fraQBInfo.Controls.Add(Me.lblQBCountry)
        Me.fraQBInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fraQBInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraQBInfo.Location = New System.Drawing.Point(504, 40)
        Me.fraQBInfo.Name = "fraQBInfo"
        Me.fraQBInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraQBInfo.Size = New System.Drawing.Size(481, 217)
        Me.fraQBInfo.TabIndex = 14
        Me.fraQBInfo.TabStop = False
        Me.fraQBInfo.Text = "QuickBooks Info"
        '
        '_lbl_3
        '
        Me._lbl_3.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_3, CType(3, Short))
        Me._lbl_3.Location = New System.Drawing.Point(16, 24)
        Me._lbl_3.Name = "_lbl_3"
        Me._lbl_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_3.Size = New System.Drawing.Size(409, 17)
        Me._lbl_3.TabIndex = 26
        Me._lbl_3.Text = "QB Name / File Name                             QBW Size      TLG Size"
        '
        'lblQBTlgSize
        '
        Me.lblQBTlgSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblQBTlgSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQBTlgSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQBTlgSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQBTlgSize.Location = New System.Drawing.Point(344, 40)
        Me.lblQBTlgSize.Name = "lblQBTlgSize"
        Me.lblQBTlgSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQBTlgSize.Size = New System.Drawing.Size(73, 17)
        Me.lblQBTlgSize.TabIndex = 25
        Me.lblQBTlgSize.Text = "lblQBTlgSize"
        '
        'lblQBWSize
        '
        Me.lblQBWSize.BackColor = System.Drawing.SystemColors.Control
        Me.lblQBWSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQBWSize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQBWSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQBWSize.Location = New System.Drawing.Point(264, 40)
        Me.lblQBWSize.Name = "lblQBWSize"
        Me.lblQBWSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQBWSize.Size = New System.Drawing.Size(73, 17)
        Me.lblQBWSize.TabIndex = 24
        Me.lblQBWSize.Text = "lblQBFFnSize"
        '
        'lblQBFileName
        '
        Me.lblQBFileName.BackColor = System.Drawing.SystemColors.Control
        Me.lblQBFileName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQBFileName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQBFileName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQBFileName.Location = New System.Drawing.Point(8, 56)
        Me.lblQBFileName.Name = "lblQBFileName"
        Me.lblQBFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQBFileName.Size = New System.Drawing.Size(465, 65)
        Me.lblQBFileName.TabIndex = 23
        Me.lblQBFileName.Text = "QB File Name"
        '
        'lblQBCompName
        '
        Me.lblQBCompName.BackColor = System.Drawing.SystemColors.Control
        Me.lblQBCompName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQBCompName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQBCompName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQBCompName.Location = New System.Drawing.Point(16, 40)
        Me.lblQBCompName.Name = "lblQBCompName"
        Me.lblQBCompName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQBCompName.Size = New System.Drawing.Size(201, 17)
        Me.lblQBCompName.TabIndex = 22
        Me.lblQBCompName.Text = "QB Company Name"
        '
        'lblQBProductName
        '
        Me.lblQBProductName.BackColor = System.Drawing.SystemColors.Control
        Me.lblQBProductName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQBProductName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQBProductName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQBProductName.Location = New System.Drawing.Point(72, 136)
        Me.lblQBProductName.Name = "lblQBProductName"
        Me.lblQBProductName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQBProductName.Size = New System.Drawing.Size(345, 33)
        Me.lblQBProductName.TabIndex = 21
        Me.lblQBProductName.Text = "lblQBProductName"
        '
        'lblQBVer
        '
        Me.lblQBVer.BackColor = System.Drawing.SystemColors.Control
        Me.lblQBVer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQBVer.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQBVer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQBVer.Location = New System.Drawing.Point(16, 136)
        Me.lblQBVer.Name = "lblQBVer"
        Me.lblQBVer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQBVer.Size = New System.Drawing.Size(49, 17)
        Me.lblQBVer.TabIndex = 20
        Me.lblQBVer.Text = "lblQBVer"
        '
        '_lbl_4
        '
        Me._lbl_4.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_4, CType(4, Short))
        Me._lbl_4.Location = New System.Drawing.Point(16, 120)
        Me._lbl_4.Name = "_lbl_4"
        Me._lbl_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_4.Size = New System.Drawing.Size(217, 17)
        Me._lbl_4.TabIndex = 19
        Me._lbl_4.Text = "Ver#       Product Name"
        '
        '_lbl_2
        '
        Me._lbl_2.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_2, CType(2, Short))
        Me._lbl_2.Location = New System.Drawing.Point(192, 192)
        Me._lbl_2.Name = "_lbl_2"
        Me._lbl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_2.Size = New System.Drawing.Size(73, 17)
        Me._lbl_2.TabIndex = 18
        Me._lbl_2.Text = "Is Unattended="
        '
        'lblQBIsUnattended
        '
        Me.lblQBIsUnattended.BackColor = System.Drawing.SystemColors.Control
        Me.lblQBIsUnattended.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQBIsUnattended.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQBIsUnattended.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQBIsUnattended.Location = New System.Drawing.Point(280, 192)
        Me.lblQBIsUnattended.Name = "lblQBIsUnattended"
        Me.lblQBIsUnattended.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQBIsUnattended.Size = New System.Drawing.Size(145, 17)
        Me.lblQBIsUnattended.TabIndex = 17
        Me.lblQBIsUnattended.Text = "QBIsUnattended"
        '
        '_lbl_5
        '
        Me._lbl_5.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_5, CType(5, Short))
        Me._lbl_5.Location = New System.Drawing.Point(16, 192)
        Me._lbl_5.Name = "_lbl_5"
        Me._lbl_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_5.Size = New System.Drawing.Size(41, 17)
        Me._lbl_5.TabIndex = 16
        Me._lbl_5.Text = "Country="
        Me._lbl_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQBCountry
        '
        Me.lblQBCountry.BackColor = System.Drawing.SystemColors.Control
        Me.lblQBCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQBCountry.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQBCountry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQBCountry.Location = New System.Drawing.Point(64, 192)
        Me.lblQBCountry.Name = "lblQBCountry"
        Me.lblQBCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQBCountry.Size = New System.Drawing.Size(89, 17)
        Me.lblQBCountry.TabIndex = 15
        Me.lblQBCountry.Text = "lblQBCountry"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.lblThisWorkStationsIPNoPrev)
        Me.Frame2.Controls.Add(Me.lblThisWorkStationsIPNo)
        Me.Frame2.Controls.Add(Me.labThisWorkStationsIPNo)
        Me.Frame2.Controls.Add(Me.txtRegisteredOrg)
        Me.Frame2.Controls.Add(Me.txtRegisteredOwner)
        Me.Frame2.Controls.Add(Me._lbl_1)
        Me.Frame2.Controls.Add(Me._lbl_0)
        Me.Frame2.Controls.Add(Me._lbl_6)
        Me.Frame2.Controls.Add(Me.lblOSCountry)
        Me.Frame2.Controls.Add(Me.lblOrgWarning)
        Me.Frame2.Controls.Add(Me.lblDateFormat)
        Me.Frame2.Controls.Add(Me._lbl_7)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(632, 264)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(345, 164)
        Me.Frame2.TabIndex = 4
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Your Windows Registered Info"
        '
        'labThisWorkStationsIPNo
        '
        Me.labThisWorkStationsIPNo.AutoSize = True
        Me.labThisWorkStationsIPNo.BackColor = System.Drawing.SystemColors.Control
        Me.labThisWorkStationsIPNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.labThisWorkStationsIPNo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labThisWorkStationsIPNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labThisWorkStationsIPNo.Location = New System.Drawing.Point(8, 87)
        Me.labThisWorkStationsIPNo.Name = "labThisWorkStationsIPNo"
        Me.labThisWorkStationsIPNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.labThisWorkStationsIPNo.Size = New System.Drawing.Size(53, 14)
        Me.labThisWorkStationsIPNo.TabIndex = 14
        Me.labThisWorkStationsIPNo.Text = "Your IP#="
        '
        'txtRegisteredOrg
        '
        Me.txtRegisteredOrg.AcceptsReturn = True
        Me.txtRegisteredOrg.BackColor = System.Drawing.SystemColors.Window
        Me.txtRegisteredOrg.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRegisteredOrg.Enabled = False
        Me.txtRegisteredOrg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegisteredOrg.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRegisteredOrg.Location = New System.Drawing.Point(152, 32)
        Me.txtRegisteredOrg.MaxLength = 0
        Me.txtRegisteredOrg.Name = "txtRegisteredOrg"
        Me.txtRegisteredOrg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRegisteredOrg.Size = New System.Drawing.Size(185, 20)
        Me.txtRegisteredOrg.TabIndex = 6
        '
        'txtRegisteredOwner
        '
        Me.txtRegisteredOwner.AcceptsReturn = True
        Me.txtRegisteredOwner.BackColor = System.Drawing.SystemColors.Window
        Me.txtRegisteredOwner.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRegisteredOwner.Enabled = False
        Me.txtRegisteredOwner.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRegisteredOwner.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRegisteredOwner.Location = New System.Drawing.Point(8, 32)
        Me.txtRegisteredOwner.MaxLength = 0
        Me.txtRegisteredOwner.Name = "txtRegisteredOwner"
        Me.txtRegisteredOwner.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRegisteredOwner.Size = New System.Drawing.Size(121, 20)
        Me.txtRegisteredOwner.TabIndex = 5
        '
        '_lbl_1
        '
        Me._lbl_1.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_1, CType(1, Short))
        Me._lbl_1.Location = New System.Drawing.Point(184, 16)
        Me._lbl_1.Name = "_lbl_1"
        Me._lbl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_1.Size = New System.Drawing.Size(89, 17)
        Me._lbl_1.TabIndex = 13
        Me._lbl_1.Text = "Organization"
        '
        '_lbl_0
        '
        Me._lbl_0.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_0, CType(0, Short))
        Me._lbl_0.Location = New System.Drawing.Point(8, 16)
        Me._lbl_0.Name = "_lbl_0"
        Me._lbl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_0.Size = New System.Drawing.Size(153, 17)
        Me._lbl_0.TabIndex = 12
        Me._lbl_0.Text = "Owner / Name"
        '
        '_lbl_6
        '
        Me._lbl_6.AutoSize = True
        Me._lbl_6.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_6, CType(6, Short))
        Me._lbl_6.Location = New System.Drawing.Point(8, 112)
        Me._lbl_6.Name = "_lbl_6"
        Me._lbl_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_6.Size = New System.Drawing.Size(45, 14)
        Me._lbl_6.TabIndex = 11
        Me._lbl_6.Text = "Country"
        '
        'lblOSCountry
        '
        Me.lblOSCountry.BackColor = System.Drawing.SystemColors.Control
        Me.lblOSCountry.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOSCountry.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOSCountry.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOSCountry.Location = New System.Drawing.Point(104, 112)
        Me.lblOSCountry.Name = "lblOSCountry"
        Me.lblOSCountry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOSCountry.Size = New System.Drawing.Size(89, 17)
        Me.lblOSCountry.TabIndex = 10
        Me.lblOSCountry.Text = "lblOSCountry"
        '
        'lblOrgWarning
        '
        Me.lblOrgWarning.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrgWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOrgWarning.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOrgWarning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblOrgWarning.Location = New System.Drawing.Point(16, 60)
        Me.lblOrgWarning.Name = "lblOrgWarning"
        Me.lblOrgWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOrgWarning.Size = New System.Drawing.Size(321, 25)
        Me.lblOrgWarning.TabIndex = 9
        Me.lblOrgWarning.Text = "Warning"
        '
        'lblDateFormat
        '
        Me.lblDateFormat.BackColor = System.Drawing.SystemColors.Control
        Me.lblDateFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDateFormat.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDateFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDateFormat.Location = New System.Drawing.Point(104, 128)
        Me.lblDateFormat.Name = "lblDateFormat"
        Me.lblDateFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDateFormat.Size = New System.Drawing.Size(89, 17)
        Me.lblDateFormat.TabIndex = 8
        Me.lblDateFormat.Text = "lblDateFormat"
        '
        '_lbl_7
        '
        Me._lbl_7.BackColor = System.Drawing.SystemColors.Control
        Me._lbl_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lbl_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lbl_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.SetIndex(Me._lbl_7, CType(7, Short))
        Me._lbl_7.Location = New System.Drawing.Point(8, 128)
        Me._lbl_7.Name = "_lbl_7"
        Me._lbl_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lbl_7.Size = New System.Drawing.Size(49, 33)
        Me._lbl_7.TabIndex = 7
        Me._lbl_7.Text = "Date Format"
        '
        'lblExeFolder
        '
        Me.lblExeFolder.AutoSize = True
        Me.lblExeFolder.BackColor = System.Drawing.SystemColors.Control
        Me.lblExeFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblExeFolder.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExeFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblExeFolder.Location = New System.Drawing.Point(8, 480)
        Me.lblExeFolder.Name = "lblExeFolder"
        Me.lblExeFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblExeFolder.Size = New System.Drawing.Size(65, 14)
        Me.lblExeFolder.TabIndex = 67
        Me.lblExeFolder.Text = "lblExeFolder"
        '
        'lblDisclaimer
        '
        Me.lblDisclaimer.BackColor = System.Drawing.SystemColors.Control
        Me.lblDisclaimer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDisclaimer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisclaimer.ForeColor = System.Drawing.Color.Red
        Me.lblDisclaimer.Location = New System.Drawing.Point(8, 280)
        Me.lblDisclaimer.Name = "lblDisclaimer"
        Me.lblDisclaimer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDisclaimer.Size = New System.Drawing.Size(593, 31)
        Me.lblDisclaimer.TabIndex = 37
        Me.lblDisclaimer.Text = "Warning: ... This is NOT free software and is protected by international Copyright laws."
        Me.lblDisclaimer.Visible = False
        '
        'lblVersion
        '
        Me.lblVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVersion.Location = New System.Drawing.Point(72, 60)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVersion.Size = New System.Drawing.Size(397, 15)
        Me.lblVersion.TabIndex = 36
        Me.lblVersion.Text = "Build"
        '
        '_Line1_0
        '
        Me._Line1_0.BackColor = System.Drawing.Color.White
        Me.Line1.SetIndex(Me._Line1_0, CType(0, Short))
        Me._Line1_0.Location = New System.Drawing.Point(0, 66)
        Me._Line1_0.Name = "_Line1_0"
        Me._Line1_0.Size = New System.Drawing.Size(113, 1)
        Me._Line1_0.TabIndex = 68
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.Black
        Me.lblTitle.Location = New System.Drawing.Point(8, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(475, 32)
        Me.lblTitle.TabIndex = 35
        Me.lblTitle.Text = "Application Title"
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.SystemColors.Control
        Me.lblDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDescription.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.Black
        Me.lblDescription.Location = New System.Drawing.Point(16, 83)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDescription.Size = New System.Drawing.Size(483, 38)
        Me.lblDescription.TabIndex = 34
        Me.lblDescription.Text = "App Description"
        '
        '_Line1_1
        '
        Me._Line1_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Line1.SetIndex(Me._Line1_1, CType(1, Short))
        Me._Line1_1.Location = New System.Drawing.Point(0, 66)
        Me._Line1_1.Name = "_Line1_1"
        Me._Line1_1.Size = New System.Drawing.Size(144, 1)
        Me._Line1_1.TabIndex = 69
        '
        'lblCompany
        '
        Me.lblCompany.BackColor = System.Drawing.SystemColors.Control
        Me.lblCompany.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompany.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCompany.ForeColor = System.Drawing.Color.Red
        Me.lblCompany.Location = New System.Drawing.Point(40, 152)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCompany.Size = New System.Drawing.Size(417, 57)
        Me.lblCompany.TabIndex = 33
        '
        '_lblWorkingFolder_0
        '
        Me._lblWorkingFolder_0.AutoSize = True
        Me._lblWorkingFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblWorkingFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblWorkingFolder_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblWorkingFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWorkingFolder.SetIndex(Me._lblWorkingFolder_0, CType(0, Short))
        Me._lblWorkingFolder_0.Location = New System.Drawing.Point(8, 432)
        Me._lblWorkingFolder_0.Name = "_lblWorkingFolder_0"
        Me._lblWorkingFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblWorkingFolder_0.Size = New System.Drawing.Size(86, 14)
        Me._lblWorkingFolder_0.TabIndex = 31
        Me._lblWorkingFolder_0.Text = "lblWorkingFolder"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 408)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(266, 14)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Working Folder (Double Click below to explore)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 456)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(263, 14)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "Execute Folder (Double Click below to explore)"
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.Controls.Add(Me._fraBase_1)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(1115, 535)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Text = "Support Files"
        Me._SSTab1_TabPage1.UseVisualStyleBackColor = True
        '
        '_SSTab1_Support
        '
        Me._SSTab1_Support.Controls.Add(Me.Panel1)
        Me._SSTab1_Support.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_Support.Name = "_SSTab1_Support"
        Me._SSTab1_Support.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_Support.Size = New System.Drawing.Size(1115, 535)
        Me._SSTab1_Support.TabIndex = 2
        Me._SSTab1_Support.Text = "Support"
        Me._SSTab1_Support.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me._cmdOK_3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmdEmailClip)
        Me.Panel1.Controls.Add(Me.cmdGoToForum)
        Me.Panel1.Controls.Add(Me.cmdGoToSupportPage)
        Me.Panel1.Location = New System.Drawing.Point(3, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1106, 523)
        Me.Panel1.TabIndex = 1
        '
        '_cmdOK_3
        '
        Me._cmdOK_3.BackColor = System.Drawing.Color.LightGreen
        Me._cmdOK_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOK_3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._cmdOK_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdOK_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdOK_3.Image = CType(resources.GetObject("_cmdOK_3.Image"), System.Drawing.Image)
        Me._cmdOK_3.Location = New System.Drawing.Point(7, 387)
        Me._cmdOK_3.Name = "_cmdOK_3"
        Me._cmdOK_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOK_3.Size = New System.Drawing.Size(44, 23)
        Me._cmdOK_3.TabIndex = 71
        Me._cmdOK_3.Text = "OK"
        Me._cmdOK_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdOK_3.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(735, 228)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_SSTab1_Overview
        '
        Me._SSTab1_Overview.Controls.Add(Me.Panel2)
        Me._SSTab1_Overview.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_Overview.Name = "_SSTab1_Overview"
        Me._SSTab1_Overview.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_Overview.Size = New System.Drawing.Size(1115, 535)
        Me._SSTab1_Overview.TabIndex = 3
        Me._SSTab1_Overview.Text = "Overview"
        Me._SSTab1_Overview.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me._cmdOverViewNext_0)
        Me.Panel2.Controls.Add(Me.cmdGoToOperationsPdf)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.cmdGoToSupportTab)
        Me.Panel2.Location = New System.Drawing.Point(4, 6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1106, 523)
        Me.Panel2.TabIndex = 2
        '
        '_cmdOverViewNext_0
        '
        Me._cmdOverViewNext_0.BackColor = System.Drawing.Color.Lime
        Me._cmdOverViewNext_0.Location = New System.Drawing.Point(1028, 483)
        Me._cmdOverViewNext_0.Name = "_cmdOverViewNext_0"
        Me._cmdOverViewNext_0.Size = New System.Drawing.Size(77, 37)
        Me._cmdOverViewNext_0.TabIndex = 61
        Me._cmdOverViewNext_0.Text = "Next==>"
        Me._cmdOverViewNext_0.UseVisualStyleBackColor = False
        '
        'cmdGoToOperationsPdf
        '
        Me.cmdGoToOperationsPdf.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdGoToOperationsPdf.Location = New System.Drawing.Point(520, 485)
        Me.cmdGoToOperationsPdf.Name = "cmdGoToOperationsPdf"
        Me.cmdGoToOperationsPdf.Size = New System.Drawing.Size(511, 35)
        Me.cmdGoToOperationsPdf.TabIndex = 60
        Me.cmdGoToOperationsPdf.Text = "Bring up our Operations.Pdf"
        Me.cmdGoToOperationsPdf.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(3, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(1060, 456)
        Me.Label4.TabIndex = 59
        Me.Label4.Text = resources.GetString("Label4.Text")
        '
        '_SSTab1_Billing
        '
        Me._SSTab1_Billing.Controls.Add(Me.Panel3)
        Me._SSTab1_Billing.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_Billing.Name = "_SSTab1_Billing"
        Me._SSTab1_Billing.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab1_Billing.Size = New System.Drawing.Size(1115, 535)
        Me._SSTab1_Billing.TabIndex = 4
        Me._SSTab1_Billing.Text = "Overview Types of Billing"
        Me._SSTab1_Billing.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me._cmdOverViewNext_1)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Location = New System.Drawing.Point(4, 6)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1105, 523)
        Me.Panel3.TabIndex = 3
        '
        '_cmdOverViewNext_1
        '
        Me._cmdOverViewNext_1.BackColor = System.Drawing.Color.Lime
        Me._cmdOverViewNext_1.Location = New System.Drawing.Point(1029, 487)
        Me._cmdOverViewNext_1.Name = "_cmdOverViewNext_1"
        Me._cmdOverViewNext_1.Size = New System.Drawing.Size(73, 33)
        Me._cmdOverViewNext_1.TabIndex = 62
        Me._cmdOverViewNext_1.Text = "Next==>"
        Me._cmdOverViewNext_1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(3, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(973, 380)
        Me.Label5.TabIndex = 59
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        '_SSTab_Procedure
        '
        Me._SSTab_Procedure.Controls.Add(Me.Panel4)
        Me._SSTab_Procedure.Location = New System.Drawing.Point(4, 22)
        Me._SSTab_Procedure.Name = "_SSTab_Procedure"
        Me._SSTab_Procedure.Padding = New System.Windows.Forms.Padding(3)
        Me._SSTab_Procedure.Size = New System.Drawing.Size(1115, 535)
        Me._SSTab_Procedure.TabIndex = 5
        Me._SSTab_Procedure.Text = "Overview Import Procedure"
        Me._SSTab_Procedure.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me._cmdOK_4)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Location = New System.Drawing.Point(4, 6)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1105, 523)
        Me.Panel4.TabIndex = 4
        '
        '_cmdOK_4
        '
        Me._cmdOK_4.BackColor = System.Drawing.Color.LightGreen
        Me._cmdOK_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdOK_4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me._cmdOK_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdOK_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._cmdOK_4.Image = CType(resources.GetObject("_cmdOK_4.Image"), System.Drawing.Image)
        Me._cmdOK_4.Location = New System.Drawing.Point(7, 497)
        Me._cmdOK_4.Name = "_cmdOK_4"
        Me._cmdOK_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdOK_4.Size = New System.Drawing.Size(44, 23)
        Me._cmdOK_4.TabIndex = 71
        Me._cmdOK_4.Text = "OK"
        Me._cmdOK_4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me._cmdOK_4.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoEllipsis = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(3, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(973, 380)
        Me.Label6.TabIndex = 59
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(14, 597)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(1073, 17)
        Me.lblMsg.TabIndex = 1
        Me.lblMsg.Text = "lblMsg"
        '
        'LblCopyright
        '
        Me.LblCopyright.AutoSize = True
        Me.LblCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.LblCopyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblCopyright.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblCopyright.Location = New System.Drawing.Point(8, 681)
        Me.LblCopyright.Name = "LblCopyright"
        Me.LblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblCopyright.Size = New System.Drawing.Size(67, 14)
        Me.LblCopyright.TabIndex = 0
        Me.LblCopyright.Text = "LblCopyright"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1152, 24)
        Me.MenuStrip1.TabIndex = 74
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'frmAbout
        '
        Me.AcceptButton = Me._cmdOK_0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me._cmdOK_0
        Me.ClientSize = New System.Drawing.Size(1152, 704)
        Me.Controls.Add(Me.cmdTest2)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.LblCopyright)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(156, 129)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "About MyApp"
        Me._fraBase_1.ResumeLayout(False)
        Me._fraBase_1.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._fraBase_0.ResumeLayout(False)
        Me._fraBase_0.PerformLayout()
        Me.fraQBInfo.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_Support.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me._SSTab1_Overview.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me._SSTab1_Billing.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me._SSTab_Procedure.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.Line1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSelClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.filErrDebug, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.fraBase, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lbl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWorkingFolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileListBoxArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupBoxArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
