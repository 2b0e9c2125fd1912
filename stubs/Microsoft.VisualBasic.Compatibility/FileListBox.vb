' Stands in for FileListBox and DirListBox of Microsoft.VisualBasic.Compatibility.VB6 (the .NET Framework's VB6
' compatibility library, which Mono does not have): list boxes that list the files (or subfolders) of a folder.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' A ListBox holding the names (no folder) of the files in Path that match Pattern, a ";"-separated list of
    ''' wildcards ("*.txt;Debug*.log"), matched without regard to case, sorted by name; hidden and system files are left out.
    ''' Setting Path or Pattern, or calling Refresh, reads the folder again.
    ''' </summary>
    Public Class FileListBox
        Inherits ListBox

        Private mPath As String = Directory.GetCurrentDirectory()
        Private mPattern As String = "*.*"

        ''' <summary>The folder listed, without a trailing separator. Setting a folder that does not exist is an error.</summary>
        Public Property Path() As String
            Get
                Return mPath
            End Get
            Set(ByVal Value As String)
                Dim p As String = Value
                Do While Len(p) > 1 AndAlso (p.EndsWith("\") OrElse p.EndsWith("/")) AndAlso Not p.EndsWith(":\")
                    p = p.Substring(0, p.Length - 1)
                Loop
                If Not Directory.Exists(p) Then Throw New DirectoryNotFoundException("Path not found: " & Value)
                mPath = p
                ReadFolder()
            End Set
        End Property

        Public Property Pattern() As String
            Get
                Return mPattern
            End Get
            Set(ByVal Value As String)
                mPattern = Value
                ReadFolder()
            End Set
        End Property

        ' Shadows, not Overrides: Mono calls Refresh itself when Enabled changes, which must not re-read the folder.
        Public Shadows Sub Refresh()
            ReadFolder()
            MyBase.Refresh()
        End Sub

        Private Sub ReadFolder()
            Dim Names As New List(Of String)
            Dim Pats As New List(Of Regex)
            For Each w As String In Split(If(mPattern, ""), ";")
                w = Trim(w)
                If w = "" Then Continue For
                Pats.Add(New Regex("^" & Regex.Escape(w).Replace("\*", ".*").Replace("\?", ".") & "$", RegexOptions.IgnoreCase))
            Next
            If Directory.Exists(mPath) Then
                For Each f As String In Directory.GetFiles(mPath)
                    If (File.GetAttributes(f) And (FileAttributes.Hidden Or FileAttributes.System)) <> 0 Then Continue For
                    Dim n As String = System.IO.Path.GetFileName(f)
                    If Pats.Exists(Function(r) r.IsMatch(n)) Then Names.Add(n)
                Next
            End If
            Names.Sort(StringComparer.OrdinalIgnoreCase)
            BeginUpdate()
            Items.Clear()
            Items.AddRange(Names.ToArray())
            EndUpdate()
        End Sub
    End Class

    ''' <summary>A ListBox holding the subfolders of Path. Setting a folder that does not exist is an error.</summary>
    Public Class DirListBox
        Inherits ListBox

        Private mPath As String = Directory.GetCurrentDirectory()

        Public Property Path() As String
            Get
                Return mPath
            End Get
            Set(ByVal Value As String)
                If Not Directory.Exists(Value) Then Throw New DirectoryNotFoundException("Path not found: " & Value)
                mPath = Value
                Items.Clear()
                For Each d As String In Directory.GetDirectories(Value)
                    Items.Add(d)
                Next
            End Set
        End Property
    End Class

End Namespace
