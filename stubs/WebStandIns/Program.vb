' Starts, on this machine only (http://127.0.0.1:PORT/), stand-ins for the two web servers the program
' calls and that can't be had here:
'   --vendor PORT    the vendor's web server, a licence server that always refuses (VendorServer.vb)
'   --broker PORT    the online edition's sign-in broker (OAuthBroker.vb)
'   --company FILE   broker: an online company file of the Intuit.Ipp stand-in (may be repeated; "{realmId}"
'                    in the name matches every realm); default QBO_COMPANY_FILE, else QBOCompany.xml here
'   --email ADDRESS  broker: the user the sign-in signs in (default standin.user@localhost)
' Each request is logged on standard output. Runs until stopped.
Imports System.Net
Imports System.Threading

Module Program
    Function Main(ByVal pArgs() As String) As Integer
        Dim lVendorPort, lBrokerPort As Integer
        For i As Integer = 0 To pArgs.Length - 2
            Select Case pArgs(i).ToLower
                Case "--vendor" : lVendorPort = CInt(pArgs(i + 1))
                Case "--broker" : lBrokerPort = CInt(pArgs(i + 1))
                Case "--company" : OAuthBroker.CompanyFiles.Add(pArgs(i + 1))
                Case "--email" : OAuthBroker.UserEmail = pArgs(i + 1)
            End Select
        Next
        If lVendorPort = 0 AndAlso lBrokerPort = 0 Then
            Console.WriteLine("usage: mono WebStandIns.exe [--vendor PORT] [--broker PORT] [--company FILE]... [--email ADDRESS]")
            Return 1
        End If
        If OAuthBroker.CompanyFiles.Count = 0 Then OAuthBroker.CompanyFiles.Add(If(Environment.GetEnvironmentVariable("QBO_COMPANY_FILE"), "QBOCompany.xml"))
        If lVendorPort > 0 Then Serve(lVendorPort, "vendor", AddressOf VendorServer.Answer)
        If lBrokerPort > 0 Then Serve(lBrokerPort, "broker", AddressOf OAuthBroker.Answer)
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function

    ''' <summary>Answers the requests of one port, one at a time, on a thread of its own.</summary>
    Private Sub Serve(ByVal pPort As Integer, ByVal pName As String, ByVal pAnswer As Action(Of HttpListenerContext))
        Dim lListener As New HttpListener
        lListener.Prefixes.Add("http://127.0.0.1:" & pPort & "/")
        lListener.Start()
        Console.WriteLine(pName & " stand-in listening on http://127.0.0.1:" & pPort & "/")
        Dim lThread As New Thread(Sub()
                                      Do
                                          Dim lCtx As HttpListenerContext = lListener.GetContext()
                                          Console.WriteLine(Now.ToString("HH:mm:ss") & " " & pName & " " & lCtx.Request.HttpMethod & " " & lCtx.Request.Url.PathAndQuery)
                                          Try
                                              pAnswer(lCtx)
                                          Catch ex As Exception
                                              Console.WriteLine("  error " & ex.Message)
                                              Try
                                                  Reply(lCtx, 500, ex.Message)
                                              Catch
                                              End Try
                                          End Try
                                          lCtx.Response.Close()
                                      Loop
                                  End Sub)
        lThread.IsBackground = True
        lThread.Start()
    End Sub

    Friend Sub Reply(ByVal pCtx As HttpListenerContext, ByVal pStatus As Integer, ByVal pBody As String, Optional ByVal pType As String = "text/plain; charset=utf-8")
        Dim lBytes() As Byte = Text.Encoding.UTF8.GetBytes(pBody)
        pCtx.Response.StatusCode = pStatus
        pCtx.Response.ContentType = pType
        pCtx.Response.ContentLength64 = lBytes.Length
        pCtx.Response.OutputStream.Write(lBytes, 0, lBytes.Length)
        Console.WriteLine("  -> " & pStatus & " " & Left(pBody.Replace(vbCrLf, " | "), 200))
    End Sub

    ''' <summary>The request's fields: the query, then the form body of a POST.</summary>
    Friend Function Fields(ByVal pCtx As HttpListenerContext) As Specialized.NameValueCollection
        Dim lFields As New Specialized.NameValueCollection(pCtx.Request.QueryString)
        If pCtx.Request.HasEntityBody Then
            Using lReader As New IO.StreamReader(pCtx.Request.InputStream)
                lFields.Add(Web.HttpUtility.ParseQueryString(lReader.ReadToEnd()))
            End Using
        End If
        Return lFields
    End Function
End Module
