' Stands in for module Support of Microsoft.VisualBasic.Compatibility.VB6 (the .NET Framework's VB6 compatibility
' library, which Mono does not have): the VB6 helper functions the program calls.
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support

        ' Item data of ListBox/ComboBox items, by control and item index (VB6 ItemData).
        Private ReadOnly ItemDataTable As New ConditionalWeakTable(Of Control, Dictionary(Of Integer, Integer))

        ''' <summary>VB6 Format: a numeric string is formatted as the number it holds ("&amp;h1F" gives "31").</summary>
        Public Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            If TypeOf Expression Is String AndAlso IsNumeric(Expression) Then Expression = CDbl(Expression)
            Return Strings.Format(Expression, Style)
        End Function

        ''' <summary>A shallow copy of the array (any rank); Nothing gives Nothing.</summary>
        Public Function CopyArray(ByVal Src As Array) As Array
            If Src Is Nothing Then Return Nothing
            Return DirectCast(Src.Clone(), Array)
        End Function

        ''' <summary>The text of item Index of a ListBox or ComboBox; "" when there is no such item.</summary>
        Public Function GetItemString(ByVal LB As Control, ByVal Index As Integer) As String
            Dim Items As IList = ItemsOf(LB)
            If Index < 0 OrElse Index >= Items.Count Then Return ""
            Return DirectCast(LB, ListControl).GetItemText(Items(Index))
        End Function

        ''' <summary>The number stored with item Index by SetItemData, 0 when none was stored.</summary>
        Public Function GetItemData(ByVal LB As Control, ByVal Index As Integer) As Integer
            Dim Items As IList = ItemsOf(LB)
            If Index < 0 OrElse Index >= Items.Count Then Throw New ArgumentOutOfRangeException("Index")
            Dim D As Integer = 0
            ItemDataTable.GetOrCreateValue(LB).TryGetValue(Index, D)
            Return D
        End Function

        Public Sub SetItemData(ByVal LB As Control, ByVal Index As Integer, ByVal ItemData As Integer)
            Dim Items As IList = ItemsOf(LB)
            If Index < 0 OrElse Index >= Items.Count Then Throw New ArgumentOutOfRangeException("Index")
            ItemDataTable.GetOrCreateValue(LB)(Index) = ItemData
        End Sub

        Public Function FontChangeBold(ByVal CurrentFont As Font, ByVal Bold As Boolean) As Font
            If Bold Then Return New Font(CurrentFont, CurrentFont.Style Or FontStyle.Bold)
            Return New Font(CurrentFont, CurrentFont.Style And Not FontStyle.Bold)
        End Function

        Private Function ItemsOf(ByVal LB As Control) As IList
            If TypeOf LB Is ListBox Then Return DirectCast(LB, ListBox).Items
            If TypeOf LB Is ComboBox Then Return DirectCast(LB, ComboBox).Items
            Throw New ArgumentException("Not a ListBox or ComboBox: " & LB.Name)
        End Function

    End Module

End Namespace
