Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Lets the user pick one online company. The pick is left in QBCommonAdding.QBCompanySelectedFromForm
''' as the exact company name (callers compare it case-sensitively and build the profile file name
''' from it), or as "---NONE---" when the user declines. Shown modally and only hidden, never
''' disposed, because FormQBCompanyWhich and the default instance must stay the same object.
''' </summary>
Friend Class frmQBCompanyWhich
	Inherits System.Windows.Forms.Form

	Private Const NoneCon As String = "---NONE---"
	''' <summary>
	''' Set when OK or a double-click made the pick, so closing the window otherwise means none.
	''' </summary>
	Dim bPicked As Boolean

	''' <summary>
	''' Fills the list: the broker's profiles when it returned more than one, otherwise the names
	''' readProfileFromDisk has just rebuilt from the profile file names (a ".,." file-name part is
	''' dropped). The current company is preselected. Returns True when there is a name to pick.
	''' </summary>
	Public Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean
		Dim s As String
		Dim i As Integer
		pOutReason = ""
		Try
			bPicked = False
			lstCompanies.Items.Clear()
			If Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count > 1 Then
				For Each OAP2 In Oauth2Profiles
					s = OAP2.CompanyName
					If s <> "" AndAlso Not lstCompanies.Items.Contains(s) Then lstCompanies.Items.Add(s)
				Next
			ElseIf QBCompanySelectedFromFormLO IsNot Nothing Then
				For Each s In QBCompanySelectedFromFormLO
					i = InStr(s, CompanyNameFFnDLM)
					If i > 0 Then s = VB.Left(s, i - 1)
					If s <> "" AndAlso Not lstCompanies.Items.Contains(s) Then lstCompanies.Items.Add(s)
				Next
			End If
			If lstCompanies.Items.Count = 0 Then
				pOutReason = "No company to pick"
				Return False
			End If
			s = ""
			Try
				s = FormMain.cboCompanyCurr.Text
			Catch
			End Try
			i = lstCompanies.Items.IndexOf(s)
			lstCompanies.SelectedIndex = If(i >= 0, i, 0)
			Return True
		Catch ex As Exception
			pOutReason = "QB Company Which Load Err=" & Err.Number & " " & ex.Message
			fnDebug(pOutReason, 5, False, True, True, False, False, False, 3000000)
			Return False
		End Try
	End Function

	Private Sub DoPick()
		If lstCompanies.SelectedIndex < 0 Then Exit Sub
		QBCompanySelectedFromForm = lstCompanies.Items(lstCompanies.SelectedIndex).ToString
		bPicked = True
		Me.Hide()
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		DoPick()
	End Sub

	Private Sub lstCompanies_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCompanies.DoubleClick
		DoPick()
	End Sub

	Private Sub cmdNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNone.Click
		QBCompanySelectedFromForm = NoneCon
		bPicked = True
		Me.Hide()
	End Sub

	''' <summary>
	''' Closing the window without a pick counts as "none"; the close is turned into a hide.
	''' </summary>
	Private Sub frmQBCompanyWhich_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		If Not bPicked Then QBCompanySelectedFromForm = NoneCon
		If e.CloseReason = CloseReason.UserClosing Then
			e.Cancel = True
			Me.Hide()
		End If
	End Sub
End Class
