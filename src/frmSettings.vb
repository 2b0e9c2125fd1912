Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports Microsoft.VisualBasic.Compatibility ' Required for file listbox in VB.net

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSettings
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' One ToolTip component serves every control on the form. Each tip is attached with
	''' ToolTip1.SetToolTip rather than stored on the control. The field is Public, so code outside
	''' the form can change tips as well.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkDontDoSpecial As System.Windows.Forms.CheckBox
#End Region
    ''' <summary>
    ''' A class-level Dim is Private. As a Boolean, iniRead starts False for each new form instance
    ''' and is not tied to any control.
    ''' </summary>
    Dim iniRead As Boolean
    ''' <summary>
    ''' These lists are declared but not created here, so each one is Nothing until it is assigned,
    ''' and indexing it before then throws NullReferenceException. The lists hold references to the
    ''' controls themselves, not copies, so any change made through a list appears on the form.
    ''' </summary>
    Public txtWordingTieredOrder As List(Of System.Windows.Forms.TextBox) ' due to way VB.net handles Control arrays, On re-design
    Public txtWordTiered As List(Of System.Windows.Forms.TextBox) ' due to way VB.net handles Control arrays, On re-design
    Public lblWordingTieredX As List(Of System.Windows.Forms.Label) ' due to way VB.net handles Control arrays, On re-design
    ''' <summary>
    ''' A list position matches a control's numeric suffix only if the controls were added in suffix
    ''' order. For example, adding _0, _1, _2 and _3 in sequence puts _optCustomFldReport_2 at index
    ''' 2.
    ''' </summary>
    Public optCustomFldReport As List(Of RadioButton) ' due to way VB.net handles Control arrays, On re-design
    Public optItemQuery As List(Of RadioButton) ' due to way VB.net handles Control arrays, On re-design

End Class
