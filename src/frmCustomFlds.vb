#Region "Imports"

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmCustomFlds
	Inherits System.Windows.Forms.Form

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' ToolTip1 is declared Public rather than Friend, but because the class itself is Friend, the
	''' field can still be reached only from code inside this assembly.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' iniRead is Private and, as a Boolean field, starts as False until something assigns it.
    ''' </summary>
    Private iniRead As Boolean
    ''' <summary>
    ''' None of these lists is created with New here, so each is Nothing until assigned, and calling
    ''' Add or indexing one before then throws a NullReferenceException.
    ''' </summary>
    Public lblCFOwner As List(Of System.Windows.Forms.Label)
    Public lblCFType As List(Of System.Windows.Forms.Label)
    Public txtCFData As List(Of System.Windows.Forms.TextBox)
    Public optCFCustomerUpdate As List(Of System.Windows.Forms.RadioButton)
    Public optCFItemUpdate As List(Of System.Windows.Forms.RadioButton)
	''' <summary>
	''' Since these lists are Public fields rather than read-only properties, any code in the
	''' assembly can replace one outright. Code that reaches a control by list index therefore
	''' depends on how the list was last filled.
	''' </summary>
	Public cboCFName As List(Of System.Windows.Forms.ComboBox)
    Public cboCFItems As List(Of System.Windows.Forms.ComboBox)
    ''' <summary>
    ''' The number of _cboCFCustomers fields is seven, so valid indexes run from 0 to 6 only if
    ''' exactly those seven are added.
    ''' </summary>
    Public cboCFCustomers As List(Of System.Windows.Forms.ComboBox)
    Public cboBarCodeCode As List(Of System.Windows.Forms.ComboBox)
    ''' <summary>
    ''' The number of _chkCFCustomersNoOfLines fields is likewise seven, so valid indexes run from 0
    ''' to 6 only if exactly those seven are added.
    ''' </summary>
    Public chkCFCustomersNoOfLines As List(Of System.Windows.Forms.CheckBox)
End Class
