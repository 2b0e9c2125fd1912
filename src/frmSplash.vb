Option Strict Off
Option Explicit On

''' <summary>
''' Start-up window. Main shows it modelessly before any message loop runs; FileReadAndLoadTiers
''' writes its progress into lblMsg, frmMain's Load closes it when start-up is done and QBOpen closes
''' it on a fatal authorisation error. It reads no ini and holds no settings.
''' </summary>
Friend Class frmSplash
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' The version shown is CommonM.AppVer (BETA included) and the copyright is the assembly's.
	''' </summary>
	Private Sub frmSplash_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			lblVersion.Text = "Version " & AppVer
			lblCopyright.Text = My.Application.Info.Copyright
		Catch ex As Exception
			fnDebug("Splash Load Err=" & ex.Message)
		End Try
	End Sub

	''' <summary>
	''' No message loop runs while start-up works, so every new status text is painted at once.
	''' </summary>
	Private Sub lblMsg_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblMsg.TextChanged
		If Me.Visible Then lblMsg.Refresh()
	End Sub
End Class
