' Stands in for the Internet Explorer browser control (SHDocVw.WebBrowser, the engine inside
' System.Windows.Forms.WebBrowser), which Mono lacks: there its WebBrowser never loads a page. This control
' fetches the page itself, at once (GET, or POST with the given data and "Name: value" header lines), and offers
' what frmRegister and frmProductUpdate read: ReadyState and Document.DomDocument.Body.InnerText / InnerHtml.
' An HTTP error gives the server's error page; no connection gives IE's "Navigation to the webpage was canceled".
Imports System.Net
Imports System.Windows.Forms

Namespace SHDocVw

    Public Class WebBrowser
        Inherits Control

        Private mReadyState As WebBrowserReadyState = WebBrowserReadyState.Uninitialized
        Private mDocument As WebDocument

        Public ReadOnly Property ReadyState As WebBrowserReadyState
            Get
                Return mReadyState
            End Get
        End Property

        ''' <summary>The loaded page; Nothing until a navigation has ended.</summary>
        Public ReadOnly Property Document As WebDocument
            Get
                Return mDocument
            End Get
        End Property

        Public Overloads Sub Navigate(ByVal pURL As Uri)
            Navigate(pURL.AbsoluteUri)
        End Sub

        Public Overloads Sub Navigate(ByVal pURL As String, Optional ByVal pTargetFrameName As String = "", Optional ByVal pPostData As Byte() = Nothing, Optional ByVal pAdditionalHeaders As String = "")
            Dim lBody As String, lType As String = ""
            mReadyState = WebBrowserReadyState.Loading
            mDocument = Nothing
            Try
                Dim lReq As HttpWebRequest = CType(WebRequest.Create(pURL), HttpWebRequest)
                For Each lLine In Split(If(pAdditionalHeaders, ""), vbCrLf)
                    Dim i As Integer = lLine.IndexOf(":"c)
                    If i <= 0 Then Continue For
                    If lLine.Substring(0, i).Trim.ToLower = "content-type" Then lReq.ContentType = lLine.Substring(i + 1).Trim Else lReq.Headers(lLine.Substring(0, i).Trim) = lLine.Substring(i + 1).Trim
                Next
                If pPostData IsNot Nothing AndAlso pPostData.Length > 0 Then
                    lReq.Method = "POST"
                    If lReq.ContentType Is Nothing Then lReq.ContentType = "application/x-www-form-urlencoded"
                    Using lStream = lReq.GetRequestStream()
                        lStream.Write(pPostData, 0, pPostData.Length)
                    End Using
                End If
                Dim lResp As WebResponse
                Try
                    lResp = lReq.GetResponse()
                Catch ex As WebException When ex.Response IsNot Nothing
                    lResp = ex.Response
                End Try
                Using lResp
                    lType = lResp.ContentType
                    Using lReader As New IO.StreamReader(lResp.GetResponseStream())
                        lBody = lReader.ReadToEnd()
                    End Using
                End Using
            Catch ex As Exception
                lBody = "Navigation to the webpage was canceled" & vbCrLf & ex.Message
            End Try
            mDocument = New WebDocument(lBody, If(lType, "").ToLower.Contains("html"))
            mReadyState = WebBrowserReadyState.Complete
        End Sub
    End Class

    ''' <summary>A loaded page. DomDocument is the page itself; Body holds its text.</summary>
    Public Class WebDocument
        Public ReadOnly Property Body As WebBody
        Public ReadOnly Property DomDocument As Object
            Get
                Return Me
            End Get
        End Property

        Public Sub New(ByVal pContent As String, ByVal pIsHtml As Boolean)
            Body = New WebBody
            If pIsHtml Then
                Dim lMatch = Text.RegularExpressions.Regex.Match(pContent, "<body[^>]*>(.*)</body>", Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
                Body.InnerHtml = If(lMatch.Success, lMatch.Groups(1).Value, pContent)
                Body.InnerText = WebUtility.HtmlDecode(Text.RegularExpressions.Regex.Replace(Text.RegularExpressions.Regex.Replace(Body.InnerHtml, "<br\s*/?>", vbCrLf, Text.RegularExpressions.RegexOptions.IgnoreCase), "<[^>]*>", ""))
            Else
                Body.InnerText = pContent
                Body.InnerHtml = "<pre>" & WebUtility.HtmlEncode(pContent) & "</pre>"
            End If
        End Sub
    End Class

    Public Class WebBody
        Public Property InnerText As String = ""
        Public Property InnerHtml As String = ""
    End Class

End Namespace
