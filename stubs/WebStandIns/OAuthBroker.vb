' Stands in for the online edition's sign-in broker (qbCommonOAuth2.OAuth2URL, set by the
' MeterBillingMgr.SYS line OAUTH2URL=; paths under <base>oauth2login/ or oauth2logintest/):
'  - OAuthApp<n>.aspx: the sign-in; it signs in its one user (--email) at once and redirects to
'    OAuthComplete.aspx?e=<user, StringCipher-encrypted>&c=<company>&r=<realm>, as OAuthPopupIENew reads it;
'  - api/Importer/?appNo&Email[&realmID]: the user's companies as JSON [{CompanyName, Realmid, sData}], sData
'    = Base64 of UTF-8 accessToken TAB accessSecret TAB realmId (MiscSupport.UnMakeSData), new tokens each call;
'  - api/Disconnect/?appNo&Email&realmID|company_name: "true", and the company is left out until the next sign-in;
'  - Redirect/HostURL.txt: this broker's own base address.
' The companies are the online company files of the Intuit.Ipp stand-in (realm id and company name read from
' each file; a file not yet made is the company that stand-in will make for realm DefaultRealm).
' An unknown user gets the broker's error reply {"Message":"An error has occurred."}.
Imports System.Net
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization

Module OAuthBroker
    Friend UserEmail As String = "standin.user@localhost"
    Friend CompanyFiles As New List(Of String)
    Private Const DefaultRealm As String = "9130350000000001"
    Private ReadOnly Disconnected As New HashSet(Of String)

    Friend Sub Answer(ByVal pCtx As HttpListenerContext)
        Dim lPath As String = pCtx.Request.Url.AbsolutePath
        Dim lLower As String = lPath.ToLower
        Dim lFields = Fields(pCtx)
        If lLower.EndsWith("/redirect/hosturl.txt") Then
            Reply(pCtx, 200, pCtx.Request.Url.GetLeftPart(UriPartial.Authority) & "/")
        ElseIf Text.RegularExpressions.Regex.IsMatch(lLower, "/oauthapp\d+\.aspx$") Then
            SyncLock Disconnected
                Disconnected.Clear()
            End SyncLock
            Dim lCompany = Companies().First
            pCtx.Response.RedirectLocation = pCtx.Request.Url.GetLeftPart(UriPartial.Authority) & lPath.Substring(0, lLower.LastIndexOf("/oauthapp") + 1) & "OAuthComplete.aspx?e=" & Cipher(UserEmail, "<encryption-key>", True) &
                "&c=" & Web.HttpUtility.UrlEncode(lCompany.Value.Replace("&", "{amp}")) & "&r=" & lCompany.Key
            Reply(pCtx, 302, "")
        ElseIf lLower.EndsWith("/oauthcomplete.aspx") Then
            Reply(pCtx, 200, "<html><body>Signed in. This window can be closed.</body></html>", "text/html")
        ElseIf lLower.Contains("/api/importer") OrElse lLower.Contains("/api/disconnect") Then
            Dim lUser As String = ""
            Try
                lUser = Cipher(lFields("Email"), "YOUR_CIPHER_KEY", False)
            Catch ex As Exception
                Console.WriteLine("  Email not readable: " & ex.Message)
            End Try
            If Not lUser.Equals(UserEmail, StringComparison.OrdinalIgnoreCase) Then
                Reply(pCtx, 500, "{""Message"":""An error has occurred."",""ExceptionMessage"":""Unknown user " & lUser.Replace("""", "") & """}", "application/json")
            ElseIf lLower.Contains("/api/disconnect") Then
                SyncLock Disconnected
                    Disconnected.Add(If(lFields("realmID"), lFields("company_name")))
                End SyncLock
                Reply(pCtx, 200, "true")
            Else
                Dim lProfiles As New List(Of Dictionary(Of String, String))
                For Each lCompany In Companies()
                    If Disconnected.Contains(lCompany.Key) OrElse Disconnected.Contains(lCompany.Value) Then Continue For
                    If lFields("realmID") <> "" AndAlso lFields("realmID") <> lCompany.Key Then Continue For
                    Dim lSData As String = Guid.NewGuid.ToString("N") & vbTab & Guid.NewGuid.ToString("N") & vbTab & lCompany.Key
                    lProfiles.Add(New Dictionary(Of String, String) From {{"CompanyName", lCompany.Value}, {"Realmid", lCompany.Key},
                                  {"sData", Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(lSData))}})
                Next
                Reply(pCtx, 200, New JavaScriptSerializer().Serialize(lProfiles), "application/json")
            End If
        Else
            Reply(pCtx, 404, "Not found")
        End If
    End Sub

    ''' <summary>Realm id and company name of each company file.</summary>
    Private Function Companies() As List(Of KeyValuePair(Of String, String))
        Dim lList As New List(Of KeyValuePair(Of String, String))
        For Each lFile In CompanyFiles
            Dim lFull As String = IO.Path.GetFullPath(lFile)
            Dim lFound As New List(Of String)
            If lFull.Contains("{realmId}") Then
                If IO.Directory.Exists(IO.Path.GetDirectoryName(lFull)) Then lFound.AddRange(IO.Directory.GetFiles(IO.Path.GetDirectoryName(lFull), IO.Path.GetFileName(lFull).Replace("{realmId}", "*")))
            ElseIf IO.File.Exists(lFull) Then
                lFound.Add(lFull)
            End If
            For Each lPath In lFound
                Dim lDoc = XDocument.Load(lPath)
                Dim lRealm = lDoc.Root.Elements.FirstOrDefault(Function(x) x.Name.LocalName = "RealmId")
                Dim lInfo = lDoc.Descendants.FirstOrDefault(Function(x) x.Name.LocalName = "CompanyInfo")
                Dim lName = If(lInfo Is Nothing, Nothing, lInfo.Elements.FirstOrDefault(Function(x) x.Name.LocalName = "CompanyName"))
                If lRealm IsNot Nothing Then lList.Add(New KeyValuePair(Of String, String)(lRealm.Value, If(lName Is Nothing, "", lName.Value)))
            Next
        Next
        If lList.Count = 0 Then lList.Add(New KeyValuePair(Of String, String)(DefaultRealm, "QBO Stand-in Company"))
        Return lList
    End Function

    ''' <summary>The program's StringCipher (CommonCode.vb): Rijndael CBC, key derived from the pass phrase, fixed IV, Base64.</summary>
    Private Function Cipher(ByVal pText As String, ByVal pPassPhrase As String, ByVal pEncrypt As Boolean) As String
        Dim lIV() As Byte = Text.Encoding.ASCII.GetBytes("tu89geji340t89u2")
        Dim lKey() As Byte = New PasswordDeriveBytes(pPassPhrase, Nothing).GetBytes(32)
        Using lAlg As New RijndaelManaged With {.Mode = CipherMode.CBC}
            Dim lIn() As Byte = If(pEncrypt, Text.Encoding.UTF8.GetBytes(pText), Convert.FromBase64String(pText))
            Dim lOut() As Byte = If(pEncrypt, lAlg.CreateEncryptor(lKey, lIV), lAlg.CreateDecryptor(lKey, lIV)).TransformFinalBlock(lIn, 0, lIn.Length)
            Return If(pEncrypt, Convert.ToBase64String(lOut), Text.Encoding.UTF8.GetString(lOut))
        End Using
    End Function
End Module
