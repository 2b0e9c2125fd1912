' Stands in for Microsoft Excel reached through COM automation (Microsoft.Office.Interop.Excel):
' Excel is a host program that cannot be had here. Only the members the program's files call:
' open a workbook, pick a sheet, read UsedRange counts and cell values, close, quit.
' Workbooks are read (never written) from .xlsx/.xls/.csv files through the ExcelDataReader package.
Imports ExcelDataReader

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private mWorkbooks As New Workbooks()
        Public Property Visible As Boolean
        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return mWorkbooks
            End Get
        End Property
        ''' <summary>What Excel answers for Application.Value: its own name.</summary>
        Public ReadOnly Property Value As String
            Get
                Return "Microsoft Excel"
            End Get
        End Property
        Public Sub Quit()
            mWorkbooks.List.Clear()
        End Sub
    End Class

    <System.Runtime.InteropServices.ProgId("Excel.Application")>
    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class Workbooks
        Implements IEnumerable
        Friend List As New List(Of Workbook)
        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property
        ''' <summary>Reads the whole file; a missing file throws FileNotFoundException as Excel errs.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
            Dim wb As New Workbook(Me, Filename)
            List.Add(wb)
            Return wb
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class

    Public Class Workbook
        Private mOwner As Workbooks
        Private mName As String
        Private mSheets As New Sheets()

        Friend Sub New(pOwner As Workbooks, pFileName As String)
            Dim ext As String = IO.Path.GetExtension(pFileName).ToLowerInvariant()
            mOwner = pOwner
            ' The name after the last folder, whether the path is written with "\" or "/".
            mName = pFileName.Substring(pFileName.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
            Using fs As New IO.FileStream(pFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using rdr As IExcelDataReader = If(ext = ".csv", ExcelReaderFactory.CreateCsvReader(fs), ExcelReaderFactory.CreateReader(fs))
                    Do
                        Dim rows As New List(Of Object())
                        Do While rdr.Read()
                            Dim cells(rdr.FieldCount - 1) As Object
                            For i As Integer = 0 To rdr.FieldCount - 1
                                cells(i) = rdr.GetValue(i)
                                If ext = ".csv" Then cells(i) = CsvCell(cells(i))
                            Next
                            rows.Add(cells)
                        Loop
                        ' A csv file opens in Excel as one sheet named after the file.
                        Dim sheetName As String = If(ext = ".csv" OrElse String.IsNullOrEmpty(rdr.Name), IO.Path.GetFileNameWithoutExtension(mName), rdr.Name)
                        mSheets.List.Add(New Worksheet(sheetName, rows))
                    Loop While rdr.NextResult()
                End Using
            End Using
        End Sub

        ''' <summary>Excel turns a csv field that is a plain number into a number; all else stays text, an empty field an empty cell.</summary>
        Private Shared Function CsvCell(pVal As Object) As Object
            Dim s As String = TryCast(pVal, String)
            Dim d As Double
            If s Is Nothing Then Return pVal
            If s = "" Then Return Nothing
            If Double.TryParse(s, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, d) Then Return d
            Return s
        End Function

        Public ReadOnly Property Name As String
            Get
                Return mName
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets
            Get
                Return mSheets
            End Get
        End Property
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return mSheets
            End Get
        End Property
        ''' <summary>The stand-in only reads: asking to save changes is not supported.</summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then
                Throw New NotSupportedException("Saving a workbook is not supported by the Excel stand-in")
            End If
            mOwner.List.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Friend List As New List(Of Worksheet)
        ''' <summary>By 1-based position or by name (no case); an unknown one is subscript out of range (Err 9).</summary>
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    For Each ws As Worksheet In List
                        If String.Equals(ws.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return ws
                    Next
                ElseIf CInt(Index) >= 1 AndAlso CInt(Index) <= List.Count Then
                    Return List(CInt(Index) - 1)
                End If
                Throw New IndexOutOfRangeException("Subscript out of range: sheet " & CStr(Index))
            End Get
        End Property
    End Class

    Public Interface _Worksheet
        ReadOnly Property Name As String
        ReadOnly Property UsedRange As Range
        ReadOnly Property Range(Cell1 As Object) As Range
    End Interface

    Public Class Worksheet
        Implements _Worksheet
        Private mName As String
        Friend Rows As List(Of Object())
        Private mUsed As Range

        Friend Sub New(pName As String, pRows As List(Of Object()))
            mName = pName
            Rows = pRows
        End Sub

        Public ReadOnly Property Name As String Implements _Worksheet.Name
            Get
                Return mName
            End Get
        End Property

        ''' <summary>The rectangle from the first to the last non-empty row and column (A1 on an empty sheet).</summary>
        Public ReadOnly Property UsedRange As Range Implements _Worksheet.UsedRange
            Get
                If mUsed Is Nothing Then
                    Dim r1 As Integer = 0, r2 As Integer = 0, c1 As Integer = 0, c2 As Integer = 0
                    For r As Integer = 0 To Rows.Count - 1
                        For c As Integer = 0 To Rows(r).Length - 1
                            Dim v As Object = Rows(r)(c)
                            If v IsNot Nothing AndAlso Not (TypeOf v Is String AndAlso CStr(v) = "") Then
                                If r1 = 0 Then r1 = r + 1
                                r2 = r + 1
                                If c1 = 0 OrElse c + 1 < c1 Then c1 = c + 1
                                If c + 1 > c2 Then c2 = c + 1
                            End If
                        Next
                    Next
                    ' The sheet is only read, so its used rectangle is worked out once.
                    mUsed = If(r1 = 0, New Range(Me, 1, 1, 1, 1), New Range(Me, r1, c1, r2, c2))
                End If
                Return mUsed
            End Get
        End Property

        ''' <summary>An A1-style address: one cell ("B7", "$B$7") or a rectangle ("A5:Q5").</summary>
        Public ReadOnly Property Range(Cell1 As Object) As Range Implements _Worksheet.Range
            Get
                Dim parts() As String = CStr(Cell1).Replace("$", "").Split(":"c)
                Dim r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer
                ParseCell(parts(0), r1, c1)
                If parts.Length > 1 Then ParseCell(parts(1), r2, c2) Else r2 = r1 : c2 = c1
                Return New Range(Me, Math.Min(r1, r2), Math.Min(c1, c2), Math.Max(r1, r2), Math.Max(c1, c2))
            End Get
        End Property

        Private Shared Sub ParseCell(pAddr As String, ByRef pRow As Integer, ByRef pCol As Integer)
            Dim s As String = pAddr.Trim().ToUpperInvariant()
            Dim i As Integer = 0
            pCol = 0
            Do While i < s.Length AndAlso s(i) >= "A"c AndAlso s(i) <= "Z"c
                pCol = pCol * 26 + (AscW(s(i)) - AscW("A"c) + 1)
                i += 1
            Loop
            If pCol = 0 OrElse i = s.Length OrElse Not Integer.TryParse(s.Substring(i), pRow) OrElse pRow < 1 Then
                Throw New ArgumentException("Not a cell address: " & pAddr)
            End If
        End Sub

        Friend Function CellValue(pRow As Integer, pCol As Integer) As Object
            If pRow > Rows.Count OrElse pCol > Rows(pRow - 1).Length Then Return Nothing
            Return Rows(pRow - 1)(pCol - 1)
        End Function
    End Class

    Public Class Range
        Private mWS As Worksheet
        Private mR1, mC1, mR2, mC2 As Integer
        Private mCountOf As Char   ' "R" rows, "C" columns, else cells

        Friend Sub New(pWS As Worksheet, pR1 As Integer, pC1 As Integer, pR2 As Integer, pC2 As Integer, Optional pCountOf As Char = " "c)
            mWS = pWS : mR1 = pR1 : mC1 = pC1 : mR2 = pR2 : mC2 = pC2 : mCountOf = pCountOf
        End Sub

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(mWS, mR1, mC1, mR2, mC2, "R"c)
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(mWS, mR1, mC1, mR2, mC2, "C"c)
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                If mCountOf = "R"c Then Return mR2 - mR1 + 1
                If mCountOf = "C"c Then Return mC2 - mC1 + 1
                Return (mR2 - mR1 + 1) * (mC2 - mC1 + 1)
            End Get
        End Property

        ''' <summary>One cell: its value (Nothing when empty). More cells: a 2-D Object array (1 To rows, 1 To columns).</summary>
        Public ReadOnly Property Value As Object
            Get
                If mR1 = mR2 AndAlso mC1 = mC2 Then Return mWS.CellValue(mR1, mC1)
                Dim ar As Array = Array.CreateInstance(GetType(Object), New Integer() {mR2 - mR1 + 1, mC2 - mC1 + 1}, New Integer() {1, 1})
                For r As Integer = mR1 To mR2
                    For c As Integer = mC1 To mC2
                        ar.SetValue(mWS.CellValue(r, c), r - mR1 + 1, c - mC1 + 1)
                    Next
                Next
                Return ar
            End Get
        End Property
    End Class

    Public Interface [Global]
        ReadOnly Property Parent As Object
    End Interface

    Public Class GlobalClass
        Implements [Global]
        ''' <summary>The Excel application (late-bound callers read its Value).</summary>
        Public ReadOnly Property Parent As Object Implements [Global].Parent
            Get
                Return New ApplicationClass()
            End Get
        End Property
    End Class

End Namespace
