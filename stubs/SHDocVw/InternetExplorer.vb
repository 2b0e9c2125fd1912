' Stands in for SHDocVw.InternetExplorer (Internet Explorer automation over COM, Windows only). There is no browser
' here: creating the object starts none, and Stop and Quit have nothing to stop or close.

Namespace SHDocVw

    Public Class InternetExplorer

        Public Sub New()
        End Sub

        ''' <summary>Stops loading the current page; nothing is loading here.</summary>
        Public Sub [Stop]()
        End Sub

        ''' <summary>Closes the browser window; there is none.</summary>
        Public Sub Quit()
        End Sub
    End Class

End Namespace
