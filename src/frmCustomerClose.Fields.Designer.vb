Partial Class frmCustomerClose
    Inherits System.Windows.Forms.Form

    Public WithEvents optCustHistoryInMeterNone As System.Windows.Forms.RadioButton
    Public WithEvents fraCustomerHistory As System.Windows.Forms.GroupBox
    Public WithEvents chkCloseCustAddHistoryJob As System.Windows.Forms.CheckBox
    Public WithEvents lstCustomers As System.Windows.Forms.ListBox
    Public WithEvents _txtFinalReading_0 As System.Windows.Forms.TextBox
    Public WithEvents cmdCloseAccount As System.Windows.Forms.Button
    Public WithEvents chkCreateFinalInvoice As System.Windows.Forms.CheckBox
    Public WithEvents chkMarkCustInactive As System.Windows.Forms.CheckBox
    Public WithEvents _lbl_2 As System.Windows.Forms.Label
    Public WithEvents lblProRate As System.Windows.Forms.Label
    Public WithEvents lblGarbage As System.Windows.Forms.Label
    Public WithEvents _lblReading_9 As System.Windows.Forms.Label
    Public WithEvents _lblReading_8 As System.Windows.Forms.Label
    Public WithEvents _lblReading_7 As System.Windows.Forms.Label
    Public WithEvents _lblReading_6 As System.Windows.Forms.Label
    Public WithEvents _lblReading_5 As System.Windows.Forms.Label
    Public WithEvents _lblReading_4 As System.Windows.Forms.Label
    Public WithEvents _lblReading_3 As System.Windows.Forms.Label
    Public WithEvents _lblReading_2 As System.Windows.Forms.Label
    Public WithEvents _lblReading_1 As System.Windows.Forms.Label
    Public WithEvents _lblReading_0 As System.Windows.Forms.Label
    Public WithEvents _lbl_0 As System.Windows.Forms.Label
    Public WithEvents _lbl_1 As System.Windows.Forms.Label
    Public WithEvents lblReadingPrev As System.Windows.Forms.Label
    Public WithEvents lblReadingPrevDate As System.Windows.Forms.Label
    Public WithEvents _lbl_3 As System.Windows.Forms.Label
    Public WithEvents _lbl_4 As System.Windows.Forms.Label
    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents _lbl_6 As System.Windows.Forms.Label
    Public WithEvents _lbl_5 As System.Windows.Forms.Label
    Public WithEvents Frame11 As System.Windows.Forms.GroupBox
    Public WithEvents cmdQuit As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents lblCopyRight As System.Windows.Forms.Label
End Class
