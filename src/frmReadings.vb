Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmReadings
	Inherits System.Windows.Forms.Form
	
	' This form defines how readings files will be read and imported
	
#Region "Windows Form Designer generated code "
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Public and not WithEvents, so any code holding a reference to the form can set tip text on
	''' its controls, but no Handles clause in this class can attach to its events.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
#End Region
	
	''' <summary>
	''' The List fields are declared without New, so each is Nothing until code assigns it. Calling
	''' Add, Count or For Each on one before then throws a NullReferenceException. They hold
	''' references to the same control instances as the suffixed fields, so a change made through a
	''' list shows on the form.
	''' </summary>
	Public cboReadingName As List(Of ComboBox)
	''' <summary>
	''' No field in this class has a cboCustomerLO prefix, so this list's contents depend solely on
	''' whatever code assigns it, not on any naming match with the _cboCustomerCol_ fields.
	''' </summary>
	Public cboCustomerLO As List(Of ComboBox)
	''' <summary>
	''' Twelve _cboExtraItem_ fields exist. A list built from them in suffix order gives index 0 to
	''' 11, and index 12 would throw ArgumentOutOfRangeException.
	''' </summary>
	Public cboExtraItem As List(Of ComboBox)
	
	''' <summary>
	''' These nine lists, together with cboReadingName and txtReadingMaxDigits, each have eight
	''' matching suffixed fields. Filled in suffix order, index i of every one refers to the same
	''' reading set, e.g. index 3 gives _cboReadingsAmt_3 and _cboUsage_3.
	''' </summary>
	Public cboReadingsAmt As List(Of ComboBox)
	Public cboReadingsAmtBase As List(Of ComboBox)
	Public cboReadingsIgnoreIf0 As List(Of ComboBox)
	Public cboReadingsPrevCol As List(Of ComboBox)
	Public cboUnitsCol As List(Of ComboBox)
	Public cboUsage As List(Of ComboBox)
	Public cboReadingsCol As List(Of ComboBox)
	''' <summary>
	''' cboReadingsDate and cboReadingsDatePrev both draw on eight-field sets, so their indexes line
	''' up with the reading column and previous-reading column lists.
	''' </summary>
	Public cboReadingsDate As List(Of ComboBox)
	Public cboReadingsDatePrev As List(Of ComboBox)
	
	''' <summary>
	''' Only _lblReadings_0 and _lblReadings_1 match this list, so it can hold two labels when
	''' filled from them, fewer than the eight reading sets.
	''' </summary>
	Public lblReadings As List(Of Label)
	
	''' <summary>
	''' The _lbl_ fields run _lbl_0 through _lbl_10, eleven labels declared in mixed order. Their
	''' suffix numbers do not follow the tab page or set they appear beside.
	''' </summary>
	Public lbl As List(Of Label)
	
	''' <summary>
	''' txtMaxBlankRows and txtRowStart pair with the three customer-column sets, while
	''' txtReadingMaxDigits pairs with the eight reading sets. A shared loop index across these
	''' lists is valid only from 0 to 2.
	''' </summary>
	Public txtMaxBlankRows As List(Of TextBox)
	''' <summary>
	''' Each entry is a TextBox, so reading Text gives a string. An empty entry gives an empty
	''' string rather than zero.
	''' </summary>
	Public txtReadingMaxDigits As List(Of TextBox)
	Public txtRowStart As List(Of TextBox)
	
	''' <summary>
	''' Dim at class level makes the field Private, and it starts False when the form is
	''' constructed. Unlike the Public lists, it cannot be set from outside this class.
	''' </summary>
	Dim iniRead As Boolean
	
End Class
