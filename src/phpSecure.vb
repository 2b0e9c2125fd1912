Option Strict Off
Option Explicit On

''' <summary>
''' Field encoding of the registration and product-update exchange. An encoded field is "__"
''' followed by the hex digits of the text's UTF-8 bytes, which carries no character that needs
''' URL escaping. The reply code decodes only fields that start with "__".
''' </summary>
Module phpSecure
    Private Const EncodedMarker As String = "__"

    ''' <summary>
    ''' Encodes pS as "__" & hex. pKey is accepted for the callers' shape and not used. An empty
    ''' text stays empty.
    ''' </summary>
    Public Function makeSecurePhp(ByVal pS As String, Optional ByVal pKey As String = "") As String
        If pS = "" Then Return ""
        Dim sb As New System.Text.StringBuilder(EncodedMarker)
        For Each b As Byte In System.Text.Encoding.UTF8.GetBytes(pS)
            sb.Append(b.ToString("x2"))
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Reverses makeSecurePhp. The "__" marker is optional; text that is not a whole hex string
    ''' after it is returned unchanged.
    ''' </summary>
    Public Function makeInSecurePhp(ByVal pS As String, Optional ByVal pKey As String = "") As String
        If pS Is Nothing Then Return ""
        Dim Hx As String = pS
        If Hx.StartsWith(EncodedMarker) Then Hx = Mid(Hx, Len(EncodedMarker) + 1)
        Hx = Trim(Hx)
        If Len(Hx) Mod 2 <> 0 Then Return pS
        Dim B(Len(Hx) \ 2 - 1) As Byte
        For i As Integer = 0 To UBound(B)
            If Not Byte.TryParse(Hx.Substring(i * 2, 2), Globalization.NumberStyles.HexNumber, Nothing, B(i)) Then Return pS
        Next
        Return System.Text.Encoding.UTF8.GetString(B)
    End Function
End Module
