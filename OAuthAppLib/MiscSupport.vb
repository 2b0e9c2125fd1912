' MiscSupport: the maker's support class, written from its caller (qbCommonOAuth2.UnMakeSData).
Imports System.Text

Namespace MiscSupport

    Public Class MiscSupport
        ''' <summary>
        ''' Reads a broker profile's sData into access token, refresh secret and realm ID.
        ''' sData is Base64 of the UTF-8 text accessToken &amp; vbTab &amp; accessSecret &amp; vbTab &amp; realmId
        ''' (Base64 letters lie in pAlphabet plus "+/="); the caller passes a blank key, the only form handled.
        ''' False with pOutReason when sData does not hold the three fields.
        ''' </summary>
        Public Function UnMakeSData(ByVal pSData As String, ByVal pKey As String, ByRef pOutAccessToken As String, ByRef pOutAccessSecret As String,
                                    ByRef pOutRealmID As String, ByVal pAlphabet As String, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Try
                If pSData Is Nothing OrElse pSData = "" Then
                    pOutReason = "UnMakeSData sData is blank"
                    Return False
                End If
                If pKey <> "" Then
                    pOutReason = "UnMakeSData keyed sData is not supported"
                    Return False
                End If
                Dim lParts() As String = Encoding.UTF8.GetString(Convert.FromBase64String(pSData)).Split(ControlChars.Tab)
                If lParts.Length < 3 Then
                    pOutReason = "UnMakeSData sData holds " & lParts.Length & " fields, 3 expected"
                    Return False
                End If
                pOutAccessToken = lParts(0)
                pOutAccessSecret = lParts(1)
                pOutRealmID = lParts(2)
                Return True
            Catch ex As Exception
                pOutReason = "UnMakeSData Err=" & ex.Message
                Return False
            End Try
        End Function
    End Class

End Namespace
