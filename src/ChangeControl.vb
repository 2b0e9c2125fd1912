Module ChangeControl
    ''' <summary>
    ''' Starts empty. As a public module member it can be read and written anywhere in the program.
    ''' </summary>
    Public BETA As String = ""
End Module
