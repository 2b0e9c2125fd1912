' Stand-in for the accounting program's online service (the server behind the Intuit.Ipp SDK),
' which can't be had here. The online company lives in ONE plain XML file:
'   - the path in appSettings key "QBOCompanyFile" of the program's .config, else the environment
'     variable QBO_COMPANY_FILE, else "QBOCompany.xml" in the current working folder;
'     "{realmId}" in the path is replaced by the context's realm id (one file per company);
'   - a missing file starts an empty company: CompanyInfo, Preferences, a small chart of accounts,
'     tax codes TAX/NON, tax rate, item "Services"; no customers, customer types or invoices;
'   - <QBOCompanyFile><RealmId/><NextId/><Entities> holds every entity as an element named by its
'     type (<Customer>, <Item>, <Invoice>, ...), written by XmlSerializer; edit it freely while the
'     program is not writing. It is saved after each change and re-read when changed on disk.
' Every call needs a context with a realm id and a non-empty access token, else 401 Unauthorized.
Imports System.IO
Imports System.Xml.Serialization
Imports Intuit.Ipp.Data

Namespace Intuit.Ipp.DataService

    ''' <summary>The company file's content.</summary>
    Public Class QBOCompanyFile
        Public Property RealmId As String
        Public Property NextId As Integer = 1
        Public Property Entities As New List(Of IntuitEntity)
    End Class

    Friend Module CompanyStore
        ''' <summary>The concrete entity types, each stored as an element of its own name.</summary>
        Friend ReadOnly EntityTypes As Type() = GetType(IntuitEntity).Assembly.GetTypes.Where(Function(t) t.IsSubclassOf(GetType(IntuitEntity)) AndAlso Not t.IsAbstract).ToArray
        Private ReadOnly FileSerializer As XmlSerializer = MakeFileSerializer()
        Private LoadedPath As String = ""
        Private LoadedTime As Date
        Private Loaded As QBOCompanyFile

        Private Function MakeFileSerializer() As XmlSerializer
            Dim attrs As New XmlAttributes
            For Each t In EntityTypes
                attrs.XmlArrayItems.Add(New XmlArrayItemAttribute(t))
            Next
            Dim anOverrides As New XmlAttributeOverrides
            anOverrides.Add(GetType(QBOCompanyFile), "Entities", attrs)
            Return New XmlSerializer(GetType(QBOCompanyFile), anOverrides)
        End Function

        ''' <summary>Checks the sign-in and returns the context's company, loading or creating its file.</summary>
        Friend Function Open(pContext As Intuit.Ipp.Core.ServiceContext, ByRef pOutPath As String) As QBOCompanyFile
            If pContext Is Nothing OrElse pContext.RequestValidator Is Nothing OrElse String.IsNullOrEmpty(pContext.RequestValidator.AccessToken) Then
                Throw New Intuit.Ipp.Exception.IdsException("Unauthorized-401: no access token")
            End If
            If String.IsNullOrEmpty(pContext.RealmId) Then Throw New Intuit.Ipp.Exception.IdsException("Bad request-400: no realm id")
            Dim aPath = System.Configuration.ConfigurationManager.AppSettings("QBOCompanyFile")
            If String.IsNullOrEmpty(aPath) Then aPath = Environment.GetEnvironmentVariable("QBO_COMPANY_FILE")
            If String.IsNullOrEmpty(aPath) Then aPath = "QBOCompany.xml"
            pOutPath = Path.GetFullPath(aPath.Replace("{realmId}", pContext.RealmId))
            If Not File.Exists(pOutPath) Then
                Loaded = NewCompany(pContext.RealmId)
                Save(pOutPath, Loaded)
            ElseIf pOutPath <> LoadedPath OrElse File.GetLastWriteTimeUtc(pOutPath) <> LoadedTime Then
                Using aReader As New StreamReader(pOutPath)
                    Loaded = CType(FileSerializer.Deserialize(aReader), QBOCompanyFile)
                End Using
            End If
            LoadedPath = pOutPath
            LoadedTime = File.GetLastWriteTimeUtc(pOutPath)
            Return Loaded
        End Function

        Friend Sub Save(pPath As String, pCompany As QBOCompanyFile)
            Using aWriter As New StreamWriter(pPath, False, New System.Text.UTF8Encoding(False))
                FileSerializer.Serialize(aWriter, pCompany)
            End Using
            LoadedPath = pPath
            LoadedTime = File.GetLastWriteTimeUtc(pPath)
        End Sub

        ''' <summary>A separate copy, so callers never change the stored entity by accident.</summary>
        Friend Function Clone(Of T)(pEntity As T) As T
            If pEntity Is Nothing Then Return pEntity
            Dim aSer As New XmlSerializer(pEntity.GetType)
            Using aMem As New MemoryStream
                aSer.Serialize(aMem, pEntity)
                aMem.Position = 0
                Return CType(aSer.Deserialize(aMem), T)
            End Using
        End Function

        Private Function Ref(pValue As String, pName As String) As ReferenceType
            Return New ReferenceType With {.Value = pValue, .name = pName}
        End Function

        ''' <summary>The company a new online subscription starts with.</summary>
        Private Function NewCompany(pRealmId As String) As QBOCompanyFile
            Dim aCo As New QBOCompanyFile With {.RealmId = pRealmId}
            Dim anAddr As New PhysicalAddress With {.Line1 = "1 Main Street", .City = "Springfield", .CountrySubDivisionCode = "IL", .PostalCode = "62701", .Country = "US"}
            AddNew(aCo, New CompanyInfo With {.CompanyName = "QBO Stand-in Company", .LegalName = "QBO Stand-in Company", .Country = "US",
                .CompanyAddr = anAddr, .LegalAddr = Clone(anAddr), .PrimaryPhone = New TelephoneNumber With {.FreeFormNumber = "555-0100"},
                .Email = New EmailAddress With {.Address = "billing@example.com"}})
            Dim aPrefs As New Preferences
            aPrefs.SalesFormsPrefs.AllowServiceDate = True
            aPrefs.SalesFormsPrefs.CustomField = {
                New CustomFieldGroup With {.CustomField = Enumerable.Range(1, 3).Select(Function(n) New CustomField With {.Name = "SalesFormsPrefs.UseSalesCustom" & n, .Type = CustomFieldTypeEnum.BooleanType, .AnyIntuitObject = False}).ToArray},
                New CustomFieldGroup With {.CustomField = Enumerable.Range(1, 3).Select(Function(n) New CustomField With {.Name = "SalesFormsPrefs.SalesCustomName" & n, .Type = CustomFieldTypeEnum.StringType, .AnyIntuitObject = ""}).ToArray}}
            AddNew(aCo, aPrefs)
            For Each anAcct In {New Account With {.Name = "Accounts Receivable (A/R)", .AccountType = AccountTypeEnum.AccountsReceivable},
                                New Account With {.Name = "Undeposited Funds", .AccountType = AccountTypeEnum.OtherCurrentAsset},
                                New Account With {.Name = "Services", .AccountType = AccountTypeEnum.Income},
                                New Account With {.Name = "Sales of Product Income", .AccountType = AccountTypeEnum.Income},
                                New Account With {.Name = "Cost of Goods Sold", .AccountType = AccountTypeEnum.CostofGoodsSold},
                                New Account With {.Name = "Board of Equalization Payable", .AccountType = AccountTypeEnum.OtherCurrentLiability}}
                anAcct.FullyQualifiedName = anAcct.Name
                AddNew(aCo, anAcct)
            Next
            AddNew(aCo, New TaxCode With {.Name = "TAX", .Description = "Taxable", .Taxable = True})
            AddNew(aCo, New TaxCode With {.Name = "NON", .Description = "Non-taxable", .Taxable = False})
            AddNew(aCo, New TaxRate With {.Name = "State sales tax", .RateValue = 6.25D})
            aPrefs.TaxPrefs.TaxableSalesTaxCodeRef = Ref("TAX", "TAX")
            aPrefs.TaxPrefs.NonTaxableSalesTaxCodeRef = Ref("NON", "NON")
            Dim anIncome = aCo.Entities.OfType(Of Account).First(Function(a) a.Name = "Services")
            Dim anItem As New Item With {.Name = "Services", .FullyQualifiedName = "Services", .Type = ItemTypeEnum.Service,
                                         .IncomeAccountRef = Ref(anIncome.Id, anIncome.Name), .SalesTaxCodeRef = Ref("NON", "NON")}
            AddNew(aCo, anItem)
            aPrefs.SalesFormsPrefs.DefaultItem = Ref(anItem.Id, anItem.Name)
            Return aCo
        End Function

        ''' <summary>Stores an entity with the next Id and SyncToken "0" (tax codes keep their own Id).</summary>
        Friend Sub AddNew(pCo As QBOCompanyFile, pEntity As IntuitEntity)
            If TypeOf pEntity Is TaxCode Then
                pEntity.Id = CType(pEntity, TaxCode).Name
            Else
                pEntity.Id = CStr(pCo.NextId)
                pCo.NextId += 1
            End If
            pEntity.SyncToken = "0"
            pCo.Entities.Add(pEntity)
        End Sub
    End Module

End Namespace
