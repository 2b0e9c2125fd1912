''' <summary>
''' Joins the designer half of the reading-entry window, whose controls and layout
''' InitializeComponent builds.
''' </summary>
Public Class frmEntry

End Class
