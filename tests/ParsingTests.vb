' Feeds literal lines to CommonM's delimited and fixed-position field readers and to ExcelStuffM's
' column-letter conversion. Each test is wrapped in a TestEnv.Keep snapshot and restore, as in the
' other test classes.
Imports MeterBillingMgr

''' <summary>Reading-file parsing: delimited lines (ParseCSV / ParseIt), fixed-position fields, column letters.</summary>
Public Class ParsingTests
    Implements IDisposable
    Private ReadOnly mKeep As IDisposable

    Public Sub New()
        TestEnv.Ready()
        mKeep = TestEnv.Keep()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mKeep.Dispose()
    End Sub

    <Fact>
    Public Sub ParseCSV_SplitsPlainEmptyAndQuotedFields()
        Dim flds() As String = Nothing
        Dim n As Short
        ' Unquoted fields are trimmed, an empty field stays "", a quoted field keeps its comma,
        ' and a doubled quote inside quotes becomes one. The array is compared only up to the six
        ' fields counted in n.
        Assert.True(CommonM.ParseCSV("1001, Smith ,,""Main St, Apt 2"",""say """"hi"""""",42", flds, ",", True, 30, True, 0, n))
        Assert.Equal(6S, n)
        Assert.Equal({"1001", "Smith", "", "Main St, Apt 2", "say ""hi""", "42"}, flds.Take(6).ToArray())
    End Sub

    <Fact>
    Public Sub ParseCSV_TextAfterClosingQuoteKeepsFieldWhole()
        ' A quote that closes before the delimiter was a stray one: the field is taken as typed.
        Dim flds() As String = Nothing
        Dim n As Short
        Assert.True(CommonM.ParseCSV("""ab""c,d", flds, ",", True, 30, True, 0, n))
        Assert.Equal(2S, n)
        Assert.Equal("""ab""c", flds(0))
        Assert.Equal("d", flds(1))
    End Sub

    <Fact>
    Public Sub ParseIt_TabDelimitedFromStartIndex()
        Dim flds As Object = Nothing
        ' With a start index of 1, the fields land in elements 1 to 3. The count is read from the
        ' module field iFlds rather than from a ByRef argument.
        Assert.True(CommonM.ParseIt("A" & vbTab & " B " & vbTab & "C", flds, vbTab, True, 30, True, 1))
        Assert.Equal(3S, iFlds)
        Assert.Equal("A", flds(1))
        Assert.Equal("B", flds(2))
        Assert.Equal("C", flds(3))
    End Sub

    <Theory>
    <InlineData("5,3", "EFG")>
    <InlineData("8,3", "HIJ")>
    <InlineData("10,1", "J")>
    <InlineData("5,0,8", "EFGH")>
    <InlineData("7,,10", "GHIJ")>
    <InlineData("9,5", "")>
    <InlineData("x,3", "")>
    Public Sub GetFixPosFld_StartLenAndStartEnd(spec As String, expected As String)
        Dim why As String = ""
        ' Positions are 1-based on "ABCDEFGHIJ". Two numbers give start and length; with three,
        ' the last is the end position, so "5,0,8" gives E to H. A field running past the end
        ' ("9,5") or a non-numeric start gives "".
        Assert.Equal(expected, CommonM.GetFixPosFld("ABCDEFGHIJ", spec, why))
        If spec.StartsWith("x") Then Assert.StartsWith("Not Numeric", why)
    End Sub

    <Fact>
    Public Sub Col2Int_IsTheInverseOfColNames()
        ExcelStuffM.DoColNames()
        For Each n As Short In {1S, 6S, 26S, 27S, 52S, 53S, 78S}
            ' Each sample column is turned into its letters and back; 26, 27, 52 and 53 cover the
            ' step from one letter to two.
            Assert.Equal(n, ExcelStuffM.Col2Int(ExcelStuffM.ColNames(n)))
        Next
        Assert.Equal(0S, ExcelStuffM.Col2Int(""))
        Assert.Equal(0S, ExcelStuffM.Col2Int("ABC"))
    End Sub
End Class
