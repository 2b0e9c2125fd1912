Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports System.Xml
Imports System.IO
Imports System.Diagnostics
Imports System.Math
Imports System.Text
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports DevDefined.OAuth.Consumer
Imports DevDefined.OAuth.Framework
Imports Excel = Microsoft.Office.Interop.Excel
Imports OAuthAppLib
Imports System.Web
Imports RestSharp
Imports RestSharp.Serialization.Xml
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Services
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Utility
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.Data
Imports QBOAPIV3DT
Imports qbc = MeterBillingMgr.qbCommon
Imports qbo = MeterBillingMgr.qbCommonOAuth2
Imports com = MeterBillingMgr.CommonM
Imports qbcb = MeterBillingMgr.QBCommonBoth
Imports ss = MeterBillingMgr.StringCipher
Imports psC = MeterBillingMgr.ProductCompanies
Imports qbca = MeterBillingMgr.QBCommonAdding

''' <summary>
''' Shared state and helpers for the online accounting connection. Nearly every entity holder below
''' is a module-level global that is filled by one method and read by another. For example,
''' qbDoRequestV3 posts whatever InvoiceAddV3, CheckAddV3 or BillAddV3 and the IPPLineAR /
''' IPPLinePurchaseAR lists hold when it is called. Callers must therefore set those holders first,
''' and must not assume they are reset between documents.
''' </summary>
Module qbCommonQBOV3

    'Currency
    Public CurrencyQuery As Intuit.Ipp.Data.Currency
    Public CurrencyRet As Intuit.Ipp.Data.Currency
    Public CurrencyRetList As List(Of Intuit.Ipp.Data.Currency)

    Public TimerIdleLogoff As Integer

    Public ItemCategorySupported As Boolean
    Public QBOIsTrial As Boolean

    Public Const QBODllFn As String = "QBOAPIV3DT.dll"

    ''' <summary>
    ''' Connection profile that saveProfileToDisk serializes and encrypts. It must be non-null
    ''' before saving. readProfileFromDisk returns a profile but does not store it here, so the
    ''' caller assigns it.
    ''' </summary>
    Public _ippRealmOAuthProfile As IppRealmOAuthProfile

    Public oauthValidator As Intuit.Ipp.Security.OAuth2RequestValidator
    Public _ippRealmOAuthProfilex As IppRealmOAuthProfile
    Public QBOPreferencesLO As List(Of Preferences)

    Public QBOLastRefreshDate As Date

    Public Const QBConnectionStateNewCon As String = "N"

    ''' <summary>
    ''' Service context and data service used by qbDoRequestV3 for every Add call. QBClose sets both
    ''' to Nothing, in this module and in QBAPIV3Cl, so the two always agree on whether a live
    ''' service exists.
    ''' </summary>
    Public TheContext As ServiceContext
    Public TheDataService As Intuit.Ipp.DataService.DataService

    Public TaxNameTypeAR() As ItemTypeEnum

    ''' <summary>
    ''' Invoice lines, sent as an array when qbDoRequestV3 handles an ID starting with "I". Checks
    ''' and bills ("C" and "B") take their lines from IPPLinePurchaseAR instead.
    ''' </summary>
    Public IPPLineAR As List(Of Intuit.Ipp.Data.Line)
    Public IPPLinePurchaseAR As List(Of Intuit.Ipp.Data.Line)
    Public Const OAuth2AppNo As Short = 8

    Public Const TheAppNo As Short = 8

    Public Const xx As String = "PLACEHOLDER_XX"
    Public Const xx2 As String = "PLACEHOLDER_XX2"
    Public Const TheConsumerSecretTest As String = "YOUR_TEST_CONSUMER_SECRET"
    Public Const xx23 As String = "PLACEHOLDER_XX23"

    Public TimeTrackingRetV3 As TimeActivity
    Public PreferencesRet As Intuit.Ipp.Data.Preferences

    Public Const AutoApplyTrue As String = "True"
    Public Const AutoApplyFalse As String = "False"
    Public Const AutoApplyByTxnId As String = "BYTXNID"

    Public Const QBTermsCon As String = "QuickBooks Terms """
    Public Const QBPayMethodCon As String = "Payment Method """

    Public VendorCreditAddV3 As Intuit.Ipp.Data.VendorCredit

    Public VendorCreditQuery As Intuit.Ipp.Data.VendorCredit
    Public VendorCreditRetV3 As Intuit.Ipp.Data.VendorCredit
    Public VendorCreditRetList As List(Of Intuit.Ipp.Data.VendorCredit)
    Public VendorCreditAnsPtrsAR() As Short
    Public VendorCreditAnsPtr As Short
    Public VendorCreditCachePtr As Integer
    Public VendorCreditCacheRefNoAR() As String
    Public VendorCreditCacheDateAR() As String
    Public VendorCreditCacheTxnNOAR() As String
    Public VendorCreditCacheNameAR() As String
    Public VendorCreditCacheListIDAR() As String
    Public VendorCreditCacheAmtAR() As String

    Public BillPaymentCheckAddV3 As Intuit.Ipp.Data.BillPayment
    Public BillPaymentCheckRetV3 As Intuit.Ipp.Data.BillPayment
    Public BillPaymentCheckRetList As List(Of Intuit.Ipp.Data.BillPayment)
    Public BillPaymentCheckQuery As Intuit.Ipp.Data.BillPayment

    Public BillPaymentCreditCardAdd As Intuit.Ipp.Data.BillPayment
    Public CreditCardChargeAdd As Intuit.Ipp.Data.CreditCardPayment
    Public CreditCardChargeQuery As Intuit.Ipp.Data.CreditCardPayment
    Public CreditCardChargeRetV3 As Intuit.Ipp.Data.CreditCardPayment
    Public CreditCardChargeRetList As List(Of Intuit.Ipp.Data.CreditCardPayment)

    Public CreditCardCreditAdd As Intuit.Ipp.Data.CreditCardPayment
    Public CreditCardCreditQuery As Intuit.Ipp.Data.CreditCardPayment
    Public CreditCardCreditRet As Intuit.Ipp.Data.CreditCardPayment
    Public CreditCardCreditRetList As List(Of Intuit.Ipp.Data.CreditCardPayment)
    Public CreditCardInfo

    Public Const QBOEKeyCon As String = "Software\Intuit\QBOEQBXMLRP\"
    Public Const QBOEKeyInstallIDCon As String = "InstallationID"
    Public Const QBOEKeyConnTktCon As String = "ConnTkt"

    Public sRepPgmNamesAR() As String
    Public iRepNdxAR() As Integer
    Public iRepMax As Integer
    Public iRepFName As Integer = 1
    Public iRepFDate As Integer
    Public iRepFAmount As Integer
    Public iRepFType As Integer
    Public iRepFRefNo As Integer
    Public iRepFOpenBal As Integer
    Public iRepFQty As Integer
    Public iRepPFCofSales As Integer
    Public iRepFAvgPrice As Integer

    Public QBOpenTimer As Double
    Public QBOpenTime As Date

    Public ORJournalLineList As JournalEntry
    ''' <summary>
    ''' Created when the module loads, so it is never Nothing. The same instance is reused until
    ''' something replaces it.
    ''' </summary>
    Public JournalEntryAdd As New JournalEntry
    Public ORJournalLine As New JournalEntryLineDetail

    Public JournalEntryQuery As JournalEntry
    Public JournalEntryRetV3 As JournalEntry
    Public JournalEntryRetList As List(Of JournalEntry)

    Public JournalCreditLine As JournalEntryLineDetail
    Public JournalDebitLine As JournalEntryLineDetail

    Public CompanyRet As Company

    Public bIterationNotSupported As Boolean       'only supported in QBFC 4
    Public ItemOtherChargeRetList As List(Of Item)

    ''' <summary>
    ''' Declared with upper bound 1, so it holds two slots, indexes 0 and 1.
    ''' </summary>
    Public ItemNameIfListID(1) As String
    Public ItemHandlingListID As String
    Public ItemDonationsListID As String
    Public ItemDiscountListID As String
    Public ItemFeesListID As String
    Public ItemShippingListID As String
    Public ItemShippingDesc As String
    Public ItemShippingOrObj As Object
    Public ItemShippingObj As Object
    Public ItemShippingOrType As ItemTypeEnum
    Public ItemOtherListID As String
    Public ItemOtherDesc As String
    Public ItemOtherOrObj As Object
    Public ItemOtherObj As Object
    Public ItemOtherOrType As ItemTypeEnum

    'DataExt
    Public DataExt
    Public DataExtMaxLen As Short = 30

    Public TheTdet, TheLDet

    Public Const InstallQBFC As Boolean = True

    Public ENConnection  'extended connection for e/commerce
    Public qbTicket
    Public qbPost

    Public Cust1Ret As Customer
    Public Cust1ListIDAR() As String
    Public Cust1RetAR() As Customer

    Public IsNotUsingCustomerTaxCode As Boolean
    Public IsNotUsingVendorTaxCode As Boolean
    Public IsNotUsingAmountsIncludeTax As Boolean

    Public ClassQuery As [Class]
    Public ClassRetList As List(Of [Class])
    Public ClassRet As [Class]
    Public ClassAdd As [Class]

    Public SalesTaxCodeQuery As TaxCode
    Public SalesTaxCodeRet As TaxCode
    Public SalesTaxCodeRetList As List(Of TaxCode)

    Public SalesRepQuery
    Public SalesRepMod
    Public SalesRepRetList As List(Of Object)

    Public SalesRepRetV3

    Public PaymentMethodQuery As PaymentMethod
    Public PaymentMethodAdd As PaymentMethod
    Public PaymentMethodRetList As List(Of PaymentMethod)
    Public PaymentMethodRetV3 As PaymentMethod

    Public PaymentLine As Intuit.Ipp.Data.Line

    Public TransactionQuery

    Public TransactionRet
    Public TransactionRetList

    Public TransactionTypeFilter
    Public TransactionModifiedDateRangeFilter
    Public TransactionItemFilter
    Public TransactionFilter
    Public TransactionEntityFilter
    Public TransactionDateRangeFilter
    Public TransactionClassFilter
    Public TransactionAccountFilter

    Public InvoiceLineAddV3 As Intuit.Ipp.Data.Line
    Public orInvoiceLineAdd As Intuit.Ipp.Data.Line
    Public InvoiceRetList As List(Of Invoice)
    Public InvoiceRetV3 As Invoice
    Public EstimateAddV3 As Intuit.Ipp.Data.Estimate
    Public EstimateLineAdd As Intuit.Ipp.Data.Line

    Public EstimateLineRetList As List(Of Intuit.Ipp.Data.Line)
    Public EstimateLineRet As Intuit.Ipp.Data.Line
    Public EstimateLineGroupRet As Intuit.Ipp.Data.Line
    Public orEstimateLineAdd As Intuit.Ipp.Data.Line
    Public EstimateLineGroupAdd As Intuit.Ipp.Data.Line

    Public EstimateQuery As Intuit.Ipp.Data.Estimate
    Public EstimateRetList As List(Of Intuit.Ipp.Data.Estimate)
    Public EstimateRetV3 As Intuit.Ipp.Data.Estimate
    Public EstimateMod As Intuit.Ipp.Data.Estimate

    Public SalesOrderAddV3 As Intuit.Ipp.Data.SalesOrder
    Public SalesOrderLineAdd As Intuit.Ipp.Data.Line
    Public SalesOrderLineRet As Intuit.Ipp.Data.Line
    Public SalesOrderRetV3 As Intuit.Ipp.Data.SalesOrder
    Public SalesOrderRetList As List(Of Intuit.Ipp.Data.Line)
    Public SalesOrderLineGroupAdd As Intuit.Ipp.Data.Line
    Public SalesOrderMod As Intuit.Ipp.Data.SalesOrder
    Public orSalesOrderLineMod As Intuit.Ipp.Data.Line
    Public SalesOrderQuery As Intuit.Ipp.Data.SalesOrder
    Public SalesOrderLineGroupRet As Intuit.Ipp.Data.Line

    Public SalesReceiptAddV3 As Intuit.Ipp.Data.SalesReceipt
    Public SalesReceiptLineAdd As Intuit.Ipp.Data.Line

    Public SalesReceiptLineRet As Intuit.Ipp.Data.Line
    Public SalesReceiptRetV3 As Intuit.Ipp.Data.SalesReceipt
    Public SalesReceiptRetList As List(Of Intuit.Ipp.Data.SalesReceipt)
    Public SalesReceiptLineGroupAdd As Intuit.Ipp.Data.Line

    Public orSalesReceiptLineAdd As Intuit.Ipp.Data.Line
    Public OrSalesReceiptLineRet As Intuit.Ipp.Data.Line

    Public SalesReceiptQuery As Intuit.Ipp.Data.Line
    Public SalesReceiptLineGroupRet As Intuit.Ipp.Data.Line
    Public SalesReceiptMod As Intuit.Ipp.Data.Line

    Public EntityQuery
    Public EntityFilter
    Public OREntityFilter
    Public OREntityRet
    Public OREntityRetList

    Public CreditMemoQuery As Intuit.Ipp.Data.CreditMemo
    Public CreditMemoRetList As List(Of Intuit.Ipp.Data.CreditMemo)
    Public CreditMemoRetV3 As Intuit.Ipp.Data.CreditMemo
    Public CreditMemoLineRet As Intuit.Ipp.Data.Line
    Public CreditMemoLineRetList As List(Of Intuit.Ipp.Data.Line)
    Public CreditMemoAddV3 As Intuit.Ipp.Data.CreditMemo
    Public orCreditMemoLineAdd As Intuit.Ipp.Data.Line
    Public CreditMemoLineAdd As Intuit.Ipp.Data.Line
    Public CreditMemoLineGroupAdd As Intuit.Ipp.Data.Line

    Public InventoryAdjustmentQuery
    Public InventoryAdjustmentLineRet
    Public InventoryAdjustmentLineRetList
    Public InventoryAdjustmentRet
    Public InventoryAdjustmentRetList

    Public ThisCustomerRetV3 As Customer
    Public CustomerMod As Intuit.Ipp.Data.Customer
    Public CustModCnt As Short

    Public bIsOrigCustNm As Boolean

    Public CustomerTypeAdd
    Public CustomerTypeQuery
    Public CustomerTypeRetList As List(Of Object)

    Public VendorTypeAdd
    Public VendorTypeQuery
    Public VendorTypeRetList As List(Of Object)
    Public VendorTypeRet As Object

    Public DepositRet As Deposit
    Public DepositAdd As Deposit
    Public DepositAddAR As Deposit()
    Public DepositLineAdd

    Public ReceivePaymentRetV3 As Intuit.Ipp.Data.Payment
    Public ReceivePaymentRetList As List(Of Intuit.Ipp.Data.Payment)
    Public ReceivePaymentQuery As Intuit.Ipp.Data.Payment
    Public ReceivePaymentAddV3 As Intuit.Ipp.Data.Payment
    Public ReceivePaymentMod As Intuit.Ipp.Data.Payment

    Public AppliedToTxnAddV3
    Public AppliedToTxnRet

    Public POVendorsAR() As String
    Public ThisPOVendorNdx As Short
    Public POVNdx As Short
    Public ThisPONdx As Short

    Public RequestMsgSetPOAR()
    Public ResponseMsgSetPOAR()

    Public RequestMsgSetBillAR()
    Public ResponseMsgSetBIllAR()

    Public VendorRetList As List(Of Intuit.Ipp.Data.Vendor)
    Public VendorAdd As Intuit.Ipp.Data.Vendor
    Public VendorMod As Intuit.Ipp.Data.Vendor
    Public VendorQuery As Intuit.Ipp.Data.Vendor
    Public VendorRetV3 As Intuit.Ipp.Data.Vendor

    Public VendorTypeAR()

    Public ORPurchaseOrderLineRetList As List(Of Intuit.Ipp.Data.Line)
    Public ORPurchaseOrderLineRet As Intuit.Ipp.Data.PurchaseOrder
    Public orPurchaseOrderLineAdd As Intuit.Ipp.Data.Line

    Public PurchaseOrderLineRet
    Public PurchaseOrderLineAdd

    Public PurchaseOrderQuery As Intuit.Ipp.Data.PurchaseOrder
    Public ExpenseLineRetList As List(Of Intuit.Ipp.Data.AccountBasedExpenseLineDetail)
    Public ExpenseLineRet As Intuit.Ipp.Data.AccountBasedExpenseLineDetail
    Public PurchaseOrderRetList As List(Of Intuit.Ipp.Data.PurchaseOrder)
    Public PurchaseOrderRetV3 As Intuit.Ipp.Data.PurchaseOrder
    Public PurchaseOrderMod As Intuit.Ipp.Data.PurchaseOrder
    Public PurchaseOrderAdd As Intuit.Ipp.Data.PurchaseOrder
    Public PurchaseOrderAddAR() As Intuit.Ipp.Data.PurchaseOrder
    Public BillAddAR() As Intuit.Ipp.Data.Bill

    Public ORItemLineAdd As Intuit.Ipp.Data.Item
    Public ItemLineAdd As Intuit.Ipp.Data.Line
    Public ItemGroupLineAdd As Intuit.Ipp.Data.Line

    Public ShipMethodAdd As Intuit.Ipp.Data.ShipMethod
    Public ShipMethodQuery As Intuit.Ipp.Data.ShipMethod
    Public ShipMethodRetList As List(Of Intuit.Ipp.Data.ShipMethod)
    Public ShipMethodRet As Intuit.Ipp.Data.ShipMethod

    Public ItemInventoryAdd As [Item]
    Public ItemSalesTaxQuery As [Item]
    Public ItemSalesTaxGroupRetList As List(Of Intuit.Ipp.Data.Item)
    Public ItemInventoryMod As [Item]
    Public ItemNonInventoryMod As [Item]
    Public ItemNonInventoryAdd As [Item]

    Public ItemInventoryAssemblyRetV3 As [Item]
    Public ItemInventoryAssemblyCollection
    Public ItemSubTotalRetV3 As [Item]
    Public ItemServiceMod As [Item]

    Public ItemMaxLen As Short
    Public NameMaxLen As Short

    Public ItemSalesTaxRetV3 As Item
    Public ItemOtherChargeRetV3 As [Item]
    Public ItemSalesTaxRetList As List(Of Item)

    Public orItemRetList As List(Of Intuit.Ipp.Data.Item)
    Public ORItemRetV3 As Intuit.Ipp.Data.Item

    Public ItemQuery As Intuit.Ipp.Data.Item
    Public ItemInventoryRetV3 As Intuit.Ipp.Data.Item
    Public ItemNonInventoryRetV3 As Intuit.Ipp.Data.Item
    Public ItemNonInventoryRetList As List(Of Intuit.Ipp.Data.Item)
    Public ItemInventoryRetList As List(Of Intuit.Ipp.Data.Item)

    Public ItemDiscountQuery As Intuit.Ipp.Data.Item
    Public ItemDiscountRetList As List(Of Intuit.Ipp.Data.Item)
    Public ItemDiscountRetV3 As Intuit.Ipp.Data.Item

    Public ItemFixedAssetRet As Intuit.Ipp.Data.Item
    Public ItemPaymentRetV3 As Intuit.Ipp.Data.Item

    Public ItemServiceAdd As Intuit.Ipp.Data.Item
    Public ItemServiceRetV3 As Intuit.Ipp.Data.Item

    Public SyncToken As String

    Public ItemSalesTaxGroupRetV3 As Item

    Public EstimateSyncToken As String   'Change Approved label
    Public EstimateTxnId As String   'Change Approved label

    Public CustomerListIDfromEstimate As String   'Change Approved label

    Public CheckQuery As Intuit.Ipp.Data.Purchase
    Public CheckRetV3 As Intuit.Ipp.Data.Purchase
    Public CheckRetList As List(Of Intuit.Ipp.Data.Purchase)
    Public CheckAddV3 As Intuit.Ipp.Data.Purchase

    Public ResponseType As Short

    Public BillQuery As Intuit.Ipp.Data.Bill
    Public BillFilter As Intuit.Ipp.Data.Bill
    Public BillRetV3 As Intuit.Ipp.Data.Bill
    Public BillRetList As List(Of Intuit.Ipp.Data.Bill)

    Public BillAddV3 As Intuit.Ipp.Data.Bill
    Public ExpenseLineAdd As Intuit.Ipp.Data.Line
    Public ExpenseLineAddList As List(Of Intuit.Ipp.Data.Line)
    Public ItemTypeCode As Intuit.Ipp.Data.ItemTypeEnum
    Public Const ThisItemNdxAlreadyDoneCon As Integer = -9992999

    Public InvoiceLineGroupAdd As Intuit.Ipp.Data.Item
    Public ItemGroupLineRet As Intuit.Ipp.Data.Item
    Public ItemGroupRetV3 As Intuit.Ipp.Data.Item

    Public EstLineNdx As Short
    Public orEstimateLineRet As Intuit.Ipp.Data.Line
    Public estNdx As Short

    Public ORItemLineRetList As List(Of Intuit.Ipp.Data.Line)
    Public ORItemLineRet As Intuit.Ipp.Data.Line
    Public OrSalesOrderLineRet As Intuit.Ipp.Data.Line

    Public ResponseList

    Public orInvoiceLineMod As Intuit.Ipp.Data.Line

    Public InvoiceAddV3 As Intuit.Ipp.Data.Invoice
    ''' <summary>
    ''' Dim at module level makes this holder private to the module, unlike the Public holders
    ''' around it.
    ''' </summary>
    Dim InvoiceLineRet As Intuit.Ipp.Data.Line

    Public StandardTermsAdd As Intuit.Ipp.Data.Term
    Public TermsQuery As Intuit.Ipp.Data.Term
    Public ORTermsRetV3 As Intuit.Ipp.Data.Term
    Public ORTermsRetList As List(Of Intuit.Ipp.Data.Term)
    Public StandardTermsRetV3 As Intuit.Ipp.Data.Term
    Public DateDrivenTermsRetV3 As Intuit.Ipp.Data.Term

    Public AccountRetV3 As Intuit.Ipp.Data.Account

    Public AccountTypeARV3() As AccountTypeEnum

    Public CompanyQueryQBO As Company

    Public InvoiceAddAR() As Intuit.Ipp.Data.Invoice
    Public ORInvoiceAddLineAR() As Intuit.Ipp.Data.Line

    Public InvoiceLineAddAR() As Intuit.Ipp.Data.Line
    Public InvoiceLineGroupAddAR() As Intuit.Ipp.Data.Line
    Public ExpenseLineAR As List(Of Intuit.Ipp.Data.Line)

    Public SalesLineAR As List(Of Intuit.Ipp.Data.Line)

    Public InvoiceQuery As Intuit.Ipp.Data.Invoice
    Public InvoiceFilter As Intuit.Ipp.Data.Invoice

    Public InoviceAddV3 As Intuit.Ipp.Data.Invoice
    Public rsLiInvoiceRetst
    Public Vers

    ''' <summary>
    ''' Per-company profile files are named "&lt;company&gt;_" plus OAuthProfileFn. The pattern
    ''' "*_MeterBillingMgrProfile.dat" lets readProfileFromDisk list every saved company. A file
    ''' without a prefix is the default profile used when no company is chosen.
    ''' </summary>
    Public encryptedRealmProfile As String = ""
    Public OAuthProfileFn As String = "MeterBillingMgrProfile.dat"
    Public CompanyNamesFn As String = "CompanyNames.Dat"
    ''' <summary>
    ''' Full path of the profile last read or saved. saveProfileToDisk prefers it over the default
    ''' path. A value starting with "-" makes saveProfileToDisk refuse to write.
    ''' </summary>
    Public OAuthProfileFFn As String = ""
    ''' <summary>
    ''' readProfileFromDisk offers the company picker only while this is empty. Any other value,
    ''' such as QBConnectionStateNewCon "N", skips straight to the default or named file.
    ''' </summary>
    Public QBConnectionState As String = ""
    Public OAuthProfileFnPattern As String = "*_" & OAuthProfileFn
    ''' <summary>
    ''' Plain XML of the last profile written by saveProfileToDisk, kept in memory after the
    ''' encrypted copy is written.
    ''' </summary>
    Public _IppOauthDeEncrytedRealmProfileStr As String = ""
    ''' <summary>
    ''' First entry of the preferences list fetched by QBOpenV3 after a successful open. It is left
    ''' unchanged when the query returns nothing.
    ''' </summary>
    Public QBOPreferences As Preferences = Nothing
    Public CustFld4CustQBONameAR() As String = Nothing
    Public CustFld4CustInUseAR() As Boolean = Nothing
    ''' <summary>
    ''' Both helper objects are created at module load. aQBCom does the null-tolerant
    ''' QBSetVal/QBGetVal copies used throughout, and receives the QBOpened and ProdPath values in
    ''' QBOpenItOld.
    ''' </summary>
    Public aQB As New QBOAPIV3DT.QBAPIV3Cl
    Public aQBCom As New QBOAPIV3DT.QBCommonCL
    Public QBEdition As Object = Nothing

    Public xsdfaf As String = "PLACEHOLDER_XSDFAF"
    Public TheConsumerKeyTest As String = "YOUR_TEST_CONSUMER_KEY"
    Public xxsd As String = "PLACEHOLDER_XXSD"
    Public TheConsumerKey As String = "YOUR_CONSUMER_KEY"

    Public TheClientIDKey As String = "YOUR_CLIENT_ID"

    Public xx2b As String = "PLACEHOLDER_XX2B"

    Public TheConsumerSecret As String = "YOUR_CONSUMER_SECRET"

    Public TheClientSecret As String = "YOUR_CLIENT_SECRET"

    Public RequestMsgSetTempXML As String = ""

    Private xxxx As String = ""

    ''' <summary>
    ''' Returns False on every path, because the result is never assigned. The error handler below
    ''' only decides whether to skip a failing line or show a dialog.
    ''' </summary>
    Public Function IsItemSupportsSites(ByRef pItem As String) As Boolean

        On Error GoTo L1

        If qbcb.DoingQBOE OrElse pItem = "" Then
        End If
L0:
        Exit Function
' Error-handler pattern used across this module. It records the number and text in com. In
' MyTesting mode it stops in the debugger and retries the line. Error 438 (member not supported on
' a late-bound object) and one other fixed number are skipped with Resume Next. Any other error
' shows a Yes/No dialog.
L1:
        com.Ern = Err.Number
        com.Erd = Err.Description
        com.Msg = "Is Item Supports Sites Err=" & com.Ern & " " & com.Erd & " Last=" & com.WhereAT
        If com.MyTesting = True Then
            Stop
            If com.Ern = -2147220725 Or com.Ern = 438 Then Resume Next
            Resume
        End If
        If com.Ern = -2147220725 Or com.Ern = 438 Then Resume Next
        com.DoErrorsNoReturnStd(com.Msg, "ERROR", vbTab & vbTab, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)
        Resume L0

    End Function

    ''' <summary>
    ''' Trims the ByRef argument in place, so the caller's variable comes back trimmed. Returns True
    ''' in every case, including an empty or all-space class.
    ''' </summary>
    Public Function CheckClass(ByRef pClass As Object) As Boolean

        pClass = Trim(pClass)
        If pClass = "" Then Return True
        Return True

    End Function

    ''' <summary>
    ''' Copies fixed slots of an address array into a late-bound address object. Slots 0–3 go to
    ''' Line1–Line4, 10 to Note, 12 to City, 13 to State, 14 to PostalCode and 15 to Country, so the
    ''' array needs at least 16 elements. pBlanksOK is passed through to QBSetVal for each field.
    ''' </summary>
    Public Function CopyAddrARToObj(ByVal pAddrObj As Object, ByRef pAddrAR() As String, Optional ByRef pBlanksOK As Boolean = True) As Boolean

        On Error GoTo L0

        'Invoice addr
        Dim n As Integer
        Dim o As Integer
        Dim s As Integer
        Dim t As Integer
        Dim x As Integer

        ' Joining with no separator gives "" only when every slot is empty. For example, 16 blank
        ' strings return False and leave the object untouched.
        If Join(pAddrAR, "") = "" Then
            Return False
        End If
        ' Assigning to an untyped local makes each property access late-bound. An address object
        ' lacking one of these properties raises error 438, and the handler skips just that field.
        Dim y = pAddrObj
        aQBCom.QBSetVal(y.Line1, pAddrAR(0), pBlanksOK)
        aQBCom.QBSetVal(y.Line2, pAddrAR(1), pBlanksOK)
        aQBCom.QBSetVal(y.Line3, pAddrAR(2), pBlanksOK)
        aQBCom.QBSetVal(y.Line4, pAddrAR(3), pBlanksOK)

        aQBCom.QBSetVal(y.Note, pAddrAR(10), pBlanksOK)

        aQBCom.QBSetVal(y.Country, pAddrAR(15), pBlanksOK)

        aQBCom.QBSetVal(y.City, pAddrAR(12), pBlanksOK)
        aQBCom.QBSetVal(y.State, pAddrAR(13), pBlanksOK)
        aQBCom.QBSetVal(y.PostalCode, pAddrAR(14), pBlanksOK)

        Return True
L0:
        com.Ern = Err.Number
        com.Erd = Err.Description
        com.Msg = "Copy AddrARToObj Err=" & com.Ern & " " & com.Erd
        If com.Ern = 438 Or com.Ern = -2147220725 Then
            Resume Next
        End If
        If com.MyTesting = True Then
            If com.Ern = 438 Or com.Ern = -2147220725 Then Resume Next
            Stop
            Resume
        End If
        If com.Ern = 438 Or com.Ern = -2147220725 Then Resume Next
        ' After the dialog the function ends without reaching Return True, so a reported error
        ' yields False.
        com.DoErrorsNoReturnStd(com.Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)

    End Function

    ''' <summary>
    ''' Returns True without clearing anything.
    ''' </summary>
    Public Function QBClearAll() As Boolean

        Return True

    End Function

    '##########################      FUNCTIONS   ###########################
    Public Function SalesOrderAddSubComHdr(ByVal pName As String, Optional ByVal pShipMethod As String = "" _
       , Optional ByVal pMemo As String = "", Optional ByVal pListID As String = "" _
       , Optional ByVal pRefNo As String = "", Optional ByVal pCFAR() As String = Nothing _
       , Optional ByVal pRep As String = "", Optional ByVal pTerms As String = "", Optional ByVal pDate As String = "" _
            , Optional ByVal pAllowBlankRefNO As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        ' Returns False whatever arguments are passed, and leaves pOutReason as the caller
        ' supplied it.
        Return False
    End Function

    Public Function DoCustCreditCard(ByRef pObj As Object, Optional ByRef pOutReason As String = "") As Boolean

        ' Returns False without touching pObj or pOutReason.
        Return False

    End Function

    ''' <summary>
    ''' The body exits straight away, so the name returned is Nothing and pOutNdx is unchanged. On
    ''' the two skipped error numbers the handler sets the shared CurrencyNdx to -33. That disables
    ''' both conversion functions below, since they return early whenever CurrencyNdx &lt;= 0.
    ''' </summary>
    Public Function GetCurrencyName(Optional ByRef pCode As String = "", Optional ByRef pOutNdx As Short = -1 _
                       ) As String

        On Error GoTo L0

        Dim n As Integer
        Dim o As Integer
        Dim s As Integer
        Dim t As Integer
        Dim x As Integer

        Exit Function
L0:
        com.Ern = Err.Number
        com.Erd = Err.Description
        com.Msg = "Get Currency Name Err=" & com.Ern & " " & com.Erd
        If com.MyTesting = True Then
            Stop
            If com.Ern = 438 Or com.Ern = -2147220725 Then CurrencyNdx = -33 : Resume Next
            Resume
        End If
        If com.Ern = 438 Or com.Ern = -2147220725 Then CurrencyNdx = -33 : Resume Next
        com.DoErrorsNoReturn(com.Msg, "Critical" & vbTab & com.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)

    End Function

    ''' <summary>
    ''' Converts an amount string from one currency to another using the shared rate table. It
    ''' divides by the source rate, multiplies by the target rate and rounds to the target's decimal
    ''' places. The function value and pOutAmtStr start as the unconverted input, so every early
    ''' exit hands back the amount unchanged.
    ''' </summary>
    Public Function CurrencyConvertFrom2(ByRef pAmtStr As String, ByRef pCurrencyNameFrom As String, ByRef pCurrencyNameTo As String _
     , Optional ByRef pCurrencyFromNdx As Integer = -3, Optional ByRef pCurrencyToNdx As Integer = -3 _
       , Optional ByRef pOutAmtStr As String = "") As Double

        On Error GoTo L0

        Dim n As Integer

        Dim o = ""
        Dim s = ""
        Dim t = ""
        Dim x = ""
        Dim y = ""
        Dim aCurrencyFromName = ""
        CurrencyConvertFrom2 = Val(pAmtStr)
        pOutAmtStr = pAmtStr

        ' Early exits happen when no currency table is loaded, the amount is zero or non-numeric,
        ' a name is missing, or both names are the same.
        If CurrencyNdx <= 0 Then Return CurrencyConvertFrom2
        If Val(pAmtStr) = 0 Then Return CurrencyConvertFrom2
        If pCurrencyNameFrom = "" Or pCurrencyNameTo = "" Or pCurrencyNameFrom = pCurrencyNameTo Then Return CurrencyConvertFrom2

        Dim aInAmt As Double = Val(pAmtStr)
        Dim aInADoaInty As Double
        Dim aOutAmt As Double

        ' Names are uppercased on both sides, so "usd" matches a table entry "USD".
        x = UCase(pCurrencyNameFrom)
        y = UCase(pCurrencyNameTo)
        ' -3 marks "not found". A name absent from the table leaves its rate at -3 and triggers
        ' the unchanged return below. The shared L1 and L2 record the table rows of the source and
        ' target currency.
        aInADoaInty = -3
        aOutAmt = -3
        L1 = -3
        L2 = -3
        ' Scans the whole table without stopping early, so if a name appears twice the later row
        ' wins.
        For n = 0 To CurrencyNdx - 1
            If x = UCase(CurrencyNameAR(n)) Then
                aInADoaInty = CurrencyXRateAR(n)
                L1 = n
            End If
            If y = UCase(CurrencyNameAR(n)) Then
                aOutAmt = CurrencyXRateAR(n)
                L2 = n
            End If
        Next
        ' A stored rate of 0 is treated as 1, so a currency with no rate converts at parity rather
        ' than dividing by zero.
        If aInADoaInty = 0 Then aInADoaInty = 1
        If aOutAmt = 0 Then aOutAmt = 1

        If aInADoaInty < 0 Or aOutAmt < 0 Then Return CurrencyConvertFrom2
        Dim aAmount As Double
        ' Worked example: 100 with source rate 1.25 and target rate 0.8 gives 100 / 1.25 = 80,
        ' then 80 * 0.8 = 64. That is rounded to the target's CurrencyDecPlacesIntAR(L2) places.
        aAmount = aInAmt / aInADoaInty
        aAmount *= aOutAmt
        CurrencyConvertFrom2 = Math.Round(aAmount, CurrencyDecPlacesIntAR(L2))
        ' The text form uses the home decimal count unless the target has a positive count. With a
        ' target count of 2, t becomes "0.00" and 64 is written as "64.00". With a target count of
        ' 0, the value is rounded to a whole number but printed with the home digits.
        n = CurrencyHomeDecDigits
        If CurrencyDecPlacesIntAR(L2) > 0 Then n = CurrencyDecPlacesIntAR(L2)
        t = "0." & New String("0", n)
        pOutAmtStr = Format(CurrencyConvertFrom2, t)

        Exit Function
L0:
        com.Ern = Err.Number
        com.Erd = Err.Description
        com.Msg = "Currency Convert Input 2 Purchase Err=" & com.Ern & " " & com.Erd
        If com.MyTesting = True Then
            Stop
            If com.Ern = 438 Or com.Ern = -2147220725 Then CurrencyNdx = -33 : Resume Next
            Resume
        End If
        If com.Ern = 438 Or com.Ern = -2147220725 Then CurrencyNdx = -33 : Resume Next
        com.DoErrorsNoReturn(com.Msg, "Critical" & vbTab & com.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)

    End Function

    ' Home 'Foreign 'Rate 'then divide input amount by 'From Currency and multiply by 'To Currency
    Public Function CurrencyConvertPurchase(ByRef pAmtStr As String, ByRef pName As String _
     , Optional ByRef pCurrencyFromNdx As Integer = -3 _
     , Optional ByRef pCurrencyToNdx As Integer = -3, Optional ByRef pOutAmtStr As String = "" _
     , Optional ByRef pCurrencyInHome As Boolean = False _
     , Optional ByRef pItem As String = "", Optional ByRef pOutReason As String = "") As Double

        ' Converts a purchase amount into the vendor's currency. The source currency is
        ' CurrencyNameInput, or the home currency when pCurrencyInHome is set or the amount came
        ' from the item's stored cost. The real work is done by CurrencyConvertFrom2. Early
        ' returns give 0, because the function value is never set before them, while pOutAmtStr
        ' still holds the input text.
        On Error GoTo L0

        Dim n As Integer

        Dim o = ""
        Dim s = ""
        Dim t = ""
        Dim x = ""
        Dim y = ""
        Dim aCurrencyFromName = ""
        pOutReason = ""

        Dim aInAmtValue As Double = Val(pAmtStr)
        pOutAmtStr = pAmtStr
        Dim aInAmtStr As String = pAmtStr
        If CurrencyNdx <= 0 Then Return CurrencyConvertPurchase
        aCurrencyFromName = QBCommonBoth.CurrencyNameInput

        If pName = "" Then
            Return CurrencyConvertPurchase
        End If

        ' For a zero amount with an item given, the item's cost from ItemXCostAR replaces the
        ' amount and is treated as home currency. For example, an amount of "0" for an item
        ' costing "12.50" is converted from the home currency to the vendor's currency.
        If Val(pAmtStr) = 0 Then
            If pItem = "" Then Return CurrencyConvertPurchase
            Dim aItemNdx As Integer
            aItemNdx = QBOAPIV3DT.QBAPIV3Cl.GetThisItemNdx(pItem, -4, Nothing, True)
            If aItemNdx < 0 Then Return CurrencyConvertPurchase
            pOutAmtStr = QBOAPIV3DT.QBAPIV3Cl.ItemXCostAR(aItemNdx)
            If pOutAmtStr = "" Then Return CurrencyConvertPurchase
            aInAmtStr = pOutAmtStr
            aCurrencyFromName = QBCommonBoth.CurrencyHomeName
        End If

        ' The vendor row is looked up by name only when the shared ThisVendorNdx is negative. Once
        ' set, it is reused for later calls even if pName names another vendor, until some caller
        ' resets it.
        If QBCommonBoth.ThisVendorNdx < 0 Then
            If pName <> "" Then
                QBCommonBoth.ThisVendorNdx = QBOAPIV3DT.QBAPIV3Cl.GetVendorNdx(pName)  'Bill Input 
            End If
        End If
        If QBCommonBoth.ThisVendorNdx < 0 Then
            Return CurrencyConvertPurchase
        End If

        Dim aCurrencyToName As String = QBCommonBoth.VendorCurrencyNameAR(QBCommonBoth.ThisVendorNdx)

        If pCurrencyInHome Then aCurrencyFromName = QBCommonBoth.CurrencyHomeName
        ' Converts only when both currency names are known. Otherwise it returns Val of the
        ' original text, which is 0 in the item-cost case above even though pOutAmtStr then holds
        ' the item cost.
        If aCurrencyFromName <> "" And aCurrencyToName <> "" Then
            Dim aFromIndex As Integer = -3
            Dim aToIndex As Integer = -3
            aInAmtValue = CurrencyConvertFrom2(aInAmtStr, aCurrencyFromName, aCurrencyToName, aFromIndex, aToIndex, pOutAmtStr)
        End If

        t = "Currency Convert Purchase Exit " & aInAmtValue & " inAmt=" & pAmtStr
        fnDebug(t, 5)

        Return aInAmtValue
L0:
        com.Ern = Err.Number
        com.Erd = Err.Description
        com.Msg = "Currency Convert Input 2 Purchase Err=" & com.Ern & " " & com.Erd
        If com.MyTesting = True Then
            Stop
            If com.Ern = 438 Or com.Ern = -2147220725 Then CurrencyNdx = -33 : Resume Next
            Return CurrencyConvertPurchase
            Resume
        End If
        If com.Ern = 438 Or com.Ern = -2147220725 Then CurrencyNdx = -33 : Resume Next
        com.DoErrorsNoReturn(com.Msg, "Critical" & vbTab & com.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)
    End Function

    ''' <summary>
    ''' Resets every output parameter to empty, Nothing or False, writes a debug line and returns
    ''' False. The lookup parameters pName, pListID and pMatchCriterion are not read.
    ''' </summary>
    Public Function EntityQueryV3Sub(Optional ByVal pName As String = "", Optional ByVal pListID As String = "" _
       , Optional ByVal pMatchCriterion As String = "", Optional ByRef pOutObj As Object = Nothing _
       , Optional ByRef pOutType As String = "", Optional ByRef pOutRetType As Object = Nothing _
       , Optional ByRef pOutRetTypeStr As String = "", Optional ByRef pOutOrType As String = "" _
       , Optional ByRef pOutEditSequence As String = "", Optional ByRef pOutListID As String = "" _
       , Optional ByVal pDoReverseAlso As Boolean = False, Optional ByRef pOutIsOrigCustNm As Boolean = False _
       , Optional ByRef pOutName As String = "", Optional ByRef pOutReason As String = "") As Boolean

        Dim n = ""
        Dim o = ""
        Dim s = ""
        Dim t = ""
        Dim x = ""
        Dim y = ""
        pOutReason = ""
        pOutEditSequence = ""
        pOutIsOrigCustNm = False
        pOutListID = ""
        pOutType = ""
        pOutOrType = ""
        pOutObj = Nothing
        Dim aZeroClearRet As Boolean
        Dim aMsg As String = "Entity QuerySube Exit " & EntityQueryV3Sub & " " & pOutReason
        fnDebug(aMsg, 5)
        Return EntityQueryV3Sub

        com.Ern = Err.Number
        com.Erd = Err.Description
        com.Msg = "Entity QuerySub Err=" & com.Ern & " " & com.Erd
        If com.MyTesting = True Then
            Stop
            If com.Ern = 438 Or com.Ern = -2147220725 Then CurrencyNdx = -33 : Resume Next
            Return EntityQueryV3Sub
            Resume
        End If
        If com.Ern = 438 Or com.Ern = -2147220725 Then CurrencyNdx = -33 : Resume Next
        com.DoErrorsNoReturn(com.Msg, "Critical" & vbTab & com.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)

    End Function

    ''' <summary>
    ''' For the online edition only, reads the item's SalesTaxCodeRef into ItemXTaxCodeAR at the
    ''' shared cursor ItemXndx and returns that code. ItemXndx must already point at this item's
    ''' row, or another row is overwritten. Returns "" when the edition check fails (with reason
    ''' "Not QBOE") or when the item is Nothing.
    ''' </summary>
    Public Function GetItemTaxCode(ByRef pItemObj As Intuit.Ipp.Data.Item, Optional ByRef pOutReason As String = "") As String

        Dim aType As String
        Dim aTypeName As String
        Dim aTaxAmount As String
        Dim aTaxCode As String = ""
        Dim aVal As String = ""
        pOutReason = ""
        Try
            If qbcb.DoingQBOE = False Then
                pOutReason = "Not QBOE"
                Exit Try
            End If
            If pItemObj Is Nothing Then

                fnDebug("Get Item Tax Code the Object Is Nothing ")
                Exit Try
            End If
            QBAPIV3Cl.QBGetValRN(pItemObj.SalesTaxCodeRef, QBAPIV3Cl.ItemXTaxCodeAR(QBAPIV3Cl.ItemXndx))
            fnDebug("Get Item Tax Code tax code=" & QBAPIV3Cl.ItemXTaxCodeAR(QBAPIV3Cl.ItemXndx) & " Item=" & qbcb.Item & " ndx=" & QBAPIV3Cl.ItemXndx, 8)
            aTaxCode = QBAPIV3Cl.ItemXTaxCodeAR(QBAPIV3Cl.ItemXndx)
        Catch ex As Exception
            ' Failures are turned into a reason that includes the inner exception message, plus
            ' the stack trace in testing mode. The code returned is then still "".
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Get Item Tax Code Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            Dim aLast = Right(ex.StackTrace, 20)
            If MyTesting = True AndAlso ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            If MyTesting = True Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)
        End Try

        ' The exit log repeats the stored code and cursor only for the online edition.
        aVal = "Not QBOE"
        If qbcb.DoingQBOE = True Then
            aVal = QBAPIV3Cl.ItemXTaxCodeAR(QBAPIV3Cl.ItemXndx) & " ndx=" & QBAPIV3Cl.ItemXndx
        End If
        fnDebug("Get Item Tax Code Exit " & aTaxCode & " tax code=" & aVal, 8)
        Return aTaxCode

    End Function

    ''' <summary>
    ''' Drops the service context and data service in both this module and QBAPIV3Cl, and clears
    ''' qbc.QBOpened. The next QBOpenV3 therefore goes through the connect dialog again. Always
    ''' returns True.
    ''' </summary>
    Public Function QBClose() As Object
        TheContext = Nothing
        TheDataService = Nothing
        QBOAPIV3DT.QBAPIV3Cl.TheContext = TheContext
        QBOAPIV3DT.QBAPIV3Cl.TheDataService = TheDataService
        qbc.QBOpened = False
        Return True

    End Function

    ''' <summary>
    ''' Returns True at once when already open. Otherwise it shows the connect dialog modally; if
    ''' the dialog itself opened the connection, that is enough. Failing that, unless the dialog
    ''' left com.retB at 2, it opens through qbCommonOAuth2.QBOpenIt and then caches preferences.
    ''' Errors are reported and give False.
    ''' </summary>
    Public Function QBOpenV3(Optional ByVal pQBFFn As String = "", Optional ByRef pHowOpen As String = "" _
               , Optional ByRef pCloseIfNoQB As Boolean = True _
               , Optional ByRef pUnAttended As Boolean = False, Optional ByRef pCompFile As String = "", Optional ByRef pQuick As Boolean = False _
               , Optional ByVal pClear As Boolean = True _
               , Optional ByRef pOutReason As String = "") As Boolean

        Dim n As Integer
        Dim o As Integer
        Dim s As Integer
        Dim t As Integer
        Dim x As Integer
        Dim aPrefsKey = ""
        Dim aMDBFullFn As String = ""
        Dim aEvolutionDir As String = ""
        Dim aFirstEvolutionFolder As String = ""
        Dim aCurrentEvolutionFolder As String = ""
        Dim aQBAppDataFilenName = ""

        If qbc.QBOpened = True Then
            Return True
        End If
        On Error GoTo L3

        frmQBConnectDist.ShowDialog()

        If qbc.QBOpened = True Then Return True

        ' A retB of 2 skips opening entirely, so the function returns False.
        If com.retB = 2 Then
        Else
            QBOpenV3 = qbCommonOAuth2.QBOpenIt(False, False, False, False, pOutReason)

            ' Update Preferences
            If QBOpenV3 = True Then
                Dim aPreferencesList As List(Of Preferences)
                Dim aPrefMsg As String = ""
                aPreferencesList = QBOAPIV3DT.QBAPIV3Cl.QBAPIPreferencesQuerySub(Nothing, Nothing, aPrefMsg)
                ' Only a non-empty list replaces the cached preferences. An empty or failed query
                ' keeps whatever QBOPreferences held before.
                If aPreferencesList IsNot Nothing AndAlso aPreferencesList.Count > 0 Then
                    QBOPreferences = aPreferencesList(0)
                End If
                ' The keep-alive timer is started only when the settings form asks for it. It is
                ' never stopped here.
                If FormSettingsBase.chkKeepQuickBooksOnlineConnectionAlive.Checked = True Then
                    FormMain.tmrKeepQBOAlive.Enabled = True
                End If
            End If
        End If
L2:
        Dim aMsg As String = "QB Open Exit " & QBOpenV3 & " " & pOutReason & " QB Open=" & qbc.QBOpened
        fnDebug(aMsg, 5)

        Return QBOpenV3
L3:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "QB Open Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)
        QBOpenV3 = False
        Resume L2
    End Function

    ''' <summary>
    ''' Returns False on every path, since aOut is never set True. Along the way it marks the
    ''' connection closed in both qbc and aQBCom and copies ProdPath into aQBCom.
    ''' </summary>
    Public Function QBOpenItOld(Optional ByVal pForceOpen As Boolean = False, Optional ByVal pUseTemp As Boolean = False _
        , Optional ByVal pSaveProfile As Boolean = False, Optional ByVal pLoadProfile As Boolean = False _
        , Optional ByRef pOutReason As String = "")
        Dim aOut As Boolean
        On Error GoTo L1

L0:
        qbc.QBOpened = aOut 'This is false because we just came from qbClose() thru frmQBConnectDist() or QBOpeine
        aQBCom.QBOpened = qbc.QBOpened
        aQBCom.ProdPath = com.ProdPath

        Dim aRealmIDMsg = ""
        ' The realm id is added to the log only when a profile is loaded, which avoids a null
        ' reference when there is none.
        If _ippRealmOAuthProfile IsNot Nothing Then aRealmIDMsg = " Realmid=" & _ippRealmOAuthProfile.realmId

        Dim aMsg As String = "QB Open It Exit " & aOut & " " & pOutReason & " QB Open=" & qbc.QBOpened & aRealmIDMsg
        fnDebug(aMsg, 5)

        Return aOut

L1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "QB Open It Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)
        aOut = False
        Resume L0
    End Function

    ''' <summary>
    ''' Copies the company record into the shared Company* and QBCommonBoth fields. Each field is
    ''' assigned only when present, so a missing value keeps the previous company's value rather
    ''' than clearing it. The exceptions are the state and legal state/province, which are blanked
    ''' first. WhereAT marks the current section for the error message.
    ''' </summary>
    Public Function ParseCompanyRet(ByRef pCompanyRet As Company, ByRef pCountry As String _
            , Optional ByRef pOutReason As String = "")

        Dim aLine1, aLine2, aLine3, aLine4, aLine5, aCity, aState, aPostalCode, aCountry As String
        Dim aSalesTaxItemRef As String = ""
        Dim aURI As String
        Dim aState1 As Object
        Dim aEmail As String
        Dim aCountrySubDivCode As Object
        Dim aEmployerId As Object

        Dim aMsg As String = "Parse Company Ret Entered "
        fnDebug(aMsg, 5)
        WhereAT = "PCR, Enter "
        On Error GoTo L1

        ' A Nothing record sets the reason and returns Nothing without touching any shared field.
        If pCompanyRet Is Nothing Then
            pOutReason = "Company ret is nothing"
            GoTo L0
        End If

        If pCompanyRet.CompanyName IsNot Nothing Then QBCompanyName = pCompanyRet.CompanyName
        WhereAT = "PCR, Before Cust ar"

        If pCompanyRet.LegalName IsNot Nothing Then CompanyLegalName = pCompanyRet.LegalName

        'Company Address (Invoice, Envelope, Job Statement, Register:Inventory Activity)
        WhereAT = "PCR, Line "
        If pCompanyRet.CompanyAddr IsNot Nothing Then
            If pCompanyRet.CompanyAddr.Line1 IsNot Nothing Then CompanyAddr1 = pCompanyRet.CompanyAddr.Line1
            If pCompanyRet.CompanyAddr.Line2 IsNot Nothing Then CompanyAddr2 = pCompanyRet.CompanyAddr.Line2
            If pCompanyRet.CompanyAddr.Line3 IsNot Nothing Then CompanyAddr3 = pCompanyRet.CompanyAddr.Line3
            If pCompanyRet.CompanyAddr.Line4 IsNot Nothing Then CompanyAddr4 = pCompanyRet.CompanyAddr.Line4
            If pCompanyRet.CompanyAddr.City IsNot Nothing Then CompanyCity = pCompanyRet.CompanyAddr.City
            On Error Resume Next 'Canada no state
            ' Blanking first means a failed read of the subdivision code leaves the state empty
            ' instead of holding the previous company's state.
            CompanyState = ""
            CompanyState = pCompanyRet.CompanyAddr.CountrySubDivisionCode

            On Error GoTo L1
            If pCompanyRet.CompanyAddr.PostalCode IsNot Nothing Then CompanyPostalCode = pCompanyRet.CompanyAddr.PostalCode
            If pCompanyRet.CompanyAddr.CountryCode IsNot Nothing Then CompanyCountry = pCompanyRet.CompanyAddr.Country
        End If

        'Company Legal address
        WhereAT = "PCR, Legal Line "
        If pCompanyRet.LegalAddr IsNot Nothing Then
            If pCompanyRet.LegalAddr.Line1 IsNot Nothing Then CompanyLegalAddr1 = pCompanyRet.LegalAddr.Line1
            If pCompanyRet.LegalAddr.Line2 IsNot Nothing Then CompanyLegalAddr2 = pCompanyRet.LegalAddr.Line2
            If pCompanyRet.LegalAddr.Line3 IsNot Nothing Then CompanyLegalAddr3 = pCompanyRet.LegalAddr.Line3
            If pCompanyRet.LegalAddr.Line4 IsNot Nothing Then CompanyLegalAddr4 = pCompanyRet.LegalAddr.Line4
            If pCompanyRet.LegalAddr.City IsNot Nothing Then CompanyLegalCity = pCompanyRet.LegalAddr.City
            CompanyLegalProvince = ""
            CompanyLegalState = ""
            On Error Resume Next 'Canada no state
            aQBCom.QBGetVal(pCompanyRet.LegalAddr.CountrySubDivisionCode, QBCommonBoth.CompanyLegalState)
            On Error GoTo L1
            ' Province is copied from the legal state just read, so both hold the same subdivision
            ' code.
            CompanyLegalProvince = qbcb.CompanyLegalState
            If pCompanyRet.LegalAddr.PostalCode IsNot Nothing Then CompanyLegalPostalCode = pCompanyRet.LegalAddr.PostalCode
            ' The pCountry output comes from the legal address only, so it is left unchanged when
            ' there is no legal address.
            If pCompanyRet.LegalAddr.Country IsNot Nothing Then pCountry = pCompanyRet.LegalAddr.Country
        End If

        WhereAT = "PCR, Line For Cust "
        If pCompanyRet.CompanyAddr IsNot Nothing Then
            If pCompanyRet.CompanyAddr.Line1 IsNot Nothing Then aLine1 = pCompanyRet.CompanyAddr.Line1
            If pCompanyRet.CompanyAddr.Line2 IsNot Nothing Then aLine2 = pCompanyRet.CompanyAddr.Line2
            If pCompanyRet.CompanyAddr.Line3 IsNot Nothing Then aLine3 = pCompanyRet.CompanyAddr.Line3
            If pCompanyRet.CompanyAddr.Line4 IsNot Nothing Then aLine4 = pCompanyRet.CompanyAddr.Line4
            If pCompanyRet.CompanyAddr.City IsNot Nothing Then aCity = pCompanyRet.CompanyAddr.City
            ' The subdivision code for the local state is read only when not in the online
            ' edition.
            If Not DoingQBOE Then
                aState = ""

                On Error Resume Next 'Canada no state
                aQBCom.QBGetVal(pCompanyRet.CompanyAddr.CountrySubDivisionCode, aState)

                On Error GoTo L1
            End If

            If pCompanyRet.CompanyAddr.PostalCode IsNot Nothing Then aPostalCode = pCompanyRet.CompanyAddr.PostalCode
            If pCompanyRet.CompanyAddr.Country IsNot Nothing Then aCountry = pCompanyRet.CompanyAddr.Country
        End If

        WhereAT = "PCR, Phone "

        ' Phone, fax and email go straight into QBCommonBoth for use on the billing forms.
        If pCompanyRet.PrimaryPhone IsNot Nothing Then QBCommonBoth.CompanyPhone = pCompanyRet.PrimaryPhone.FreeFormNumber
        If pCompanyRet.Fax IsNot Nothing Then QBCommonBoth.CompanyFax = pCompanyRet.Fax.FreeFormNumber

        If pCompanyRet.Email IsNot Nothing Then QBCommonBoth.CompanyEmail = pCompanyRet.Email.Address
        If pCompanyRet.Email IsNot Nothing Then aEmail = "" : aEmail = pCompanyRet.Email.Address
        If pCompanyRet.WebSite IsNot Nothing Then aURI = "" : aQBCom.QBGetVal(pCompanyRet.WebSite.URI, aURI)
        If QBCommonBoth.QBCountry = "CA" Then
        End If
        ' The employer id is read only for US companies.
        If QBCommonBoth.QBCountry = "US" Then
            If pCompanyRet.EmployerId IsNot Nothing Then aEmployerId = pCompanyRet.EmployerId
        End If

        WhereAT = "PCR, Data Ext "

        ' True is set only when every section completes. Error paths return Nothing with
        ' pOutReason holding the message.
        ParseCompanyRet = True
L0:
        aMsg = "Parse Company Ret Exit " & ParseCompanyRet & " " & pOutReason
        fnDebug(aMsg, 5)
        Exit Function

L1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Parse Company Ret Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting = True Then
            If Ern = 438 Or Ern = -2147220725 Then Resume Next

            Stop
            Resume
        End If
        If Ern = 438 Or Ern = -2147220725 Then Resume Next
        pOutReason = Msg

        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg _
            , "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)
        Resume L0

    End Function

    ''' <summary>
    ''' Returns at once when ResponseMsgSet is Nothing. Otherwise it walks ResponseList, and for
    ''' each response with status 0 and a Detail, stores it in CompanyRet and passes it to
    ''' ParseCompanyRet with Country. Errors are recorded in pOutReason and shown in a dialog.
    ''' </summary>
    Public Function ParseCompanyRetXX(ByRef ResponseMsgSet As Company, ByRef Country As String _
            , Optional ByRef pOutReason As String = "")

        Dim ResponseMsgRet
        Dim aMsg As String
        Dim Ndx As Integer
        aMsg = "Parse Company Ret Entered "
        fnDebug(aMsg, 5)

        On Error GoTo L0

        If ResponseMsgSet Is Nothing Then Exit Function
        For Ndx = 0 To ResponseList.Count - 1
            If ResponseMsgRet.StatusCode = 0 Then
                If ResponseMsgRet.Detail IsNot Nothing Then
                    CompanyRet = ResponseMsgRet.Detail
                    ParseCompanyRet(CompanyRet, Country)
                End If
            End If
        Next
        Exit Function
L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Parse Company Query Sub Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & vbTab & vbTab & vbTab & Msg _
                            , "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)

    End Function

    ''' <summary>
    ''' Posts one prepared document to the online service. The type comes from the first letter of
    ''' pID, uppercased: "I" for an invoice, "C" for a check (a Purchase), "B" for a bill. The
    ''' caller must fill the matching header holder and line list first. Returns True only when the
    ''' service returns a created entity, which is also handed back in pOutRetObj.
    ''' </summary>
    Public Function qbDoRequestV3(Optional ByVal pID As String = "", Optional ByVal pGetLines As Boolean = False _
            , Optional ByVal pRequestMsgSet As Object = Nothing, Optional ByVal pResponseMsgSet As Object = Nothing, Optional ByVal pClearDoing As Boolean = False _
           , Optional ByVal pReportErr As Boolean = True, Optional ByRef pLineColl As Collection = Nothing _
           , Optional ByVal pRetry As Boolean = False, Optional ByVal pIgnoreNotInList As Boolean = False _
           , Optional ByVal pdoErrChecks As Boolean = False, Optional ByRef pOutListID As String = "", Optional ByRef pOutTxnID As String = "" _
           , Optional ByRef pOutEditSequence As String = "", Optional ByVal pClearRequest As Boolean = True _
           , Optional ByVal pXML As String = "" _
           , Optional ByRef pOutRetObj As Object = Nothing _
           , Optional ByRef pOutReason As String = "") As Boolean

        Dim aTxnID As String = pID
        Dim aListIDFilled = ""

        pOutReason = ""
        pOutEditSequence = ""
        pOutListID = ""
        pOutTxnID = ""
        pOutRetObj = Nothing
        Dim aType = aTxnID

        ' An empty pID shows a Yes/No/Cancel dialog and returns False before any connection check.
        If aTxnID = "" Then
            pOutReason = "No Transaction type "
            DoErrorsNoReturnCancelStop(pOutReason, "ERROR", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel)
        ElseIf Not qbCommonOAuth2.TestIfRefreshRequired(False, "", 5, pOutReason) Then
            pOutReason = "Unable to connect to " & AccntAp & " Open failed and is not connected reason" & pOutReason
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & vbTab & vbTab & pOutReason _
                             , "Hit YES to continue, NO to terminate")
        Else
            ' Only the first letter matters. "Invoice" and "inv" both post an invoice, and any pID
            ' starting with C, such as "Check" or "Credit", takes the check path.
            aListIDFilled = Left(pID, 1).ToUpper

            ' The Deposit relabel only changes the wording of messages, since aType is used
            ' nowhere else.
            If aType = "Deposit" AndAlso qbcb.DoingQBOE Then aType = "GENERAL JOURNAL"
            ' Holds the entity being sent so the catch block can log its XML when the call fails.
            Dim aLastRequest = Nothing

            Try
                Select Case aListIDFilled
                    Case "I"
                        If IPPLineAR Is Nothing Then
                            pOutReason = "No Lines to add in " & aType
                            DoErrorsNoReturnCancelStop(pOutReason, "ERROR", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel)
                            Exit Try
                        End If
                        ' The list is copied to an array at send time. IPPLineAR is not cleared
                        ' here, so its lines stay for the next call unless the caller resets it.
                        InvoiceAddV3.Line = IPPLineAR.ToArray
                        aLastRequest = InvoiceAddV3
                        InvoiceRetV3 = TheDataService.Add(Of Invoice) _
                            (InvoiceAddV3)
                        qbDoRequestV3 = InvoiceRetV3 IsNot Nothing
                        If qbDoRequestV3 Then pOutRetObj = InvoiceRetV3
                        Exit Select
                    Case "C"
                        If IPPLinePurchaseAR Is Nothing Then
                            pOutReason = "No Purchase Lines to add in " & aType
                            DoErrorsNoReturnCancelStop(pOutReason, "ERROR", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel)
                            Exit Try
                        End If
                        ' Checks and bills both draw from IPPLinePurchaseAR. Building a bill after
                        ' a check therefore reuses the check's lines unless the list is replaced.
                        CheckAddV3.Line = IPPLinePurchaseAR.ToArray
                        aLastRequest = CheckAddV3
                        CheckRetV3 = TheDataService.Add(Of Purchase) _
                            (CheckAddV3)
                        qbDoRequestV3 = CheckRetV3 IsNot Nothing
                        If qbDoRequestV3 Then pOutRetObj = CheckRetV3
                        Exit Select
                    Case "B"
                        If IPPLinePurchaseAR Is Nothing Then
                            pOutReason = "No Bill Lines to add in " & aType
                            DoErrorsNoReturnCancelStop(pOutReason, "ERROR", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel)
                            Exit Try
                        End If
                        BillAddV3.Line = IPPLinePurchaseAR.ToArray
                        aLastRequest = BillAddV3
                        BillRetV3 = TheDataService.Add(Of Bill) _
                        (BillAddV3)
                        qbDoRequestV3 = BillRetV3 IsNot Nothing
                        If qbDoRequestV3 Then pOutRetObj = BillRetV3
                        Exit Select
                    Case "xxxxxxxxxxx"

                    Case ""
                        pOutReason = "Blank Trans/List function Record#=" & InCntWorkingOn
                        DoErrorsNoReturnCancel(pOutReason, "ERROR" & vbTab & InCntWorkingOn _
                       & vbTab & vbTab & pOutReason, vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel)
                        Exit Try

                    ' Any other first letter does nothing. The function returns False with an
                    ' empty reason and shows no dialog.
                    Case Else

                End Select

            Catch ex As Exception
                ' The reason carries the record counter, name, reference number and date, so the
                ' dialog points at the failing input record.
                pOutReason = "QB Do Requested failed doing a " & aType & " " & ex.Message _
                & " Record#=" & InCnt & " Name=" & TheName & " Ref#=" & TheRefNo & " Date=" & TheDate & vbCrLf

                ' The Object copy allows late-bound access to InnerExceptions and Detail. It
                ' appends the first service error's message and detail when the inner exception
                ' exposes them.
                Dim aExObj As Object = ex
                If ex.InnerException IsNot Nothing Then
                    Dim aEx As Intuit.Ipp.Exception.IdsException = ex
                    If MyTesting = True Then
                        Stop
                    End If
                    If aLastRequest IsNot Nothing Then
                        fnDebug("QB Do Request XML=" & vbCrLf & QBAPIV3Cl.XmlSerializeObj2String(aLastRequest))
                    Else
                        fnDebug("QB Do Request Add Obj is nothing ")
                    End If
                    pOutReason = pOutReason & ex.InnerException.Message
                    If aExObj.InnerException.InnerExceptions IsNot Nothing AndAlso aExObj.InnerException.InnerExceptions.Count > 0 Then _
                        pOutReason &= " " & aExObj.InnerException.InnerExceptions(0).Message &
                    vbCrLf & aExObj.InnerException.InnerExceptions(0).Detail
                End If

                DoErrorsNoReturnCancel(pOutReason, "ERROR" & vbTab & InCntWorkingOn _
               & vbTab & TheRefNo & vbTab & pOutReason, vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel)
            End Try
        End If

        fnDebug("QB Do Request Exit " & qbDoRequestV3 & " " & pOutReason, 5)

    End Function

    ''' <summary>
    ''' Writes the current profile as encrypted text. The target path is pFFn if given, else
    ''' OAuthProfileFFn, else ProdPath plus the default file name. Any path starting with "-" is
    ''' refused. The first check returns False with a reason; the second just skips writing.
    ''' </summary>
    Public Function saveProfileToDisk(Optional pFFn As String = "" _
            , Optional ByVal pDontSaveNameBol As Boolean = False _
            , Optional ByRef pOutOAuthFn As String = "" _
            , Optional ByRef pOutReason As String = "") As Boolean
        pOutOAuthFn = ""
        If OAuthProfileFFn <> "" AndAlso OAuthProfileFFn.StartsWith("-") Then
            pOutReason = "- name " & OAuthProfileFFn
            Return False

        End If
        TheFFN = ProdPath & OAuthProfileFn
        If pFFn <> "" Then
            TheFFN = pFFn
        ElseIf OAuthProfileFFn <> "" Then
            TheFFN = OAuthProfileFFn
        End If

        If Not (TheFFN <> "" AndAlso TheFFN.StartsWith("-")) Then

            If thisPV >= 9 Then

            End If
            Using aOutF As Object = File.OpenWrite(TheFFN)
                ' The profile is XML-serialized by its runtime type. The plain text is kept in
                ' _IppOauthDeEncrytedRealmProfileStr and then encrypted with StringCipher.
                Dim aXMLSerializer As New System.Xml.Serialization.XmlSerializer(_ippRealmOAuthProfile.GetType)
                Dim aOut As New System.IO.StringWriter()
                aXMLSerializer.Serialize(aOut, _ippRealmOAuthProfile)
                _IppOauthDeEncrytedRealmProfileStr = aOut.ToString
                Dim aEncrptStr As String = ss.Encrypt(aOut.ToString, "YOUR_PROFILE_ENCRYPTION_KEY")
                ' Each character becomes two bytes of raw UTF-16, matching the Encoding.Unicode
                ' read in readProfileFromDisk. For example, a 10-character encrypted string is
                ' written as 20 bytes.
                Dim aBytes As Byte() = New Byte(aEncrptStr.Length * 2 - 1) {}
                Buffer.BlockCopy(aEncrptStr.ToCharArray(), 0, aBytes, 0, aBytes.Length)
                aEncrptStr = ""
                aOutF.Write(aBytes, 0, aBytes.Length)

                ' The path is remembered, here and in QBAPIV3Cl, unless the caller opts out or the
                ' path contains "~~~". Such paths are written but do not become the current
                ' profile.
                If pDontSaveNameBol = False AndAlso TheFFN.Contains("~~~") = False Then
                    OAuthProfileFFn = TheFFN
                    QBAPIV3Cl.OAuthProfileFFn = TheFFN
                End If

                pOutOAuthFn = TheFFN
                ' On success the reason reports the profile's expiration date rather than being
                ' left empty.
                pOutReason = "Expiration Date=" & _ippRealmOAuthProfile.expirationDateTime
                saveProfileToDisk = True
            End Using
        End If
        fnDebug("save Profile to disk " & saveProfileToDisk & " " & pOutReason & " " & pOutOAuthFn)

    End Function
    ''' <summary>
    ''' Finds and decrypts the saved connection profile for one company and returns it, or Nothing
    ''' if none is found, the user picks "---NONE---", or a stop was requested. It also sets
    ''' QBCompanySelectedFromForm, the profile paths in QBAPIV3Cl and OAuthProfileFFn, and the
    ''' company combo text on the main form.
    ''' </summary>
    Public Function readProfileFromDisk(Optional ByVal pQBCompanySelectedFromForm As String = "" _
              , Optional ByRef pOutReason As String = "") As IppRealmOAuthProfile
        Dim n As Integer = 0
        Dim o As Integer = 0
        Dim aErrCnt As Integer
        Dim aNamesStr As String = ""

        Dim aOAuthProfile As IppRealmOAuthProfile = Nothing

        pOutReason = ""
        WhereAT = "rPFD, Entry"
        On Error GoTo L1

        QBCompanySelectedFromForm = ""

        ' The main form's file list is used as a directory scanner over ProdPath, filtered to
        ' per-company profile files.
        FormMain.filFind.Path = ProdPath
        FormMain.filFind.Pattern = OAuthProfileFnPattern
        n = FormMain.filFind.Items.Count

        If n > 0 AndAlso QBConnectionState = "" Then
            fnDebug("Read Profile From Disk Reading " & ProdPath & CompanyNamesFn)

            If File.Exists(ProdPath & CompanyNamesFn) Then
                aNamesStr = File.ReadAllText(ProdPath & CompanyNamesFn)
                fnDebug("Read Profile From Disk Reading company " & aNamesStr)
            End If

            ' The list parsed from CompanyNames.Dat is replaced on the next line by an empty one.
            ' The names offered therefore come only from the profile file names.
            QBCompanySelectedFromFormLO = New List(Of String)(Split(Replace(aNamesStr, vbCrLf, ","), ","))
            QBCompanySelectedFromFormLO = New List(Of String)()
            For o = 0 To n - 1
                aNamesStr = FormMain.filFind.Items(o).ToString
                ' Strips the suffix and its underscore. For example,
                ' "Main_MeterBillingMgrProfile.dat" has 31 characters, and 31 - 26 - 1 = 4 leaves
                ' "Main".
                aNamesStr = Trim(Left(aNamesStr, aNamesStr.Length - OAuthProfileFn.Length - 1))
                QBCompanySelectedFromFormLO.Add(aNamesStr)

            Next
            If QBCompanySelectedFromFormLO.Count > 0 Then

                WhereAT = "rPFD, Process Multiple Files "

                ' When the picker is already open it is brought forward. Otherwise a pending stop
                ' aborts with retB = 2, and without a preset name the picker is shown modally
                ' after a 2-second pause to let the user choose.
                If FormQBCompanyWhich.Logical_Form_Load(pOutReason) Then
                    If frmQBCompanyWhich.Visible = True Then
                        frmQBCompanyWhich.BringToFront()
                    Else
                        CommonM.DoEvents()

                        If bStop = True Then
                            bStopIgnore = False : retB = 2 : GoTo L0

                        End If
                        If pQBCompanySelectedFromForm = "" Then
                            Sleep(2000)
                            FormQBCompanyWhich.ShowDialog()
                        Else
                            QBCompanySelectedFromForm = pQBCompanySelectedFromForm
                        End If
                    End If

                    fnDebug("Read Profile From Disk Reading " & QBCompanySelectedFromForm)
                    ' "---NONE---" means the user declined every company, so no profile is opened.
                    If QBCompanySelectedFromForm = "---NONE---" Then
                        pOutReason = "Don't open ---NONE---"
                        GoTo L0

                    End If

                    ' The trailing underscore rebuilds the "<company>_" file-name prefix. With no
                    ' company chosen, the default unprefixed file is read instead.
                    If QBCompanySelectedFromForm <> "" Then QBCompanySelectedFromForm &= "_"
                End If
            End If

        End If
        TheFFN = ProdPath & MakeCleanFileName(QBCompanySelectedFromForm, , "_") & OAuthProfileFn
        fnDebug("Read Profile From Disk Reading Clean file " & TheFFN)
        If QBCompanySelectedFromForm <> "" AndAlso Not File.Exists(TheFFN) Then
            GoTo L0

        End If
        If Not File.Exists(TheFFN) Then GoTo L0

        WhereAT = "rPFD, Crypt "
        ' Reads as UTF-16 to undo the byte layout written by saveProfileToDisk. An empty file
        ' returns Nothing.
        Dim aOAutProfileCryptStr = File.ReadAllText(TheFFN, Encoding.Unicode)
        If aOAutProfileCryptStr.Length = 0 Then GoTo L0

        fnDebug("Read Profile From Disk have data, length=" & aOAutProfileCryptStr.Length)

        ' After decryption the XML is deserialized back into a profile object. The decrypted
        ' string variable is cleared once it has been handed to the reader.
        Dim aOAuthProfileReadDecryptedStr = ss.Decrypt(aOAutProfileCryptStr, "YOUR_PROFILE_ENCRYPTION_KEY", True)
        QBAPIV3Cl.OAuthProfileFFn = TheFFN
        QBAPIV3Cl.OAuthProfileFn = MakeCleanFileName(QBCompanySelectedFromForm, , "_") & OAuthProfileFn
        Dim aOutStrRead As New StringReader(aOAuthProfileReadDecryptedStr)
        aOAuthProfileReadDecryptedStr = ""
        Dim aSerializer2Read As New XmlSerializer(New IppRealmOAuthProfile().GetType)
        aOAuthProfile = CType(aSerializer2Read.Deserialize(aOutStrRead), IppRealmOAuthProfile)
        FormMain.cboCompanyCurr.Text = QBCompanySelectedFromForm
        OAuthProfileFFn = QBAPIV3Cl.OAuthProfileFFn

L0:     Return aOAuthProfile

' Counts errors. A "cannot be displayed as a modal dialog box" error skips the ShowDialog line.
' Other "already visible" errors are retried up to twice after yielding and waiting 2 seconds.
' Anything else is reported and CloseEnd is called.
L1:     aErrCnt += 1
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "read Profile From Disk err=" & Ern & " " & Erd
        If MyTesting = True Then Stop
        If Erd.Contains("Form that is already visible cannot be displayed as a modal dialog box") Then Resume Next
        If aErrCnt < 3 AndAlso
         Erd.Contains("Form that is already visible cannot be displayed") Then
            DoEvents()
            Sleep(2000)
            Resume
        End If

        DoErrorsNoReturn(pOutReason, "Critical" & vbTab & vbTab & vbTab & pOutReason _
       , "Hit YES to continue, NO to terminate")
        CloseEnd()

    End Function

    ''' <summary>
    ''' Rebuilds invoice lines from qbCommon.InvoiceRet, skipping group lines, and sets item,
    ''' amount, quantity, description and service date on qbCommon.InvoiceLineAdd. Each amount is
    ''' divided by pDivideBy. Always returns True.
    ''' </summary>
    Public Function AddLinesToInvoiceQBO(Optional ByRef pDivideBy As Object = 1) As Boolean

        Dim aItem As String
        Dim aAmount As String
        Dim aQty As String
        Dim aDesc As String
        Dim aDelInvoice As Boolean
        Dim ServiceDate As String

        Dim n As Short = 1
        Dim n2 As Short
        Dim aServiceDate As String
        Dim MovedDescForServiceDateBool As Boolean
        ' A divisor of 0 is logged and the initial 1 is kept, so amounts are not divided.
        If pDivideBy = 0 Then
            fnDebug("Add Lines To Invoice, pDivide = 0")
        Else
            n = pDivideBy
        End If
        Dim i As Short
        n2 = 0
        For i = 0 To qbCommon.InvoiceRet.ORInvoiceLineRetList.Count - 1
            qbCommon.OrInvoiceLineRet = qbCommon.InvoiceRet.ORInvoiceLineRetList.GetAt(i)
            If qbCommon.OrInvoiceLineRet.InvoiceLineGroupRet IsNot Nothing Then
                Continue For
            End If
            aServiceDate = ""
            ' With the "none" option there is no service date. With the description option, the
            ' invoice date is appended to the description and the separate date is cleared.
            If frmSpecialBilling.optRunningDateNone.Checked Then
            Else
                aServiceDate = qbCommon.InvoiceRet.TxnDate.GetValue()
                If ServiceDate <> "" Then ServiceDate = aServiceDate
                If frmSpecialBilling.optRunningDateDesc.Checked Then
                    aDesc = Trim(aDesc & " " & aServiceDate)
                    aServiceDate = ""
                End If
            End If
            ' Worked example: an amount of 100 with divisor 3 gives 33.333…, which is rounded to
            ' 33.33 and written as "33.33".
            D = Val(aAmount) / n
            D = Math.Round(D, 2)
            aAmount = Format(D, "0.00")
            qbCommon.QBSetValFN(qbCommon.InvoiceLineAdd.ItemRef, aItem)
            qbCommon.QBSetVal(qbCommon.InvoiceLineAdd.Amount, aAmount)
            qbCommon.QBSetVal(qbCommon.InvoiceLineAdd.Quantity, aQty)
            qbCommon.QBSetVal(qbCommon.InvoiceLineAdd.Desc, aDesc)
            qbCommon.QBSetVal(qbCommon.InvoiceLineAdd.ServiceDate, ServiceDate)

            ' The shared custom-field line index moves forward once per non-group line.
            cfLineNdx += 1
        Next

        Return True
L1:

        Ern = Err.Number
        Erd = Err.Description
        Msg = "Add Lines To Invoice Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Stop
            Resume
        End If
        DoErrorsNoReturnStd(Msg, "Critical", vbTab & vbTab _
            , "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)

    End Function ' AddLinesToInvoiceQBO

    Public Function DoInvoiceFromScreenGetIdsQBD(Optional ByRef pOutReason As String = "") As Boolean

        Return True

    End Function

    Public Function GetInvoiceAFterQBO(Optional ByRef pOutReason As String = "") As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Adds each active class's full name to the late-fee combo without clearing it first, so a
    ''' second call duplicates entries. The module-level ClassRet is the loop variable and is left
    ''' holding the last class.
    ''' </summary>
    Public Sub FillCBOsWithClassSBQBO(Optional ByRef pOutReason As String = "")

        For Each ClassRet In ClassCollection
            If ClassRet.Active Then FormSpecialBilling.cboClassLateFee.Items.Add(ClassRet.FullyQualifiedName)
        Next
    End Sub

    ''' <summary>
    ''' Adds every class, active or not, to each combo in eight combo collections on the
    ''' billing-setup form. The class loop is outermost, so every combo lists classes in
    ''' ClassCollection order. Nothing is cleared first.
    ''' </summary>
    Public Sub LoadBSCBOsClassMainQBO(Optional ByRef pOutReason As String = "")
        Dim aSC As String

        For Each ClassRet In ClassCollection

            aSC = ClassRet.FullyQualifiedName

            For Each CBO In FormBS.cboClassTrns
                CBO.Items.Add(aSC)
            Next
            For Each CBO In FormBS.cboClassForService1
                CBO.Items.Add(aSC)
            Next
            For Each CBO In FormBS.cboClassForService2
                CBO.Items.Add(aSC)
            Next

            For Each CBO In FormBS.cboClassForUsage1
                CBO.Items.Add(aSC)
            Next
            For Each CBO In FormBS.cboClassForUsage2
                CBO.Items.Add(aSC)
            Next
            For Each CBO In FormBS.cboClassForUsage3
                CBO.Items.Add(aSC)
            Next
            For Each CBO In FormBS.cboClassForUsage4
                CBO.Items.Add(aSC)
            Next
            For Each CBO In FormBS.cboClassForUsage5
                CBO.Items.Add(aSC)
            Next

        Next

    End Sub

    ''' <summary>
    ''' Same work as FillCBOsWithClassSBQBO: active classes only, appended to the late-fee combo.
    ''' </summary>
    Public Sub FILLCBOSQBO()

        For Each ClassRet In ClassCollection
            If ClassRet.Active Then FormSpecialBilling.cboClassLateFee.Items.Add(ClassRet.FullyQualifiedName)
        Next
    End Sub

    Public Sub DisplayItCFsQBO()

        Dim n, n2, aFldToStart As Short

    End Sub

    '############################################   Queries 

    Public Function QBInit1(Optional ByRef pOutReason As String = "") As Boolean

        Dim aCr As Short

        ' Without an open connection, resets the item and customer table bounds and returns False
        ' with a reason. With one, it calls GetLists (here always False, result ignored), shows
        ' the path on the main form and returns True.
        On Error GoTo L1

        If qbc.QBOpened = False Then
            QBAPIV3Cl.CheckItemXBounds(True, 200, 100, -33, False, False, "")
            QBAPIV3Cl.CheckCustomerBounds(True, 500, 100, -33, False, False, "")
            pOutReason = "QuickBooks Not opened"
            GoTo L0
        End If

        If GetLists(pOutReason) = False Then
            aCr = aCr

        End If

        fnDebug("QuickBooks Init 1, After Get Lists " & pOutReason, 5)

        WhereAT = "Getting Lists Done"

        FormMain.lblPath.Text = Pth

        ' From here on errors are ignored rather than sent to the handler.
        On Error Resume Next

        WhereAT = "Load Getting Classes"

        QBInit1 = True
L0:
        fnDebug("QBInit 1 Exit " & QBInit1 & " " & pOutReason, 5)
        Exit Function

L1:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "QBInit 1 Err=" & Ern & " " & Erd

        If MyTesting = True Then
            Stop
            Resume
        End If
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo)
        Resume L0

    End Function
    ''' <summary>
    ''' Explicit values fix each member's integer: 0 active only, 1 inactive only, 2 all.
    ''' </summary>
    Public Enum ENActiveStatus
        asActiveOnly = 0
        asInActiveOnly = 1
        asAll = 2
    End Enum

    Public Enum ENMatchCriterion
        mcStartsWith = 0
        mcContains = 1
        mcEndsWith = 2
    End Enum

    ''' <summary>
    ''' Always returns False, so QBInit1 always takes its failure branch and then carries on
    ''' regardless.
    ''' </summary>
    Public Function GetLists(Optional ByRef pOutReason As String = "") As Boolean

        Return False
    End Function

    ''' <summary>
    ''' Each transaction type has a fixed explicit number from 0 to 24, so reordering members does
    ''' not change their values.
    ''' </summary>
    Public Enum ENTxnDelType
        tdtARREfundCreditCart = 0
        tdtBill = 1
        tdtBillPaymentCheck = 2
        tdtBillPaymentCreditCard = 3
        tdtBuildAssembly = 4
        tdtCharge = 5
        tdtCheck = 6
        tdtCrdditCardCharge = 7
        tdtCreditCardCredit = 8
        tdtCreditMemo = 9
        tdtDeposit = 10
        tdtEstimate = 11
        tdtInventoryAdjustment = 12
        tdtInvoice = 13
        tdtItemReceipt = 14
        tdtJournalEntry = 15
        tdtPurchaseOrder = 16
        tdtReceivePayment = 17
        tdtSalesOrder = 18
        tdtSalesReceipt = 19
        tdtSalesTaxPaymentCheck = 20
        tdtTImeTracking = 21
        tdtTransferInventory = 22
        tdtVehicleMilage = 23
        tdtVendorCredit = 24
    End Enum

    ''' <summary>
    ''' Members have no explicit values, so they number 0 to 5 in declaration order, and inserting
    ''' one shifts every later value.
    ''' </summary>
    Public Enum EnTemplateTypeQBO
        tttInvoice
        tttSalesReceipt
        tttSalesOrder
        tttEstimate
        tttCreditMemo
        tttPurchaseOrder
    End Enum

End Module
