' Stands in for the Scripting Runtime (scrrun.dll, COM ProgID "Scripting.FileSystemObject"), which does not exist
' off Windows: FileSystemObject, File and TextStream over System.IO, as far as the program calls them.
' CreateObject("Scripting.FileSystemObject") makes this class under Mono through its ProgId.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Scripting

    <ComVisible(True), ProgId("Scripting.FileSystemObject")>
    Public Class FileSystemObject

        Public Sub New()
        End Sub

        ''' <summary>The drive part of a path: "C:" for "C:\Windows", "\\server\share" for a UNC path, "" when there is none.</summary>
        Public Function GetDriveName(ByVal Path As String) As String
            If Path Is Nothing Then Return ""
            If Path.Length >= 2 AndAlso Path(1) = ":"c AndAlso Char.IsLetter(Path(0)) Then Return Path.Substring(0, 2)
            If Path.StartsWith("\\") Then
                Dim Parts() As String = Path.Substring(2).Split("\"c)
                If Parts.Length >= 2 Then Return "\\" & Parts(0) & "\" & Parts(1)
            End If
            Return ""
        End Function

        ''' <summary>The file at Path; a missing file is an error.</summary>
        Public Function GetFile(ByVal FilePath As String) As File
            If Not System.IO.File.Exists(FilePath) Then Throw New FileNotFoundException("File not found", FilePath)
            Return New File(FilePath)
        End Function

        ''' <summary>Creates (or, with Overwrite, replaces) a text file, ANSI or (Unicode) UTF-16, open for writing. ANSI is the system code page with no byte-order mark (Mono's Encoding.Default is UTF-8 and writes one).</summary>
        Public Function CreateTextFile(ByVal FileName As String, Optional ByVal Overwrite As Boolean = True, Optional ByVal Unicode As Boolean = False) As TextStream
            Dim Enc As Encoding = If(Unicode, Encoding.Unicode, If(TypeOf Encoding.Default Is UTF8Encoding, New UTF8Encoding(False), Encoding.Default))
            Dim Fs As New FileStream(FileName, If(Overwrite, FileMode.Create, FileMode.CreateNew), FileAccess.Write)
            Return New TextStream(New StreamWriter(Fs, Enc))
        End Function
    End Class

    Public Class File
        Private ReadOnly Info As FileInfo

        Friend Sub New(ByVal FilePath As String)
            Info = New FileInfo(FilePath)
        End Sub

        ''' <summary>ReadOnly 1, Hidden 2, System 4, Archive 32 (0 = normal), as the Scripting Runtime gives them.</summary>
        Public ReadOnly Property Attributes() As Integer
            Get
                Info.Refresh()
                Return CInt(Info.Attributes) And &H3F
            End Get
        End Property

        Public ReadOnly Property DateCreated() As Date
            Get
                Info.Refresh()
                Return Info.CreationTime
            End Get
        End Property

        Public ReadOnly Property DateLastModified() As Date
            Get
                Info.Refresh()
                Return Info.LastWriteTime
            End Get
        End Property
    End Class

    Public Class TextStream
        Private ReadOnly Writer As StreamWriter

        Friend Sub New(ByVal pWriter As StreamWriter)
            Writer = pWriter
        End Sub

        Public Sub Write(ByVal Text As String)
            Writer.Write(Text)
        End Sub

        Public Sub Close()
            Writer.Close()
        End Sub
    End Class

End Namespace
