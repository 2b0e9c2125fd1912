' Stands in for the vendor's web server (the AaaTeXSSLURL site, set by the MeterBillingMgr.SYS line
' VENDORURL=): online registration (LorveTorRegisterNew2.php, LorveTorRegister.php, LorveTorRegistration.php),
' the update and subscription check (LorveTorGetVerCtl4.php, LorveTorGetVerCtl.php), the buy page and the
' downloads. It is a licence server that holds no licence, so it refuses every time, in the replies'
' formats that frmRegister.DoRegistration and frmProductUpdate.DoProductVerParsing read:
'  - registration: line 1 the field names, line 2 "-1,<reason>" (a result code outside 0-4: a failure),
'    "__"-encoded as the request's fields were (phpSecure);
'  - update check: "version|||message|||?|||status": no version; with licence data (ard=) the status -1,
'    an account that is not active;
'  - buy page and downloads: HTTP 403.
Imports System.Net

Module VendorServer
    Private Const Dlm As String = "|||"

    Friend Sub Answer(ByVal pCtx As HttpListenerContext)
        Dim lPath As String = pCtx.Request.Url.AbsolutePath.ToLower
        Dim lFields = Fields(pCtx)
        Select Case lPath.Substring(lPath.LastIndexOf("/"c) + 1)
            Case "lorvetorregisternew2.php", "lorvetorregister.php", "lorvetorregistration.php"
                Dim lEncoded As Boolean = (lFields("compname") & lFields("BaseName")).StartsWith("__")
                Dim lCompany As String = Decode(lFields("compname"))
                Console.WriteLine("  registration: company=" & lCompany & " accounting company=" & Decode(lFields("BaseName")) &
                                  " product=" & Decode(lFields("prodid")) & " phone=" & Decode(lFields("phone")) & " zip=" & Decode(lFields("zip")))
                Dim lNames As String = "prodid" & Dlm & "status"
                Dim lValues As String = "-1,No licence on record for " & lCompany & " (" & Decode(lFields("prodid")) & ") - activation refused"
                If lEncoded Then lNames = Encode(lNames) : lValues = Encode(lValues)
                Reply(pCtx, 200, lNames & vbCrLf & lValues)
            Case "lorvetorgetverctl4.php", "lorvetorgetverctl.php"
                If lFields("ard") = "" Then
                    Reply(pCtx, 200, Dlm & "No update information: this copy holds no licence" & Dlm & Dlm)
                Else
                    Reply(pCtx, 200, Dlm & "No licence on record for " & lFields("basename") & Dlm & Dlm & "-1")
                End If
            Case Else
                If lPath.EndsWith("buyproduct.php") OrElse lPath.Contains("/downloads/") Then
                    Reply(pCtx, 403, "Forbidden: this stand-in sells and hands out nothing")
                Else
                    Reply(pCtx, 404, "Not found")
                End If
        End Select
    End Sub

    ''' <summary>phpSecure's field encoding: "__" and the hex digits of the UTF-8 bytes; other text is plain.</summary>
    Private Function Decode(ByVal pS As String) As String
        If pS Is Nothing OrElse Not pS.StartsWith("__") OrElse pS.Length Mod 2 <> 0 Then Return If(pS, "")
        Dim lBytes(pS.Length \ 2 - 2) As Byte
        For i As Integer = 0 To lBytes.Length - 1
            lBytes(i) = Convert.ToByte(pS.Substring(2 + i * 2, 2), 16)
        Next
        Return Text.Encoding.UTF8.GetString(lBytes)
    End Function

    Private Function Encode(ByVal pS As String) As String
        Return "__" & String.Concat(Text.Encoding.UTF8.GetBytes(pS).Select(Function(b) b.ToString("x2")))
    End Function
End Module
