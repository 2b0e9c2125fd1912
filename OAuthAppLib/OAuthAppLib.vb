' OAuthAppLib: the maker's sign-in library for the online edition, written from its callers
' (OAuthPopupIENew.vb, qbCommonOAuth2.vb, frmQBConnectDist.vb).
Imports System.Net
Imports System.Threading

Namespace OAuthAppLib

    ''' <summary>Outcome of a sign-in run, handed to the Complete event.</summary>
    Public Enum enumOAuthStatus
        Success = 0
        Failed = 1
        TimedOut = 2
    End Enum

    ''' <summary>What the Complete event carries: the completion URL (…?e=&lt;email&gt;&amp;c=&lt;company&gt;&amp;r=&lt;realm&gt;),
    ''' the status and, on failure, the reason.</summary>
    Public Class OAuthEventArgs
        Inherits EventArgs
        Public URL As String = ""
        Public Status As enumOAuthStatus = enumOAuthStatus.Failed
        Public OutReason As String = ""
    End Class

    ''' <summary>One company profile as the sign-in broker returns it (JSON array of these).
    ''' sData carries the access token, refresh secret and realm; MiscSupport.UnMakeSData reads it.</summary>
    Public Class Oauth2Profile
        Public Property CompanyName As String = ""
        Public Property Realmid As String = ""
        Public Property sData As String = ""
    End Class

    ''' <summary>
    ''' Runs one sign-in through the broker: Start sends the request for the app's sign-in page
    ''' (pBaseURL &amp; "OAuthApp" &amp; app number &amp; ".aspx") on a worker thread and follows the
    ''' broker's redirects until it lands on its completion page (OAuthComplete.aspx?...); Complete is
    ''' then raised with that URL, through the SynchronizationContext of the thread that called Start
    ''' (the main thread, where the sign-in form is made) when it has one, else from the worker thread.
    ''' pProdPath and pUseBrowser are taken for the callers' signature; the exchange needs no browser.
    ''' </summary>
    Public Class OAuthToLoginProcess
        Public Event Complete(sender As Object, e As OAuthEventArgs)
        Private mAppNo As Short
        Private mTimeOutMs As Integer
        Private mBaseURL As String
        Private mThread As Thread
        Private mContext As SynchronizationContext

        Public Sub New(pAppNo As Short, pTimeOutMs As Integer, pProdPath As String, Optional pUseBrowser As String = " ", Optional pBaseURL As String = "")
            mAppNo = pAppNo
            mTimeOutMs = pTimeOutMs
            mBaseURL = pBaseURL
        End Sub

        ''' <summary>The sign-in page asked of the broker.</summary>
        Public ReadOnly Property LoginURL As String
            Get
                Return mBaseURL & "OAuthApp" & mAppNo & ".aspx"
            End Get
        End Property

        ''' <summary>False with the reason when the run cannot be started; the result comes later through Complete.</summary>
        Public Function Start(Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            If mBaseURL Is Nothing OrElse Not (mBaseURL.StartsWith("http://", StringComparison.OrdinalIgnoreCase) OrElse mBaseURL.StartsWith("https://", StringComparison.OrdinalIgnoreCase)) Then
                pOutReason = "OAuth login start failed: no sign-in address"
                Return False
            End If
            Try
                mContext = SynchronizationContext.Current
                mThread = New Thread(AddressOf RunLogin)
                mThread.IsBackground = True
                mThread.Start()
                Return True
            Catch ex As Exception
                pOutReason = "OAuth login start failed: " & ex.Message
                Return False
            End Try
        End Function

        Private Sub RunLogin()
            Dim lArgs As New OAuthEventArgs
            Try
                Dim lReq As HttpWebRequest = CType(WebRequest.Create(LoginURL), HttpWebRequest)
                lReq.Method = "GET"
                lReq.AllowAutoRedirect = True
                lReq.MaximumAutomaticRedirections = 20
                If mTimeOutMs > 0 Then lReq.Timeout = mTimeOutMs : lReq.ReadWriteTimeout = mTimeOutMs
                Using lResp As HttpWebResponse = CType(lReq.GetResponse(), HttpWebResponse)
                    lArgs.URL = lResp.ResponseUri.OriginalString
                End Using
                If lArgs.URL.Contains("OAuthComplete.aspx") AndAlso lArgs.URL.Contains("?") Then
                    lArgs.Status = enumOAuthStatus.Success
                Else
                    lArgs.OutReason = "Sign-in did not complete, ended at " & lArgs.URL
                End If
            Catch ex As WebException When ex.Status = WebExceptionStatus.Timeout
                lArgs.Status = enumOAuthStatus.TimedOut
                lArgs.OutReason = "Sign-in timed out after " & mTimeOutMs & " ms"
            Catch ex As Exception
                lArgs.OutReason = "Sign-in failed: " & ex.Message
            End Try
            If mContext IsNot Nothing Then
                mContext.Post(Sub(pState) RaiseEvent Complete(Me, lArgs), Nothing)
                Return
            End If
            ' From the worker, the handler Invokes on the sign-in form; until that form has its window
            ' the Invoke throws, so the event is raised again for a few seconds.
            For lTry As Integer = 1 To 25
                Try
                    RaiseEvent Complete(Me, lArgs)
                    Exit For
                Catch ex As InvalidOperationException
                    Thread.Sleep(200)
                End Try
            Next
        End Sub
    End Class

End Namespace
