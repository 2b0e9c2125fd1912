Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    Public WithEvents _lbl_10 As System.Windows.Forms.Label
    Public WithEvents _lbl_9 As System.Windows.Forms.Label
    Public WithEvents _lbl_8 As System.Windows.Forms.Label
    Public WithEvents _fraBase_1 As System.Windows.Forms.GroupBox
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents LblCopyright As System.Windows.Forms.Label
    Public WithEvents Line1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents cmdSelClear As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
    Public WithEvents filErrDebug As Microsoft.VisualBasic.Compatibility.VB6.FileListBoxArray
    Public WithEvents fraBase As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents lbl As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblWorkingFolder As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
End Class
