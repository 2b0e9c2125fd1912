Option Strict Off
Option Explicit On

''' <summary>
''' Settings window of the meter probes, saved last by CommonM.SaveSettings (its section ends the
''' ini file). No code reads a control of it, so it holds no persisted setting yet; the standard
''' one-time setup registers it so that SaveSettingsDoIt finds its (empty) control collection.
''' </summary>
Friend Class frmMeterProbes
	Inherits System.Windows.Forms.Form

	Dim iniRead As Boolean

	''' <summary>
	''' Prepares the form without showing it. Always returns True.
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

	Private Sub frmMeterProbes_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Logical_Form_Load()
	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		iniChanged = True
		Call SaveSettings(Nothing)
		Me.Hide()
	End Sub

	Private Sub cmdQuit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuit.Click
		Me.Hide()
	End Sub
End Class
