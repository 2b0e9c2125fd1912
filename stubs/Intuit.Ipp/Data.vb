' Stand-in for the Intuit.Ipp.Data namespace of the accounting program's online .NET SDK
' (IppDotNetSdkForQuickBooksApiV3), which can't be had here. Plain XmlSerializer-friendly entities
' with only the members the program's files and QBOAPIV3DT use (plus what the service fills on
' Add). They are kept in the local company file described in CompanyStore.vb.
Imports System.Xml.Serialization

Namespace Intuit.Ipp.Data

    ''' <summary>Base of every stored entity: the service gives Id and SyncToken on Add.</summary>
    Public MustInherit Class IntuitEntity
        Public Property Id As String
        Public Property SyncToken As String
    End Class

    ''' <summary>Reference to another entity: its Id as text, its name as attribute.</summary>
    Public Class ReferenceType
        <XmlAttribute> Public Property name As String
        <XmlText> Public Property Value As String
        Public Overrides Function ToString() As String
            Return Value
        End Function
    End Class

    Public Class PhysicalAddress
        Public Property Line1 As String
        Public Property Line2 As String
        Public Property Line3 As String
        Public Property Line4 As String
        Public Property City As String
        Public Property CountrySubDivisionCode As String
        Public Property PostalCode As String
        Public Property Country As String
        Public Property CountryCode As String
        Public Property Note As String
    End Class
    Public Class TelephoneNumber
        Public Property FreeFormNumber As String
    End Class
    Public Class EmailAddress
        Public Property Address As String
    End Class
    Public Class WebSiteAddress
        Public Property URI As String
    End Class

    Public Enum CustomFieldTypeEnum
        BooleanType
        DateType
        NumberType
        StringType
    End Enum
    ''' <summary>A custom field: AnyIntuitObject holds its value (String, Boolean, Decimal or Date).</summary>
    Public Class CustomField
        Public Property DefinitionId As String
        Public Property Name As String
        Public Property Type As CustomFieldTypeEnum
        Public Property AnyIntuitObject As Object
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ' ---- company and preferences ----
    Public Class Company : Inherits IntuitEntity
        Public Property CompanyName As String
        Public Property LegalName As String
        Public Property CompanyAddr As PhysicalAddress
        Public Property LegalAddr As PhysicalAddress
        Public Property PrimaryPhone As TelephoneNumber
        Public Property Fax As TelephoneNumber
        Public Property Email As EmailAddress
        Public Property WebSite As WebSiteAddress
        Public Property EmployerId As String
        Public Property Country As String
    End Class
    ''' <summary>The stored company record; "select * from Company" finds it too.</summary>
    Public Class CompanyInfo : Inherits Company
    End Class

    Public Class Preferences : Inherits IntuitEntity
        ''' <summary>
        ''' These preference groups start as empty objects in this stub, whereas in the SDK a new
        ''' Preferences leaves them null until they are filled from the service.
        ''' </summary>
        Public Property AccountingInfoPrefs As New CompanyAccountingPrefs
        Public Property SalesFormsPrefs As New SalesFormsPrefs
        Public Property TaxPrefs As New TaxPrefs
        Public Property VendorAndPurchasesPrefs As New VendorAndPurchasesPrefs
    End Class
    Public Class CompanyAccountingPrefs
        Public Property UseAccountNumbers As Boolean
        Public Property TrackDepartments As Boolean
        Public Property ClassTrackingPerTxn As Boolean
        Public Property ClassTrackingPerTxnLine As Boolean
        Public Property AutoJournalEntryNumber As Boolean
    End Class
    ''' <summary>One group of custom field settings (the booleans "UseSalesCustomN" in one group,
    ''' the names "SalesCustomNameN" in another).</summary>
    Public Class CustomFieldGroup
        ''' <summary>
        ''' The array starts empty in this stub, whereas in the SDK an unset array property is null.
        ''' </summary>
        Public Property CustomField As CustomField() = {}
    End Class
    Public Class SalesFormsPrefs
        Public Property AllowDeposit As Boolean
        Public Property AllowDiscount As Boolean
        Public Property AllowEstimates As Boolean
        Public Property AllowServiceDate As Boolean
        Public Property AllowShipping As Boolean
        Public Property CustomTxnNumbers As Boolean
        Public Property DefaultItem As ReferenceType
        Public Property CustomField As CustomFieldGroup() = {}
    End Class
    Public Class TaxPrefs
        Public Property UsingSalesTax As Boolean
        Public Property PaySalesTax As String
        Public Property TaxableSalesTaxCodeRef As ReferenceType
        Public Property NonTaxableSalesTaxCodeRef As ReferenceType
    End Class
    Public Class VendorAndPurchasesPrefs
        Public Property TrackingByCustomer As Boolean
        ''' <summary>
        ''' EnableBills starts True in this stub, whereas in the SDK every Boolean property of a new
        ''' object starts False.
        ''' </summary>
        Public Property EnableBills As Boolean = True
        Public Property UsingInventory As Boolean
        Public Property UsingMultiLocationInventory As Boolean
        Public Property POCustomField As CustomFieldGroup() = {}
    End Class

    ' ---- lists ----
    Public Class Customer : Inherits IntuitEntity
        Public Property DisplayName As String
        Public Property CompanyName As String
        Public Property FullyQualifiedName As String
        ''' <summary>
        ''' Active starts True in this stub and has no ActiveSpecified companion, whereas in the SDK
        ''' a new Customer starts with Active False and Active is sent only once ActiveSpecified is
        ''' set.
        ''' </summary>
        Public Property Active As Boolean = True
        Public Property BillAddr As PhysicalAddress
        Public Property CustomerTypeRef As ReferenceType
    End Class
    Public Class CustomerType : Inherits IntuitEntity
        Public Property Name As String
        Public Property Active As Boolean = True
    End Class
    Public Class Vendor : Inherits IntuitEntity
        Public Property DisplayName As String
    End Class
    Public Class [Class] : Inherits IntuitEntity
        Public Property FullyQualifiedName As String
        Public Property Active As Boolean = True
    End Class

    Public Enum ItemTypeEnum
        Assembly = 0
        Category = 1
        Discount = 2
        Group = 3
        Inventory = 4
        NonInventory = 5
        Other = 6
        Payment = 7
        Service = 8
        Subtotal = 9
        Tax = 10
        TaxGroup = 11
    End Enum
    Public Class Item : Inherits IntuitEntity
        Public Property Name As String
        Public Property Description As String
        Public Property FullyQualifiedName As String
        Public Property Active As Boolean = True
        ''' <summary>
        ''' Type starts as Service in this stub, whereas in the SDK a new Item sends no Type until
        ''' TypeSpecified is set.
        ''' </summary>
        Public Property Type As ItemTypeEnum = ItemTypeEnum.Service
        Public Property UnitPrice As Decimal
        Public Property PurchaseCost As Decimal
        Public Property IncomeAccountRef As ReferenceType
        Public Property ExpenseAccountRef As ReferenceType
        Public Property SalesTaxCodeRef As ReferenceType
    End Class

    Public Enum AccountTypeEnum
        Bank
        AccountsReceivable
        OtherCurrentAsset
        AccountsPayable
        OtherCurrentLiability
        Income
        CostofGoodsSold
        Expense
    End Enum
    Public Class Account : Inherits IntuitEntity
        Public Property Name As String
        Public Property FullyQualifiedName As String
        Public Property AccountType As AccountTypeEnum
        Public Property Active As Boolean = True
    End Class

    Public Class TaxCode : Inherits IntuitEntity
        Public Property Name As String
        Public Property Description As String
        Public Property Active As Boolean = True
        Public Property Taxable As Boolean
    End Class
    Public Class TaxRate : Inherits IntuitEntity
        Public Property Name As String
        Public Property RateValue As Decimal
    End Class

    ' ---- transactions ----
    Public Enum LineDetailTypeEnum
        SalesItemLineDetail
        SubTotalLineDetail
        DescriptionOnly
        AccountBasedExpenseLineDetail
        JournalEntryLineDetail
    End Enum
    ''' <summary>A transaction line: DetailType says which detail AnyIntuitObject holds.</summary>
    Public Class Line
        Public Property Id As String
        Public Property Description As String
        Public Property Amount As Decimal
        Public Property DetailType As LineDetailTypeEnum
        <XmlElement("SalesItemLineDetail", GetType(SalesItemLineDetail)),
         XmlElement("AccountBasedExpenseLineDetail", GetType(AccountBasedExpenseLineDetail)),
         XmlElement("JournalEntryLineDetail", GetType(JournalEntryLineDetail))>
        Public Property AnyIntuitObject As Object
    End Class
    Public Class SalesItemLineDetail
        Public Property ItemRef As ReferenceType
        Public Property Qty As Decimal
        Public Property UnitPrice As Decimal
        Public Property ServiceDate As Date
        ''' <summary>ServiceDate is sent (and stored) only when this is True.</summary>
        <XmlIgnore> Public Property ServiceDateSpecified As Boolean
        Public Property TaxCodeRef As ReferenceType
    End Class
    Public Class AccountBasedExpenseLineDetail
    End Class
    Public Class JournalEntryLineDetail
    End Class

    Public Class Invoice : Inherits IntuitEntity
        Public Property DocNumber As String
        Public Property TxnDate As Date
        Public Property DueDate As Date
        Public Property CustomerRef As ReferenceType
        Public Property Line As Line()
        Public Property TotalAmt As Decimal
        Public Property Balance As Decimal
    End Class
    Public Class Purchase : Inherits IntuitEntity
        Public Property Line As Line()
    End Class
    Public Class Bill : Inherits IntuitEntity
        Public Property Line As Line()
    End Class

    ' ---- types the files only declare ----
    Public Class BillPayment : Inherits IntuitEntity
    End Class
    Public Class CreditCardPayment : Inherits IntuitEntity
    End Class
    Public Class CreditMemo : Inherits IntuitEntity
    End Class
    Public Class Currency : Inherits IntuitEntity
    End Class
    Public Class Deposit : Inherits IntuitEntity
    End Class
    Public Class Estimate : Inherits IntuitEntity
    End Class
    Public Class JournalEntry : Inherits IntuitEntity
    End Class
    Public Class Payment : Inherits IntuitEntity
    End Class
    Public Class PaymentMethod : Inherits IntuitEntity
    End Class
    Public Class PurchaseOrder : Inherits IntuitEntity
    End Class
    Public Class SalesOrder : Inherits IntuitEntity
    End Class
    Public Class SalesReceipt : Inherits IntuitEntity
    End Class
    Public Class ShipMethod : Inherits IntuitEntity
    End Class
    Public Class Term : Inherits IntuitEntity
    End Class
    Public Class TimeActivity : Inherits IntuitEntity
    End Class
    Public Class VendorCredit : Inherits IntuitEntity
    End Class

End Namespace
