' Stands in for the DevDefined.OAuth library (an OAuth 1.0a client, not served by the package registry), as far as
' frmQBConnectDist.callPlatform calls it: a consumer context, a session with an access token, and a signed GET request
' (HMAC-SHA1 signature of RFC 5849) whose response body is read.
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text

Namespace DevDefined.OAuth.Framework

    Public Class TokenBase
        Public Property Token As String
        Public Property TokenSecret As String
        Public Property ConsumerKey As String
    End Class

End Namespace

Namespace DevDefined.OAuth.Consumer

    Public Class OAuthConsumerContext
        Public Property ConsumerKey As String
        Public Property ConsumerSecret As String
        ''' <summary>Only "HMAC-SHA1" is supported.</summary>
        Public Property SignatureMethod As String = "HMAC-SHA1"
        ''' <summary>True: the OAuth parameters go in the Authorization header; False: in the query string.</summary>
        Public Property UseHeaderForOAuthParameters As Boolean
    End Class

    Public Interface IConsumerRequest
        Function [Get]() As IConsumerRequest
        Function ForUrl(ByVal url As String) As IConsumerRequest
        Function SignWithToken() As IConsumerRequest
        Function ReadBody() As String
    End Interface

    Public Class OAuthSession
        Public Property ConsumerContext As OAuthConsumerContext
        Public Property AccessToken As DevDefined.OAuth.Framework.TokenBase

        ' The three token-flow addresses are not kept: the program only signs requests with a token it already has.
        Public Sub New(ByVal consumerContext As OAuthConsumerContext, ByVal requestTokenUrl As String, ByVal userAuthorizeUrl As String, ByVal accessTokenUrl As String)
            Me.ConsumerContext = consumerContext
        End Sub

        Public Function Request() As IConsumerRequest
            Return New ConsumerRequest(Me)
        End Function
    End Class

    ''' <summary>One request: method and URL, signed with the session's consumer and access token, sent by ReadBody.</summary>
    Friend Class ConsumerRequest
        Implements IConsumerRequest

        Private ReadOnly mSession As OAuthSession
        Private mMethod As String = "GET"
        Private mUrl As String
        Private mAuthHeader As String = ""

        Friend Sub New(ByVal session As OAuthSession)
            mSession = session
        End Sub

        Public Function [Get]() As IConsumerRequest Implements IConsumerRequest.Get
            mMethod = "GET"
            Return Me
        End Function

        Public Function ForUrl(ByVal url As String) As IConsumerRequest Implements IConsumerRequest.ForUrl
            mUrl = url
            Return Me
        End Function

        ''' <summary>Adds the oauth_* parameters and their HMAC-SHA1 signature (header or query, as the context says).</summary>
        Public Function SignWithToken() As IConsumerRequest Implements IConsumerRequest.SignWithToken
            Dim Ctx As OAuthConsumerContext = mSession.ConsumerContext
            Dim Tok As DevDefined.OAuth.Framework.TokenBase = mSession.AccessToken
            If Tok Is Nothing Then Throw New InvalidOperationException("The session has no access token")
            If Ctx.SignatureMethod <> "HMAC-SHA1" Then Throw New NotSupportedException("Signature method " & Ctx.SignatureMethod)
            Dim OAuthParams As New SortedDictionary(Of String, String)(StringComparer.Ordinal) From {
                {"oauth_consumer_key", Ctx.ConsumerKey},
                {"oauth_nonce", Guid.NewGuid().ToString("N")},
                {"oauth_signature_method", "HMAC-SHA1"},
                {"oauth_timestamp", CLng((Date.UtcNow - New Date(1970, 1, 1)).TotalSeconds).ToString()},
                {"oauth_token", Tok.Token},
                {"oauth_version", "1.0"}}
            OAuthParams("oauth_signature") = Signature(mMethod, mUrl, OAuthParams, Ctx.ConsumerSecret, Tok.TokenSecret)
            Dim Pairs As New List(Of String)
            If Ctx.UseHeaderForOAuthParameters Then
                For Each kv As KeyValuePair(Of String, String) In OAuthParams
                    Pairs.Add(kv.Key & "=""" & PctEncode(kv.Value) & """")
                Next
                mAuthHeader = "OAuth " & String.Join(",", Pairs)
            Else
                For Each kv As KeyValuePair(Of String, String) In OAuthParams
                    Pairs.Add(kv.Key & "=" & PctEncode(kv.Value))
                Next
                mUrl = mUrl & If(mUrl.Contains("?"), "&", "?") & String.Join("&", Pairs)
            End If
            Return Me
        End Function

        ''' <summary>Sends the request and returns the response body; an HTTP or network failure is an error.</summary>
        Public Function ReadBody() As String Implements IConsumerRequest.ReadBody
            Dim Req As HttpWebRequest = CType(WebRequest.Create(mUrl), HttpWebRequest)
            Req.Method = mMethod
            If mAuthHeader <> "" Then Req.Headers(HttpRequestHeader.Authorization) = mAuthHeader
            Using Resp As WebResponse = Req.GetResponse(), Rd As New StreamReader(Resp.GetResponseStream())
                Return Rd.ReadToEnd()
            End Using
        End Function

        ''' <summary>RFC 5849 3.4: HMAC-SHA1 over method, base URL and the sorted query and oauth parameters.</summary>
        Friend Shared Function Signature(ByVal pMethod As String, ByVal pUrl As String, ByVal pOAuthParams As IDictionary(Of String, String),
                                         ByVal pConsumerSecret As String, ByVal pTokenSecret As String) As String
            Dim U As New Uri(pUrl)
            Dim BaseUrl As String = U.Scheme.ToLowerInvariant() & "://" & U.Host.ToLowerInvariant() & If(U.IsDefaultPort, "", ":" & U.Port) & U.AbsolutePath
            Dim Params As New List(Of KeyValuePair(Of String, String))
            For Each Part As String In U.Query.TrimStart("?"c).Split("&"c)
                If Part = "" Then Continue For
                Dim Eq As Integer = Part.IndexOf("="c)
                Dim K As String = If(Eq < 0, Part, Part.Substring(0, Eq))
                Dim V As String = If(Eq < 0, "", Part.Substring(Eq + 1))
                Params.Add(New KeyValuePair(Of String, String)(PctEncode(FormDecode(K)), PctEncode(FormDecode(V))))
            Next
            For Each kv As KeyValuePair(Of String, String) In pOAuthParams
                If kv.Key <> "oauth_signature" Then Params.Add(New KeyValuePair(Of String, String)(PctEncode(kv.Key), PctEncode(kv.Value)))
            Next
            Params.Sort(Function(a, b) If(String.CompareOrdinal(a.Key, b.Key) <> 0, String.CompareOrdinal(a.Key, b.Key), String.CompareOrdinal(a.Value, b.Value)))
            Dim Normal As String = String.Join("&", Params.Select(Function(kv) kv.Key & "=" & kv.Value))
            Dim Base As String = pMethod.ToUpperInvariant() & "&" & PctEncode(BaseUrl) & "&" & PctEncode(Normal)
            Using H As New HMACSHA1(Encoding.ASCII.GetBytes(PctEncode(pConsumerSecret) & "&" & PctEncode(pTokenSecret)))
                Return Convert.ToBase64String(H.ComputeHash(Encoding.ASCII.GetBytes(Base)))
            End Using
        End Function

        Private Shared Function FormDecode(ByVal s As String) As String
            Return Uri.UnescapeDataString(s.Replace("+", " "))
        End Function

        ''' <summary>RFC 3986 percent-encoding of UTF-8 bytes; only A-Z a-z 0-9 - . _ ~ stay as they are.</summary>
        Friend Shared Function PctEncode(ByVal s As String) As String
            Dim Sb As New StringBuilder
            For Each B As Byte In Encoding.UTF8.GetBytes(If(s, ""))
                Dim C As Char = ChrW(B)
                If (C >= "A"c AndAlso C <= "Z"c) OrElse (C >= "a"c AndAlso C <= "z"c) OrElse (C >= "0"c AndAlso C <= "9"c) OrElse "-._~".IndexOf(C) >= 0 Then
                    Sb.Append(C)
                Else
                    Sb.Append("%"c).Append(B.ToString("X2"))
                End If
            Next
            Return Sb.ToString()
        End Function
    End Class

End Namespace
