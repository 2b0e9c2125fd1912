Imports SHDocVw
Imports OAuthAppLib
Imports System.Runtime.InteropServices
Imports System.Web

''' <summary>
''' Form shown while a separate login process runs. It finishes when the Complete event, or a
''' browser navigation to the completion page, supplies the encoded user, company and realm.
''' UpdateMainForm then decrypts and saves the user and closes the dialog with OK or Cancel.
''' </summary>
Public Class OAuthPopupIENew
    Delegate Sub OAuthToLoginDelegate(URL As String)

    Private WithEvents CurrLoginProcess As OAuthToLoginProcess
    Dim CurrOAuthDelegate As OAuthToLoginDelegate
    Dim url As String
    Dim email As String

    Private WithEvents oauthBrowser As New InternetExplorer

    ''' <summary>
    ''' The profile is stored in a shared module field before the login process starts, so code
    ''' reading qbCommonQBOV3 sees it. The Load handler is attached only after the process has
    ''' already been started.
    ''' </summary>
    Sub New(ippRealmOAuthProfile As IppRealmOAuthProfile, Optional ByVal pUseBrowser As String = "")

        ' This call is required by the designer.
        InitializeComponent()
        qbCommonQBOV3._ippRealmOAuthProfile = ippRealmOAuthProfile

        ' Add any initialization after the InitializeComponent() call.
        redirectForUserAuthorization(pUseBrowser, 600000)
        AddHandler Load, AddressOf OAuthPopupIE_Load
    End Sub
    ''' <summary>
    ''' A login process that failed to start leaves CurrOAuthDelegate unset; nothing can then close
    ''' the dialog, so it closes itself with Cancel.
    ''' </summary>
    Private Sub OAuthPopupIE_Load(sender As Object, e As EventArgs)
        CommonM.fnDebug("OAuth Popup Load started=" & (CurrOAuthDelegate IsNot Nothing), 5, False, True, True, False, False, False, 3000000)
        If CurrOAuthDelegate Is Nothing Then
            DialogResult = DialogResult.Cancel
            Close()
        End If
    End Sub
    ''' <summary>
    ''' On a failed start, the reason goes to the shared status label and CurrOAuthDelegate is left
    ''' unset. On success, the label is cleared and the delegate points at LoginProcessCallBack.
    ''' </summary>
    Private Sub redirectForUserAuthorization(Optional ByVal pUseBrowser As String = " ", Optional pItemOutMs As Integer = 600000)
        Dim lOutReason As String = ""
        Dim lMsg As String = "OAuth2 Redirect URL=" & String.Format("{0}OAuthApp{1}.aspx", qbCommonOAuth2.OAuth2URL, 8)
        CommonM.fnDebug(lMsg, 5, False, True, True, False, False, False, 3000000)
        ' A leading dash or an empty value becomes a single space, so the process always receives
        ' a non-empty browser argument.
        If pUseBrowser.StartsWith("-") OrElse pUseBrowser = "" Then pUseBrowser = " "
        'Begin Login
        CurrLoginProcess = New OAuthToLoginProcess(8, pItemOutMs, CommonM.ProdPath, pUseBrowser, qbCommonOAuth2.OAuth2URL)
        If CurrLoginProcess.Start(lOutReason) = False Then
            CommonM.lblMsgCurr.Text = lOutReason
        Else
            CommonM.lblMsgCurr.Text = String.Empty
            CurrOAuthDelegate = AddressOf LoginProcessCallBack
        End If
    End Sub
    ''' <summary>
    ''' Only logs the URL. CurrLoginProcess_Complete calls it through CurrOAuthDelegate, after the
    ''' main form has been updated and only when url is not empty.
    ''' </summary>
    Public Sub LoginProcessCallBack(URL As String)
        Try
            Dim lMsg As String = "Login Process Call Back Status for url=" & URL
            CommonM.fnDebug(lMsg, 5, False, True, True, False, False, False, 3000000)
        Catch ex As Exception
            MsgBox("Login Process Call Back Err=" + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The returned URL is kept in the url field for the callback and the exit log. On a failed
    ''' status, the error is shown and the parsing is skipped, but UpdateMainForm still runs
    ''' afterwards.
    ''' </summary>
    Private Sub CurrLoginProcess_Complete(sender As Object, e As OAuthEventArgs) Handles CurrLoginProcess.Complete
        Dim lOutReason As String = ""
        url = e.URL
        Dim lMsg As String = "CurrLoginProcess_Complete entered for url=" & url & " status=" & e.Status.ToString
        CommonM.fnDebug(lMsg, 5, False, True, True, False, False, False, 3000000)
        Try
            If e.Status <> enumOAuthStatus.Success Then
                lOutReason = "Auth Login failed status= " & e.Status.ToString & " " & e.OutReason.ToString
                CommonM.fnDebug(lOutReason, 5, False, True, True, False, False, False, 3000000)
                Dim reply As DialogResult
                reply = MessageBox.Show(lOutReason, "MeterBillingMgr " & CommonM.AccntAp & " Loggin error", MessageBoxButtons.OK)
            Else
                ' Each parameter keeps its two-character prefix until Substring(2) drops it. For
                ' example, "?e=abc&c=Acme{amp}Co&r=123" gives email "abc", company "Acme&Co" and
                ' realm "123".
                Dim Params As String() = e.URL.Split("?"c)(1).Split("&"c)
                email = Params(0).Substring(2)
                ' Company and realm are read only when more than one parameter arrived; a single
                ' parameter still yields the email.
                If Params.Length > 1 Then
                    qbCommonOAuth2.BrowserCompanyName = HttpUtility.UrlDecode(Params(1).Substring(2).Replace("{amp}", "&"))
                    qbCommonOAuth2.BrowserRealmID = Params(2).Substring(2)
                End If
                qbCommonOAuth2.BrowserEmail = email
            End If
        Catch ex As Exception
            lOutReason = "CurrLoginProcess_Complete err=" & ex.Message
            If ex.InnerException IsNot Nothing Then lOutReason = lOutReason & " " & ex.InnerException.Message
            If CommonM.MyTesting Then Stop
            lMsg = "Critical" + vbTab & vbTab & vbTab & lOutReason
            CommonM.DoErrorsNoReturn(lOutReason, lMsg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            ' Leaving here skips UpdateMainForm and the callback, so after a parsing error the
            ' dialog stays open with no DialogResult set.
            Exit Sub
        End Try
        ' Invoke runs UpdateMainForm on the thread that owns the form, because it sets
        ' DialogResult and closes the form.
        Invoke(Sub()
                   Dim lReason As String = ""
                   UpdateMainForm(lReason)
               End Sub)

        If url <> "" Then

            ' Call back 
            CurrOAuthDelegate(url)
        End If
        lMsg = "CurrLoginProcess_Complete exit for url=" & url
        CommonM.fnDebug(lMsg, 5, False, True, True, False, False, False, 3000000)
    End Sub

    ''' <summary>
    ''' Uses the same parsing as the Complete handler, but only for URLs containing
    ''' OAuthComplete.aspx and a query string. Because e is typed Object, Contains and Split are
    ''' resolved at run time.
    ''' </summary>
    Private Sub oauthBrowser_Navigated(ByVal sender As Object, ByRef e As Object)
        url = e
        If e.Contains("OAuthComplete.aspx") AndAlso e.Contains("?") Then
            Dim Params As String() = e.Split("?"c)(1).Split("&")
            email = Params(0).Substring(2)
            If Params.Length > 1 Then

                qbCommonOAuth2.BrowserCompanyName = HttpUtility.UrlDecode(Params(1).Substring(2).Replace("{amp}", "&"))
                qbCommonOAuth2.BrowserRealmID = Params(2).Substring(2)

            End If
            qbCommonOAuth2.BrowserEmail = email

            Invoke(Sub()
                       Dim lReason As String = ""
                       UpdateMainForm(lReason)
                   End Sub)
        End If
    End Sub
    ''' <summary>
    ''' Decrypts the email into Oauth2user. An empty user gives Cancel; otherwise the user is saved
    ''' and the result is OK. In both cases the browser is stopped and quit and the form is closed.
    ''' </summary>
    Public Sub UpdateMainForm(Optional ByRef pOutReason As String = "")
        pOutReason = ""
        Dim lNoUser As Boolean = False
        Try
            Dim lMsg As String = "Update Main Form Entered "
            CommonM.fnDebug(lMsg, 5, False, True, True, False, False, False, 3000000)
            If email = "" Then
                pOutReason = "Blank email"
                qbCommonOAuth2.Oauth2user = ""
            Else

                ' Decrypt reports its own problems through pOutReason. An exception thrown here
                ' lands in the Catch, which reports it as a possible key mismatch.
                qbCommonOAuth2.Oauth2user = StringCipher.Decrypt(email, "<encryption-key>", True, pOutReason)
            End If
            If qbCommonOAuth2.Oauth2user = "" Then
                Me.DialogResult = DialogResult.Cancel
                lNoUser = True
            Else
                Dim lIsOldNewPw As Boolean = False
                Dim lOutReason As String = ""
                qbCommonOAuth2.SaveUser(lIsOldNewPw, lOutReason)
                Me.DialogResult = DialogResult.OK
            End If
            oauthBrowser.Stop()
            oauthBrowser.Quit()
            Me.Close()
        Catch ex As Exception
            pOutReason = "Security problem - possible non-matching keys. Update Main Form Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason + " " & ex.InnerException.Message
            End If
            If CommonM.MyTesting Then Stop
            ' The Catch sets Cancel but does not close the form or quit the browser.
            Me.DialogResult = DialogResult.Cancel
            CommonM.DoErrorsNoReturn(pOutReason,
                                 "Critical" + vbTab & CommonM.InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
                                "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        End Try
        ' The log line runs on every path, including after the Catch, and records whether no user
        ' was found and the final DialogResult.
        CommonM.fnDebug("Update Main Form Exit " & lNoUser & ", Reason=" & pOutReason & " DiagResult=" & Me.DialogResult, 5, False, True, True, False, False, False, 3000000)

    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        Try
            oauthBrowser.Quit()
        Catch ex As Exception
        End Try
        MyBase.OnFormClosed(e)
    End Sub

End Class
