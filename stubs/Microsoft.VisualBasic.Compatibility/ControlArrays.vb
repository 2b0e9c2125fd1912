' Stands in for the control arrays of Microsoft.VisualBasic.Compatibility.VB6 (the .NET Framework's VB6 compatibility
' library, which Mono does not have): LabelArray, ButtonArray, FileListBoxArray, GroupBoxArray, CheckedListBoxArray and
' ComboBoxArray, as the upgraded designers and forms of the program use them.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Elements of one control array, kept by their index (indexes may be sparse). Enumerates in index order.
    ''' </summary>
    Public MustInherit Class BaseControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize, IEnumerable(Of T)

        Private ReadOnly mItems As New SortedDictionary(Of Short, T)

        Public Sub New(ByVal Container As IContainer)
            If Container IsNot Nothing Then Container.Add(Me)
        End Sub

        ''' <summary>Makes o the element at Index; the element's events are then raised by the array too.</summary>
        Public Sub SetIndex(ByVal o As T, ByVal Index As Short)
            Dim Old As Short = GetIndex(o)
            If Old >= 0 Then
                mItems.Remove(Old)
            Else
                HookUpControl(o)
            End If
            mItems(Index) = o
        End Sub

        ''' <summary>The index given to o by SetIndex, -1 when o is not in the array.</summary>
        Public Function GetIndex(ByVal o As T) As Short
            For Each kv As KeyValuePair(Of Short, T) In mItems
                If kv.Value Is o Then Return kv.Key
            Next
            Return -1
        End Function

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Dim o As T = Nothing
                If Not mItems.TryGetValue(Index, o) Then Throw New IndexOutOfRangeException("Control array element " & Index & " doesn't exist")
                Return o
            End Get
        End Property

        ''' <summary>Attaches the array's handlers to a new element.</summary>
        Protected MustOverride Sub HookUpControl(ByVal o As T)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return mItems.Values.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    Public Class LabelArray
        Inherits BaseControlArray(Of Label)

        ''' <summary>Raised when any element is clicked; sender is the element.</summary>
        Public Event Click As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpControl(ByVal o As Label)
            AddHandler o.Click, Sub(sender As Object, e As EventArgs) RaiseEvent Click(sender, e)
        End Sub
    End Class

    Public Class ButtonArray
        Inherits BaseControlArray(Of Button)

        ''' <summary>Raised when any element is clicked; sender is the element.</summary>
        Public Event Click As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpControl(ByVal o As Button)
            AddHandler o.Click, Sub(sender As Object, e As EventArgs) RaiseEvent Click(sender, e)
        End Sub
    End Class

    Public Class FileListBoxArray
        Inherits BaseControlArray(Of FileListBox)

        ''' <summary>Raised when the selection of any element changes; sender is the element.</summary>
        Public Event SelectedIndexChanged As EventHandler

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpControl(ByVal o As FileListBox)
            AddHandler o.SelectedIndexChanged, Sub(sender As Object, e As EventArgs) RaiseEvent SelectedIndexChanged(sender, e)
        End Sub
    End Class

    Public Class GroupBoxArray
        Inherits BaseControlArray(Of GroupBox)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpControl(ByVal o As GroupBox)
        End Sub
    End Class

    Public Class CheckedListBoxArray
        Inherits BaseControlArray(Of CheckedListBox)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpControl(ByVal o As CheckedListBox)
        End Sub
    End Class

    Public Class ComboBoxArray
        Inherits BaseControlArray(Of ComboBox)

        Public Sub New(ByVal Container As IContainer)
            MyBase.New(Container)
        End Sub

        Protected Overrides Sub HookUpControl(ByVal o As ComboBox)
        End Sub
    End Class

End Namespace
