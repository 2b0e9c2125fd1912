' Stand-in for the desktop accounting program behind the QBFC16 SDK: how each request the program sends
' is answered from, and stored into, the company file (see QBFCCompany.vb for the file and the codes).
' A report asked to be displayed (DisplayReport) is written as plain text beside the company file: X.qbw.report.txt.
Imports System.Xml.Linq

Namespace Interop.QBFC16

    Partial Friend Class QBCompany

#Region "Queries"
        ''' <summary>A copy of a Ret element as the query asks for it: custom fields only of the owners
        ''' in OwnerIDList, and only the elements in IncludeRetElementList when one is given.</summary>
        Private Shared Function Shape(e As XElement, x As XElement) As XElement
            Dim s As New XElement(e)
            Dim owners As List(Of String) = Vals(x, "OwnerIDList")
            For Each l As XElement In s.Descendants("DataExtRetList").ToList()
                l.Elements().Where(Function(d) Not owners.Any(Function(o) Same(o, V(d, "OwnerID")))).Remove()
                If Not l.HasElements Then l.Remove()
            Next
            Dim incl As List(Of String) = Vals(x, "IncludeRetElementList").Select(Function(n) n.Trim()).ToList()
            If incl.Count > 0 Then
                s.Elements().Where(Function(c) Not incl.Contains(c.Name.LocalName) AndAlso
                    Not (c.Name.LocalName = "DataExtRetList" AndAlso incl.Contains("DataExtRet"))).Remove()
            End If
            Return s
        End Function

        ''' <summary>Cuts hits to MaxReturned; with an iterator the rest waits for the next itContinue.</summary>
        Private Function Page(x As XElement, resp As IResponse, hits As List(Of XElement)) As List(Of XElement)
            Dim max As String = Val1(x, "MaxReturned")
            Dim rest As New List(Of XElement)
            If max IsNot Nothing AndAlso hits.Count > CInt(max) Then
                rest = hits.Skip(CInt(max)).ToList()
                hits = hits.Take(CInt(max)).ToList()
            End If
            If x.Element("iterator") IsNot Nothing Then
                Dim id As String = If(Val1(x, "iteratorID"), "")
                If id = "" Then id = "{" & Guid.NewGuid().ToString() & "}"
                Iterators.Remove(id)
                If rest.Count > 0 Then Iterators(id) = rest
                resp.iteratorID = id
                resp.iteratorRemainingCount = rest.Count
            End If
            If hits.Count = 0 Then Throw New QBStatus(1, "A query request did not find a matching object in QuickBooks", "Info")
            Return hits
        End Function

        Private Function ListQuery(x As XElement, resp As IResponse, pListType As Type, ParamArray pKinds As String()) As Boolean
            Dim hits As List(Of XElement)
            If V(x, "iterator") = "Continue" Then
                Dim id As String = If(V(x, "iteratorID"), "")
                If Not Iterators.ContainsKey(id) Then Throw New QBStatus(3000, "The iterator """ & id & """ has no more elements or has expired.")
                hits = Iterators(id)
            Else
                Dim all As List(Of XElement) = Elems(pKinds).ToList()
                Dim ids As List(Of String) = Vals(x, "ListIDList"), fns As List(Of String) = Vals(x, "FullNameList")
                If ids.Count > 0 OrElse fns.Count > 0 Then
                    hits = all.Where(Function(e) ids.Contains(V(e, "ListID")) OrElse fns.Any(Function(f) Same(f, V(e, "FullName")))).ToList()
                    If hits.Count = 0 Then Throw New QBStatus(500, "The query request has not been fully completed. There was a required element (""" &
                        String.Join(""", """, ids.Concat(fns)) & """) that could not be found in QuickBooks.", "Warn")
                Else
                    Dim act As String = If(Val1(x, "ActiveStatus"), "ActiveOnly")
                    hits = all.Where(Function(e) act = "All" OrElse (V(e, "IsActive") <> "false") = (act = "ActiveOnly")).ToList()
                    Dim nf As XElement = x.Descendants("NameFilter").FirstOrDefault()
                    If nf IsNot Nothing AndAlso V(nf, "Name") IsNot Nothing Then
                        Dim n As String = V(nf, "Name").ToUpperInvariant(), mc As String = If(V(nf, "MatchCriterion"), "StartsWith")
                        hits = hits.Where(Function(e)
                                              Dim f As String = If(V(e, "FullName"), "").ToUpperInvariant()
                                              Return If(mc = "Contains", f.Contains(n), If(mc = "EndsWith", f.EndsWith(n), f.StartsWith(n)))
                                          End Function).ToList()
                    End If
                    Dim fromD As String = Val1(x, "FromModifiedDate"), toD As String = Val1(x, "ToModifiedDate")
                    If fromD IsNot Nothing Then hits = hits.Where(Function(e) DateOf(V(e, "TimeModified")) >= DateOf(fromD)).ToList()
                    If toD IsNot Nothing Then hits = hits.Where(Function(e) DateOf(V(e, "TimeModified")) <= DateOf(toD)).ToList()
                End If
            End If
            hits = Page(x, resp, hits)
            Dim list As QBListBase = CType(Activator.CreateInstance(pListType), QBListBase)
            For Each e As XElement In hits
                If list.ItemType Is GetType(IORItemRet) Then
                    Dim o As New IORItemRet
                    Dim p As Reflection.PropertyInfo = GetType(IORItemRet).GetProperty(e.Name.LocalName)
                    p.SetValue(o, QBX.FromX(p.PropertyType, Shape(e, x)))
                    list.Items.Add(o)
                Else
                    list.Items.Add(QBX.FromX(list.ItemType, Shape(e, x)))
                End If
            Next
            resp.Detail = list
            Return False
        End Function

        Private Function TxnQuery(x As XElement, resp As IResponse, pListType As Type, pKind As String) As Boolean
            Dim hits As List(Of XElement) = Root.Elements(pKind).ToList()
            Dim ids As List(Of String) = Vals(x, "TxnIDList"), refs As List(Of String) = Vals(x, "RefNumberList")
            If ids.Count > 0 OrElse refs.Count > 0 Then
                hits = hits.Where(Function(e) ids.Contains(V(e, "TxnID")) OrElse refs.Contains(V(e, "RefNumber"))).ToList()
                If hits.Count = 0 Then Throw New QBStatus(500, "The query request has not been fully completed. There was a required element (""" &
                    String.Join(""", """, ids.Concat(refs)) & """) that could not be found in QuickBooks.", "Warn")
            Else
                Dim eIDs As List(Of String) = Vals(x, "ListIDList", True), eFNs As List(Of String) = Vals(x, "FullNameList", True)
                Dim wFN As String = Val1(x, "FullNameWithChildren"), wID As String = Val1(x, "ListIDWithChildren")
                If wID IsNot Nothing Then wFN = If(V(Elems("CustomerRet").FirstOrDefault(Function(c) V(c, "ListID") = wID), "FullName"), Chr(1))
                If eIDs.Count > 0 OrElse eFNs.Count > 0 OrElse wFN IsNot Nothing Then
                    hits = hits.Where(Function(e)
                                          Dim r As XElement = e.Element("CustomerRef"), fn As String = If(V(r, "FullName"), "")
                                          Return eIDs.Contains(V(r, "ListID")) OrElse eFNs.Any(Function(f) Same(f, fn)) OrElse
                                              (wFN IsNot Nothing AndAlso (Same(fn, wFN) OrElse fn.StartsWith(wFN & ":", StringComparison.OrdinalIgnoreCase)))
                                      End Function).ToList()
                End If
                Dim fromD As String = Val1(x, "FromTxnDate"), toD As String = Val1(x, "ToTxnDate")
                If fromD IsNot Nothing Then hits = hits.Where(Function(e) DateOf(V(e, "TxnDate")) >= DateOf(fromD).Date).ToList()
                If toD IsNot Nothing Then hits = hits.Where(Function(e) DateOf(V(e, "TxnDate")) <= DateOf(toD).Date).ToList()
            End If
            hits = Page(x, resp, hits)
            Dim list As QBListBase = CType(Activator.CreateInstance(pListType), QBListBase)
            For Each e As XElement In hits
                Dim s As XElement = Shape(e, x)
                If V(x, "IncludeLineItems") <> "true" Then s.Elements("ORInvoiceLineRetList").Remove()
                If V(x, "IncludeLinkedTxns") <> "true" Then s.Elements("LinkedTxnList").Remove()
                list.Items.Add(QBX.FromX(list.ItemType, s))
            Next
            resp.Detail = list
            Return False
        End Function

        Private Function DataExtDefQuery(x As XElement, resp As IResponse) As Boolean
            Dim owners As List(Of String) = Vals(x, "OwnerIDList")
            If owners.Count = 0 Then owners.Add("0")
            Dim list As New IDataExtDefRetList
            For Each e As XElement In Elems("DataExtDefRet").Where(Function(d) owners.Any(Function(o) Same(o, V(d, "OwnerID"))))
                list.Items.Add(QBX.FromX(Of IDataExtDefRet)(e))
            Next
            If list.Count = 0 Then Throw New QBStatus(1, "A query request did not find a matching object in QuickBooks", "Info")
            resp.Detail = list
            Return False
        End Function
#End Region

#Region "Customers"
        ''' <summary>Sets each reference the host keeps lists for to the element it names (3140 when there is none).</summary>
        Private Sub ResolveRefs(x As XElement)
            x.Elements().Where(Function(c) c.Name.LocalName.EndsWith("Ref") AndAlso c.Elements().All(Function(k) k.Value = "")).Remove()
            Resolve(x.Element("CustomerTypeRef"), "CustomerType", "CustomerTypeRet")
            Resolve(x.Element("ClassRef"), "Class", "ClassRet")
            Resolve(x.Element("ItemSalesTaxRef"), "ItemSalesTax", "ItemSalesTaxRet", "ItemSalesTaxGroupRet")
            Resolve(x.Element("TemplateRef"), "Template", "TemplateRet")
            Resolve(x.Element("CustomerMsgRef"), "CustomerMsg", "CustomerMsgRet")
            Resolve(x.Element("ARAccountRef"), "Account", "AccountRet")
        End Sub

        Private Sub CheckNameFree(pFullName As String)
            If Elems("CustomerRet").Any(Function(c) Same(V(c, "FullName"), pFullName)) Then
                Throw New QBStatus(3100, "The name """ & pFullName & """ of the list element is already in use.")
            End If
        End Sub

        Private Sub CustomerAdd(x As XElement, resp As IResponse)
            Dim name As String = V(x, "Name")
            If String.IsNullOrEmpty(name) Then Throw New QBStatus(3000, "The customer name is missing.")
            Dim parent As XElement = Resolve(x.Element("ParentRef"), "Customer", "CustomerRet")
            Dim full As String = If(parent Is Nothing, name, V(parent, "FullName") & ":" & name)
            CheckNameFree(full)
            ResolveRefs(x)
            Dim e As New XElement("CustomerRet", New XElement("ListID", NextID()), New XElement("TimeCreated", QBX.ToText(Date.Now)),
                New XElement("TimeModified", QBX.ToText(Date.Now)), New XElement("EditSequence", NextSeq()), New XElement("Name", name),
                New XElement("FullName", full), New XElement("IsActive", If(V(x, "IsActive"), "true")),
                New XElement("Sublevel", If(parent Is Nothing, 0, CInt(V(parent, "Sublevel")) + 1)))
            If parent IsNot Nothing Then e.Add(RefTo("ParentRef", parent))
            e.Add(x.Elements().Where(Function(c) Not {"Name", "IsActive", "ParentRef"}.Contains(c.Name.LocalName)))
            ' Balance and TotalBalance always start at 0 in this stub, even when the add sends an
            ' OpenBalance, which is only copied through; QuickBooks itself books an opening
            ' balance, so the new customer starts out owing that amount.
            e.Add(New XElement("Balance", "0"), New XElement("TotalBalance", "0"))
            Root.Add(e)
            resp.Detail = QBX.FromX(Of ICustomerRet)(Shape(e, x))
        End Sub

        Private Sub CustomerMod(x As XElement, resp As IResponse)
            Dim id As String = V(x, "ListID")
            Dim e As XElement = Elems("CustomerRet").FirstOrDefault(Function(c) V(c, "ListID") = id)
            If e Is Nothing Then Throw New QBStatus(3120, "Object """ & id & """ specified in the request cannot be found.")
            If V(x, "EditSequence") <> V(e, "EditSequence") Then Throw New QBStatus(3200, "The provided edit sequence """ & V(x, "EditSequence") & """ is out-of-date.")
            Dim m As New XElement(x)
            m.Elements().Where(Function(c) c.Name.LocalName = "ListID" OrElse c.Name.LocalName = "EditSequence").Remove()
            ResolveRefs(m)
            Dim parent As XElement = Resolve(m.Element("ParentRef"), "Customer", "CustomerRet")
            If parent Is Nothing AndAlso e.Element("ParentRef") IsNot Nothing AndAlso m.Element("ParentRef") Is Nothing Then
                parent = Elems("CustomerRet").FirstOrDefault(Function(c) V(c, "ListID") = V(e.Element("ParentRef"), "ListID"))
            End If
            Dim oldFull As String = V(e, "FullName")
            Dim newFull As String = If(parent Is Nothing, "", V(parent, "FullName") & ":") & If(V(m, "Name"), V(e, "Name"))
            If Not Same(oldFull, newFull) Then CheckNameFree(newFull)
            Merge(e, m)
            Touch(e, NextSeq())
            ' a new name or parent renames the customer's jobs and every reference to them
            Dim renamed As New Dictionary(Of String, String)
            For Each c As XElement In Elems("CustomerRet").Where(Function(k) k Is e OrElse V(k, "FullName").StartsWith(oldFull & ":"))
                SetChild(c, "FullName", newFull & V(c, "FullName").Substring(oldFull.Length))
                SetChild(c, "Sublevel", V(c, "FullName").Count(Function(ch) ch = ":"c))
                renamed(V(c, "ListID")) = V(c, "FullName")
            Next
            For Each r As XElement In Root.Descendants().Where(Function(d) d.Name.LocalName.EndsWith("Ref") AndAlso renamed.ContainsKey(If(V(d, "ListID"), "")))
                r.SetElementValue("FullName", renamed(V(r, "ListID")))
            Next
            resp.Detail = QBX.FromX(Of ICustomerRet)(Shape(e, New XElement("x")))
        End Sub
#End Region

#Region "Invoices"
        Private Shared Function Round2(d As Double) As Double
            Return Math.Round(d, 2, MidpointRounding.AwayFromZero)
        End Function
        ''' <summary>The first of the given child paths of an item that has a value.</summary>
        Private Shared Function ItemField(pItem As XElement, ParamArray pPaths As String()) As String
            For Each p As String In pPaths
                Dim e As XElement = pItem
                For Each part As String In p.Split("/"c)
                    e = e?.Element(part)
                Next
                If e IsNot Nothing Then Return e.Value
            Next
            Return Nothing
        End Function

        ''' <summary>Custom field values sent with an add, checked against their definitions.</summary>
        Private Function DataExtRets(pList As XElement) As XElement
            If pList Is Nothing OrElse Not pList.HasElements Then Return Nothing
            Dim l As New XElement("DataExtRetList")
            For Each d As XElement In pList.Elements()
                Dim def As XElement = FindDef(If(V(d, "OwnerID"), "0"), V(d, "DataExtName"))
                l.Add(New XElement("DataExtRet", New XElement("OwnerID", V(def, "OwnerID")), New XElement("DataExtName", V(def, "DataExtName")),
                    New XElement("DataExtType", V(def, "DataExtType")), New XElement("DataExtValue", If(V(d, "DataExtValue"), ""))))
            Next
            Return l
        End Function

        Private Sub InvoiceAdd(x As XElement, resp As IResponse)
            Dim cust As XElement = Resolve(x.Element("CustomerRef"), "Customer", "CustomerRet")
            If cust Is Nothing Then Throw New QBStatus(3140, "There is an invalid reference to QuickBooks Customer """" in the Invoice.")
            ResolveRefs(x)
            Dim txnDate As Date = If(V(x, "TxnDate") Is Nothing, Date.Today, DateOf(V(x, "TxnDate")))
            Dim refNo As String = V(x, "RefNumber")
            If refNo Is Nothing Then
                Dim n As Integer = CInt(If(Root.Attribute("nextRefNumber")?.Value, "1"))
                refNo = CStr(n)
                Root.SetAttributeValue("nextRefNumber", n + 1)
            End If
            Dim inv As New XElement("InvoiceRet", New XElement("TxnID", NextID()), New XElement("TimeCreated", QBX.ToText(Date.Now)),
                New XElement("TimeModified", QBX.ToText(Date.Now)), New XElement("EditSequence", NextSeq()),
                New XElement("TxnNumber", Root.Elements("InvoiceRet").Count() + 1), RefTo("CustomerRef", cust))
            For Each c As XElement In x.Elements().Where(Function(k) Not {"CustomerRef", "ORInvoiceLineAddList"}.Contains(k.Name.LocalName))
                inv.Add(New XElement(c))
            Next
            SetChild(inv, "TxnDate", txnDate)
            SetChild(inv, "RefNumber", refNo)
            ' When no DueDate is sent, this stub sets it to the transaction date and does not look
            ' at the terms; QuickBooks itself works out the due date from the invoice's or
            ' customer's terms.
            If V(x, "DueDate") Is Nothing Then SetChild(inv, "DueDate", txnDate)
            For Each f As String In {"BillAddress", "ShipAddress", "TermsRef", "ItemSalesTaxRef"}
                If x.Element(f) Is Nothing AndAlso cust.Element(f) IsNot Nothing Then inv.Add(New XElement(cust.Element(f)))
            Next
            ' the host's default invoice template and receivables account when none is named
            Dim tmpl As XElement = Elems("TemplateRet").FirstOrDefault(Function(t) V(t, "TemplateType") = "Invoice")
            If inv.Element("TemplateRef") Is Nothing AndAlso tmpl IsNot Nothing Then inv.Add(RefTo("TemplateRef", tmpl))
            Dim ar As XElement = Elems("AccountRet").FirstOrDefault(Function(a) V(a, "AccountType") = "AccountsReceivable")
            If inv.Element("ARAccountRef") Is Nothing AndAlso ar IsNot Nothing Then inv.Add(RefTo("ARAccountRef", ar))
            ' lines
            Dim lines As New XElement("ORInvoiceLineRetList")
            Dim subtotal As Double = 0, taxable As Double = 0
            For Each orl As XElement In If(x.Element("ORInvoiceLineAddList")?.Elements(), Enumerable.Empty(Of XElement)())
                Dim la As XElement = orl.Element("InvoiceLineAdd"), ga As XElement = orl.Element("InvoiceLineGroupAdd")
                If ga IsNot Nothing Then
                    Dim grp As XElement = Resolve(ga.Element("ItemGroupRef"), "ItemGroup", "ItemGroupRet")
                    If grp Is Nothing Then Throw New QBStatus(3140, "There is an invalid reference to QuickBooks ItemGroup """" in the Invoice.")
                    Dim g As New XElement("InvoiceLineGroupRet", New XElement("TxnLineID", NextID()), RefTo("ItemGroupRef", grp))
                    g.Add(ga.Elements().Where(Function(k) k.Name.LocalName <> "ItemGroupRef").Select(Function(k) New XElement(k)))
                    If g.Element("Desc") Is Nothing Then SetChild(g, "Desc", ItemField(grp, "ItemDesc", "SalesDesc"))
                    ' A group line here keeps only the group reference, the fields sent with it
                    ' and a fixed TotalAmount of 0. QuickBooks itself fills a group line with a
                    ' line for each item in the group and totals them, and this stub adds neither
                    ' those lines nor their amounts to the subtotal.
                    g.Add(New XElement("TotalAmount", "0"))
                    lines.Add(New XElement("ORInvoiceLineRet", g))
                    Continue For
                End If
                If la Is Nothing Then Continue For
                Dim item As XElement = Resolve(la.Element("ItemRef"), "Item", ItemKinds)
                If item Is Nothing AndAlso (la.Element("Amount") IsNot Nothing OrElse la.Element("Quantity") IsNot Nothing OrElse la.Element("ORRatePriceLevel") IsNot Nothing) Then
                    Throw New QBStatus(3140, "A line with a quantity, rate or amount needs an item (ItemRef) in the Invoice.")
                End If
                Dim l As New XElement("InvoiceLineRet", New XElement("TxnLineID", NextID()))
                If item IsNot Nothing Then l.Add(RefTo("ItemRef", item))
                Dim desc As String = If(V(la, "Desc"), ItemField(item, "ORSalesPurchase/SalesOrPurchase/Desc", "ORSalesPurchase/SalesAndPurchase/SalesDesc", "SalesDesc", "ItemDesc"))
                If desc IsNot Nothing Then l.Add(New XElement("Desc", desc))
                Dim qtyS As String = V(la, "Quantity"), rateS As String = Val1(la, "Rate"), pctS As String = Val1(la, "RatePercent"), amtS As String = V(la, "Amount")
                If rateS Is Nothing AndAlso pctS Is Nothing AndAlso amtS Is Nothing Then
                    rateS = ItemField(item, "ORSalesPurchase/SalesOrPurchase/ORPrice/Price", "ORSalesPurchase/SalesAndPurchase/SalesPrice", "SalesPrice")
                    If rateS Is Nothing Then pctS = ItemField(item, "ORSalesPurchase/SalesOrPurchase/ORPrice/PricePercent")
                End If
                Dim amt As Double
                If amtS IsNot Nothing Then
                    amt = Num(amtS)
                    If rateS Is Nothing AndAlso pctS Is Nothing AndAlso qtyS IsNot Nothing AndAlso Num(qtyS) <> 0 Then rateS = QBX.ToText(Round2(amt / Num(qtyS) * 100000) / 100000)
                ElseIf pctS IsNot Nothing Then
                    amt = Round2(subtotal * Num(pctS) / 100)
                Else
                    amt = Round2(If(qtyS Is Nothing, 1, Num(qtyS)) * Num(rateS))
                End If
                If qtyS IsNot Nothing Then l.Add(New XElement("Quantity", qtyS))
                If rateS IsNot Nothing Then l.Add(New XElement("ORRate", New XElement("Rate", rateS)))
                If pctS IsNot Nothing Then l.Add(New XElement("ORRate", New XElement("RatePercent", pctS)))
                For Each f As String In {"ClassRef", "ServiceDate", "Other1", "Other2"}
                    If la.Element(f) IsNot Nothing Then l.Add(New XElement(la.Element(f)))
                Next
                l.Add(New XElement("Amount", QBX.ToText(amt)))
                Dim tax As XElement = If(la.Element("SalesTaxCodeRef"), item?.Element("SalesTaxCodeRef"))
                If tax IsNot Nothing Then l.Add(New XElement("SalesTaxCodeRef", tax.Elements()))
                ' A line counts as taxable here only when its sales tax code has the full name
                ' "Tax". QuickBooks itself decides by whether the code is marked taxable, so a
                ' line with another taxable code is taxed there but not in this stub.
                If Same(V(tax, "FullName"), "Tax") Then taxable += amt
                l.Add(DataExtRets(la.Element("DataExtList")))
                subtotal += amt
                lines.Add(New XElement("ORInvoiceLineRet", l))
            Next
            Dim taxItem As XElement = Resolve(inv.Element("ItemSalesTaxRef"), "ItemSalesTax", "ItemSalesTaxRet", "ItemSalesTaxGroupRet")
            Dim pct As Double = Num(ItemField(taxItem, "TaxRate"))
            Dim taxTotal As Double = Round2(taxable * pct / 100)
            Dim total As Double = Round2(subtotal + taxTotal)
            inv.Add(New XElement("Subtotal", QBX.ToText(Round2(subtotal))), New XElement("SalesTaxPercentage", QBX.ToText(pct)),
                    New XElement("SalesTaxTotal", QBX.ToText(taxTotal)), New XElement("AppliedAmount", "0"),
                    New XElement("BalanceRemaining", QBX.ToText(total)), New XElement("IsPaid", If(total = 0, "true", "false")))
            If lines.HasElements Then inv.Add(lines)
            Root.Add(inv)
            If V(inv, "IsPending") <> "true" Then AddToBalance(cust, total)
            resp.Detail = QBX.FromX(Of IInvoiceRet)(inv)
        End Sub

        ''' <summary>A customer's balance and the total balances of it and the customers above it.</summary>
        Private Sub AddToBalance(pCust As XElement, pAmount As Double)
            SetChild(pCust, "Balance", Round2(Num(V(pCust, "Balance")) + pAmount))
            Dim c As XElement = pCust
            While c IsNot Nothing
                SetChild(c, "TotalBalance", Round2(Num(V(c, "TotalBalance")) + pAmount))
                Dim pid As String = V(c.Element("ParentRef"), "ListID")
                c = If(pid Is Nothing, Nothing, Elems("CustomerRet").FirstOrDefault(Function(k) V(k, "ListID") = pid))
            End While
        End Sub

        Private Sub TxnDel(x As XElement)
            Dim id As String = V(x, "TxnID")
            Dim e As XElement = Root.Elements(If(V(x, "TxnDelType"), "Invoice") & "Ret").FirstOrDefault(Function(t) V(t, "TxnID") = id)
            If e Is Nothing Then Throw New QBStatus(3120, "Object """ & id & """ specified in the request cannot be found.")
            Dim cust As XElement = Elems("CustomerRet").FirstOrDefault(Function(c) V(c, "ListID") = V(e.Element("CustomerRef"), "ListID"))
            If e.Name.LocalName = "InvoiceRet" AndAlso cust IsNot Nothing AndAlso V(e, "IsPending") <> "true" Then AddToBalance(cust, -Num(V(e, "BalanceRemaining")))
            e.Remove()
        End Sub

        Private Sub ListDel(x As XElement)
            Dim id As String = V(x, "ListID")
            Dim e As XElement = Root.Elements(If(V(x, "ListDelType"), "Customer") & "Ret").FirstOrDefault(Function(t) V(t, "ListID") = id)
            If e Is Nothing Then Throw New QBStatus(3120, "Object """ & id & """ specified in the request cannot be found.")
            If Root.Elements().Where(Function(o) o IsNot e).SelectMany(Function(o) o.Descendants()).Any(Function(d) d.Name.LocalName.EndsWith("Ref") AndAlso V(d, "ListID") = id) Then
                Throw New QBStatus(3170, "The list element """ & V(e, "FullName") & """ cannot be deleted because it is in use.")
            End If
            e.Remove()
        End Sub
#End Region

#Region "Custom fields"
        Private Function FindDef(pOwner As String, pName As String) As XElement
            Dim def As XElement = Elems("DataExtDefRet").FirstOrDefault(Function(d) Same(V(d, "OwnerID"), pOwner) AndAlso Same(V(d, "DataExtName"), pName))
            If def Is Nothing Then Throw New QBStatus(3140, "There is an invalid reference to QuickBooks DataExtDef """ & pName & """ in the DataExt.")
            Return def
        End Function

        Private Sub DataExtDefAdd(x As XElement, resp As IResponse)
            Dim owner As String = If(V(x, "OwnerID"), "0"), name As String = V(x, "DataExtName")
            If String.IsNullOrEmpty(name) Then Throw New QBStatus(3000, "The custom field name is missing.")
            If Elems("DataExtDefRet").Any(Function(d) Same(V(d, "OwnerID"), owner) AndAlso Same(V(d, "DataExtName"), name)) Then
                Throw New QBStatus(3100, "The name """ & name & """ of the list element is already in use.")
            End If
            Dim e As New XElement("DataExtDefRet", New XElement("OwnerID", owner), New XElement("DataExtName", name),
                New XElement("DataExtType", If(V(x, "DataExtType"), "STR255TYPE")), x.Element("AssignToObjectList"))
            Root.Add(e)
            resp.Detail = QBX.FromX(Of IDataExtDefRet)(e)
        End Sub

        ''' <summary>The object a DataExtAdd/Mod/Del names: a list element, a transaction or one of its lines, else the company.</summary>
        Private Function DataExtTarget(x As XElement) As XElement
            Dim l As XElement = x.Descendants("ListDataExt").FirstOrDefault()
            If l IsNot Nothing Then
                Dim kind As String = If(V(l, "ListDataExtType"), "Customer")
                Dim target As XElement = Resolve(l.Element("ListObjRef"), kind, If(kind = "Item", ItemKinds, {kind & "Ret"}))
                If target Is Nothing Then Throw New QBStatus(3120, "The object the custom field is for is not given.")
                Return target
            End If
            Dim t As XElement = x.Descendants("TxnDataExt").Concat(x.Descendants("TxnDataExtWithMacro")).FirstOrDefault()
            If t Is Nothing Then Return Root.Element("CompanyRet")
            Dim id As String = V(t, "TxnID"), lineID As String = V(t, "TxnLineID")
            Dim txn As XElement = Root.Elements(If(V(t, "TxnDataExtType"), "Invoice") & "Ret").FirstOrDefault(Function(e) V(e, "TxnID") = id)
            If txn Is Nothing Then Throw New QBStatus(3120, "Object """ & id & """ specified in the request cannot be found.")
            If lineID Is Nothing Then Return txn
            Dim line As XElement = txn.Descendants().FirstOrDefault(Function(e) e.Name.LocalName.EndsWith("LineRet") AndAlso V(e, "TxnLineID") = lineID)
            If line Is Nothing Then Throw New QBStatus(3120, "Object """ & lineID & """ specified in the request cannot be found.")
            Return line
        End Function

        Private Sub DataExtChange(x As XElement, resp As IResponse)
            Dim def As XElement = FindDef(If(V(x, "OwnerID"), "0"), V(x, "DataExtName"))
            Dim target As XElement = DataExtTarget(x)
            Dim lst As XElement = target.Element("DataExtRetList")
            Dim cur As XElement = lst?.Elements("DataExtRet").FirstOrDefault(Function(d) Same(V(d, "OwnerID"), V(def, "OwnerID")) AndAlso Same(V(d, "DataExtName"), V(def, "DataExtName")))
            Select Case x.Name.LocalName
                Case "DataExtAdd"
                    If cur IsNot Nothing Then Throw New QBStatus(3180, "There was an error when saving a data extension named """ & V(def, "DataExtName") & """. It already has a value.")
                    If lst Is Nothing Then lst = New XElement("DataExtRetList") : target.Add(lst)
                    cur = New XElement("DataExtRet", New XElement("OwnerID", V(def, "OwnerID")), New XElement("DataExtName", V(def, "DataExtName")),
                                       New XElement("DataExtType", V(def, "DataExtType")), New XElement("DataExtValue", If(V(x, "DataExtValue"), "")))
                    lst.Add(cur)
                Case "DataExtMod"
                    If cur Is Nothing Then Throw New QBStatus(3120, "Object """ & V(def, "DataExtName") & """ specified in the request cannot be found.")
                    cur.SetElementValue("DataExtValue", If(V(x, "DataExtValue"), ""))
                Case Else
                    If cur Is Nothing Then Throw New QBStatus(3120, "Object """ & V(def, "DataExtName") & """ specified in the request cannot be found.")
                    cur.Remove()
                    If Not lst.HasElements Then lst.Remove()
                    Return
            End Select
            resp.Detail = QBX.FromX(Of IDataExtRet)(cur)
        End Sub
#End Region

#Region "Custom detail report"
        ''' <summary>Transaction detail of invoices (one row per line) and payments, with the columns asked for.</summary>
        Private Function CustomDetailReport(x As XElement) As IReportRet
            Dim cols As List(Of String) = Vals(x, "IncludeColumnList")
            If cols.Count = 0 Then cols = New List(Of String) From {"TxnType", "Date", "RefNumber", "Name", "Item", "Amount"}
            Dim types As List(Of String) = Vals(x, "TxnTypeFilterList")
            Dim eIDs As List(Of String) = Vals(x, "ListIDList", True), eFNs As List(Of String) = Vals(x, "FullNameList", True)
            Dim fromD As String = Val1(x, "FromReportDate"), toD As String = Val1(x, "ToReportDate")
            Dim fromM As String = Val1(x, "FromReportModifiedDate"), toM As String = Val1(x, "ToReportModifiedDate")
            Dim rows As New List(Of Dictionary(Of String, String))
            For Each t As XElement In Elems("InvoiceRet", "ReceivePaymentRet")
                Dim tt As String = If(t.Name.LocalName = "InvoiceRet", "Invoice", "ReceivePayment")
                If types.Count > 0 AndAlso Not types.Contains("All") AndAlso Not types.Contains(tt) Then Continue For
                Dim r As XElement = t.Element("CustomerRef")
                If (eIDs.Count > 0 OrElse eFNs.Count > 0) AndAlso Not (eIDs.Contains(V(r, "ListID")) OrElse eFNs.Any(Function(f) Same(f, V(r, "FullName")) OrElse V(r, "FullName").StartsWith(f & ":"))) Then Continue For
                Dim d As Date = DateOf(V(t, "TxnDate")), m As Date = DateOf(V(t, "TimeModified"))
                If (fromD IsNot Nothing AndAlso d < DateOf(fromD).Date) OrElse (toD IsNot Nothing AndAlso d > DateOf(toD).Date) Then Continue For
                If (fromM IsNot Nothing AndAlso m < DateOf(fromM)) OrElse (toM IsNot Nothing AndAlso m > DateOf(toM)) Then Continue For
                Dim head As New Dictionary(Of String, String) From {{"TxnType", If(tt = "Invoice", "Invoice", "Payment")}, {"Date", V(t, "TxnDate")},
                    {"DueDate", V(t, "DueDate")}, {"RefNumber", V(t, "RefNumber")}, {"Name", V(r, "FullName")}, {"Memo", V(t, "Memo")},
                    {"Account", If(V(t.Element("ARAccountRef"), "FullName"), "Accounts Receivable")}, {"Amount", V(t, "TotalAmount")}}
                Dim lineRets As List(Of XElement) = t.Descendants("InvoiceLineRet").ToList()
                If lineRets.Count = 0 Then rows.Add(head)
                For Each l As XElement In lineRets
                    Dim row As New Dictionary(Of String, String)(head)
                    row("Item") = V(l.Element("ItemRef"), "FullName") : row("Memo") = If(V(l, "Desc"), V(t, "Memo"))
                    row("Quantity") = V(l, "Quantity") : row("Rate") = Val1(l, "Rate") : row("Amount") = V(l, "Amount")
                    rows.Add(row)
                Next
            Next
            Dim typeOf1 As Func(Of String, String) = Function(c) If(c = "Amount", "AMTTYPE", If(c = "Rate", "PRICETYPE", If(c = "Quantity", "QUANTYPE", If(c.EndsWith("Date"), "DATETYPE", "STRTYPE"))))
            Dim rep As New XElement("ReportRet", New XElement("ReportTitle", "Custom Transaction Detail Report"),
                New XElement("ReportSubtitle", If(fromD Is Nothing AndAlso toD Is Nothing, "All Transactions", fromD & " through " & toD)),
                New XElement("ReportBasis", "Accrual"), New XElement("NumRows", rows.Count + 1), New XElement("NumColumns", cols.Count),
                New XElement("NumColTitleRows", 1),
                New XElement("ColDescList", cols.Select(Function(c, i) New XElement("ColDesc", New XElement("colID", i + 1),
                    New XElement("ColTitleList", New XElement("ColTitle", New XElement("titleRow", 1), New XElement("value", c))),
                    New XElement("ColType", c), New XElement("dataType", typeOf1(c))))))
            Dim data As New XElement("ORReportDataList")
            Dim detailOnly As Boolean = Val1(x, "ReportDetailLevelFilter") <> "SummaryOnly"
            If detailOnly Then
                For n As Integer = 0 To rows.Count - 1
                    Dim row As Dictionary(Of String, String) = rows(n)
                    data.Add(New XElement("ORReportData", New XElement("DataRow", New XElement("rowNumber", n + 1),
                        New XElement("ColDataList", cols.Select(Function(c, i) If(row.ContainsKey(c) AndAlso row(c) IsNot Nothing,
                            New XElement("ColData", New XElement("colID", i + 1), New XElement("value", row(c)), New XElement("dataType", typeOf1(c))), Nothing))))))
                Next
            End If
            Dim sum As Double = rows.Sum(Function(r) Num(If(r.ContainsKey("Amount"), r("Amount"), Nothing)))
            data.Add(New XElement("ORReportData", New XElement("TotalRow", New XElement("rowNumber", rows.Count + 1),
                New XElement("RowData", New XElement("rowType", "TxnType"), New XElement("value", "TOTAL")),
                New XElement("ColDataList", cols.Select(Function(c, i) If(c = "Amount", New XElement("ColData", New XElement("colID", i + 1),
                    New XElement("value", QBX.ToText(Round2(sum))), New XElement("dataType", "AMTTYPE")), Nothing))))))
            rep.Add(New XElement("ReportData", data))
            If Val1(x, "DisplayReport") = "true" Then WriteReport(rep, cols, rows, sum)
            Return QBX.FromX(Of IReportRet)(rep)
        End Function

        ''' <summary>The report the program is asked to display, as plain text (tab-separated columns) in X.qbw.report.txt beside the company file.</summary>
        Private Sub WriteReport(rep As XElement, cols As List(Of String), rows As List(Of Dictionary(Of String, String)), sum As Double)
            Dim lines As New List(Of String) From {V(rep, "ReportTitle"), V(rep, "ReportSubtitle"), String.Join(vbTab, cols)}
            For Each row As Dictionary(Of String, String) In rows
                lines.Add(String.Join(vbTab, cols.Select(Function(c) If(row.ContainsKey(c), If(row(c), ""), ""))))
            Next
            If rows.Count = 0 Then lines.Add("(no transactions)")
            lines.Add(String.Join(vbTab, cols.Select(Function(c, i) If(c = "Amount", QBX.ToText(Round2(sum)), If(i = 0, "TOTAL", "")))))
            IO.File.WriteAllLines(QBWFile & ".report.txt", lines)
        End Sub
#End Region

    End Class

End Namespace
