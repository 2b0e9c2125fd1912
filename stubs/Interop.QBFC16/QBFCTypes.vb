' Stand-in for the QBFC16 COM SDK of the desktop accounting program (namespace Interop.QBFC16): the
' request, Ret, list and choice objects and the enums, with only the members the program's files use.
' The I-names are classes here (the program only declares, casts and calls them). Each public property
' of a QBObj type is a child element of the object in qbXML-like text and in the company file.
' Enum values are this stand-in's own, except where the program casts or compares a number
' (ENResponseType 1064/1082/1129, ENDataExtType 6, ENListDataExtType 1, ENAssignToObject 12, ENIncludeColumn, ENTxnTypeFilter) or
' passes its own enum (ENActiveStatus, ENMatchCriterion, and ENTxnType = the program's ENTxnDelType values).
Namespace Interop.QBFC16

#Region "Enums"
    Public Enum ENActiveStatus : asActiveOnly = 0 : asInactiveOnly = 1 : asAll = 2 : End Enum
    Public Enum ENMatchCriterion : mcStartsWith = 0 : mcContains = 1 : mcEndsWith = 2 : End Enum
    Public Enum ENiterator : itStart = 0 : itContinue = 1 : End Enum
    Public Enum ENOpenMode : omDontCare = 2 : End Enum
    Public Enum ENRqOnError : roeStop = 0 : roeContinue = 1 : End Enum
    Public Enum ENAssignToObject : atoCustomer = 12 : atoItem = 20 : End Enum ' 12: what the program passes for customer fields
    Public Enum ENDataExtType : detAMTTYPE = 0 : detDATETIMETYPE = 1 : detINTTYPE = 2 : detPERCENTTYPE = 3 : detPRICETYPE = 4 : detQUANTYPE = 5 : detSTR1024TYPE = 6 : detSTR255TYPE = 7 : End Enum
    Public Enum ENListDataExtType
        ldetCustomer = 1 : ldetItem = 3
        ldtCustomer = 1 : ldxCustomer = 1 ' spellings the program also uses for the customer list
    End Enum
    Public Enum ENTxnDataExtType : tdetEstimate = 11 : tdetInvoice = 13 : tdetSalesOrder = 18 : tdetSalesReceipt = 19 : End Enum ' 13: the program's default, an invoice
    Public Enum ENListDelType : ldtCustomer = 2 : End Enum
    Public Enum ENTxnType : ttEstimate = 11 : ttInvoice = 13 : ttReceivePayment = 17 : ttSalesOrder = 18 : ttSalesReceipt = 19 : ttUnanticipatedTransfer = 25 : End Enum
    Public Enum ENTemplateType : ttInvoice = 0 : ttSalesReceipt = 1 : ttEstimate = 3 : End Enum
    Public Enum ENObjectType : otDataExtDef = 1 : End Enum
    Public Enum ENPaySalesTax : pstMonthly = 0 : pstQuarterly = 1 : pstAnnually = 2 : End Enum
    Public Enum ENFirstMonthFiscalYear : fmfyJanuary = 0 : fmfyFebruary : fmfyMarch : fmfyApril : fmfyMay : fmfyJune : fmfyJuly : fmfyAugust : fmfySeptember : fmfyOctober : fmfyNovember : fmfyDecember : End Enum
    Public Enum ENFirstMonthIncomeTaxYear : fmityJanuary = 0 : fmityFebruary : fmityMarch : fmityApril : fmityMay : fmityJune : fmityJuly : fmityAugust : fmitySeptember : fmityOctober : fmityNovember : fmityDecember : End Enum
    Public Enum ENAccountType ' every type an account record carries
        atAccountsPayable = 0 : atAccountsReceivable = 1 : atBank = 2 : atCostOfGoodsSold = 3 : atCreditCard = 4 : atEquity = 5 : atExpense = 6 : atFixedAsset = 7
        atIncome = 8 : atLongTermLiability = 9 : atNonPosting = 10 : atOtherAsset = 11 : atOtherCurrentAsset = 12 : atOtherCurrentLiability = 13 : atOtherExpense = 14 : atOtherIncome = 15
    End Enum
    Public Enum ENORItemRet
        orirItemServiceRet = 0 : orirItemInventoryRet = 1 : orirItemNonInventoryRet = 2 : orirItemOtherChargeRet = 3
        orirItemSubtotalRet = 4 : orirItemGroupRet = 5 : orirItemSalesTaxRet = 6 : orirItemSalesTaxGroupRet = 7
        orirItemDiscountRet = 8 : orirItemPaymentRet = 9 : orirItemInventoryAssemblyRet = 10 : orirItemFixedAssetRet = 11
    End Enum
    Public Enum ENORInvoiceLineRet : orilrInvoiceLineRet = 0 : orilrInvoiceLineGroupRet = 1 : End Enum
    Public Enum ENResponseType
        rtHostQueryRs = 1 : rtCompanyQueryRs = 2 : rtPreferencesQueryRs = 3 : rtCustomerQueryRs = 4 : rtCustomerAddRs = 5 : rtCustomerModRs = 6
        rtCustomerTypeQueryRs = 7 : rtCustomerMsgQueryRs = 8 : rtTemplateQueryRs = 9 : rtClassQueryRs = 10 : rtAccountQueryRs = 1082 : rtItemQueryRs = 12
        rtInvoiceAddRs = 13 : rtInvoiceQueryRs = 14 : rtReceivePaymentQueryRs = 15 : rtDataExtDefQueryRs = 16 : rtDataExtDefAddRs = 17 : rtDataExtAddRs = 18
        rtDataExtModRs = 19 : rtDataExtDelRs = 20 : rtTxnDelRs = 21 : rtListDelRs = 22 : rtListDisplayAddRs = 23 : rtListDisplayModRs = 24
        rtTxnDisplayModRs = 25 : rtSalesOrderAddRs = 26 : rtSalesReceiptAddRs = 27 : rtEstimateAddRs = 28
        rtItemSalesTaxQueryRs = 1064 : rtCustomDetailReportQueryRs = 1129
        ' the names the program gives the answers of invoice, sales order, sales receipt and estimate adds
        rtInvoiceRet = rtInvoiceAddRs : rtSalesOrderRet = rtSalesOrderAddRs : rtSalesReceiptRet = rtSalesReceiptAddRs : rtEstimateRet = rtEstimateAddRs
    End Enum
    Public Enum ENCustomDetailReportType : cdrtCustomTxnDetail = 0 : End Enum
    Public Enum ENReportDetailLevelFilter : rdlfAll = 0 : rdlfSummaryOnly = 2 : End Enum
    Public Enum ENSummarizeRowsBy : srbTotalOnly = 23 : End Enum
    Public Enum ENTxnTypeFilter : ttfAll = 0 : ttfInvoice = 7 : ttfReceivePayment = 14 : ttfSalesReceipt = 16 : ttfCreditMemo = 10 : ttfEstimate = 11 : ttfSalesOrder = 21 : End Enum
    Public Enum ENIncludeColumn
        icAccount = 2 : icAmount = 8 : icName = 13 : icDate = 26 : icDueDate = 27 : icTxnType = 28
        icItem = 38 : icMemo = 54 : icRefNumber = 56 : icQuantity = 68 : icRate = 69
    End Enum
    Public Enum ENReportBasis : rbAccrual = 0 : rbCash = 1 : rbNone = 2 : End Enum
    Public Enum ENColType : ctBlank = 0 : ctAccount = 1 : ctAmount = 2 : ctDate = 3 : ctDueDate = 4 : ctItem = 5 : ctMemo = 6 : ctName = 7 : ctQuantity = 8 : ctRate = 9 : ctRefNumber = 10 : ctTxnType = 11 : End Enum
    Public Enum ENdataType : dtSTRTYPE = 0 : dtAMTTYPE = 1 : dtDATETYPE = 2 : dtQUANTYPE = 3 : dtPRICETYPE = 4 : End Enum
    Public Enum ENrowType : rtAccount = 0 : rtCustomer = 1 : rtItem = 2 : rtName = 3 : rtTxnType = 4 : End Enum
#End Region

#Region "Shared aggregates and lists"
    Public Class IBSTRList : Inherits QBValList(Of String) : End Class
    Public Class IENAssignToObjectList : Inherits QBValList(Of ENAssignToObject) : End Class
    Public Class IQBBaseRef : Inherits QBObj
        Public Property ListID As QBStr
        Public Property FullName As QBStr
    End Class
    Public Class IAddress : Inherits QBObj
        Public Property Addr1 As QBStr
        Public Property Addr2 As QBStr
        Public Property Addr3 As QBStr
        Public Property Addr4 As QBStr
        Public Property Addr5 As QBStr
        Public Property City As QBStr
        Public Property State As QBStr
        Public Property PostalCode As QBStr
        Public Property Country As QBStr
        Public Property Note As QBStr
    End Class
    Public Class IDataExt : Inherits QBObj
        Public Property OwnerID As QBStr
        Public Property DataExtName As QBStr
        Public Property DataExtValue As QBStr
    End Class
    Public Class IDataExtList : Inherits QBList(Of IDataExt) : End Class
    Public Class IDataExtRet : Inherits IDataExt
        Public Property DataExtType As QBVal(Of ENDataExtType)
    End Class
    Public Class IDataExtRetList : Inherits QBList(Of IDataExtRet) : End Class
    ''' <summary>Name filter of list queries.</summary>
    Public Class INameFilter : Inherits QBObj
        Public Property MatchCriterion As QBVal(Of ENMatchCriterion)
        Public Property Name As QBStr
    End Class
    Public Class IORNameFilter : Inherits QBObj
        Public Property NameFilter As INameFilter
    End Class
    ''' <summary>The filter of every list query (ListFilter, CustomerListFilter, AccountListFilter, ListWithClassFilter).</summary>
    Public Class IListFilter : Inherits QBObj
        Public Property MaxReturned As QBInt
        Public Property ActiveStatus As QBVal(Of ENActiveStatus)
        Public Property FromModifiedDate As QBDate
        Public Property ToModifiedDate As QBDate
        Public Property ORNameFilter As IORNameFilter
    End Class
    Public Class IORListQuery : Inherits QBObj
        Public Property ListIDList As IBSTRList
        Public Property FullNameList As IBSTRList
        Public Property ListFilter As IListFilter
    End Class
    Public Class IORCustomerListQuery : Inherits QBObj
        Public Property ListIDList As IBSTRList
        Public Property FullNameList As IBSTRList
        Public Property CustomerListFilter As IListFilter
    End Class
    Public Class IORAccountListQuery : Inherits QBObj
        Public Property ListIDList As IBSTRList
        Public Property FullNameList As IBSTRList
        Public Property AccountListFilter As IListFilter
    End Class
    Public Class IORListQueryWithOwnerIDAndClass : Inherits QBObj
        Public Property ListIDList As IBSTRList
        Public Property FullNameList As IBSTRList
        Public Property ListWithClassFilter As IListFilter
    End Class
    Public Class ITxnDateFilter : Inherits QBObj
        Public Property FromTxnDate As QBDate
        Public Property ToTxnDate As QBDate
    End Class
    Public Class IORTxnDateRangeFilter : Inherits QBObj
        Public Property TxnDateFilter As ITxnDateFilter
    End Class
    Public Class ITxnDateRangeFilter : Inherits QBObj
        Public Property ORTxnDateRangeFilter As IORTxnDateRangeFilter
    End Class
    Public Class IORDateRangeFilter : Inherits QBObj
        Public Property TxnDateRangeFilter As ITxnDateRangeFilter
    End Class
    Public Class IOREntityFilter : Inherits QBObj
        Public Property ListIDList As IBSTRList
        Public Property FullNameList As IBSTRList
        Public Property ListIDWithChildren As QBStr
        Public Property FullNameWithChildren As QBStr
    End Class
    Public Class IEntityFilter : Inherits QBObj
        Public Property OREntityFilter As IOREntityFilter
    End Class
    ''' <summary>Filter of transaction queries (InvoiceFilter, TxnFilter).</summary>
    Public Class IInvoiceFilter : Inherits QBObj
        Public Property MaxReturned As QBInt
        Public Property ORDateRangeFilter As IORDateRangeFilter
        Public Property EntityFilter As IEntityFilter
    End Class
    Public Class IORTxnQuery : Inherits QBObj
        Public Property TxnIDList As IBSTRList
        Public Property RefNumberList As IBSTRList
        Public Property TxnFilter As IInvoiceFilter
    End Class
    Public Class IORInvoiceQuery : Inherits QBObj
        Public Property TxnIDList As IBSTRList
        Public Property RefNumberList As IBSTRList
        Public Property InvoiceFilter As IInvoiceFilter
    End Class
#End Region

#Region "Requests"
    ''' <summary>Fields a customer add, mod and Ret share.</summary>
    Public Class QBCustomerFields : Inherits QBObj
        Public Property Name As QBStr
        Public Property IsActive As QBBool
        Public Property ClassRef As IQBBaseRef
        Public Property ParentRef As IQBBaseRef
        Public Property CompanyName As QBStr
        Public Property Salutation As QBStr
        Public Property FirstName As QBStr
        Public Property MiddleName As QBStr
        Public Property LastName As QBStr
        Public Property BillAddress As IAddress
        Public Property ShipAddress As IAddress
        Public Property Phone As QBStr
        Public Property AltPhone As QBStr
        Public Property Fax As QBStr
        Public Property Mobile As QBStr
        Public Property Pager As QBStr
        Public Property Email As QBStr
        Public Property Contact As QBStr
        Public Property AltContact As QBStr
        Public Property CustomerTypeRef As IQBBaseRef
        Public Property TermsRef As IQBBaseRef
        Public Property SalesRepRef As IQBBaseRef
        Public Property SalesTaxCodeRef As IQBBaseRef
        Public Property ItemSalesTaxRef As IQBBaseRef
        Public Property ResaleNumber As QBStr
        Public Property AccountNumber As QBStr
        Public Property CreditLimit As QBDbl
        Public Property PreferredPaymentMethodRef As IQBBaseRef
        Public Property CurrencyRef As IQBBaseRef
        Public Property Notes As QBStr
    End Class
    Public Class ICustomerMod : Inherits QBCustomerFields
        Public Property ListID As QBStr
        Public Property EditSequence As QBStr
    End Class
    ''' <summary>What list queries share; each query keeps the parts its callers set.</summary>
    Public Class QBQuery : Inherits QBObj
        Public Property IncludeRetElementList As IBSTRList
        Public Property OwnerIDList As IBSTRList
        Public Property iterator As QBVal(Of ENiterator)
        Public Property iteratorID As QBStr
    End Class
    Public Class ICustomerQuery : Inherits QBQuery
        Public Property ORCustomerListQuery As IORCustomerListQuery
    End Class
    Public Class IItemQuery : Inherits QBQuery
        Public Property ORListQuery As IORListQuery
    End Class
    Public Class ICustomerTypeQuery : Inherits QBQuery
        Public Property ORListQuery As IORListQuery
    End Class
    Public Class IClassQuery : Inherits QBQuery
        Public Property ORListQuery As IORListQuery
    End Class
    Public Class ICustomerMsgQuery : Inherits QBQuery
        Public Property ORListQuery As IORListQuery
    End Class
    Public Class ITemplateQuery : Inherits QBQuery : End Class
    Public Class IAccountQuery : Inherits QBQuery
        Public Property ORAccountListQuery As IORAccountListQuery
    End Class
    Public Class IItemSalesTaxQuery : Inherits QBQuery
        Public Property ORListQueryWithOwnerIDAndClass As IORListQueryWithOwnerIDAndClass
    End Class
    Public Class ICompanyQuery : Inherits QBQuery : End Class
    Public Class IHostQuery : Inherits QBObj : End Class
    Public Class IPreferencesQuery : Inherits QBObj : End Class
    Public Class IORDataExtDefQuery : Inherits QBObj
        Public Property OwnerIDList As IBSTRList
    End Class
    Public Class IDataExtDefQuery : Inherits QBObj
        Public Property ORDataExtDefQuery As IORDataExtDefQuery
    End Class
    Public Class IDataExtDefAdd : Inherits QBObj
        Public Property OwnerID As QBStr
        Public Property DataExtName As QBStr
        Public Property DataExtType As QBVal(Of ENDataExtType)
        Public Property AssignToObjectList As IENAssignToObjectList
    End Class
    Public Class IListDataExt : Inherits QBObj
        Public Property ListDataExtType As QBVal(Of ENListDataExtType)
        Public Property ListObjRef As IQBBaseRef
    End Class
    Public Class ITxnDataExt : Inherits QBObj
        Public Property TxnDataExtType As QBVal(Of ENTxnDataExtType)
        Public Property TxnID As QBStr
        Public Property TxnLineID As QBStr
    End Class
    Public Class IORListTxn : Inherits QBObj
        Public Property ListDataExt As IListDataExt
        Public Property TxnDataExt As ITxnDataExt
    End Class
    Public Class IORListTxnWithMacro : Inherits QBObj
        Public Property ListDataExt As IListDataExt
        Public Property TxnDataExtWithMacro As ITxnDataExt
    End Class
    Public Class IDataExtAdd : Inherits QBObj
        Public Property OwnerID As QBStr
        Public Property DataExtName As QBStr
        Public Property ORListTxnWithMacro As IORListTxnWithMacro
        Public Property DataExtValue As QBStr
    End Class
    Public Class IDataExtMod : Inherits QBObj
        Public Property OwnerID As QBStr
        Public Property DataExtName As QBStr
        Public Property ORListTxn As IORListTxn
        Public Property DataExtValue As QBStr
    End Class
    Public Class IDataExtDel : Inherits QBObj
        Public Property OwnerID As QBStr
        Public Property DataExtName As QBStr
        Public Property ORListTxn As IORListTxn
    End Class
    Public Class IORRatePriceLevel : Inherits QBObj
        Public Property Rate As QBDbl
        Public Property RatePercent As QBDbl
    End Class
    Public Class IInvoiceLineAdd : Inherits QBObj
        Public Property ItemRef As IQBBaseRef
        Public Property Desc As QBStr
        Public Property Quantity As QBDbl
        Public Property ORRatePriceLevel As IORRatePriceLevel
        Public Property ClassRef As IQBBaseRef
        Public Property Amount As QBDbl
        Public Property SalesTaxCodeRef As IQBBaseRef
        Public Property ServiceDate As QBDate
        Public Property Other1 As QBStr
        Public Property Other2 As QBStr
        Public Property DataExtList As IDataExtList
    End Class
    Public Class IInvoiceLineGroupAdd : Inherits QBObj
        Public Property ItemGroupRef As IQBBaseRef
        Public Property Desc As QBStr
        Public Property Quantity As QBDbl
        Public Property ServiceDate As QBDate
    End Class
    Public Class IORInvoiceLineAdd : Inherits QBObj
        Public Property InvoiceLineAdd As IInvoiceLineAdd
        Public Property InvoiceLineGroupAdd As IInvoiceLineGroupAdd
    End Class
    Public Class IORInvoiceLineAddList : Inherits QBList(Of IORInvoiceLineAdd) : End Class
    ''' <summary>Invoice header fields an add and a Ret share.</summary>
    Public Class QBInvoiceFields : Inherits QBObj
        Public Property CustomerRef As IQBBaseRef
        Public Property ClassRef As IQBBaseRef
        Public Property ARAccountRef As IQBBaseRef
        Public Property TemplateRef As IQBBaseRef
        Public Property TxnDate As QBDate
        Public Property RefNumber As QBStr
        Public Property BillAddress As IAddress
        Public Property ShipAddress As IAddress
        Public Property IsPending As QBBool
        Public Property PONumber As QBStr
        Public Property TermsRef As IQBBaseRef
        Public Property DueDate As QBDate
        Public Property ShipMethodRef As IQBBaseRef
        Public Property ItemSalesTaxRef As IQBBaseRef
        Public Property Memo As QBStr
        Public Property CustomerMsgRef As IQBBaseRef
        Public Property IsToBePrinted As QBBool
        Public Property IsToBeEmailed As QBBool
    End Class
    Public Class IInvoiceAdd : Inherits QBInvoiceFields
        Public Property ORInvoiceLineAddList As IORInvoiceLineAddList
    End Class
    Public Class IInvoiceQuery : Inherits QBQuery
        Public Property ORInvoiceQuery As IORInvoiceQuery
        Public Property IncludeLineItems As QBBool
        Public Property IncludeLinkedTxns As QBBool
    End Class
    Public Class IReceivePaymentQuery : Inherits QBQuery
        Public Property ORTxnQuery As IORTxnQuery
        Public Property IncludeLineItems As QBBool
    End Class
    Public Class ITxnDel : Inherits QBObj
        Public Property TxnDelType As QBVal(Of ENTxnType)
        Public Property TxnID As QBStr
    End Class
    Public Class IListDel : Inherits QBObj
        Public Property ListDelType As QBVal(Of ENListDelType)
        Public Property ListID As QBStr
    End Class
    Public Class IListDisplayAdd : Inherits QBObj
        Public Property ListDisplayAddType As QBInt
    End Class
    Public Class IListDisplayMod : Inherits QBObj
        Public Property ListDisplayModType As QBInt
        Public Property ListID As QBStr
    End Class
    Public Class ITxnDisplayMod : Inherits QBObj
        Public Property TxnDisplayModType As QBInt
        Public Property TxnID As QBStr
    End Class
    Public Class IReportPeriod : Inherits QBObj
        Public Property FromReportDate As QBDate
        Public Property ToReportDate As QBDate
    End Class
    Public Class IORReportPeriod : Inherits QBObj
        Public Property ReportPeriod As IReportPeriod
    End Class
    Public Class IReportModifiedDateRangeFilter : Inherits QBObj
        Public Property FromReportModifiedDate As QBDate
        Public Property ToReportModifiedDate As QBDate
    End Class
    Public Class IORReportModifiedDate : Inherits QBObj
        Public Property ReportModifiedDateRangeFilter As IReportModifiedDateRangeFilter
    End Class
    Public Class IORReportEntityFilter : Inherits QBObj
        Public Property ListIDList As IBSTRList
        Public Property FullNameList As IBSTRList
    End Class
    Public Class IReportEntityFilter : Inherits QBObj
        Public Property ORReportEntityFilter As IORReportEntityFilter
    End Class
    Public Class IReportTxnTypeFilter : Inherits QBObj
        Public Property TxnTypeFilterList As QBValList(Of ENTxnTypeFilter)
    End Class
    Public Class ICustomDetailReportQuery : Inherits QBObj
        Public Property CustomDetailReportType As QBVal(Of ENCustomDetailReportType)
        Public Property DisplayReport As QBBool
        Public Property ORReportPeriod As IORReportPeriod
        Public Property ORReportModifiedDate As IORReportModifiedDate
        Public Property ReportEntityFilter As IReportEntityFilter
        Public Property ReportTxnTypeFilter As IReportTxnTypeFilter
        Public Property ReportPostingStatusFilter As QBStr
        Public Property ReportDetailLevelFilter As QBVal(Of ENReportDetailLevelFilter)
        Public Property SummarizeRowsBy As QBVal(Of ENSummarizeRowsBy)
        Public Property IncludeColumnList As QBValList(Of ENIncludeColumn)
    End Class
#End Region

#Region "Rets"
    ''' <summary>Fields every list element (customer type, class, template, account, item ...) has.</summary>
    Public Class QBListRet : Inherits QBObj
        Public Property ListID As QBStr
        Public Property TimeCreated As QBDate
        Public Property TimeModified As QBDate
        Public Property EditSequence As QBStr
        Public Property Name As QBStr
        Public Property FullName As QBStr
        Public Property IsActive As QBBool
        Public Property ParentRef As IQBBaseRef
        Public Property Sublevel As QBInt
    End Class
    Public Class ICustomerRet : Inherits QBCustomerFields
        Public Property ListID As QBStr
        Public Property TimeCreated As QBDate
        Public Property TimeModified As QBDate
        Public Property EditSequence As QBStr
        Public Property FullName As QBStr
        Public Property Sublevel As QBInt
        Public Property Balance As QBDbl
        Public Property TotalBalance As QBDbl
        Public Property PreferredDeliveryMethod As QBStr
        Public Property DataExtRetList As IDataExtRetList
    End Class
    Public Class ICustomerRetList : Inherits QBList(Of ICustomerRet) : End Class
    ''' <summary>A Ret by descent, because the program keeps an add in an ICustomerRet variable (_000Working_On.vb:144);
    ''' only the fields set in it are sent.</summary>
    Public Class ICustomerAdd : Inherits ICustomerRet : End Class
    Public Class ICustomerTypeRet : Inherits QBListRet : End Class
    Public Class ICustomerTypeRetList : Inherits QBList(Of ICustomerTypeRet) : End Class
    Public Class IClassRet : Inherits QBListRet : End Class
    Public Class IClassRetList : Inherits QBList(Of IClassRet) : End Class
    Public Class ICustomerMsgRet : Inherits QBListRet : End Class
    Public Class ICustomerMsgRetList : Inherits QBList(Of ICustomerMsgRet) : End Class
    Public Class ITemplateRet : Inherits QBListRet
        Public Property TemplateType As QBVal(Of ENTemplateType)
    End Class
    Public Class ITemplateRetList : Inherits QBList(Of ITemplateRet) : End Class
    Public Class IAccountRet : Inherits QBListRet
        Public Property AccountType As QBVal(Of ENAccountType)
    End Class
    Public Class IAccountRetList : Inherits QBList(Of IAccountRet) : End Class
    Public Class IORPrice : Inherits QBObj
        Public Property Price As QBDbl
        Public Property PricePercent As QBDbl
    End Class
    Public Class ISalesOrPurchase : Inherits QBObj
        Public Property Desc As QBStr
        Public Property ORPrice As IORPrice
    End Class
    Public Class ISalesAndPurchase : Inherits QBObj
        Public Property SalesDesc As QBStr
        Public Property SalesPrice As QBDbl
        Public Property PurchaseDesc As QBStr
        Public Property PurchaseCost As QBDbl
    End Class
    Public Class IORSalesPurchase : Inherits QBObj
        Public Property SalesOrPurchase As ISalesOrPurchase
        Public Property SalesAndPurchase As ISalesAndPurchase
    End Class
    ''' <summary>Fields of items of every kind. Each kind below has only its own further fields, so that reading one it
    ''' lacks fails late-bound, as the program expects (Add2ItemAR, qbCommon.ItemArrays.vb, skips it under On Error Resume Next).</summary>
    Public Class QBItemRet : Inherits QBListRet
        Public Property DataExtRetList As IDataExtRetList
        ''' <summary>The kind of item, from its class (read late-bound by ItemQuerySub).</summary>
        Public ReadOnly Property Type As QBVal(Of ENORItemRet)
            Get
                Dim t As New QBVal(Of ENORItemRet)
                t.SetValue("orir" & XName)
                Return t
            End Get
        End Property
    End Class
    ''' <summary>Service, non-inventory and other-charge items: a sales-or-purchase block.</summary>
    Public Class QBItemSalesPurchaseRet : Inherits QBItemRet
        Public Property SalesTaxCodeRef As IQBBaseRef
        Public Property ORSalesPurchase As IORSalesPurchase
    End Class
    ''' <summary>Inventory, inventory assembly and fixed-asset items: sales and purchase fields of their own.</summary>
    Public Class QBItemStockRet : Inherits QBItemRet
        Public Property SalesTaxCodeRef As IQBBaseRef
        Public Property SalesDesc As QBStr
        Public Property SalesPrice As QBDbl
        Public Property PurchaseDesc As QBStr
        Public Property PurchaseCost As QBDbl
        Public Property QuantityOnHand As QBDbl
    End Class
    ''' <summary>Subtotal, group, discount, payment and sales-tax items: a description only.</summary>
    Public Class QBItemDescRet : Inherits QBItemRet
        Public Property ItemDesc As QBStr
    End Class
    Public Class IItemServiceRet : Inherits QBItemSalesPurchaseRet : End Class
    Public Class IItemInventoryRet : Inherits QBItemStockRet : End Class
    Public Class IItemNonInventoryRet : Inherits QBItemSalesPurchaseRet : End Class
    Public Class IItemOtherChargeRet : Inherits QBItemSalesPurchaseRet : End Class
    Public Class IItemSubtotalRet : Inherits QBItemDescRet : End Class
    Public Class IItemGroupRet : Inherits QBItemDescRet : End Class
    Public Class IItemSalesTaxRet : Inherits QBItemDescRet
        Public Property TaxRate As QBDbl
    End Class
    Public Class IItemSalesTaxGroupRet : Inherits QBItemDescRet : End Class
    Public Class IItemDiscountRet : Inherits QBItemDescRet
        Public Property SalesTaxCodeRef As IQBBaseRef
    End Class
    Public Class IItemPaymentRet : Inherits QBItemDescRet : End Class
    Public Class IItemInventoryAssemblyRet : Inherits QBItemStockRet : End Class
    Public Class IItemFixedAssetRet : Inherits QBItemStockRet : End Class
    Public Class IItemSalesTaxRetList : Inherits QBList(Of IItemSalesTaxRet) : End Class
    Public Class IORItemRet : Inherits QBObj
        Public Property ItemServiceRet As IItemServiceRet
        Public Property ItemInventoryRet As IItemInventoryRet
        Public Property ItemNonInventoryRet As IItemNonInventoryRet
        Public Property ItemOtherChargeRet As IItemOtherChargeRet
        Public Property ItemSubtotalRet As IItemSubtotalRet
        Public Property ItemGroupRet As IItemGroupRet
        Public Property ItemSalesTaxRet As IItemSalesTaxRet
        Public Property ItemSalesTaxGroupRet As IItemSalesTaxGroupRet
        Public Property ItemDiscountRet As IItemDiscountRet
        Public Property ItemPaymentRet As IItemPaymentRet
        Public Property ItemInventoryAssemblyRet As IItemInventoryAssemblyRet
        Public Property ItemFixedAssetRet As IItemFixedAssetRet
        ''' <summary>Which kind of item this is: the one present.</summary>
        Public ReadOnly Property ortype As ENORItemRet
            Get
                For Each p In QBX.Props(Me.GetType())
                    If p.GetValue(Me) IsNot Nothing Then Return CType([Enum].Parse(GetType(ENORItemRet), "orir" & p.Name), ENORItemRet)
                Next
                Return ENORItemRet.orirItemServiceRet
            End Get
        End Property
    End Class
    Public Class IORItemRetList : Inherits QBList(Of IORItemRet) : End Class
    Public Class IORRate : Inherits QBObj
        Public Property Rate As QBDbl
        Public Property RatePercent As QBDbl
    End Class
    Public Class IInvoiceLineRet : Inherits QBObj
        Public Property TxnLineID As QBStr
        Public Property ItemRef As IQBBaseRef
        Public Property Desc As QBStr
        Public Property Quantity As QBDbl
        Public Property ORRate As IORRate
        Public Property ClassRef As IQBBaseRef
        Public Property Amount As QBDbl
        Public Property ServiceDate As QBDate
        Public Property SalesTaxCodeRef As IQBBaseRef
        Public Property Other1 As QBStr
        Public Property Other2 As QBStr
        Public Property DataExtRetList As IDataExtRetList
    End Class
    Public Class IInvoiceLineRetList : Inherits QBList(Of IInvoiceLineRet) : End Class
    Public Class IInvoiceLineGroupRet : Inherits QBObj
        Public Property TxnLineID As QBStr
        Public Property ItemGroupRef As IQBBaseRef
        Public Property Desc As QBStr
        Public Property Quantity As QBDbl
        Public Property ServiceDate As QBDate
        Public Property TotalAmount As QBDbl
        Public Property InvoiceLineRetList As IInvoiceLineRetList
    End Class
    Public Class IORInvoiceLineRet : Inherits QBObj
        Public Property InvoiceLineRet As IInvoiceLineRet
        Public Property InvoiceLineGroupRet As IInvoiceLineGroupRet
        Public ReadOnly Property ortype As ENORInvoiceLineRet
            Get
                Return If(InvoiceLineGroupRet IsNot Nothing, ENORInvoiceLineRet.orilrInvoiceLineGroupRet, ENORInvoiceLineRet.orilrInvoiceLineRet)
            End Get
        End Property
    End Class
    Public Class IORInvoiceLineRetList : Inherits QBList(Of IORInvoiceLineRet) : End Class
    Public Class ILinkedTxn : Inherits QBObj
        Public Property TxnID As QBStr
        Public Property TxnType As QBVal(Of ENTxnType)
        Public Property TxnDate As QBDate
        Public Property RefNumber As QBStr
        Public Property Amount As QBDbl
    End Class
    Public Class ILinkedTxnList : Inherits QBList(Of ILinkedTxn) : End Class
    Public Class IInvoiceRet : Inherits QBInvoiceFields
        Public Property TxnID As QBStr
        Public Property TimeCreated As QBDate
        Public Property TimeModified As QBDate
        Public Property EditSequence As QBStr
        Public Property TxnNumber As QBInt
        Public Property Subtotal As QBDbl
        Public Property SalesTaxPercentage As QBDbl
        Public Property SalesTaxTotal As QBDbl
        Public Property AppliedAmount As QBDbl
        Public Property BalanceRemaining As QBDbl
        Public Property IsPaid As QBBool
        Public Property LinkedTxnList As ILinkedTxnList
        Public Property ORInvoiceLineRetList As IORInvoiceLineRetList
        Public Property DataExtRetList As IDataExtRetList
    End Class
    Public Class IInvoiceRetList : Inherits QBList(Of IInvoiceRet) : End Class
    Public Class IAppliedToTxnRet : Inherits ILinkedTxn
        Public Property BalanceRemaining As QBDbl
    End Class
    Public Class IAppliedToTxnRetList : Inherits QBList(Of IAppliedToTxnRet) : End Class
    Public Class IReceivePaymentRet : Inherits QBObj
        Public Property TxnID As QBStr
        Public Property TimeCreated As QBDate
        Public Property TimeModified As QBDate
        Public Property EditSequence As QBStr
        Public Property CustomerRef As IQBBaseRef
        Public Property TxnDate As QBDate
        Public Property RefNumber As QBStr
        Public Property TotalAmount As QBDbl
        Public Property Memo As QBStr
        Public Property UnusedPayment As QBDbl
        Public Property AppliedToTxnRetList As IAppliedToTxnRetList
    End Class
    Public Class IReceivePaymentRetList : Inherits QBList(Of IReceivePaymentRet) : End Class
    Public Class IDataExtDefRet : Inherits QBObj
        Public Property OwnerID As QBStr
        Public Property DataExtName As QBStr
        Public Property DataExtType As QBVal(Of ENDataExtType)
        Public Property AssignToObjectList As IENAssignToObjectList
    End Class
    Public Class IDataExtDefRetList : Inherits QBList(Of IDataExtDefRet)
        ''' <summary>The kind of objects in this list.</summary>
        Public ReadOnly Property Type As QBVal(Of ENObjectType)
            Get
                Dim t As New QBVal(Of ENObjectType)
                t.SetValue(ENObjectType.otDataExtDef)
                Return t
            End Get
        End Property
    End Class
    Public Class IHostRet : Inherits QBObj
        Public Property ProductName As QBStr
        Public Property MajorVersion As QBStr
        Public Property MinorVersion As QBStr
        Public Property SupportedQBXMLVersionList As IBSTRList
        Public Property IsAutomaticLogin As QBBool
    End Class
    Public Class ICompanyRet : Inherits QBObj
        Public Property IsSampleCompany As QBBool
        Public Property CompanyName As QBStr
        Public Property LegalCompanyName As QBStr
        Public Property Address As IAddress
        Public Property LegalAddress As IAddress
        Public Property CompanyAddressForCustomer As IAddress
        Public Property Phone As QBStr
        Public Property Fax As QBStr
        Public Property Email As QBStr
        Public Property CompanyEmailForCustomer As QBStr
        Public Property CompanyWebSite As QBStr
        Public Property FirstMonthFiscalYear As QBVal(Of ENFirstMonthFiscalYear)
        Public Property FirstMonthIncomeTaxYear As QBVal(Of ENFirstMonthIncomeTaxYear)
        Public Property CompanyType As QBStr
        Public Property EIN As QBStr
        Public Property DataExtRetList As IDataExtRetList
    End Class
    Public Class ISalesTaxPreferences : Inherits QBObj
        Public Property DefaultItemSalesTaxRef As IQBBaseRef
        Public Property PaySalesTax As QBVal(Of ENPaySalesTax)
        Public Property DefaultTaxableSalesTaxCodeRef As IQBBaseRef
        Public Property DefaultNonTaxableSalesTaxCodeRef As IQBBaseRef
        Public Property Type As QBVal(Of ENPaySalesTax)
    End Class
    Public Class ICurrentAppAccessRights : Inherits QBObj
        Public Property IsAutomaticLoginAllowed As QBBool
        Public Property IsPersonalDataAccessAllowed As QBBool
    End Class
    Public Class IPreferencesRet : Inherits QBObj
        Public Property SalesTaxPreferences As ISalesTaxPreferences
        Public Property CurrentAppAccessRights As ICurrentAppAccessRights
    End Class
#End Region

#Region "Report"
    Public Class IColTitle : Inherits QBObj
        Public Property titleRow As QBInt
        Public Property value As QBStr
    End Class
    Public Class IColDesc : Inherits QBObj
        Public Property colID As QBInt
        Public Property ColTitleList As QBList(Of IColTitle)
        Public Property ColType As QBVal(Of ENColType)
        Public Property dataType As QBVal(Of ENdataType)
    End Class
    Public Class IColData : Inherits QBObj
        Public Property colID As QBInt
        Public Property value As QBStr
        Public Property dataType As QBVal(Of ENdataType)
    End Class
    Public Class IRowData : Inherits QBObj
        Public Property rowType As QBVal(Of ENrowType)
        Public Property value As QBStr
    End Class
    Public Class IDataRow : Inherits QBObj
        Public Property rowNumber As QBInt
        Public Property RowData As IRowData
        Public Property ColDataList As QBList(Of IColData)
    End Class
    Public Class ISubtotalRow : Inherits IDataRow : End Class
    Public Class ITotalRow : Inherits IDataRow : End Class
    Public Class ITextRow : Inherits QBObj
        Public Property rowNumber As QBInt
        Public Property value As QBStr
    End Class
    Public Class IORReportData : Inherits QBObj
        Public Property DataRow As IDataRow
        Public Property TextRow As ITextRow
        Public Property SubtotalRow As ISubtotalRow
        Public Property TotalRow As ITotalRow
    End Class
    Public Class IReportData : Inherits QBObj
        Public Property ORReportDataList As QBList(Of IORReportData)
    End Class
    Public Class IReportRet : Inherits QBObj
        Public Property ReportTitle As QBStr
        Public Property ReportSubtitle As QBStr
        Public Property ReportBasis As QBVal(Of ENReportBasis)
        Public Property NumRows As QBInt
        Public Property NumColumns As QBInt
        Public Property NumColTitleRows As QBInt
        Public Property ColDescList As QBList(Of IColDesc)
        Public Property ReportData As IReportData
    End Class
#End Region

#Region "Sales orders, receipts and estimates: the program reads their answers but never asks for them here"
    ''' <summary>
    ''' These line classes have no members here, unlike their counterparts in the real library, so a
    ''' program that reads fields from an estimate, sales order or sales receipt line finds none.
    ''' </summary>
    Public Class IOREstimateLineRet : Inherits QBObj : End Class
    Public Class IOREstimateLineRetList : Inherits QBList(Of IOREstimateLineRet) : End Class
    Public Class IEstimateRet : Inherits QBObj
        Public Property TxnID As QBStr
        Public Property EditSequence As QBStr
        Public Property CustomerRef As IQBBaseRef
        Public Property OREstimateLineRetList As IOREstimateLineRetList
    End Class
    Public Class IORSalesOrderLineRet : Inherits QBObj : End Class
    Public Class IORSalesOrderLineRetList : Inherits QBList(Of IORSalesOrderLineRet) : End Class
    Public Class ISalesOrderRet : Inherits QBObj
        Public Property TxnID As QBStr
        Public Property EditSequence As QBStr
        Public Property CustomerRef As IQBBaseRef
        Public Property ORSalesOrderLineRetList As IORSalesOrderLineRetList
    End Class
    Public Class IORSalesReceiptLineRet : Inherits QBObj : End Class
    Public Class IORSalesReceiptLineRetList : Inherits QBList(Of IORSalesReceiptLineRet) : End Class
    Public Class ISalesReceiptRet : Inherits QBObj
        Public Property TxnID As QBStr
        Public Property EditSequence As QBStr
        Public Property CustomerRef As IQBBaseRef
        Public Property ORSalesReceiptLineRetList As IORSalesReceiptLineRetList
    End Class
#End Region

#Region "Types the program only declares variables of"
    ''' <summary>
    ''' Each class here is empty and inherits QBObj only, unlike the real library, whose query, Ret
    ''' and list objects carry fields. The Ret lists here also have no Count or GetAt, so any member
    ''' read on them fails.
    ''' </summary>
    Public Class IBillFilter : Inherits QBObj : End Class
    Public Class IBillQuery : Inherits QBObj : End Class
    Public Class IBillRet : Inherits QBObj : End Class
    Public Class IBillRetList : Inherits QBObj : End Class
    Public Class ICheckQuery : Inherits QBObj : End Class
    Public Class ICheckRet : Inherits QBObj : End Class
    Public Class ICheckRetList : Inherits QBObj : End Class
    Public Class ICustomerMsgAdd : Inherits QBObj : End Class
    Public Class IDataExtDefMod : Inherits QBObj : End Class
    Public Class IDataExtDelRet : Inherits QBObj : End Class
    Public Class IDetailRet : Inherits QBObj : End Class
    Public Class IEstimateRetList : Inherits QBObj : End Class
    Public Class IExpenseLineRet : Inherits QBObj : End Class
    Public Class IExpenseLineRetList : Inherits QBObj : End Class
    Public Class IInvoiceMod : Inherits QBObj : End Class
    Public Class IORInvoiceLineMod : Inherits QBObj : End Class
    Public Class IORItemLineRet : Inherits QBObj : End Class
    Public Class IORItemLineRetList : Inherits QBObj : End Class
    Public Class IORPurchaseOrderLineRet : Inherits QBObj : End Class
    Public Class IORPurchaseOrderLineRetList : Inherits QBObj : End Class
    Public Class IORSalesOrderLineAdd : Inherits QBObj : End Class
    Public Class IORSalesOrderLineMod : Inherits QBObj : End Class
    Public Class IORSalesReceiptLineAdd : Inherits QBObj : End Class
    Public Class IPurchaseOrderQuery : Inherits QBObj : End Class
    Public Class IPurchaseOrderRet : Inherits QBObj : End Class
    Public Class IPurchaseOrderRetList : Inherits QBObj : End Class
    Public Class ISalesOrderAdd : Inherits QBObj : End Class
    Public Class ISalesOrderMod : Inherits QBObj : End Class
    Public Class ISalesReceiptAdd : Inherits QBObj : End Class
#End Region

End Namespace
