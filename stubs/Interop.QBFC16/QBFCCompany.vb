' Stand-in for the desktop accounting program behind the QBFC16 SDK: one company kept in a plain XML
' file that a user can read and edit. Where: the company file BeginSession is given (the .qbw path chosen
' on frmQBFiles) + ".xml", e.g. C:\Data\Water.qbw -> C:\Data\Water.qbw.xml, so a real .qbw is never
' written into; with an empty name ("the company open now") QBFC16Company.qbw.xml in the current
' directory. A missing file starts a new, empty company; a file seeded with lists only is completed
' with what a new company has. The file is read at BeginSession and written after every DoRequests
' that changed something (edit it while no session is open). The root <QBCompany> holds the Ret elements directly, each in the
' form the SDK objects are read from: <HostRet>, <CompanyRet>, <PreferencesRet>, <CustomerRet> (jobs are
' customers with a ParentRef), <CustomerTypeRet>, <CustomerMsgRet>, <TemplateRet>, <ClassRet>,
' <AccountRet>, <ItemServiceRet>/<ItemInventoryRet>/... /<ItemSalesTaxRet>, <InvoiceRet>,
' <ReceivePaymentRet>, <DataExtDefRet>; custom field values sit in the owner's <DataExtRetList>.
' Status codes: 0 OK, 1 no match (Info), 500 a named object not found (Warn), 3100 name in use,
' 3120 object not found, 3140 invalid reference, 3170 cannot delete an object in use,
' 3180 custom field value already there, 3200 stale EditSequence.
Imports System.Globalization
Imports System.Xml.Linq

Namespace Interop.QBFC16

    Friend Class QBStatus
        Inherits Exception
        Friend Code As Integer, Severity As String
        Friend Sub New(pCode As Integer, pMsg As String, Optional pSeverity As String = "Error")
            MyBase.New(pMsg)
            Code = pCode : Severity = pSeverity
        End Sub
    End Class

    Partial Friend Class QBCompany
        Friend ReadOnly QBWFile As String
        Private ReadOnly XmlFile As String
        Private ReadOnly Doc As XDocument
        Private ReadOnly Iterators As New Dictionary(Of String, List(Of XElement))
        Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Friend Sub New(pQBWFile As String)
            QBWFile = pQBWFile
            XmlFile = pQBWFile & ".xml"
            If IO.File.Exists(XmlFile) Then
                ' a file a user seeded with lists only gets what a new company has and it lacks (host, company, preferences, template, A/R account)
                Doc = XDocument.Load(XmlFile)
                Dim blank As XElement = NewCompany(IO.Path.GetFileNameWithoutExtension(pQBWFile)).Root
                For Each part As String In {"AccountRet", "TemplateRet", "PreferencesRet", "CompanyRet", "HostRet"}
                    If Root.Element(part) Is Nothing Then Root.AddFirst(blank.Element(part))
                Next
                If Root.Attribute("nextID") Is Nothing Then Root.SetAttributeValue("nextID", 1000)
            Else
                Doc = NewCompany(IO.Path.GetFileNameWithoutExtension(pQBWFile))
                Doc.Save(XmlFile)
            End If
        End Sub

        ''' <summary>A new, empty company: host, company info, preferences, an invoice template and an A/R account.</summary>
        Private Shared Function NewCompany(pName As String) As XDocument
            Dim now As String = QBX.ToText(Date.Now)
            Return New XDocument(New XElement("QBCompany", New XAttribute("nextID", 2),
                New XElement("HostRet", New XElement("ProductName", "QuickBooks Desktop stand-in (Interop.QBFC16)"),
                    New XElement("MajorVersion", "34"), New XElement("MinorVersion", "0"),
                    New XElement("SupportedQBXMLVersionList", From v In {"13.0", "14.0", "15.0", "16.0"} Select New XElement("SupportedQBXMLVersion", v)),
                    New XElement("IsAutomaticLogin", "false")),
                New XElement("CompanyRet", New XElement("IsSampleCompany", "false"), New XElement("CompanyName", pName),
                    New XElement("LegalCompanyName", pName), New XElement("FirstMonthFiscalYear", "January"),
                    New XElement("FirstMonthIncomeTaxYear", "January")),
                New XElement("PreferencesRet",
                    New XElement("SalesTaxPreferences", New XElement("PaySalesTax", "Monthly")),
                    New XElement("CurrentAppAccessRights", New XElement("IsAutomaticLoginAllowed", "false"), New XElement("IsPersonalDataAccessAllowed", "true"))),
                New XElement("TemplateRet", New XElement("ListID", "80000001-0"), New XElement("TimeCreated", now), New XElement("TimeModified", now),
                    New XElement("EditSequence", "1"), New XElement("Name", "Intuit Service Invoice"), New XElement("FullName", "Intuit Service Invoice"),
                    New XElement("IsActive", "true"), New XElement("TemplateType", "Invoice")),
                New XElement("AccountRet", New XElement("ListID", "80000002-0"), New XElement("TimeCreated", now), New XElement("TimeModified", now),
                    New XElement("EditSequence", "1"), New XElement("Name", "Accounts Receivable"), New XElement("FullName", "Accounts Receivable"),
                    New XElement("IsActive", "true"), New XElement("AccountType", "AccountsReceivable"))))
        End Function

        Private ReadOnly Property Root As XElement
            Get
                Return Doc.Root
            End Get
        End Property

        Friend Function Versions() As Array
            Return Root.Element("HostRet").Element("SupportedQBXMLVersionList").Elements().Select(Function(e) e.Value).ToArray()
        End Function

        ''' <summary>Answers a message set given as qbXML-like text (the program sends the text of its own sets, at times with add and mod names swapped).</summary>
        Friend Function DoXML(pXML As String) As IMsgSetResponse
            Dim rq As XElement = XDocument.Parse(pXML).Descendants("QBXMLMsgsRq").First()
            Dim onStop As Boolean = CStr(rq.Attribute("onError")) <> "continueOnError"
            Return DoElements(rq.Elements().Select(Function(e) New XElement(e.Name.LocalName.Replace("Rq", ""), e.Elements())).ToList(), onStop)
        End Function

#Region "Small helpers"
        Private Function NextID() As String
            Dim n As Integer = CInt(Root.Attribute("nextID")) + 1
            Root.SetAttributeValue("nextID", n)
            Return Hex(&H80000000L + n) & "-" & CLng((Date.UtcNow - New Date(1970, 1, 1)).TotalSeconds).ToString(Inv)
        End Function
        ''' <summary>A new EditSequence: the time in seconds, always above the one given out before.</summary>
        Private Function NextSeq() As String
            Dim n As Long = Math.Max(CLng((Date.UtcNow - New Date(1970, 1, 1)).TotalSeconds), CLng(If(Root.Attribute("lastEditSequence")?.Value, "0")) + 1)
            Root.SetAttributeValue("lastEditSequence", n)
            Return n.ToString(Inv)
        End Function
        Private Shared Function V(e As XElement, pName As String) As String
            If e Is Nothing Then Return Nothing
            Dim c As XElement = e.Element(pName)
            Return If(c Is Nothing, Nothing, c.Value)
        End Function
        ''' <summary>Values of the value list pName anywhere in the request, outside an entity filter.</summary>
        Private Shared Function Vals(x As XElement, pName As String, Optional pInEntityFilter As Boolean = False) As List(Of String)
            Return x.Descendants(pName).Where(Function(e) e.Ancestors().Any(Function(a) a.Name.LocalName.EndsWith("EntityFilter")) = pInEntityFilter) _
                .SelectMany(Function(e) If(e.HasElements, e.Elements().Select(Function(c) c.Value), {e.Value})).ToList()
        End Function
        Private Shared Function Val1(x As XElement, pName As String) As String
            Dim e As XElement = x.Descendants(pName).FirstOrDefault()
            Return If(e Is Nothing, Nothing, e.Value)
        End Function
        Private Shared Function Same(a As String, b As String) As Boolean
            Return String.Equals(a, b, StringComparison.OrdinalIgnoreCase)
        End Function
        Private Shared Function Num(s As String) As Double
            Return If(String.IsNullOrEmpty(s), 0, Double.Parse(s, Inv))
        End Function
        Private Shared Function DateOf(s As String) As Date
            Return Date.Parse(s, Inv)
        End Function
        Private Shared Sub SetChild(e As XElement, pName As String, pVal As Object)
            e.SetElementValue(pName, If(pVal Is Nothing, Nothing, QBX.ToText(pVal)))
        End Sub
        Private Shared Sub Touch(e As XElement, pSeq As String)
            SetChild(e, "TimeModified", Date.Now)
            SetChild(e, "EditSequence", pSeq)
        End Sub
        Private Function Elems(ParamArray pNames As String()) As IEnumerable(Of XElement)
            Return Root.Elements().Where(Function(e) pNames.Contains(e.Name.LocalName))
        End Function
        Private Shared ReadOnly ItemKinds As String() = {"ItemServiceRet", "ItemInventoryRet", "ItemNonInventoryRet", "ItemOtherChargeRet", "ItemSubtotalRet",
            "ItemGroupRet", "ItemSalesTaxRet", "ItemSalesTaxGroupRet", "ItemDiscountRet", "ItemPaymentRet", "ItemInventoryAssemblyRet", "ItemFixedAssetRet"}

        ''' <summary>The list element a reference names (by ListID, else by FullName); Nothing when the reference is empty.</summary>
        Private Function Resolve(pRef As XElement, pWhat As String, ParamArray pKinds As String()) As XElement
            If pRef Is Nothing Then Return Nothing
            Dim id As String = V(pRef, "ListID"), fn As String = V(pRef, "FullName")
            If id = "" Then id = Nothing
            If fn = "" Then fn = Nothing
            If id Is Nothing AndAlso fn Is Nothing Then Return Nothing
            Dim hit As XElement = Elems(pKinds).FirstOrDefault(Function(e) If(id IsNot Nothing, V(e, "ListID") = id, Same(V(e, "FullName"), fn)))
            If hit Is Nothing Then Throw New QBStatus(3140, "There is an invalid reference to QuickBooks " & pWhat & " """ & If(fn, id) & """.")
            pRef.SetElementValue("ListID", V(hit, "ListID"))
            pRef.SetElementValue("FullName", V(hit, "FullName"))
            Return hit
        End Function
        Private Shared Function RefTo(pName As String, e As XElement) As XElement
            Return New XElement(pName, New XElement("ListID", V(e, "ListID")), New XElement("FullName", V(e, "FullName")))
        End Function
        ''' <summary>Sets or replaces the children of pTarget with those of pSrc; nested aggregates are merged field by field.</summary>
        Private Shared Sub Merge(pTarget As XElement, pSrc As XElement)
            For Each c As XElement In pSrc.Elements()
                Dim t As XElement = pTarget.Element(c.Name)
                If t IsNot Nothing AndAlso c.HasElements AndAlso t.HasElements AndAlso Not c.Name.LocalName.EndsWith("List") Then
                    Merge(t, c)
                ElseIf t IsNot Nothing Then
                    t.ReplaceWith(New XElement(c))
                Else
                    pTarget.Add(New XElement(c))
                End If
            Next
        End Sub
#End Region

        Friend Function DoRequests(pSet As IMsgSetRequest) As IMsgSetResponse
            Return DoElements(pSet.Requests.Select(Function(r) If(QBX.ToX(r, r.XName), New XElement(r.XName))).ToList(), pSet.Attributes.OnError = ENRqOnError.roeStop)
        End Function

        ''' <summary>One response per request, in order; with pStopOnError nothing after a failed request is done.</summary>
        Private Function DoElements(pRequests As List(Of XElement), pStopOnError As Boolean) As IMsgSetResponse
            Dim rs As New IMsgSetResponse
            Dim changed As Boolean = False
            For Each x As XElement In pRequests
                Dim resp As New IResponse
                Try
                    resp.Type.SetValue([Enum].Parse(GetType(ENResponseType), "rt" & x.Name.LocalName & "Rs"))
                    changed = Handle(x, resp) Or changed
                Catch ex As QBStatus
                    resp.StatusCode = ex.Code : resp.StatusSeverity = ex.Severity : resp.StatusMessage = ex.Message : resp.Detail = Nothing
                Catch ex As Exception
                    resp.StatusCode = 3000 : resp.StatusSeverity = "Error" : resp.StatusMessage = ex.Message : resp.Detail = Nothing
                End Try
                rs.ResponseList.Items.Add(resp)
                If resp.StatusSeverity = "Error" AndAlso pStopOnError Then Exit For
            Next
            If changed Then Doc.Save(XmlFile)
            Return rs
        End Function

        ''' <summary>Answers one request; True when the company changed.</summary>
        Private Function Handle(x As XElement, resp As IResponse) As Boolean
            Select Case x.Name.LocalName
                Case "HostQuery" : resp.Detail = QBX.FromX(Of IHostRet)(Root.Element("HostRet"))
                Case "CompanyQuery" : resp.Detail = QBX.FromX(Of ICompanyRet)(Shape(Root.Element("CompanyRet"), x))
                Case "PreferencesQuery" : resp.Detail = QBX.FromX(Of IPreferencesRet)(Root.Element("PreferencesRet"))
                Case "CustomerQuery" : ListQuery(x, resp, GetType(ICustomerRetList), "CustomerRet")
                Case "CustomerTypeQuery" : ListQuery(x, resp, GetType(ICustomerTypeRetList), "CustomerTypeRet")
                Case "CustomerMsgQuery" : ListQuery(x, resp, GetType(ICustomerMsgRetList), "CustomerMsgRet")
                Case "TemplateQuery" : ListQuery(x, resp, GetType(ITemplateRetList), "TemplateRet")
                Case "ClassQuery" : ListQuery(x, resp, GetType(IClassRetList), "ClassRet")
                Case "AccountQuery" : ListQuery(x, resp, GetType(IAccountRetList), "AccountRet")
                Case "ItemQuery" : ListQuery(x, resp, GetType(IORItemRetList), ItemKinds)
                Case "ItemSalesTaxQuery" : ListQuery(x, resp, GetType(IItemSalesTaxRetList), "ItemSalesTaxRet")
                Case "InvoiceQuery" : TxnQuery(x, resp, GetType(IInvoiceRetList), "InvoiceRet")
                Case "ReceivePaymentQuery" : TxnQuery(x, resp, GetType(IReceivePaymentRetList), "ReceivePaymentRet")
                Case "DataExtDefQuery" : DataExtDefQuery(x, resp)
                Case "CustomerAdd" : CustomerAdd(x, resp)
                Case "CustomerMod" : CustomerMod(x, resp)
                Case "InvoiceAdd" : InvoiceAdd(x, resp)
                Case "DataExtDefAdd" : DataExtDefAdd(x, resp)
                Case "DataExtAdd", "DataExtMod", "DataExtDel" : DataExtChange(x, resp)
                Case "TxnDel" : TxnDel(x)
                Case "ListDel" : ListDel(x)
                Case "ListDisplayAdd", "ListDisplayMod", "TxnDisplayMod" : Return False ' there is no window to open here
                Case "CustomDetailReportQuery" : resp.Detail = CustomDetailReport(x) : Return False
                Case Else : Throw New QBStatus(3000, "The request " & x.Name.LocalName & " is not supported by this stand-in.")
            End Select
            Return Not x.Name.LocalName.EndsWith("Query")
        End Function
    End Class

End Namespace
