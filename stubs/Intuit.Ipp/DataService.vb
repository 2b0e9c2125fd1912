' Stand-in for Intuit.Ipp.DataService (DataService) and Intuit.Ipp.QueryFilter (QueryService) of
' the online accounting SDK, which can't be had here. Requests are answered from the local company
' file (see CompanyStore.vb). Queries: "select * from Entity [where Field op value [and ...]]
' [orderby Field [asc|desc]] [startposition n] [maxresults n]"; op is =, !=, <, >, <=, >=,
' like ('%' wildcards) or in ('a','b'); quotes inside values are escaped \'; Field may be dotted
' (BillAddr.City); a reference (CustomerRef) compares its Id. As the service does, entities with
' Active come back active only unless the query names Active (Active in (true,false) for all),
' and at most 100 rows come back unless maxresults says otherwise (up to 1000).
Imports System.Collections.ObjectModel
Imports System.Text.RegularExpressions
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception

Namespace Intuit.Ipp.DataService
    Public Class DataService
        Private ReadOnly mContext As Intuit.Ipp.Core.ServiceContext
        Public Sub New(pContext As Intuit.Ipp.Core.ServiceContext)
            mContext = pContext
        End Sub

        ''' <summary>Stores a new entity; returns the stored copy with its Id and SyncToken.</summary>
        Public Function Add(Of T As IntuitEntity)(pEntity As T) As T
            Dim aPath As String = ""
            ' Each Add reads and rewrites the local company file instead of calling the online
            ' service, so the access token in the context is never checked, whereas the service
            ' rejects a request whose token is not valid.
            Dim aCo = CompanyStore.Open(mContext, aPath)
            Dim aNew = CompanyStore.Clone(pEntity)
            Validate(aCo, aNew)
            CompanyStore.AddNew(aCo, aNew)
            CompanyStore.Save(aPath, aCo)
            Return CompanyStore.Clone(aNew)
        End Function

        ''' <summary>Fills what the service fills and refuses what it refuses.</summary>
        Private Shared Sub Validate(pCo As QBOCompanyFile, pEntity As IntuitEntity)
            Dim aName = Intuit.Ipp.QueryFilter.Query.GetPath(pEntity, NameField(pEntity))
            If TypeOf pEntity Is Customer Then
                Dim aCust = CType(pEntity, Customer)
                If String.IsNullOrEmpty(aCust.DisplayName) Then aCust.DisplayName = Trim(aCust.CompanyName)
                aName = aCust.DisplayName
                aCust.FullyQualifiedName = aName
            ElseIf TypeOf pEntity Is Item Then
                CType(pEntity, Item).FullyQualifiedName = CStr(aName)
            ElseIf TypeOf pEntity Is Invoice Then
                Dim anInv = CType(pEntity, Invoice)
                Dim aCust = If(anInv.CustomerRef Is Nothing, Nothing, pCo.Entities.OfType(Of Customer).FirstOrDefault(Function(c) c.Id = anInv.CustomerRef.Value))
                If aCust Is Nothing Then Fail("Invalid Reference Id", "Invalid Customer Reference Id " & anInv.CustomerRef?.Value)
                anInv.CustomerRef.name = aCust.DisplayName
                If anInv.Line Is Nothing OrElse anInv.Line.Length = 0 Then Fail("Required param missing", "Invoice needs at least one Line")
                Dim aLineNo = 0
                For Each aLine In anInv.Line
                    aLineNo += 1
                    aLine.Id = CStr(aLineNo)
                    Dim aDetail = TryCast(aLine.AnyIntuitObject, SalesItemLineDetail)
                    If aDetail IsNot Nothing AndAlso aDetail.ItemRef IsNot Nothing Then
                        Dim anItem = pCo.Entities.OfType(Of Item).FirstOrDefault(Function(i) i.Id = aDetail.ItemRef.Value)
                        If anItem Is Nothing Then Fail("Invalid Reference Id", "Invalid Item Reference Id " & aDetail.ItemRef.Value)
                        aDetail.ItemRef.name = anItem.Name
                    End If
                Next
                anInv.TotalAmt = anInv.Line.Where(Function(l) l.DetailType = LineDetailTypeEnum.SalesItemLineDetail).Sum(Function(l) l.Amount)
                anInv.Balance = anInv.TotalAmt
                If anInv.TxnDate = Date.MinValue Then anInv.TxnDate = Today
                If anInv.DueDate = Date.MinValue Then anInv.DueDate = anInv.TxnDate
                If String.IsNullOrEmpty(anInv.DocNumber) Then anInv.DocNumber = CStr(1001 + pCo.Entities.OfType(Of Invoice).Count)
            End If
            If aName IsNot Nothing Then
                If CStr(aName) = "" Then Fail("Required param missing", pEntity.GetType.Name & " needs a name")
                If pCo.Entities.Any(Function(e) e.GetType Is pEntity.GetType AndAlso e.Id <> pEntity.Id AndAlso String.Equals(CStr(Intuit.Ipp.QueryFilter.Query.GetPath(e, NameField(e))), CStr(aName), StringComparison.OrdinalIgnoreCase)) Then
                    Fail("Duplicate Name Exists Error", "The name supplied already exists. : " & CStr(aName))
                End If
            End If
        End Sub

        ''' <summary>Customers and vendors are named by DisplayName, other lists by Name.</summary>
        Private Shared Function NameField(pEntity As IntuitEntity) As String
            Return If(TypeOf pEntity Is Customer OrElse TypeOf pEntity Is Vendor, "DisplayName", "Name")
        End Function

        ''' <summary>Throws the service's validation failure: an IdsException listing one error.</summary>
        Friend Shared Sub Fail(pMessage As String, pDetail As String)
            Dim anInner As New IdsException("ValidationException was thrown.")
            anInner.InnerExceptions.Add(New IdsError With {.Message = pMessage, .Detail = pDetail})
            Throw New IdsException(pMessage & ": " & pDetail, anInner)
        End Sub
    End Class
End Namespace

Namespace Intuit.Ipp.QueryFilter
    Public Enum QueryOperationType
        query
    End Enum

    Public Class QueryService(Of T)
        Private ReadOnly mContext As Intuit.Ipp.Core.ServiceContext
        Public Sub New(pContext As Intuit.Ipp.Core.ServiceContext)
            mContext = pContext
        End Sub

        ''' <summary>Runs a query in the service's query language (see the file header).</summary>
        Public Function ExecuteIdsQuery(pQuery As String, Optional pOperation As QueryOperationType = QueryOperationType.query) As ReadOnlyCollection(Of T)
            Dim aPath As String = ""
            Dim aCo = Intuit.Ipp.DataService.CompanyStore.Open(mContext, aPath)
            Return Query.Run(aCo, pQuery).OfType(Of T).Select(Function(e) Intuit.Ipp.DataService.CompanyStore.Clone(e)).ToList.AsReadOnly
        End Function
    End Class

    ''' <summary>The query language: parsing and evaluation over the stored entities.</summary>
    Friend Module Query
        ''' <summary>
        ''' The field list and count(*) are accepted but ignored, so whole entities always come
        ''' back, whereas the service returns only the selected properties for a field list and a
        ''' total count for count(*).
        ''' </summary>
        Private ReadOnly HeadRx As New Regex("^\s*select\s+(?:\*|count\(\*\)|[\w.,\s]+?)\s+from\s+(\w+)\s*", RegexOptions.IgnoreCase)
        Private ReadOnly CondRx As New Regex("\G\s*(?:where|and)\s+([\w.]+)\s*(!=|<>|<=|>=|=|<|>|\blike\b|\bin\b)\s*('(?:\\.|[^'\\])*'|\([^)]*\)|[^\s)]+)\s*", RegexOptions.IgnoreCase)
        Private ReadOnly OrderRx As New Regex("\G\s*order\s*by\s+([\w.]+)(?:\s+(asc|desc))?\s*", RegexOptions.IgnoreCase)
        Private ReadOnly PageRx As New Regex("\G\s*(startposition|maxresults)\s+(\d+)\s*", RegexOptions.IgnoreCase)
        Private ReadOnly ValueRx As New Regex("'((?:\\.|[^'\\])*)'|([^\s,()']+)")

        Friend Function Run(pCo As Intuit.Ipp.DataService.QBOCompanyFile, pQuery As String) As List(Of IntuitEntity)
            Dim aHead = HeadRx.Match(pQuery)
            If Not aHead.Success Then Throw New IdsException("QueryParserError: " & pQuery)
            Dim aType = Intuit.Ipp.DataService.CompanyStore.EntityTypes.FirstOrDefault(Function(t) t.Name.Equals(aHead.Groups(1).Value, StringComparison.OrdinalIgnoreCase))
            If aType Is Nothing Then Throw New IdsException("QueryValidationError: unknown entity " & aHead.Groups(1).Value)
            Dim aRows = pCo.Entities.Where(Function(e) aType.IsInstanceOfType(e))
            Dim aPos = aHead.Length
            Dim aActiveNamed = False
            Dim m = CondRx.Match(pQuery, aPos)
            While m.Success
                Dim aField = m.Groups(1).Value, anOp = m.Groups(2).Value.ToLower, aValues = ValueRx.Matches(m.Groups(3).Value).Cast(Of Match).Select(Function(v) If(v.Groups(1).Success, Regex.Replace(v.Groups(1).Value, "\\(.)", "$1"), v.Groups(2).Value)).ToList
                If aField.Equals("Active", StringComparison.OrdinalIgnoreCase) Then aActiveNamed = True
                aRows = aRows.Where(Function(e) Test(GetPath(e, aField), anOp, aValues)).ToList
                aPos += m.Length
                m = CondRx.Match(pQuery, aPos)
            End While
            If Not aActiveNamed AndAlso aType.GetProperty("Active") IsNot Nothing Then aRows = aRows.Where(Function(e) CBool(GetPath(e, "Active"))).ToList
            m = OrderRx.Match(pQuery, aPos)
            If m.Success Then
                Dim aField = m.Groups(1).Value
                aRows = If(m.Groups(2).Value.ToLower = "desc", aRows.OrderByDescending(Function(e) GetPath(e, aField), ValueComparer), aRows.OrderBy(Function(e) GetPath(e, aField), ValueComparer)).ToList
                aPos += m.Length
            End If
            Dim aStart = 1, aMax = 100
            m = PageRx.Match(pQuery, aPos)
            While m.Success
                If m.Groups(1).Value.ToLower = "startposition" Then aStart = Math.Max(1, CInt(m.Groups(2).Value)) Else aMax = Math.Min(1000, CInt(m.Groups(2).Value))
                aPos += m.Length
                m = PageRx.Match(pQuery, aPos)
            End While
            If pQuery.Substring(aPos).Trim <> "" Then Throw New IdsException("QueryParserError: unexpected '" & pQuery.Substring(aPos).Trim & "'")
            Return aRows.Skip(aStart - 1).Take(aMax).ToList
        End Function

        ''' <summary>Reads a property path such as "CustomerRef" or "BillAddr.City"; a reference gives its Id.</summary>
        Friend Function GetPath(pObj As Object, pPath As String) As Object
            For Each aPart In pPath.Split("."c)
                If pObj Is Nothing Then Return Nothing
                Dim aProp = pObj.GetType.GetProperty(aPart, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If aProp Is Nothing Then Return Nothing
                pObj = aProp.GetValue(pObj)
            Next
            If TypeOf pObj Is ReferenceType Then Return CType(pObj, ReferenceType).Value
            Return pObj
        End Function

        Private ReadOnly ValueComparer As IComparer(Of Object) = System.Collections.Generic.Comparer(Of Object).Create(Function(a, b) Compare(a, If(b Is Nothing, Nothing, b.ToString)))

        ''' <summary>Compares a stored value with query text: numbers, dates and booleans by value, the rest as text ignoring case.</summary>
        Private Function Compare(pValue As Object, pText As String) As Integer
            If pValue Is Nothing Then Return If(pText Is Nothing, 0, -1)
            If pText Is Nothing Then Return 1
            If TypeOf pValue Is Decimal OrElse TypeOf pValue Is Integer OrElse TypeOf pValue Is Double Then Return CDec(pValue).CompareTo(CDec(Val(pText)))
            If TypeOf pValue Is Date Then Return CDate(pValue).CompareTo(Date.Parse(pText, Globalization.CultureInfo.InvariantCulture))
            Return String.Compare(pValue.ToString, pText, StringComparison.OrdinalIgnoreCase)
        End Function

        Private Function Test(pValue As Object, pOp As String, pValues As List(Of String)) As Boolean
            Dim aText = If(pValues.Count > 0, pValues(0), "")
            Select Case pOp
                Case "=" : Return pValue IsNot Nothing AndAlso Compare(pValue, aText) = 0
                Case "!=", "<>" : Return pValue Is Nothing OrElse Compare(pValue, aText) <> 0
                Case "<" : Return pValue IsNot Nothing AndAlso Compare(pValue, aText) < 0
                Case ">" : Return pValue IsNot Nothing AndAlso Compare(pValue, aText) > 0
                Case "<=" : Return pValue IsNot Nothing AndAlso Compare(pValue, aText) <= 0
                Case ">=" : Return pValue IsNot Nothing AndAlso Compare(pValue, aText) >= 0
                Case "in" : Return pValue IsNot Nothing AndAlso pValues.Any(Function(v) Compare(pValue, v) = 0)
                Case "like" : Return pValue IsNot Nothing AndAlso Regex.IsMatch(pValue.ToString, "^" & Regex.Escape(aText).Replace("%", ".*") & "$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            End Select
            Return False
        End Function
    End Module
End Namespace
