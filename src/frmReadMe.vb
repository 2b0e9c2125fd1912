Option Strict Off
Option Explicit On

''' <summary>
''' Shows the licence text that SecurityIncludeM.ReadLicense adds to lstReadMe line by line, then
''' records the user's answer in SecurityIncludeM.bLicenseAccepted; ReadLicense ends the program
''' when it is False. The form never clears lstReadMe itself.
''' </summary>
Friend Class frmReadMe
	Inherits System.Windows.Forms.Form

	Private Sub frmReadMe_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		' Nothing counts as accepted until Accept is pressed.
		bLicenseAccepted = False
	End Sub

	Private Sub cmdAccept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAccept.Click
		bLicenseAccepted = True
		Me.Hide()
	End Sub

	Private Sub cmdDecline_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDecline.Click
		bLicenseAccepted = False
		Me.Hide()
	End Sub
End Class
