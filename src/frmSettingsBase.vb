Option Strict Off
Option Explicit On

''' <summary>
''' Accounting-connection settings: token renewal days, the browser script-error auto answer, the
''' keep-alive timer for the online edition and the online API minor version. The modules read its
''' controls without the form ever being shown, so start-up calls Logical_Form_Load to fill them
''' from the ini; until then they hold the designer defaults.
''' </summary>
Friend Class frmSettingsBase
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Guards the one-time setup, so showing the form later does not read the ini again.
	''' </summary>
	Dim iniRead As Boolean

	''' <summary>
	''' Prepares the settings without showing the form. Always returns True.
	''' </summary>
	Public Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean
		pOutReason = ""
		If Not iniRead Then
			CreateCtlCollection(Me, -3, "")
			ReadIni(Me, True, True, Nothing, False, -32, -32, "")
			iniRead = True
			SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
		End If
		Return True
	End Function

	Private Sub frmSettingsBase_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Logical_Form_Load()
	End Sub

	''' <summary>
	''' Saves every form's settings (this one included) and hides, so the instance is kept.
	''' </summary>
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		iniChanged = True
		Call SaveSettings(Nothing)
		Me.Hide()
	End Sub

	Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
		Me.Hide()
	End Sub
End Class
