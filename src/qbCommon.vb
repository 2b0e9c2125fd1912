Imports System.Collections.Generic
Imports DevDefined.OAuth.Framework
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports System.Web
Imports Microsoft.VisualBasic.CompilerServices
Imports Newtonsoft.Json.Linq
Imports System.Reflection

Partial Module qbCommon
#Region "Constants for Supported fieldnames in Meters Table vs QuickBooks Invoice"
    ''' <summary>
    ''' A public field rather than a Const, so any code in the program can reassign it; it starts as
    ''' "OE".
    ''' </summary>
    Public QBOEOECon As String = "OE"

#End Region

#Region "Global Variables"
    ''' <summary>
    ''' Created once, when the module is first used, and shared by all callers. Under QBFC, requests
    ''' go through DoRequests only after OpenConnection and BeginSession have been called, and
    ''' EndSession and CloseConnection must come afterwards in that order.
    ''' </summary>
    Public QBsessionManager As Interop.QBFC16.QBSessionManager = New Interop.QBFC16.QBSessionManager
    ''' <summary>
    ''' Private to this module, including its other partial parts, and starts as False until module
    ''' code sets it.
    ''' </summary>
    Private QBOPEN_WroteComp2Log As Boolean
    ''' <summary>
    ''' Matches the Visual Basic runtime error raised when an ActiveX object cannot be created, so
    ''' it can be compared with Err.Number when the QBFC component is not registered.
    ''' </summary>
    Public Const ErrActiveXNotInstalled As Short = 429
    ''' <summary>
    ''' Matches the Visual Basic runtime error raised when an object does not support a property or
    ''' method.
    ''' </summary>
    Public Const ErrFunctionNotSupported438 As Short = 438
    Public QBCompFile As String
    Public Doing As String

    ''' <summary>
    ''' A compile-time constant, so any branch that tests it is fixed when the program is built and
    ''' cannot change at run time.
    ''' </summary>
    Public Const InstallQBFC As Boolean = True
    Public PreferencesRet As Interop.QBFC16.IPreferencesRet

#End Region

#Region "QuickBooks Constants"
    '***** Begin QuickBooks error constants

    'Some common QuickBooks error codes to be included in your code
    '-2147220725 = QBFC Error Code   Your version of QuickBooks is not compatible with this QBFC version.
    Public Const QBErrNotInVer As Integer = -2147220725
    '-2147220477 = QBFC Error Code   A communication error has occurred.
    Public Const qbErrCommErr As Integer = -2147220477
    '-2147220460 = QBFC Error Code   Program is not allowed to log in to QuickBooks.
    Public Const qbErrNotAuth As Integer = -2147220460
    Public Const qbErrNotAuth2 As Integer = -2147220454
    '-2147220457 = QBFC Error Code   Program is not currently connected to QuickBooks.
    Public Const qbErrNotOpen As Integer = -2147220457
    '-2147220458 = QBFC Error Code   QuickBooks is not running or is currently processing user input.
    Public Const qbErrNotUp As Integer = -2147220458
    '-2147220445 = QBFC Error Code   QuickBooks version is incompatible.
    Public Const qbErrWrongVer As Integer = -2147220445
    'Additional codes defined by Meter Billing Mgr
    Public Const qbErrIgnore As Short = 530 '-- External Error: Ignore this Error
    ''' <summary>
    ''' ErrNotSupported, qbErrNotSupported and ErrFunctionNotSupported438 all equal 438, so a test
    ''' against any one of them matches the same Err.Number.
    ''' </summary>
    Public Const ErrNotSupported As Short = 438 '-- External Error: to be ignored
    Public Const qbErrNotSupported As Short = 438 'Not ErrNotSupported WtF?
    '--- If Qb3(CoreQBdt) is compiled while Qb3Net(QBFC16) is loaded in VBProject (don't know why).
    '--- Atleast define the constant
#End Region

#Region "Global QuickBooks QBFC3 Variables"
    'QBFC3 requires
    Public MsgSet As Interop.QBFC16.IMsgSetRequest
    Public QueryResponse As Interop.QBFC16.IMsgSetResponse
    Public HostResponse As Interop.QBFC16.IHostRet
    ''' <summary>
    ''' Holds the list of version strings that the host reply reports.
    ''' </summary>
    Public SupportedVersions As Interop.QBFC16.IBSTRList

    Public MinReqSize As Short 'Minimum XML message request needed

    Public Desc As String          'descriptor string
    ''' <summary>
    ''' Starts as False until the code that checks support sets it.
    ''' </summary>
    Public bQBsupportLineDEs As Boolean

    Public DataExt As Interop.QBFC16.IDataExt
    Public DataExtAdd As Interop.QBFC16.IDataExtAdd
    Public DataExtMod As Interop.QBFC16.IDataExtMod
    Public DataExtRetList As Interop.QBFC16.IDataExtRetList
    Public DataExtRet As Interop.QBFC16.IDataExtRet
    Public DataExtDelRet As Interop.QBFC16.IDataExtDelRet
    Public DataExtDefMod As Interop.QBFC16.IDataExtDefMod
    Public DataExtName As String
    Public DataExtValue As String
    Public InvoiceLineAdd As Interop.QBFC16.IInvoiceLineAdd
    Public orInvoiceLineAdd As Interop.QBFC16.IORInvoiceLineAdd
    Public InvoiceLineGroupRet As Interop.QBFC16.IInvoiceLineGroupRet
    Public TemplateRet As Interop.QBFC16.ITemplateRet
    Public TemplateRetList As Interop.QBFC16.ITemplateRetList
    ''' <summary>
    ''' A Visual Basic Collection, so its items are indexed from 1, and it stays Nothing until some
    ''' code assigns a New instance.
    ''' </summary>
    Public TemplateCollection As Collection

    Public ClassQuery As Interop.QBFC16.IClassQuery
    Public ClassRetList As Interop.QBFC16.IClassRetList
    Public ClassRet As Interop.QBFC16.IClassRet


    Public TestCustRet As Interop.QBFC16.ICustomerRet

    Public CustomerTypeQuery As Interop.QBFC16.ICustomerTypeQuery
    Public CustomerTypeRetList As Interop.QBFC16.ICustomerTypeRetList
    Public CustomerTypeRet As Interop.QBFC16.ICustomerTypeRet

    Public CustomerQuery As Interop.QBFC16.ICustomerQuery
    Public CustomerRet As Interop.QBFC16.ICustomerRet
    Public CustomerRetList As Interop.QBFC16.ICustomerRetList
    Public CustomerMod As Interop.QBFC16.ICustomerMod
    Public CustomerAdd As Interop.QBFC16.ICustomerAdd
    ''' <summary>
    ''' Starts at 0; the code that adds customers is responsible for incrementing it.
    ''' </summary>
    Public CustAddedCnt As Integer
    Public CustomerMsgQuery As Interop.QBFC16.ICustomerMsgQuery
    Public CustomerMsgRet As Interop.QBFC16.ICustomerMsgRet
    Public CustomerMsgRetList As Interop.QBFC16.ICustomerMsgRetList
    Public CustomerMsgAdd As Interop.QBFC16.ICustomerMsgAdd

    ''' <summary>
    ''' Typed Object so it can hold whichever item Ret interface a response returns, at the cost of
    ''' late-bound member access.
    ''' </summary>
    Public ItemRet
    Public ItemGroupRet As Interop.QBFC16.IItemGroupRet
    Public HowPaySalesTax As Interop.QBFC16.ENPaySalesTax
    ''' <summary>
    ''' Holds either a negative marker set by GetPreferences (-33, -11 or -22, showing how far the
    ''' preferences response got) or the value read from PaySalesTax.
    ''' </summary>
    Public PaySalesTax As Object 'short
    ''' <summary>
    ''' These sales-tax strings are Nothing until sales-tax settings are read, so code that uses
    ''' them before then gets Nothing instead of a name.
    ''' </summary>
    Public DefaultNonTaxableSalesTaxCodeRef As String
    Public DefaultItemSalesTax As String
    Public DefaultNonTaxableSalesTaxCode As String
    Public DefaultTaxableSalesTaxCode As String
    Public ZeroSalesTaxName As String     '--- Handle error if it exists
    Public ZeroSalesTaxListID As String     '--- Handle error if it exists
    Public ItemSalesTaxRetList As Interop.QBFC16.IItemSalesTaxRetList
    ''' <summary>
    ''' Starts at 0; whatever fills the arrays above has to keep this count within their bounds.
    ''' </summary>
    Public SalesTaxNdx As Integer     '--- Counter of above
    Public ItemSalesTaxQuery As Interop.QBFC16.IItemSalesTaxQuery
    Public ORItemRet As Interop.QBFC16.IORItemRet
    Public ItemSalesTaxRet As Interop.QBFC16.IItemSalesTaxRet
    Public orItemRetList As Interop.QBFC16.IORItemRetList

    ''' <summary>
    ''' Three distinct negative Short constants, meant to be compared against PaySalesTax through
    ''' these names.
    ''' </summary>
    Public Const PaySalesTaxDontKnowCon As Short = -33
    Public Const PaySalesTaxDontKnow2Con As Short = -22
    Public Const PaySalesTaxNone As Short = -11
    Public ItemQuery As Interop.QBFC16.IItemQuery
    Public ItemServiceRet As Interop.QBFC16.IItemServiceRet
    Public ItemInventoryRet As Interop.QBFC16.IItemInventoryRet
    Public ItemNonInventoryRet As Interop.QBFC16.IItemNonInventoryRet
    Public ItemSubtotalRet As Interop.QBFC16.IItemSubtotalRet
    Public ItemOtherChargeRet As Interop.QBFC16.IItemOtherChargeRet
    Public ItemSalesTaxGroupRet As Interop.QBFC16.IItemSalesTaxGroupRet

    ''' <summary>
    ''' Untyped and therefore Object, so a version stored here as text and then compared with a
    ''' number is converted at run time under Option Strict Off.
    ''' </summary>
    Public QBFCLatestVersion
    Public QBMaxVer
    Public VersionSupportedAR

    Public EstimateEditSequence
    Public EstimateTxnId
    Public CustomerListIDfromEstimate

    Public CheckQuery As Interop.QBFC16.ICheckQuery
    Public CheckRet As Interop.QBFC16.ICheckRet
    Public CheckRetList As Interop.QBFC16.ICheckRetList
    Public ORPurchaseOrderLineRetList As Interop.QBFC16.IORPurchaseOrderLineRetList
    Public ORPurchaseOrderLineRet As Interop.QBFC16.IORPurchaseOrderLineRet
    Public PurchaseOrderQuery As Interop.QBFC16.IPurchaseOrderQuery
    Public ExpenseLineRetList As Interop.QBFC16.IExpenseLineRetList
    Public ExpenseLineRet As Interop.QBFC16.IExpenseLineRet
    Public PurchaseOrderRetList As Interop.QBFC16.IPurchaseOrderRetList
    Public Response As Interop.QBFC16.IResponse
    Public PurchaseOrderRet As Interop.QBFC16.IPurchaseOrderRet

    '-- Estimates
    Public EstLineNdx As Short         '--- Lines within an Estimate/Txn

    Public orEstimateLineRet As Interop.QBFC16.IOREstimateLineRet
    Public estNdx As Short         '--- Holds either Txn or EstimateIDs
    Public EstimateRetList As Interop.QBFC16.IEstimateRetList
    Public EstimateRet As Interop.QBFC16.IEstimateRet
    Public BillQuery As Interop.QBFC16.IBillQuery
    Public BillFilter As Interop.QBFC16.IBillFilter
    Public BillRet As Interop.QBFC16.IBillRet
    Public BillRetList As Interop.QBFC16.IBillRetList
    Public ORItemLineRetList As Interop.QBFC16.IORItemLineRetList
    Public ORItemLineRet As Interop.QBFC16.IORItemLineRet

    Public salesReceiptAdd As Interop.QBFC16.ISalesReceiptAdd
    Public orSalesReceiptLineAdd As Interop.QBFC16.IORSalesReceiptLineAdd

    Public OrSalesOrderLineRet As Interop.QBFC16.IORSalesOrderLineRet
    Public salesOrderAdd As Interop.QBFC16.ISalesOrderAdd
    Public salesOrderMod As Interop.QBFC16.ISalesOrderMod
    Public orSalesOrderLineMod As Interop.QBFC16.IORSalesOrderLineMod

    Public ResponseList As Interop.QBFC16.IResponseList
    ''' <summary>
    ''' Declared as a Double so it compares numerically with a version number; for example, a
    ''' version of 2.0 is below it and 3.0 is above it.
    ''' </summary>
    Public Const QBInvModVer As Double = 2.1
    Public orInvoiceLineMod As Interop.QBFC16.IORInvoiceLineMod
    Public InvoiceAdd As Interop.QBFC16.IInvoiceAdd
    Public InvoiceLineRet As Interop.QBFC16.IInvoiceLineRet
    Public OrInvoiceLineRet As Interop.QBFC16.IORInvoiceLineRet
    Public InvoiceMod As Interop.QBFC16.IInvoiceMod

    Public orSalesOrderLineAdd As Interop.QBFC16.IORSalesOrderLineAdd

    Public AccountRet As Interop.QBFC16.IAccountRet
    Public CompanyQuery As Interop.QBFC16.ICompanyQuery
    ''' <summary>
    ''' Each request set is paired with the response field that has the same suffix, so several
    ''' kinds of request can be built and sent without clearing one another's messages.
    ''' </summary>
    Public RequestMsgSetQ As Interop.QBFC16.IMsgSetRequest
    Public RequestMsgSetD As Interop.QBFC16.IMsgSetRequest
    ''' <summary>
    ''' Every field here is a single shared copy, so a second operation that reuses one of them
    ''' replaces the objects left by the first. GetPreferences clears and reuses RequestMsgSet rather
    ''' than building a new one, so it must be non-Nothing before that call; QBClose sets it to Nothing.
    ''' </summary>
    Public RequestMsgSet As Interop.QBFC16.IMsgSetRequest
    Public RequestMsgSetC As Interop.QBFC16.IMsgSetRequest
    Public RequestMsgSetI As Interop.QBFC16.IMsgSetRequest
    Public RequestMsgSetDE As Interop.QBFC16.IMsgSetRequest
    Public InvoiceQuery As Interop.QBFC16.IInvoiceQuery
    Public InvoiceFilter As Interop.QBFC16.IInvoiceFilter
    Public InvoiceRet As Interop.QBFC16.IInvoiceRet
    Public ResponseMsgSetQ As Interop.QBFC16.IMsgSetResponse
    Public ResponseMsgSetD As Interop.QBFC16.IMsgSetResponse
    Public ResponseMsgSet As Interop.QBFC16.IMsgSetResponse
    Public ResponseMsgSetC As Interop.QBFC16.IMsgSetResponse
    Public ResponseMsgSetI As Interop.QBFC16.IMsgSetResponse
    Public ResponseMsgSetDE As Interop.QBFC16.IMsgSetResponse
    ''' <summary>
    ''' Receives the ResponseList of a response set, so each response in the batch can be read by
    ''' its index.
    ''' </summary>
    Public rsList As Interop.QBFC16.IResponseList
    Public invoiceList As Interop.QBFC16.IInvoiceRetList

    Public SalesOrderRet As Interop.QBFC16.ISalesOrderRet
    Public LinkedTxnList As Interop.QBFC16.ILinkedTxnList
    Public LinkedTxn As Interop.QBFC16.ILinkedTxn
    Public ReceivePaymentQuery As Interop.QBFC16.IReceivePaymentQuery
    Public ReceivePaymentRetList As Interop.QBFC16.IReceivePaymentRetList
    Public ReceivePaymentRet As Interop.QBFC16.IReceivePaymentRet

    Public AppliedToTxnRet As Interop.QBFC16.IAppliedToTxnRet

    ' Jan '11
    ''' <summary>
    ''' QBClose resets this to False after tearing down the session.
    ''' </summary>
    Public QBOpened As Boolean

    ''' <summary>
    ''' Typed Object, so it accepts whatever value is assigned to it, whether text or a number.
    ''' </summary>
    Public Vers

#End Region 'Global QuickBooks QBFC3 Variables

End Module 'qbCommon
