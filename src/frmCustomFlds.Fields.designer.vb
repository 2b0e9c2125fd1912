Partial Class frmCustomFlds
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Public WithEvents _txtCFData_3 As System.Windows.Forms.TextBox
    Public WithEvents _txtCFData_2 As System.Windows.Forms.TextBox
    Public WithEvents _txtCFData_1 As System.Windows.Forms.TextBox
    Public WithEvents cmdDisplay As System.Windows.Forms.Button
    Public WithEvents _txtCFData_0 As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents _lblCFType_7 As System.Windows.Forms.Label
    Public WithEvents _lblCFOwner_7 As System.Windows.Forms.Label
    Public WithEvents _lblCFType_6 As System.Windows.Forms.Label
    Public WithEvents _lblCFOwner_6 As System.Windows.Forms.Label
    Public WithEvents _lblCFType_5 As System.Windows.Forms.Label
    Public WithEvents _lblCFOwner_5 As System.Windows.Forms.Label
    Public WithEvents _lblCFType_4 As System.Windows.Forms.Label
    Public WithEvents _lblCFOwner_4 As System.Windows.Forms.Label
    Public WithEvents _lblCFType_3 As System.Windows.Forms.Label
    Public WithEvents _lblCFOwner_3 As System.Windows.Forms.Label
    Public WithEvents _lblCFType_2 As System.Windows.Forms.Label
    Public WithEvents _lblCFOwner_2 As System.Windows.Forms.Label
    Public WithEvents _lblCFType_1 As System.Windows.Forms.Label
    Public WithEvents _lblCFOwner_1 As System.Windows.Forms.Label
    Public WithEvents _lblCFType_0 As System.Windows.Forms.Label
    Public WithEvents _lblCFOwner_0 As System.Windows.Forms.Label
    Public WithEvents _fraBase_2 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents cmdTest As System.Windows.Forms.Button
    Public WithEvents cmdQuit As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents _lbl_8 As System.Windows.Forms.Label
    Public WithEvents _lbl_7 As System.Windows.Forms.Label
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents lblCopyRight As System.Windows.Forms.Label
#End Region
End Class
