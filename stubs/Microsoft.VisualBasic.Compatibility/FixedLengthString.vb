' Stands in for FixedLengthString of Microsoft.VisualBasic.Compatibility.VB6 (the .NET Framework's VB6 compatibility
' library, which Mono does not have): a VB6 "String * n".

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>A string that always holds exactly its length in characters: longer values are cut, shorter ones padded with spaces.</summary>
    Public Class FixedLengthString
        Private ReadOnly mLength As Integer
        Private mValue As String

        Public Sub New(ByVal MaxChars As Integer)
            mLength = MaxChars
            mValue = New String(ChrW(0), MaxChars)
        End Sub

        Public Property Value() As String
            Get
                Return mValue
            End Get
            Set(ByVal NewValue As String)
                If NewValue Is Nothing Then NewValue = ""
                If NewValue.Length >= mLength Then
                    mValue = NewValue.Substring(0, mLength)
                Else
                    mValue = NewValue.PadRight(mLength)
                End If
            End Set
        End Property
    End Class

End Namespace
