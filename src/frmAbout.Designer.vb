Partial Friend Class frmAbout
    Inherits System.Windows.Forms.Form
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
    Public WithEvents cmdTest2 As System.Windows.Forms.Button
    Public WithEvents _cmdOK_0 As System.Windows.Forms.Button
    Public WithEvents cmdSysInfo As System.Windows.Forms.Button
    Public WithEvents cmdHelpSupport As System.Windows.Forms.Button
    Public WithEvents _lbl_3 As System.Windows.Forms.Label
    Public WithEvents lblQBTlgSize As System.Windows.Forms.Label
    Public WithEvents lblQBWSize As System.Windows.Forms.Label
    Public WithEvents lblQBFileName As System.Windows.Forms.Label
    Public WithEvents lblQBCompName As System.Windows.Forms.Label
    Public WithEvents lblQBProductName As System.Windows.Forms.Label
    Public WithEvents lblQBVer As System.Windows.Forms.Label
    Public WithEvents _lbl_4 As System.Windows.Forms.Label
    Public WithEvents _lbl_2 As System.Windows.Forms.Label
    Public WithEvents lblQBIsUnattended As System.Windows.Forms.Label
    Public WithEvents _lbl_5 As System.Windows.Forms.Label
    Public WithEvents lblQBCountry As System.Windows.Forms.Label
    Public WithEvents fraQBInfo As System.Windows.Forms.GroupBox
    Public WithEvents txtRegisteredOrg As System.Windows.Forms.TextBox
    Public WithEvents txtRegisteredOwner As System.Windows.Forms.TextBox
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents _lbl_6 As System.Windows.Forms.Label
    Public WithEvents lblOSCountry As System.Windows.Forms.Label
    Public WithEvents lblOrgWarning As System.Windows.Forms.Label
    Public WithEvents lblDateFormat As System.Windows.Forms.Label
    Public WithEvents _lbl_7 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public WithEvents lblExeFolder As System.Windows.Forms.Label
    Public WithEvents lblDisclaimer As System.Windows.Forms.Label
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Public WithEvents _Line1_0 As System.Windows.Forms.Label
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblDescription As System.Windows.Forms.Label
    Public WithEvents _Line1_1 As System.Windows.Forms.Label
    Public WithEvents lblCompany As System.Windows.Forms.Label
    Public WithEvents _lblWorkingFolder_0 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents _fraBase_0 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _cmdSelClear_13 As System.Windows.Forms.Button
    Public WithEvents _cmdSelClear_12 As System.Windows.Forms.Button
    Public WithEvents _filErrDebug_6 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents cmdTest As System.Windows.Forms.Button
    Public WithEvents cmdShowDate As System.Windows.Forms.CheckBox
    Public WithEvents cmdOpen As System.Windows.Forms.Button
    Public WithEvents _cmdSelClear_5 As System.Windows.Forms.Button
    Public WithEvents _cmdSelClear_4 As System.Windows.Forms.Button
    Public WithEvents _filErrDebug_2 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents _cmdSelClear_6 As System.Windows.Forms.Button
    Public WithEvents _cmdSelClear_7 As System.Windows.Forms.Button
    Public WithEvents _filErrDebug_3 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents _filErrDebug_4 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents _cmdSelClear_8 As System.Windows.Forms.Button
    Public WithEvents _cmdSelClear_9 As System.Windows.Forms.Button
    Public WithEvents _filErrDebug_5 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents _cmdSelClear_10 As System.Windows.Forms.Button
    Public WithEvents _cmdSelClear_11 As System.Windows.Forms.Button
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents _cmdSelClear_3 As System.Windows.Forms.Button
    Public WithEvents _cmdSelClear_2 As System.Windows.Forms.Button
    Public WithEvents _cmdSelClear_1 As System.Windows.Forms.Button
    Public WithEvents _cmdSelClear_0 As System.Windows.Forms.Button
    Public WithEvents cmdEmail As System.Windows.Forms.Button
    Public WithEvents _filErrDebug_0 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents _filErrDebug_1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents dtpSelect As System.Windows.Forms.DateTimePicker
    Public WithEvents _lbl_15 As System.Windows.Forms.Label
    Public WithEvents _lblWorkingFolder_1 As System.Windows.Forms.Label
    Public WithEvents _lbl_14 As System.Windows.Forms.Label
    Public WithEvents _lbl_13 As System.Windows.Forms.Label
    Public WithEvents _lbl_12 As System.Windows.Forms.Label
    Public WithEvents _lbl_11 As System.Windows.Forms.Label
#End Region
End Class
