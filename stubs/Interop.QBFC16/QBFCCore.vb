' Stand-in for the QBFC16 COM SDK of the desktop accounting program (namespace Interop.QBFC16): the
' generic pieces every SDK object here is made of. Written from the callers in src/ only.
' - QBObj: any request, Ret or aggregate object; its public properties of a QBObj type are its XML
'   children (the property name is the element name), so one reflection-based writer/reader turns
'   requests into XML (ToXMLString) and Ret objects to and from the company file.
' - QBVal(Of T): a leaf value (GetValue, SetValue, GetAsString, SetEmpty, IsSet, GetMaxLength on text).
'   It keeps its value as text, the form it has in the company file. Reading an unset value throws.
' - QBList(Of T): a list (Count, GetAt 0-based, Append, Add, GetAtAsString).
' Request objects are made with every aggregate present (callers write x.Y.Z.SetValue without checks);
' Ret objects read from the file leave absent aggregates Nothing (callers test Is Nothing).
Imports System.Globalization
Imports System.Reflection
Imports System.Xml.Linq

Namespace Interop.QBFC16

    Public Class QBObj
        ''' <summary>Element name: the class name without its leading I (ICustomerRet -> CustomerRet).</summary>
        Friend Overridable ReadOnly Property XName As String
            Get
                Dim n As String = Me.GetType().Name
                If n.StartsWith("I") AndAlso n.Length > 1 AndAlso Char.IsUpper(n(1)) Then n = n.Substring(1)
                Return n
            End Get
        End Property
    End Class

    Public MustInherit Class QBValue
        Inherits QBObj
        Friend Txt As String
        Friend MaxLen As Integer
        Friend MustOverride ReadOnly Property ValType As Type

        Public Function IsSet() As Boolean
            Return Txt IsNot Nothing
        End Function
        Public Sub SetEmpty()
            Txt = ""
        End Sub
        Public Function GetAsString() As String
            If Txt Is Nothing Then Throw New InvalidOperationException("Value is not set")
            Return Txt
        End Function
        ''' <summary>pAsDateOnly: kept for the callers' two-argument date form; dates keep their time when given one.</summary>
        Public Sub SetValue(pVal As Object, Optional pAsDateOnly As Boolean = False)
            Txt = QBX.ToText(QBX.Conv(ValType, pVal))
            If pAsDateOnly AndAlso ValType Is GetType(Date) Then Txt = QBX.ToText(CDate(pVal).Date)
        End Sub
        Friend Function Obj() As Object
            If Txt Is Nothing Then Throw New InvalidOperationException("Value is not set")
            Return QBX.Parse(ValType, Txt)
        End Function
    End Class

    Public Class QBVal(Of T)
        Inherits QBValue
        Friend Overrides ReadOnly Property ValType As Type
            Get
                Return GetType(T)
            End Get
        End Property
        Public Function GetValue() As T
            Return CType(Obj(), T)
        End Function
    End Class

    Public Class QBStr
        Inherits QBVal(Of String)
        ''' <summary>The longest text the host keeps in this field; 0 when it sets no limit.</summary>
        Public Function GetMaxLength() As Integer
            Return MaxLen
        End Function
    End Class
    Public Class QBDbl : Inherits QBVal(Of Double) : End Class
    Public Class QBInt : Inherits QBVal(Of Integer) : End Class
    Public Class QBBool : Inherits QBVal(Of Boolean) : End Class
    Public Class QBDate : Inherits QBVal(Of Date) : End Class

    Public MustInherit Class QBListBase
        Inherits QBObj
        Friend Items As New List(Of Object)
        Friend MustOverride ReadOnly Property ItemType As Type
        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property
    End Class

    Public Class QBList(Of T As New)
        Inherits QBListBase
        Friend Overrides ReadOnly Property ItemType As Type
            Get
                Return GetType(T)
            End Get
        End Property
        Public Function GetAt(pIndex As Integer) As T
            Return CType(Items(pIndex), T)
        End Function
        Public Function GetAtAsString(pIndex As Integer) As String
            Return DirectCast(Items(pIndex), QBValue).GetAsString()
        End Function
        ''' <summary>Appends a new, empty element and returns it for filling in.</summary>
        Public Function Append() As T
            Dim it As T = CType(QBX.Make(GetType(T)), T)
            Items.Add(it)
            Return it
        End Function
        ''' <summary>Adds a value to a list of values (names, IDs, enum values).</summary>
        Public Sub Add(pVal As Object)
            Dim it As T = Append()
            DirectCast(CObj(it), QBValue).SetValue(pVal)
        End Sub
        Public Sub AddAsString(pVal As Object)
            Add(pVal)
        End Sub
    End Class

    ''' <summary>A list of plain values (names, IDs, versions, enum values): GetAt gives the value itself.</summary>
    Public Class QBValList(Of V)
        Inherits QBList(Of QBVal(Of V))
        Public Shadows Function GetAt(pIndex As Integer) As V
            Return MyBase.GetAt(pIndex).GetValue()
        End Function
    End Class

    ''' <summary>Conversions, the XML writer/reader and the factory for request objects.</summary>
    Friend Module QBX
        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        ''' <summary>Field lengths the host keeps; QBSetVal cuts longer text to them.</summary>
        Private ReadOnly MaxLens As New Dictionary(Of String, Integer) From {
            {"Name", 41}, {"CompanyName", 41}, {"FirstName", 25}, {"MiddleName", 5}, {"LastName", 25},
            {"Salutation", 15}, {"Addr1", 41}, {"Addr2", 41}, {"Addr3", 41}, {"Addr4", 41}, {"Addr5", 41},
            {"City", 31}, {"State", 21}, {"PostalCode", 13}, {"Country", 31}, {"Note", 41},
            {"Phone", 21}, {"AltPhone", 21}, {"Fax", 21}, {"Mobile", 21}, {"Pager", 21}, {"Email", 1023},
            {"Contact", 41}, {"AltContact", 41}, {"AccountNumber", 99}, {"ResaleNumber", 15},
            {"Notes", 4095}, {"Memo", 4095}, {"Desc", 4095}, {"PONumber", 25}, {"RefNumber", 11},
            {"DataExtName", 31}, {"DataExtValue", 30}, {"FullName", 159}, {"Other1", 29}, {"Other2", 29}}

        Friend Function Conv(t As Type, v As Object) As Object
            If t Is GetType(String) Then Return CStr(v)
            If t Is GetType(Double) Then Return CDbl(v)
            If t Is GetType(Integer) Then Return CInt(v)
            If t Is GetType(Boolean) Then Return CBool(v)
            If t Is GetType(Date) Then Return CDate(v)
            If TypeOf v Is String AndAlso Not IsNumeric(v) Then Return ParseEnum(t, CStr(v))
            Return [Enum].ToObject(t, CLng(v))
        End Function

        ''' <summary>Text kept in the file: dates ISO, numbers invariant, enums by name without their lower-case prefix.</summary>
        Friend Function ToText(v As Object) As String
            If TypeOf v Is Date Then
                Dim d As Date = CDate(v)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToString("yyyy-MM-dd", Inv), d.ToString("yyyy-MM-ddTHH:mm:ss", Inv))
            End If
            If TypeOf v Is Double Then Return CDbl(v).ToString(Inv)
            If TypeOf v Is Boolean Then Return If(CBool(v), "true", "false")
            If TypeOf v Is [Enum] Then
                Dim n As String = v.ToString()
                Dim i As Integer = 0
                While i < n.Length AndAlso Char.IsLower(n(i)) : i += 1 : End While
                Return If(i < n.Length, n.Substring(i), n)
            End If
            Return CStr(v)
        End Function

        Friend Function Parse(t As Type, s As String) As Object
            If t Is GetType(String) Then Return s
            If t Is GetType(Double) Then Return If(s = "", 0.0, Double.Parse(s, Inv))
            If t Is GetType(Integer) Then Return If(s = "", 0, Integer.Parse(s, Inv))
            If t Is GetType(Boolean) Then Return s = "1" OrElse s.Equals("true", StringComparison.OrdinalIgnoreCase)
            If t Is GetType(Date) Then Return Date.Parse(s, Inv)
            If IsNumeric(s) Then Return [Enum].ToObject(t, CLng(s))
            Return ParseEnum(t, s)
        End Function

        Private Function ParseEnum(t As Type, s As String) As Object
            For Each n As String In [Enum].GetNames(t)
                If n.Equals(s, StringComparison.OrdinalIgnoreCase) OrElse ToText([Enum].Parse(t, n)).Equals(s, StringComparison.OrdinalIgnoreCase) Then Return [Enum].Parse(t, n)
            Next
            Throw New ArgumentException("'" & s & "' is not a value of " & t.Name)
        End Function

        Private ReadOnly PropCache As New Dictionary(Of Type, PropertyInfo())
        ''' <summary>The child-element properties of a type, base-class fields first, as the host writes them.</summary>
        Friend Function Props(t As Type) As PropertyInfo()
            SyncLock PropCache
                If Not PropCache.ContainsKey(t) Then
                    PropCache(t) = t.GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(
                        Function(p) p.CanWrite AndAlso GetType(QBObj).IsAssignableFrom(p.PropertyType) AndAlso p.GetIndexParameters().Length = 0) _
                        .OrderBy(Function(p) Depth(p.DeclaringType)).ToArray()
                End If
                Return PropCache(t)
            End SyncLock
        End Function
        Private Function Depth(t As Type) As Integer
            Return If(t.BaseType Is Nothing, 0, 1 + Depth(t.BaseType))
        End Function

        ''' <summary>A request object with every aggregate, list and value present (and unset).</summary>
        Friend Function Make(t As Type) As Object
            Dim o As Object = Activator.CreateInstance(t)
            For Each p As PropertyInfo In Props(t)
                If p.GetValue(o) Is Nothing Then
                    Dim c As Object = Make(p.PropertyType)
                    If TypeOf c Is QBValue AndAlso MaxLens.ContainsKey(p.Name) AndAlso p.PropertyType Is GetType(QBStr) Then DirectCast(c, QBValue).MaxLen = MaxLens(p.Name)
                    p.SetValue(o, c)
                End If
            Next
            Return o
        End Function

        ''' <summary>The element for an object; Nothing when nothing in it is set.</summary>
        Friend Function ToX(o As Object, pName As String) As XElement
            Dim e As New XElement(pName)
            If TypeOf o Is QBValue Then
                If DirectCast(o, QBValue).Txt Is Nothing Then Return Nothing
                e.Value = DirectCast(o, QBValue).Txt
                Return e
            ElseIf TypeOf o Is QBListBase Then
                Dim iName As String = If(pName.EndsWith("List"), pName.Substring(0, pName.Length - 4), "Item")
                For Each it As Object In DirectCast(o, QBListBase).Items
                    e.Add(ToX(it, iName))
                Next
            Else
                For Each p As PropertyInfo In Props(o.GetType())
                    Dim v As Object = p.GetValue(o)
                    If v IsNot Nothing Then e.Add(ToX(v, p.Name))
                Next
            End If
            Return If(e.HasElements, e, Nothing)
        End Function

        ''' <summary>An object of type t read from an element; children with no matching property are skipped.</summary>
        Friend Function FromX(t As Type, e As XElement) As Object
            Dim o As Object = Activator.CreateInstance(t)
            If TypeOf o Is QBValue Then
                DirectCast(o, QBValue).Txt = e.Value
            ElseIf TypeOf o Is QBListBase Then
                Dim l As QBListBase = DirectCast(o, QBListBase)
                For Each c As XElement In e.Elements()
                    l.Items.Add(FromX(l.ItemType, c))
                Next
            Else
                For Each c As XElement In e.Elements()
                    Dim p As PropertyInfo = t.GetProperty(c.Name.LocalName)
                    If p IsNot Nothing AndAlso p.CanWrite AndAlso GetType(QBObj).IsAssignableFrom(p.PropertyType) Then p.SetValue(o, FromX(p.PropertyType, c))
                Next
            End If
            Return o
        End Function

        Friend Function FromX(Of T)(e As XElement) As T
            Return CType(FromX(GetType(T), e), T)
        End Function
    End Module

End Namespace
