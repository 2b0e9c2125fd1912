Option Strict Off
Option Explicit On

''' <summary>
''' Shows what a run added or changed. WriteLog/WriteLogNew post every INFO "... ADDED/CHANGED"
''' message here, possibly while the form is hidden, through the seven DoViewAdd* functions, one
''' per tab of SSTab1. The tab order is fixed because the callers use the tab index as the kind
''' of record: 0 transactions, 1 customers, 2 items, 3 other, 4 vendors, 5 other names, 6 employees.
''' </summary>
Friend Class frmImportResults
	Inherits System.Windows.Forms.Form

	Dim iniRead As Boolean

	''' <summary>
	''' Column captions of every tab. The sixth column holds the transaction type or tab caption.
	''' </summary>
	Private ReadOnly ColumnsAR() As String = {"Severity", "Name", "Ref No", "Amount", "Date", "Type", "Message"}

	''' <summary>
	''' Appends one row to pLvw. The message arrives with five leading tabs (one per column before
	''' it), which are dropped. Never throws: a failure is logged and False returned.
	''' </summary>
	Private Function AddRow(ByVal pLvw As ListView, ByVal pSeverity As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pType As String, ByVal pMsg As String, Optional ByVal pExtra As String = "") As Boolean
		Try
			If Me.IsHandleCreated AndAlso Me.InvokeRequired Then
				Return CBool(Me.Invoke(New Func(Of Boolean)(Function() AddRow(pLvw, pSeverity, pName, pRefNo, pAmt, pDate, pType, pMsg, pExtra))))
			End If
			If pLvw.Columns.Count = 0 Then
				For Each C As String In ColumnsAR
					pLvw.Columns.Add(C, If(C = "Message", 300, 90))
				Next
			End If
			Dim Msg As String = Replace(CStr(pMsg), vbTab, " ").Trim()
			If pExtra <> "" Then Msg = Msg & " " & pExtra
			Dim LI As New ListViewItem(New String() {pSeverity, pName, pRefNo, pAmt, pDate, pType, Msg})
			pLvw.Items.Add(LI)
			Return True
		Catch ex As Exception
			fnDebug("Import Results Add Row Err=" & ex.Message, 5, False, True, True, False, False, False, 3000000)
			Return False
		End Try
	End Function

	Public Function DoViewAddTrans(ByVal pSeverity As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pTrnsType As String, ByVal pMsg As String) As Boolean
		Return AddRow(lvwTrans, pSeverity, pName, pRefNo, pAmt, pDate, pTrnsType, pMsg)
	End Function

	Public Function DoViewAddCustomers(ByVal pSeverity As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pCaption As String, ByVal pMsg As String, Optional ByVal pExtra As String = "") As Boolean
		Return AddRow(lvwCustomers, pSeverity, pName, pRefNo, pAmt, pDate, pCaption, pMsg, pExtra)
	End Function

	Public Function DoViewAddItems(ByVal pSeverity As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pCaption As String, ByVal pMsg As String) As Boolean
		Return AddRow(lvwItems, pSeverity, pName, pRefNo, pAmt, pDate, pCaption, pMsg)
	End Function

	Public Function DoViewAddOther(ByVal pSeverity As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pCaption As String, ByVal pMsg As String) As Boolean
		Return AddRow(lvwOther, pSeverity, pName, pRefNo, pAmt, pDate, pCaption, pMsg)
	End Function

	Public Function DoViewAddVendors(ByVal pSeverity As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pCaption As String, ByVal pMsg As String) As Boolean
		Return AddRow(lvwVendors, pSeverity, pName, pRefNo, pAmt, pDate, pCaption, pMsg)
	End Function

	Public Function DoViewAddOtherNames(ByVal pSeverity As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pType As String, ByVal pMsg As String, Optional ByVal pExtra As String = "") As Boolean
		Return AddRow(lvwOtherNames, pSeverity, pName, pRefNo, pAmt, pDate, pType, pMsg, pExtra)
	End Function

	Public Function DoViewAddEmployees(ByVal pSeverity As String, ByVal pName As String, ByVal pRefNo As String, ByVal pAmt As String, ByVal pDate As String, ByVal pCaption As String, ByVal pMsg As String) As Boolean
		Return AddRow(lvwEmployees, pSeverity, pName, pRefNo, pAmt, pDate, pCaption, pMsg)
	End Function

	''' <summary>
	''' Empties every tab; called at the start of a run so the form shows only that run.
	''' </summary>
	Public Sub ClearAll()
		Try
			For Each TP As TabPage In SSTab1.TabPages
				For Each C As Control In TP.Controls
					If TypeOf C Is ListView Then CType(C, ListView).Items.Clear()
				Next
			Next
		Catch ex As Exception
			fnDebug("Import Results Clear Err=" & ex.Message, 5, False, True, True, False, False, False, 3000000)
		End Try
	End Sub

	Private Sub frmImportResults_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		If Not iniRead Then
			CreateCtlCollection(Me, -3, "")
			iniRead = True
		End If
		' The first tab holding rows is brought to the front.
		For Each TP As TabPage In SSTab1.TabPages
			If CType(TP.Controls(0), ListView).Items.Count > 0 Then SSTab1.SelectedTab = TP : Exit For
		Next
	End Sub

	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		ClearAll()
	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Hide()
	End Sub
End Class
