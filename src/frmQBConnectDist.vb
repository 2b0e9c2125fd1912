Imports System.Configuration
Imports System.Threading
Imports QBFC16Lib
Imports DevDefined.OAuth.Consumer
Imports DevDefined.OAuth.Framework
Imports System.Xml
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.QueryFilter
Imports Newtonsoft.Json
Imports Intuit.Ipp.QueryFilter.Filters

Friend Class frmQBConnectDist
    Private IniRead As Boolean

    Public QBConnectTimerVal As Integer = 3000
    Private TextOrig As String = ""

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs when the form loads. It resets the shared result code, sets up the title and browser
    ''' choice, and runs Logical_Form_Load. If that fails, the sign-in popup opens at once instead
    ''' of waiting for the user to click Connect. mInfo records whether the load reached a usable
    ''' state, and it is written to the debug log on exit.
    ''' </summary>
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim mInfo As Boolean
        Dim mStr As String = ""

        retB = 0
        Text = "LorveTor's MeterBillingMgr Bld " & AppVer
        cboBrowser.Text = "--Default--"

        ' Outside testing, RemoveTabPages strips the tab pages and the test button is hidden, so
        ' the extra pages in the designer are seen only while MyTesting is set.
        If Not MyTesting Then RemoveTabPages(TabControl1, False, False)
        If Not MyTesting Then cmdTest.Visible = False

        ' Uses the default arguments: no forced load, no new company and no disconnect. mStr comes
        ' back holding the reason for any failure.
        If Logical_Form_Load(False, False, False, False, "", mStr) = False Then
            lblMsg.Text = "Failed in frm Connect Dist " & mStr
            If True Then
                ' Resets the countdown budget to three seconds, because a later successful connect
                ' in DoConnDisconn turns the timer back on.
                QBConnectTimerVal = 3000
                If setManageConnectionToConnect(mStr) = False Then iNop = iNop
                Timer1.Enabled = False
                ' The action "Connect" is not "Disconnect", so DoConnDisconn takes its sign-in
                ' branch and shows the popup, whatever is stored in the button's Tag. If it fails
                ' or is canceled, the button layout step below is skipped.
                If DoConnDisconn("Connect", True, False, "", mStr) = False Then GoTo getout
                mInfo = True
            Else
                Timer1.Enabled = False
                cmdContinue.Enabled = False
                If retB = 2 Then Close() : GoTo getout 'only if not logged into to UI
            End If
        Else
            lblMsg.Text = ""
            mInfo = True
        End If
        ' Puts the disconnect button exactly over the connect button. The two are switched with
        ' opposite Visible values, so only one shows, in the same spot.
        cmdManageConnectionDisconnect.Top = cmdManageConnection.Top
        cmdManageConnectionDisconnect.Left = cmdManageConnection.Left
getout:
        ' Fills the [program] and [OAuthFile] placeholders in the multi-PC help text. This runs on
        ' every exit path, including the jump to getout.
        lblMultiPC.Text = Replace(Replace(lblMultiPC.Text, "[program]", "MeterBillingMgr"), "[OAuthFile]", OAuthProfileFn)
        lblCopyRight.Text = My.Application.Info.Copyright.ToString
        ' Logical_Form_Load normally sets TextOrig already. This only covers a run that left it
        ' empty, so setManageConnectionToConnect always has a title to restore.
        If TextOrig = "" Then TextOrig = Text
        Dim msg As String = "frm QB Connect Dist load Exit " & mInfo & ", Reason=" & mStr
        fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
    End Sub

    ''' <summary>
    ''' Decides whether a stored authorization exists and sets the connect or connected look of the
    ''' dialog to match. It returns True when the flow finishes; on failure it returns False with
    ''' the cause in pOutReason. pDisconnect cuts the flow short and only revokes. pNewCompanyBol
    ''' skips reading the stored user and profile, which leads to the Connect state. retB is left at
    ''' 2 when no profile could be obtained.
    ''' </summary>
    Public Function Logical_Form_Load(Optional pForce As Boolean = False, Optional pNewCompanyBol As Boolean = False, Optional pDisconnect As Boolean = False, Optional pAskIf As Boolean = False, Optional pQBCompanySelectedFromForm As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim Expiration As String = ""
        Dim ExpirationDate As String = ""
        Dim Msg As String
        pOutReason = ""
        retB = 0
        Dim mDaysToRenew As Double
        Try
            msg = "frm QB Connect Dist logical form load entered force" & pForce & " New Comp=" & pNewCompanyBol & " Discon=" & pDisconnect & " FromForm=" & pQBCompanySelectedFromForm
            fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
            ' A disconnect request only revokes through DoConnDisconn and counts as success
            ' whatever that returns. The profile and UI checks below are skipped.
            If pDisconnect = True Then
                WhereAT = "LFL discon"
                DoConnDisconn("Disconnect", pAskIf, False, "", "")
                Logical_Form_Load = True : GoTo getout
            End If

            WhereAT = "LFL continue"
            ' TextOrig is empty only before the first pass, because it is assigned just below.
            ' This attaches the Click handler once, so repeated loads do not fire the connect
            ' action twice per click.
            If TextOrig = "" Then
                AddHandler cmdManageConnection.Click, AddressOf manageConnection_Click
            End If
            TextOrig = Text
            ' The stored user and profile are read only when no connection state is pending, no
            ' new company is requested, and the profile file name is empty or does not start with
            ' "--None". In every other case the profile is cleared, which forces the Connect state
            ' below.
            If QBConnectionState = "" AndAlso pNewCompanyBol = False AndAlso (OAuthProfileFFn = "" OrElse OAuthProfileFFn.StartsWith("--None") = False) Then
                WhereAT = "LFL read User"
                If ReadUser(ExpirationDate, pOutReason) = False Then
                    WhereAT = "LFL read User failed"
                    msg = "INFO" & vbTab & vbTab & vbTab & "New environment " & AccntAp & " Login required"
                    WriteLog(msg, False, False, "", "", "", "", "", "", "")
                    ' A reason containing "Not found" counts as a first run with no saved user.
                    ' The flow goes on quietly to manageProfile. Any other read failure is
                    ' reported and ends the load with False.
                    If pOutReason.Contains("Not found") = False Then
                        pOutReason = "Failed to get user " & pOutReason
                        DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                        GoTo getout
                    End If
                End If
                If Oauth2user = "" Then ' then we have not read anything, so no code
                End If
                WhereAT = "LFL manage Profile "
                If manageProfile(pOutReason) = False Then
                    If QBCompanySelectedFromForm = "---NONE---" Then
                        pOutReason = "Company chosen " & QBCompanySelectedFromForm
                        retB = 2
                    Else
                        pOutReason = "Unable to get profile " & pOutReason
                    End If
                    ' retB is set to 2 on every profile failure, whether or not the company chosen
                    ' was "---NONE---". The message is also shown on the form.
                    retB = 2
                    lblMsg.Text = pOutReason
                    GoTo getout
                End If
                WhereAT = "LFL after manage Profile "
                If (_ippRealmOAuthProfile IsNot Nothing) Then
                    lblExpirationDate.Text = "QuickBooks Authorization Token Expiration Date=" & _ippRealmOAuthProfile.expirationDateTime
                    Expiration = _ippRealmOAuthProfile.expirationDateTime
                End If
            Else
                _ippRealmOAuthProfile = Nothing
            End If
            ' Val reads the leading number of the settings combo text. For example "30" or "30
            ' days" gives 30, and blank text gives 0. With 0, renewal logging happens only once
            ' the token has already expired.
            mDaysToRenew = Val(dravaLorMeterBillingM.FormSettingsBase.cboExpirationDaysReset.Text)
            WhereAT = "LFL manage Profile continue "
            ' With no profile, a reason starting "Don't open" or naming "---NONE---" ends the load
            ' with False and leaves the buttons untouched.
            If _ippRealmOAuthProfile Is Nothing AndAlso pOutReason <> "" Then
                If pOutReason.StartsWith("Don't open") OrElse pOutReason.Contains("---NONE---") Then
                    WhereAT = "LFL getting out "
                    GoTo getout
                End If
            End If
            If _ippRealmOAuthProfile Is Nothing OrElse _ippRealmOAuthProfile.accessToken = "" Then ' none, or the empty one a failed sign-in or a disconnect leaves
                WhereAT = "LFL set manage connection "
                If setManageConnectionToConnect(pOutReason) = False Then iNop = iNop

            Else
                ' Remaining lifetime in fractional days. For example, a token expiring in 20.5
                ' days with mDaysToRenew = 30 gives 20.5 < 30, so the renewal message is logged.
                ' Both branches then call setManageConnectionToDisconnect, which opens the company
                ' and starts the countdown.
                If _ippRealmOAuthProfile.expirationDateTime.Subtract(DateTime.Now).TotalDays < mDaysToRenew Then 'Within the time to renew
                    Msg = "QB Connect Dist get new access tokens Expiration date=" & Expiration & " Days to renew=" & mDaysToRenew
                    fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
                    If setManageConnectionToDisconnect(pOutReason) = True Then
                        Application.DoEvents()

                    Else
                        GoTo getout
                    End If
                Else
                    If _ippRealmOAuthProfile Is Nothing AndAlso MyTesting AndAlso mDaysToRenew = -998877 Then 'This is used in automated testing
                        WhereAT = "LFL save to disk "
                        saveProfileToDisk("", False, "", "")
                    Else
                        WhereAT = "LFL set Manage Connection To Disconnect2  "

                        ' Token outside the renewal window: the connected state is set up the same
                        ' way. If opening the company fails, the function ends with False.
                        If setManageConnectionToDisconnect(pOutReason) = False Then
                            GoTo getout
                        End If
                        DoEvents()
                    End If
                End If

            End If
            Logical_Form_Load = True
        Catch ex As Exception
            ' Any exception ends the load with False. The message and any inner message are kept
            ' in pOutReason for the caller and the error dialog.
            pOutReason = "frm QuickBooks Connect Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
getout:
        ' Logs on every exit, with the result, the reason, the expiration read from the profile
        ' and the renewal threshold.
        Msg = "frm QuickBooks Connect Exit " & Logical_Form_Load & " " & pOutReason & " Expiration date=" & Expiration & " Days to renew=" & mDaysToRenew
        fnDebug(msg, 5, False, True, True, False, False, False, 3000000)

    End Function

    ''' <summary>
    ''' Follows the same flow as Logical_Form_Load. The one difference is that the days left before
    ''' expiration are first stored in an Integer, and that whole number is compared with
    ''' mDaysToRenew.
    ''' </summary>
    Public Function Logical_Form_Load_new(Optional pForce As Boolean = False, Optional pNewCompanyBol As Boolean = False, Optional pDisconnect As Boolean = False, Optional pAskIf As Boolean = False, Optional pQBCompanySelectedFromForm As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim Expiration As String = ""
        Dim ExpirationDate As String = ""
        Dim Msg As String
        pOutReason = ""
        retB = 0
        Dim mDaysToRenew As Double
        Dim ExpirationDays As Integer

        Try
            msg = "frm QB Connect Dist logical form load entered force" & pForce & " New Comp=" & pNewCompanyBol & " Discon=" & pDisconnect & " FromForm=" & pQBCompanySelectedFromForm
            fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
            If pDisconnect = True Then
                WhereAT = "LFL discon"
                DoConnDisconn("Disconnect", pAskIf, False, "", "")
                Logical_Form_Load_new = True : GoTo getout
            End If

            WhereAT = "LFL continue"
            If TextOrig = "" Then
                AddHandler cmdManageConnection.Click, AddressOf manageConnection_Click
            End If
            TextOrig = Text
            If QBConnectionState = "" AndAlso pNewCompanyBol = False AndAlso (OAuthProfileFFn = "" OrElse OAuthProfileFFn.StartsWith("--None") = False) Then
                WhereAT = "LFL read User"
                If ReadUser(ExpirationDate, pOutReason) = False Then
                    WhereAT = "LFL read User failed"
                    msg = "INFO" & vbTab & vbTab & vbTab & "New environment " & AccntAp & " Login required"
                    WriteLog(msg, False, False, "", "", "", "", "", "", "")
                    If pOutReason.Contains("Not found") = False Then
                        pOutReason = "Failed to get user " & pOutReason
                        DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                        GoTo getout
                    End If
                End If
                If Oauth2user = "" Then ' then we have not read anything, so no code
                End If
                WhereAT = "LFL manage Profile "
                If manageProfile(pOutReason) = False Then
                    If QBCompanySelectedFromForm = "---NONE---" Then
                        pOutReason = "Company chosen " & QBCompanySelectedFromForm
                        retB = 2
                    Else
                        pOutReason = "Unable to get profile " & pOutReason
                    End If
                    retB = 2
                    lblMsg.Text = pOutReason
                    GoTo getout
                End If
                WhereAT = "LFL after manage Profile "
                If (_ippRealmOAuthProfile IsNot Nothing) Then
                    lblExpirationDate.Text = "QuickBooks Authorization Token Expiration Date=" & _ippRealmOAuthProfile.expirationDateTime
                    Expiration = _ippRealmOAuthProfile.expirationDateTime
                End If
            Else
                _ippRealmOAuthProfile = Nothing
            End If
            mDaysToRenew = Val(dravaLorMeterBillingM.FormSettingsBase.cboExpirationDaysReset.Text)
            WhereAT = "LFL manage Profile continue "
            If _ippRealmOAuthProfile IsNot Nothing Then
                ' Assigning Double to Integer rounds to the nearest whole number, with halves
                ' going to even. For example, 29.6 days becomes 30, which is not below a threshold
                ' of 30, while Logical_Form_Load would treat 29.6 as due for renewal. With no
                ' profile the value stays 0.
                ExpirationDays = _ippRealmOAuthProfile.expirationDateTime.Subtract(DateTime.Now).TotalDays
            End If
            If _ippRealmOAuthProfile Is Nothing AndAlso pOutReason <> "" Then
                If pOutReason.StartsWith("Don't open") OrElse pOutReason.Contains("---NONE---") Then
                    WhereAT = "LFL getting out "
                    GoTo getout
                End If
            End If
            If _ippRealmOAuthProfile Is Nothing Then
                WhereAT = "LFL set manage connection "
                If setManageConnectionToConnect(pOutReason) = False Then iNop = iNop

            Else
                ' Uses the rounded day count, so fractional days near the threshold can fall on
                ' the other side than in Logical_Form_Load.
                If ExpirationDays < mDaysToRenew Then 'Within the time to renew
                    Msg = "frm Connect Dist get new access tokens Expiration date=" & Expiration & " Days to renew=" & mDaysToRenew
                    fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
                    If setManageConnectionToDisconnect(pOutReason) = True Then
                        Application.DoEvents()

                    Else
                        GoTo getout
                    End If
                Else
                    If _ippRealmOAuthProfile Is Nothing AndAlso MyTesting AndAlso mDaysToRenew = -998877 Then 'This is used in automated testing
                        WhereAT = "LFL save to disk "
                        saveProfileToDisk("", False, "", "")
                    Else
                        WhereAT = "LFL set Manage Connection To Disconnect2  "

                        If setManageConnectionToDisconnect(pOutReason) = False Then
                            GoTo getout
                        End If
                        Application.DoEvents()
                    End If
                End If

            End If
            Logical_Form_Load_new = True
        Catch ex As Exception
            pOutReason = "frm QuickBooks Connect Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
getout:
        Msg = "frm QuickBooks Connect Exit " & Logical_Form_Load_new & " " & pOutReason & " Expiration date=" & Expiration & " Days to renew=" & mDaysToRenew
        fnDebug(msg, 5, False, True, True, False, False, False, 3000000)

    End Function
    ''' <summary>
    ''' Attached with AddHandler in the load routines, not with Handles. Passing an empty action
    ''' makes DoConnDisconn take its action from cmdManageConnection.Tag. The button is disabled
    ''' during the call so a second click cannot open another sign-in popup.
    ''' </summary>
    Private Sub manageConnection_Click(sender As Object, e As EventArgs)

        Dim OutReason As String = ""
        cmdManageConnection.Enabled = False
        DoConnDisconn("", True, False, cboBrowser.Text, OutReason)
        cmdManageConnection.Enabled = True
        cmdManageConnection.Visible = Not cmdManageConnectionDisconnect.Visible
    End Sub

    ''' <summary>
    ''' Connects or disconnects, depending on pAction, or on the connect button's Tag when pAction
    ''' is empty. Only the exact text "Disconnect" runs the disconnect branch; anything else,
    ''' including an empty Tag, opens the sign-in popup. It returns True after a confirmed
    ''' disconnect or a completed sign-in whose company opened. Otherwise it returns False and
    ''' pOutReason says why.
    ''' </summary>
    Private Function DoConnDisconn(Optional pAction As String = "", Optional pAskIf As Boolean = True, Optional pDeleteProfileFile As Boolean = False, Optional pUseBrowser As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim Msg As String
        pOutReason = ""
        retB = 0
        cmdManageConnection.Enabled = False
        Dim mAct As String = If(cmdManageConnection.Tag Is Nothing, "", cmdManageConnection.Tag.ToString)
        Try
            If pAction <> "" Then mAct = pAction
            msg = "Do Conn Disconn actionTag=" & mAct
            fnDebug(msg, 5, False, True, True, False, , , 3000000)
            If mAct = "Disconnect" Then
                ' The countdown is stopped first, so the form cannot close itself while the
                ' confirmation box is open.
                Timer1.Enabled = False
                If pAskIf Then
                    ' retB first holds the answer to this question. On a completed disconnect it
                    ' is overwritten with 2 for callers that read it.
                    retB = MsgBox("Disconnect from " & AccntAp & " also?" & vbNewLine & "Requires re-connection/re-authorization either from the File, Open/Connect QuickBooks menu," & vbNewLine & "or the QuickBooks Connect screen when the program is started." & " ", MsgBoxStyle.YesNo)
                Else
                    retB = MsgBoxResult.Yes
                End If
                If retB = MsgBoxResult.Yes Then
                    msg = "Do Conn Disconn DISCONNECTING "
                    fnDebug(msg, 5, False, True, True, False, , , 3000000)
                    cmdContinue.Text = "Continue without QuickBooks"
                    ' The remote service is revoked first. If that fails, the method leaves before
                    ' any local profile, file or company state is removed, so a failed revoke
                    ' leaves the local authorization in place.
                    If DisconnectService(, , , pOutReason) = False Then
                        pOutReason = "Double Conn Discon Disconnect service failed " & pOutReason
                        fnDebug(pOutReason, 5, False, True, True, False, , , 3000000)
                        lblMsgCurr.Text = pOutReason
                        GoTo getout
                    End If
                    ' With more than one saved profile, manageProfile moves to another one; with
                    ' one or none, the stored user is deleted. Failures in either are ignored
                    ' here.
                    If Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count > 1 Then
                        If manageProfile(pOutReason) = False Then iNop = iNop
                    Else
                        If Deleteuser("", pOutReason) = False Then iNop = iNop
                    End If
                    ' The profile is replaced with a new empty instance rather than Nothing. Code
                    ' that reads its fields afterwards therefore gets empty values instead of a
                    ' null reference.
                    _ippRealmOAuthProfile = New IppRealmOAuthProfile
                    dataGridView1.DataSource = Nothing
                    msg = ""
                    setManageConnectionToConnect()
                    ' Removes the saved profile file under ProdPath, if it exists, so the next
                    ' start cannot reload the revoked authorization.
                    If My.Computer.FileSystem.FileExists(ProdPath & OAuthProfileFn) Then My.Computer.FileSystem.DeleteFile(ProdPath & OAuthProfileFn)
                    TheContext = Nothing
                    ' pDeleteProfileFile is passed on to aQBCom.QBClose, which decides whether its
                    ' own profile file is removed.
                    aQBCom.QBClose(pDeleteProfileFile, pOutReason)
                    encryptedRealmProfile = ""
                    cmdManageConnectionDisconnect.Visible = False
                    cmdManageConnection.Visible = Not cmdManageConnectionDisconnect.Visible
                    cmdManageConnection.Enabled = True
                    QBCompanyName = ""
                    DoConnDisconn = True
                    retB = 2
                Else
                    cmdContinue.Text = "Continue "
                    pOutReason = "Declined Disconnect "
                End If
            Else
                ' A fresh profile is handed to the sign-in popup, and the code below reads the
                ' results of the sign-in from _ippRealmOAuthProfile.
                _ippRealmOAuthProfile = New IppRealmOAuthProfile
                Dim returnVal As DialogResult = DialogResult.Cancel
                'Launch the WebBrowser Window
                Dim oauthPopup
                Try
                    oauthPopup = New OAuthPopupIENew(_ippRealmOAuthProfile, pUseBrowser)
                    ' If the popup cannot be created or shown, the exception is only logged.
                    ' returnVal stays Cancel, so the outcome is reported as "Canceled".
                    returnVal = oauthPopup.ShowDialog()
                Catch ex As Exception
                    msg = "Start Cef: " & ex.Message
                    fnDebug(msg, 5, False, True, True, False, , , 3000000)
                End Try
                Select Case returnVal
                    Case DialogResult.OK
                        ' Only when the profile file name is empty or does not start with "-": the
                        ' name is cleared and the company chosen in the browser becomes the
                        ' selected company before manageProfile stores the profile.
                        If OAuthProfileFFn = "" OrElse Not OAuthProfileFFn.StartsWith("-") Then
                            OAuthProfileFFn = ""
                            QBCompanySelectedFromForm = BrowserCompanyName
                            If manageProfile(pOutReason) = True Then
                                lblExpirationDate.Text = "Expiration Date=" & _ippRealmOAuthProfile.expirationDateTime
                            Else
                                l = l
                            End If
                        End If
                        If setManageConnectionToDisconnect(pOutReason) = False Then
                            GoTo getout

                        Else
                            cmdManageConnectionDisconnect.Visible = True
                            cmdManageConnection.Visible = Not cmdManageConnectionDisconnect.Visible
                            Application.DoEvents()
                            ' The countdown restarts only after setManageConnectionToDisconnect
                            ' has opened the company, so the form closes by itself only when it is
                            ' connected.
                            Timer1.Enabled = True
                            DoConnDisconn = True
                        End If

                    Case DialogResult.Cancel
                        pOutReason = "Canceled "
                    Case Else
                        ' Concatenating a DialogResult gives its number and ToString gives its
                        ' name. For example, Abort logs "Unknown diag result (3) Abort".
                        pOutReason = "Unknown diag result (" & returnVal & ") " & returnVal.ToString
                End Select
            End If
' Jumps to getout from inside the Try land here, so they skip only the rest of the branch. The
' exit log below still runs.
getout:
        Catch ex As Exception
            pOutReason = "Do Conn Disconn Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason)
        End Try
getout2:
        cmdManageConnection.Enabled = True
        Msg = "Do Conn Disconn Exit " & DoConnDisconn & " " & pOutReason & " Action=" & mAct & " Pact=" & pAction
        fnDebug(msg, 5, False, True, True, False, , , 3000000)

    End Function
    ''' <summary>
    ''' Asks the platform for a new token pair through callPlatform and copies it into the profile.
    ''' It sets the expiration to six months from now and saves the profile. The result is whatever
    ''' saveProfileToDisk returns; it is False when the response is empty or holds no OAuthToken. The response is not
    ''' parsed inside a Try, so XML that cannot be parsed raises to the caller.
    ''' </summary>
    Private Function callReconnectAndUpdateProfile(Optional ByRef pOutReason As String = "") As Boolean
        Dim Msg As String
        pOutReason = ""

        Dim url As String = "https://appcenter.intuit.com/api/v1/Connection/Reconnect"
        Dim response As String
        Dim doc As XmlDocument
        Dim mGotToken As Boolean = False
        Msg = ""
        response = callPlatform(url, Msg)

        doc = New XmlDocument()
        If response = "" Then
            pOutReason = "XML Response from Call Platform to appcenter is blank "
            GoTo getout
        End If
        doc.LoadXml(response)
        msg = "call Reconnect AndUpdate Profile Entered "
        fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
        ' Only the direct children of the root element are examined. Elements named OAuthToken or
        ' OAuthTokenSecret replace the token and secret; any other elements are ignored, and a
        ' missing element leaves the old value in place.
        For Each element As Xml.XmlNode In doc.DocumentElement
            Dim FieldName As String = element.Name
            Select Case FieldName
                Case "OAuthToken"
                    _ippRealmOAuthProfile.accessToken = element.InnerText
                    mGotToken = True
                Case "OAuthTokenSecret"
                    _ippRealmOAuthProfile.accessSecret = element.InnerText
            End Select
        Next
        If Not mGotToken Then
            pOutReason = "Reconnect response holds no OAuthToken "
            GoTo getout
        End If
        ' The expiration is computed on this machine as six months from now. It is not read from
        ' the response.
        _ippRealmOAuthProfile.expirationDateTime = DateTime.Now.AddMonths(6)
        Msg = ""
        callReconnectAndUpdateProfile = saveProfileToDisk("", False, Msg, pOutReason)
        lblExpirationDate.Text = "Expiration Date=" & _ippRealmOAuthProfile.expirationDateTime
getout:
        ' On the blank-response path, the expiration label still shows its earlier value, because
        ' this log runs after the jump.
        Msg = "call Reconnect AndUpdate Profile exit " & callReconnectAndUpdateProfile & " " & pOutReason & " Exp=" & lblExpirationDate.Text
        fnDebug(msg, 5, False, True, True, False, False, False, 3000000)

    End Function
    ''' <summary>
    ''' Builds an OAuth2 service context from the profile's access token and realm id. It then loads
    ''' at most 50 customers into dataGridView1. It needs a populated _ippRealmOAuthProfile, and
    ''' query errors are not caught here.
    ''' </summary>
    Private Sub displayCustomers()
        Dim consumerKey As String = ConfigurationSettings.AppSettings("consumerKey")
        Dim consumerSecret As String = ConfigurationSettings.AppSettings("consumerSecret")
        Dim oauthValidator = New OAuth2RequestValidator(_ippRealmOAuthProfile.accessToken)

        ' Create a ServiceContext with the OAuth finished product.
        Dim serviceContext = New ServiceContext(_ippRealmOAuthProfile.realmId, IntuitServicesType.QBO, oauthValidator)

        Dim service As DataService = New DataService(serviceContext)
        Dim customerQueryService = New QueryService(Of Customer)(serviceContext)
        dataGridView1.DataSource = customerQueryService.ExecuteIdsQuery("Select * From Customer MaxResults 50").ToList()
    End Sub
    ''' <summary>
    ''' Sends a signed GET to url and returns the response body. It returns an empty string when the
    ''' profile has no access token or when any error occurs. Errors go to ErrHandler, which reports
    ''' them and resumes at the exit log, so callers only ever see a string and pOutReason.
    ''' </summary>
    Public Function callPlatform(url As String, Optional ByRef pOutReason As String = "") As String
        Dim Msg As String
        callPlatform = ""
        On Error GoTo ErrHandler
        msg = "call Platform url=" & url
        fnDebug(msg, 5, False, True, True, False, , , 3000000)
        ' OAuth 1.0a signing with HMAC-SHA1 uses the application's consumer key and secret
        ' together with the profile's token and secret. Header placement is turned on below, so
        ' the OAuth parameters go in the Authorization header rather than the query string.
        Dim _oauthContext As New OAuthConsumerContext With {
            .ConsumerKey = TheConsumerKey,
            .SignatureMethod = "HMAC-SHA1",
            .ConsumerSecret = TheConsumerSecret
        }
        Dim _oauthSession = New OAuthSession(_oauthContext, "http://www.example.com", "http://www.example.com", "http://www.example.com")

        _oauthSession.ConsumerContext.UseHeaderForOAuthParameters = True
        ' With an empty token nothing is sent and the result stays empty. If the token is Nothing,
        ' reading Length raises an error, which ErrHandler turns into an empty result.
        If _ippRealmOAuthProfile.accessToken.Length > 0 Then
            _oauthSession.AccessToken = New TokenBase() With
                {
                    .Token = _ippRealmOAuthProfile.accessToken,
                    .ConsumerKey = TheConsumerKey,
                    .TokenSecret = _ippRealmOAuthProfile.accessSecret
                }
            Dim req2 = _oauthSession.Request()
            Dim req As IConsumerRequest = req2.[Get]().ForUrl(url).SignWithToken()
            callPlatform = req.ReadBody()
        End If

getout:
        msg = "Call Platform Exit len=" & Len(callPlatform) & " " & pOutReason
        fnDebug(msg, 5, False, True, True, False, , , 3000000)
        Exit Function
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "call Platform Err=" & Ern & " " & Erd
        If MyTesting Then Stop
        DoErrorsNoReturn(pOutReason, "Critical" & vbTab & vbTab & vbTab & pOutReason)
        Resume getout

    End Function
    ''' <summary>
    ''' Switches the dialog to the connected look and starts a one-second countdown. It then opens
    ''' the company through QBOpenIt. It returns True only when QBOpenIt succeeds and a company name
    ''' comes back, or when ParseCompanyRet succeeds on a company record. It always clears
    ''' QBConnectionState on exit, so the next load reads the stored user again.
    ''' </summary>
    Private Function setManageConnectionToDisconnect(Optional ByRef pOutReason As String = "") As Boolean

        Dim Msg As String
        Dim mNop As Integer
        Dim foundWb As Boolean
        Dim compiList As List(Of Company)
        Dim mOpenOpt1 As Boolean
        Dim mOpenOpt2 As Boolean
        Dim Tried As Boolean = False
        Try
            msg = "set Manage Connection To Disconnection Entered "
            fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
            cmdManageConnectionDisconnect.Visible = True
            cmdManageConnection.Visible = Not cmdManageConnectionDisconnect.Visible
            txtConnectionMessage.Text = "You're connected to QuickBooks!"
            cmdContinue.BackColor = Color.ForestGreen
            ' Timer1_Tick subtracts the one-second interval from QBConnectTimerVal. The number of
            ' seconds shown after the first tick therefore comes from QBConnectTimerVal, not from
            ' this text.
            cmdContinue.Text = "Continue in 10 Secs"
            Timer1.Interval = 1000
            If MyTesting Then
            End If
            cmdFreeze.Enabled = True
            Timer1.Enabled = True
            Text = Text & " RealmId=" & BrowserRealmID
            ' The realm id from the browser sign-in is copied only into an empty realm id, so an
            ' id already in the profile is kept.
            If BrowserRealmID <> "" AndAlso _ippRealmOAuthProfile.realmId = "" Then
                _ippRealmOAuthProfile.realmId = BrowserRealmID
            End If
            compiList = compiList
            TheContext = Nothing
            foundWb = True
            Tried = True
            If QBConnectionState = "N" Then
                mNop = mNop
            Else
                If QBConnectionState = "X" Then
                    mNop = mNop
                ElseIf QBConnectionState = "X" Then
                    mNop = mNop
                ElseIf QBConnectionState = "X" Then
                    mNop = mNop
                End If
            End If
            ' Clearing the profile file name here means a later load's check on OAuthProfileFFn
            ' passes, and the stored user is read again.
            OAuthProfileFFn = ""

            Dim url = "https://status.developer.intuit.com/"
            If Tried = True Then
                ' When QBOpenIt fails, the function returns False with the reason in pOutReason,
                ' with no dialog shown.
                If Not QBOpenIt(True, mOpenOpt1, mOpenOpt2, foundWb, pOutReason) Then
                    Text = Text & " Failed to open QuickBooks " & pOutReason
                Else
                    If QBCompanyName <> "" Then
                        Text = Text & " Company Name=" & QBCompanyName
                        setManageConnectionToDisconnect = True
                    Else
                        If compiList?.Count > 0 Then 'we have a legit companyInfo
                            If compiList.Count > 1 Then
                                mNop = mNop
                            End If
                            setManageConnectionToDisconnect = ParseCompanyRet(compiList(0), QBCountry, pOutReason)

                            Text = Text & " Company Name=" & QBCompanyName
                        Else

                            If compiList Is Nothing Then
                                ' Both "401" and "unauthorized" (in any case) are needed before
                                ' the stored authorization is treated as rejected. In that case
                                ' the Connect state is restored, the saved profile file is
                                ' deleted, and the user may open the service status page. retB is
                                ' left at 2.
                                If pOutReason.Contains("401") AndAlso pOutReason.ToLower.Contains("unauthorized") Then

                                    msg = pOutReason & " deleting profile "
                                    fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
                                    msg = ""
                                    setManageConnectionToConnect(msg)
                                    If IO.File.Exists(ProdPath & OAuthProfileFn) Then
                                        IO.File.Delete(ProdPath & OAuthProfileFn)
                                    End If
                                    Dim cmpS = " Nothing"
                                    If compiList IsNot Nothing Then cmpS = compiList.Count
                                    pOutReason = "Cannot connect to " & AccntAp & vbNewLine & "You might have been disconnected from the appcenter " & vbNewLine & _
                                                "You will have to re-connect which requires re-authorization" & vbNewLine & _
                                                "Failed to get company info Company Cnt=" & cmpS & " " & pOutReason & vbNewLine & _
                                                "Possible connection problem With " & AccntAp & " " & pOutReason & vbNewLine & _
                                                            "Please check With Intuit Status page " & url & vbNewLine & _
                                                            "This page may show current issues. Look For 'QuickBooks Online API'. " & vbNewLine & _
                                                            "Go to the Intuit Status page now?"
                                    retB = MsgBox(pOutReason, MsgBoxStyle.YesNo)
                                    If retB = MsgBoxResult.Yes Then retB = ShellExecute(0, Nothing, url, Nothing, AaaTeXEXEPath, 1)
                                    retB = 2
                                    GoTo getout
                                Else
                                    ' Any other failure keeps the profile file. It only explains
                                    ' the failure and offers the status page, and the function
                                    ' returns False.
                                    pOutReason = "Failed to get company info " & pOutReason & _
                                                " Cannot continue. Possible connection problem with " & AccntAp & " " & pOutReason & vbNewLine & _
                                                "Please check with Intuit Status page " & url & vbNewLine & _
                                                "This page may show current issues. Look for 'QuickBooks Online API'. " & vbNewLine & _
                                                "Go to the Intuit Status page now?"

                                    retB = MsgBox(pOutReason, MsgBoxStyle.YesNo)
                                    If retB = MsgBoxResult.Yes Then retB = ShellExecute(0, Nothing, url, Nothing, AaaTeXEXEPath, 1)

                                    GoTo getout
                                End If
                            Else
                                ' Message for a company list that came back with entries that
                                ' could not be used. Its count is included.
                                pOutReason = "Failed to get company info Company Cnt=" & compiList.Count & " " & pOutReason & vbNewLine &
                                                "Possible connection problem With " & AccntAp & " " & pOutReason & vbNewLine & _
                                                            "Please check With Intuit Status page " & url & vbNewLine & _
                                                            "This page may show current issues. Look For 'QuickBooks Online API'. " & vbNewLine & _
                                                            "Go to the Intuit Status page now?"
                                retB = MsgBox(pOutReason, MsgBoxStyle.YesNo)
                                If retB = MsgBoxResult.Yes Then retB = ShellExecute(0, Nothing, url, Nothing, AaaTeXEXEPath, 1)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            pOutReason = "set Manage Connection To Disconnection Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
getout:
        msg = "set Manage Connection To Disconnection exit " & setManageConnectionToDisconnect & " " & pOutReason & " state=" & QBConnectionState
        fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
        If setManageConnectionToDisconnect = False AndAlso cmdManageConnectionDisconnect.Visible Then setManageConnectionToConnect()
        ' Runs on every exit, including after the error handler, so a pending connection state
        ' never outlives one call.
        QBConnectionState = ""
    End Function

    ''' <summary>
    ''' Resets the dialog to the not-connected look and stops the countdown, so the form never
    ''' closes by itself in this state. It restores the title saved in TextOrig. Unless the setting
    ''' chkDontUseScriptAutoAns is checked, it starts a new background thread running ScriptErrs on
    ''' every call.
    ''' </summary>
    Public Function setManageConnectionToConnect(Optional ByRef pOutReason As String = "") As Boolean
        Dim Msg As String
        Try
            cmdManageConnectionDisconnect.Visible = False
            cmdManageConnection.Visible = Not cmdManageConnectionDisconnect.Visible
            txtConnectionMessage.Text = "You're not connected to QuickBooks!  Use the Connect to QuickBooks button on this screen to connect."
            cmdContinue.BackColor = Color.PaleGreen
            cmdContinue.Text = "Continue without QuickBooks"
            Timer1.Enabled = False
            Text = TextOrig
            ' The result is set before the thread starts, so an exception while starting the
            ' thread is reported but the function still returns True.
            setManageConnectionToConnect = True
            If dravaLorMeterBillingM.FormSettingsBase.chkDontUseScriptAutoAns.Checked = False Then
                ScriptsThrd = New Thread(AddressOf ScriptErrs)
                ScriptsThrd.IsBackground = True 'using .ApartmentState = System.Threading.ApartmentState.STA throws an error
                ScriptsThrd.Start()
            End If
        Catch ex As Exception
            pOutReason = "set Manage Connection ToConnect Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
        Msg = "Set Manage Connection To Connect Exit " & setManageConnectionToConnect & " " & pOutReason
        fnDebug(msg, 5, False, True, True, False, False, False, 3000000)

    End Function

    ''' <summary>
    ''' Stops the timer before closing, so no tick can run after the form closes. The result is OK,
    ''' the same as when the countdown runs out.
    ''' </summary>
    Private Sub cmdContinue_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdContinue.Click
        Timer1.Enabled = False
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdTerminate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTerminate.Click
        ' The countdown is stopped while the question is open and stays stopped if the user
        ' answers No. The Continue label is reset to match.
        Timer1.Enabled = False
        cmdContinue.Text = "Continue"
        retB = MsgBox("Are you sure you want to terminate the program?", MsgBoxStyle.YesNo)
        ' On Yes the message loop is told to exit first, and CloseEnd is then called.
        If retB = MsgBoxResult.Yes Then Application.Exit() : CloseEnd()
    End Sub

    ''' <summary>
    ''' The timer is off while each tick is handled and turned back on only if time remains, so
    ''' ticks never overlap. For example, with QBConnectTimerVal = 3000 and Interval = 1000, the
    ''' ticks show "Continue in 2 Secs", then "1", then close with OK. With the designer interval of
    ''' 5000 and a value of 3000, the first tick leaves -2000 and closes at once.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        QBConnectTimerVal -= Timer1.Interval
        If QBConnectTimerVal <= 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            ' CInt rounds halves to even. If the value is not a multiple of 1000, 1500 shows 2
            ' seconds and 2500 also shows 2.
            cmdContinue.Text = "Continue in " & CInt(QBConnectTimerVal / 1000) & " Secs"
            cmdContinue.Refresh()
            Timer1.Enabled = True

        End If
    End Sub
    ''' <summary>
    ''' Stops the countdown for good. Only a later successful connect in DoConnDisconn or
    ''' setManageConnectionToDisconnect turns the timer on again. After that, the form closes only
    ''' through Continue or Terminate.
    ''' </summary>
    Private Sub cmdFreeze_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFreeze.Click
        Timer1.Enabled = False
        cmdContinue.Text = "Continue"
        lblMsg.Text = "Timer Stopped - Clicked Continue to Close this screen and continue with application"
    End Sub

    ''' <summary>
    ''' Disconnects after asking for confirmation, and on success calls QBClose. If the user
    ''' declines or the revoke fails, DoConnDisconn returns False, which is only logged. The
    ''' countdown, stopped at the start, stays stopped in every case.
    ''' </summary>
    Private Sub cmdManageConnectionDisconnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdManageConnectionDisconnect.Click
        Dim mStr As String = ""
        Dim Msg As String
        Try
            Timer1.Enabled = False
            msg = "cmd Manage Connection Disconnect Entered "
            fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
            If DoConnDisconn("Disconnect", True, False, "", mStr) Then
                cmdManageConnectionDisconnect.Visible = False
                cmdManageConnection.Visible = Not cmdManageConnectionDisconnect.Visible
                msg = "cmd Manage Connection Disconnect - disconnected now closing"
                fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
                qbCommonQBOV3.QBClose()
            Else
                msg = "cmd Manage Connection Disconnect DoConnDisconn failed " & mStr
                fnDebug(msg, 5, False, True, True, False, False, False, 3000000)
            End If
        Catch ex As Exception
            mStr = "cmd Manage Connection Disconnect_Click" & " Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then mStr = mStr & " " & ex.InnerException.Message
            If MyTesting Then Stop
            msg = "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & mStr
            DoErrorsNoReturn(mStr, msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

    End Sub

    ''' <summary>
    ''' The button is hidden unless MyTesting is set, and this handler changes no state.
    ''' </summary>
    Private Sub cmdTest_Click(sender As Object, e As EventArgs) Handles cmdTest.Click
        Dim mInfo As Integer
        mInfo = mInfo
    End Sub

End Class
