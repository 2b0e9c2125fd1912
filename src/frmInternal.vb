Friend Class frmInternal
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Shared by both load paths so the control collection and saved values are set up at most once
	''' per form instance.
	''' </summary>
	Dim iniRead As Boolean

	Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean

		pOutReason = ""

		If Not iniRead Then
			CreateCtlCollection(Me, -3, "")
			ReadIni(Me, True, True, Nothing, False, -32, -32, "")
			iniRead = True

			' Only this path applies SetPVEnables; the Load event handler never calls it.
			SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
		End If

		' Always returns True, and pOutReason stays empty.
		Logical_Form_Load = True

	End Function

	Private Sub frmInternal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		If Not iniRead Then
			CreateCtlCollection(Me, -3, "")
			ReadIni(Me, True, True, Nothing, False, -32, -32, "")
			iniRead = True
		End If

	End Sub
End Class
