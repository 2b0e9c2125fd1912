Imports Word = Microsoft.Office.Interop.Word

Module WordStuff
    ''' <summary>
    ''' Shared Word interop references for mail merge. This module only declares them, so they stay
    ''' Nothing until code assigns them.
    ''' </summary>
    Public WordApp As Word.Application
    Public WordDocs As Word.Documents
    Public WordMM As Word.MailMerge
    Public WordDoc As Word.Document
    Public Function WordOpen() As Word.Document
        On Error GoTo L0
        Exit Function
L0:
        Ern = Err.Number
        Erd = Err.Description
        If MyTesting Then
            Stop
        Else
        End If
    End Function
End Module
