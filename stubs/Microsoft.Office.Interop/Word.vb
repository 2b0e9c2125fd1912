' Stands in for Microsoft Word reached through COM automation (Microsoft.Office.Interop.Word):
' Word is a host program that cannot be had here. The program's files only declare these types
' and create GlobalClass; no member of them is called.
Namespace Microsoft.Office.Interop.Word

    Public Class Application
    End Class

    Public Class Documents
    End Class

    Public Class Document
    End Class

    Public Class MailMerge
    End Class

    Public Interface [Global]
    End Interface

    Public Class GlobalClass
        Implements [Global]
    End Class

End Namespace
