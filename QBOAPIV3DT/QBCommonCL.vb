' QBOAPIV3DT: the maker's library for the online edition, written from its callers
' (qbCommonOAuth2.vb, qbCommonQBOV3.vb, qbCommon.ItemArrays.vb, qbCommon.AccountQuery.vb, frmQBConnectDist.vb).
Imports System.IO
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.QueryFilter

Namespace QBOAPIV3DT

    ''' <summary>
    ''' The open online session (the program's aQBCom): the program sets theContext, TheDataService and
    ''' the profile, then QBOpen loads the caches; the list queries answer through the SDK's QueryService.
    ''' </summary>
    Public Class QBCommonCL
        ''' <summary>
        ''' Filter for CustomerTypeQuerySub, applied through ActiveMatches: asActive keeps only
        ''' active records, asInactive only inactive ones, and asAll (or any other value) keeps
        ''' every record.
        ''' </summary>
        Public Enum ENActiveStatus
            asActive = 0
            asInactive = 1
            asAll = 2
        End Enum

        ''' <summary>
        ''' The program sets theContext and TheDataService before QBOpen; QBOpen copies both into
        ''' QBAPIV3Cl's shared fields, and QBClose clears both copies.
        ''' </summary>
        Public theContext As ServiceContext
        Public TheDataService As DataService
        ''' <summary>
        ''' Separate from QBAPIV3Cl._ippRealmOAuthProfile, which is the object saveProfileToDisk
        ''' writes; nothing in this class copies one into the other.
        ''' </summary>
        Public _IppRealmOAuthProfile As New IppRealmOAuthProfile
        Public QBOpened As Boolean
        Public ProdPath As String = ""
        ''' <summary>
        ''' The company list from the last successful CompanyQuerySub, after its name filter.
        ''' </summary>
        Public CompanyRetList As List(Of Company)

        ''' <summary>
        ''' Opens the session on the context the program has set: shares it with QBAPIV3Cl and, when pClear,
        ''' reloads the item cache. pQBFFn, pB1..pB3, pCompFile, pFormat: accepted for the callers' signature.
        ''' </summary>
        Public Function QBOpen(Optional pQBFFn As String = "", Optional pB1 As Boolean = True, Optional pB2 As Boolean = False, Optional pCompFile As String = "",
                               Optional pB3 As Boolean = False, Optional pClear As Boolean = True, Optional pFormat As String = "XML", Optional ByRef pOutReason As String = "") As Boolean
            ' Stays False on every early exit, so the closing log line records the failure along
            ' with pOutReason.
            Dim rslt As Boolean
            pOutReason = ""
            ' Set before the context check so a failed open is still logged; with ProdPath blank,
            ' LogFFn keeps its earlier value, and WriteLog writes nothing while that value is "".
            If ProdPath <> "" Then QBAPIV3Cl.LogFFn = Path.Combine(ProdPath, "QBOAPIV3DT.log")
            Try
                ' Every query below goes through these two, so the open is refused before any
                ' cache is touched.
                If theContext Is Nothing OrElse TheDataService Is Nothing Then
                    pOutReason = "QB Open no service context"
                    Exit Try
                End If
                ' Shared copies let the static helpers (GetVendorNdx, QBAPIPreferencesQuerySub)
                ' use this same connection.
                QBAPIV3Cl.theContext = theContext
                QBAPIV3Cl.TheDataService = TheDataService
                ' With pClear False the existing cache is kept unless it was never sized.
                ' LoadItems runs before QBOpened is set, so a failing item query leaves QBOpened
                ' False and puts the exception text in pOutReason.
                If pClear OrElse QBAPIV3Cl.ItemXNameAR Is Nothing Then
                    LoadItems()
                End If
                QBOpened = True
                rslt = True
            Catch ex As Exception
                pOutReason = "QB Open Err=" & ex.Message
                If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            End Try
            QBAPIV3Cl.WriteLog("QB Open Exit " & rslt & " " & pOutReason & " Items=" & QBAPIV3Cl.ItemXndx)
            Return rslt
        End Function

        ' Fills the item cache (QBAPIV3Cl.ItemX*AR) from the company's items.
        Private Sub LoadItems()
            ' All items come from one query, and the cache is filled in the order the service
            ' returns them.
            Dim lItems As List(Of Item) = New QueryService(Of Item)(theContext).ExecuteIdsQuery("Select * From Item", QueryOperationType.query).ToList()
            ' The reset sets ItemXndx to 0 and gives fresh arrays with every item plus one spare,
            ' but at least 200 rows: 350 items give 351 rows, 50 items give 200.
            QBAPIV3Cl.CheckItemXBounds(True, Math.Max(lItems.Count + 1, 200), 100, -33, False, False, "")
            Dim n As Integer = 0
            For Each lIt As Item In lItems
                QBAPIV3Cl.ItemXObjAR(n) = lIt
                QBAPIV3Cl.ItemXNameAR(n) = lIt.Name
                ' Falls back to Name when there is no full name; GetThisItemNdx matches on either
                ' array.
                QBAPIV3Cl.ItemXFNAR(n) = If(lIt.FullyQualifiedName <> "", lIt.FullyQualifiedName, lIt.Name)
                QBAPIV3Cl.ItemXIDAR(n) = lIt.Id
                QBAPIV3Cl.ItemXSyncTokenAR(n) = lIt.SyncToken
                QBAPIV3Cl.ItemXDescAR(n) = lIt.Description
                ' Invariant culture keeps the text culture-independent: a price of 12.5 is stored
                ' as "12.5" even where the user's decimal separator is a comma.
                QBAPIV3Cl.ItemXPriceAR(n) = lIt.UnitPrice.ToString(Globalization.CultureInfo.InvariantCulture)
                QBAPIV3Cl.ItemXCostAR(n) = lIt.PurchaseCost.ToString(Globalization.CultureInfo.InvariantCulture)
                QBAPIV3Cl.ItemXPrefVendorAR(n) = ""
                QBAPIV3Cl.ItemXTypeStrAR(n) = lIt.Type.ToString
                ' The array element is passed ByRef, so QBGetValRN writes the tax code's name, or
                ' its value when the name is blank, straight into the row.
                QBAPIV3Cl.QBGetValRN(lIt.SalesTaxCodeRef, QBAPIV3Cl.ItemXTaxCodeAR(n))
                ' True only when the item has both an income and an expense account.
                QBAPIV3Cl.ItemXSalesAndPurchaseAR(n) = (lIt.IncomeAccountRef IsNot Nothing AndAlso lIt.ExpenseAccountRef IsNot Nothing)
                QBAPIV3Cl.ItemXConfirmedAR(n) = True
                ' Compares this row's full name with each earlier row, ignoring case. The first of
                ' a pair stays False (fresh arrays from the reset start False) and each later copy
                ' is flagged: with "Widget" at row 0 and "WIDGET" at row 1, only row 1 is True.
                For j As Integer = 0 To n - 1
                    If String.Equals(QBAPIV3Cl.ItemXFNAR(j), QBAPIV3Cl.ItemXFNAR(n), StringComparison.OrdinalIgnoreCase) Then
                        QBAPIV3Cl.ItemXIsDupAR(n) = True
                        Exit For
                    End If
                Next
                n += 1
                ' Advanced for each row, so ItemXndx always counts the rows actually filled, even
                ' if a later item throws.
                QBAPIV3Cl.ItemXndx = n
            Next
        End Sub

        ''' <summary>Forgets the session (here and in QBAPIV3Cl); pDeleteProfileFile also removes the saved profile file.</summary>
        Public Sub QBClose(Optional pDeleteProfileFile As Boolean = False, Optional ByRef pOutReason As String = "")
            pOutReason = ""
            ' Clearing the shared copies as well makes the QBAPIV3Cl helpers answer as not
            ' connected: GetVendorNdx returns -1 and the preferences query reports it. The item
            ' cache itself is left as it was.
            theContext = Nothing
            TheDataService = Nothing
            QBAPIV3Cl.theContext = Nothing
            QBAPIV3Cl.TheDataService = Nothing
            QBOpened = False
            Try
                ' The profile file is kept unless asked for; OAuthProfileFFn still holds its path
                ' afterwards.
                If pDeleteProfileFile AndAlso QBAPIV3Cl.OAuthProfileFFn <> "" AndAlso File.Exists(QBAPIV3Cl.OAuthProfileFFn) Then
                    File.Delete(QBAPIV3Cl.OAuthProfileFFn)
                    pOutReason = "Deleted " & QBAPIV3Cl.OAuthProfileFFn
                End If
            Catch ex As Exception
                pOutReason = "QB Close Err=" & ex.Message
            End Try
            QBAPIV3Cl.WriteLog("QB Close " & pOutReason)
        End Sub

        ''' <summary>Sets pTarget (a late-bound property of an SDK object, passed ByRef) to pDat unless pDat is blank and blanks are not wanted.</summary>
        Public Sub QBSetVal(ByRef pTarget As Object, ByVal pDat As Object, Optional pBlanksOK As Boolean = False)
            ' Nothing is treated as "" so the blank test below can measure it.
            If pDat Is Nothing Then pDat = ""
            ' A blank value is skipped, leaving the target unchanged, unless pBlanksOK; with
            ' pBlanksOK a Nothing arrives in the target as "".
            If Len(pDat) = 0 AndAlso Not pBlanksOK Then Exit Sub
            pTarget = pDat
        End Sub

        ''' <summary>Copies a possibly-Nothing SDK value into pOut (left alone when Nothing); returns the value.</summary>
        Public Function QBGetVal(ByVal pVal As Object, ByRef pOut As Object) As Object
            ' When pVal is Nothing, pOut keeps whatever default the caller put in it.
            If pVal IsNot Nothing Then pOut = pVal
            Return pVal
        End Function

        ''' <summary>Reads the company's preferences into QBAPIV3Cl.ThePreferences and the default tax codes.</summary>
        Public Function GetQBPreferences(Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            ' pOutReason is passed through so a failed query's reason reaches this method's
            ' caller.
            Dim lPrefs As List(Of Preferences) = QBAPIV3Cl.QBAPIPreferencesQuerySub(Nothing, Nothing, pOutReason)
            If lPrefs Is Nothing OrElse lPrefs.Count = 0 Then
                If pOutReason = "" Then pOutReason = "No preferences"
                Return False
            End If
            ' Only the first entry is used.
            QBAPIV3Cl.ThePreferences = lPrefs(0)
            ' Cleared first so codes from an earlier company cannot survive when this one's
            ' preferences name none.
            QBAPIV3Cl.TaxCodeTaxDefault = ""
            QBAPIV3Cl.TaxCodeNonDefault = ""
            If QBAPIV3Cl.ThePreferences.TaxPrefs IsNot Nothing Then
                QBAPIV3Cl.QBGetValRN(QBAPIV3Cl.ThePreferences.TaxPrefs.TaxableSalesTaxCodeRef, QBAPIV3Cl.TaxCodeTaxDefault)
                QBAPIV3Cl.QBGetValRN(QBAPIV3Cl.ThePreferences.TaxPrefs.NonTaxableSalesTaxCodeRef, QBAPIV3Cl.TaxCodeNonDefault)
            End If
            ' US companies use the service's fixed codes TAX and NON on sales lines.
            If QBAPIV3Cl.QBCountry = "US" OrElse QBAPIV3Cl.QBCountry = "" Then
                ' A blank country counts as US, as it does before CompanyQuerySub has set
                ' QBCountry, so run that first for other countries. Only codes still blank are
                ' filled.
                If QBAPIV3Cl.TaxCodeTaxDefault = "" Then QBAPIV3Cl.TaxCodeTaxDefault = "TAX"
                If QBAPIV3Cl.TaxCodeNonDefault = "" Then QBAPIV3Cl.TaxCodeNonDefault = "NON"
            End If
            QBAPIV3Cl.WriteLog("Get QB Preferences tax=" & QBAPIV3Cl.TaxCodeTaxDefault & " non=" & QBAPIV3Cl.TaxCodeNonDefault)
            Return True
        End Function

        ''' <summary>
        ''' Fills pOutList with the company record (pName, when given, must match its name), pOutInfo with the
        ''' company info and pOutExtras with its name/value extras (none from this service);
        ''' sets QBAPIV3Cl.QBCountry.
        ''' </summary>
        Public Function CompanyQuerySub(ByRef pOutList As List(Of Company), Optional pListID As Object = Nothing, Optional pName As String = "",
                                        Optional ByRef pOutInfo As CompanyInfo = Nothing, Optional pB As Object = Nothing,
                                        Optional ByRef pOutExtras As Dictionary(Of String, String) = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            Dim rslt As Boolean
            pOutReason = ""
            Try
                If theContext Is Nothing Then
                    pOutReason = "Company Query not connected"
                    Exit Try
                End If
                ' The name filter applies only when more than one company comes back; a single
                ' company is kept even if its name differs from pName.
                pOutList = New QueryService(Of Company)(theContext).ExecuteIdsQuery("Select * From Company", QueryOperationType.query).ToList()
                If pName <> "" AndAlso pOutList.Count > 1 Then
                    pOutList = pOutList.Where(Function(c) String.Equals(c.CompanyName, pName, StringComparison.OrdinalIgnoreCase)).ToList()
                End If
                CompanyRetList = pOutList
                ' Only the first company info is used. Its Country feeds QBCountry, which
                ' GetQBPreferences reads for its tax-code fallback.
                Dim lInfos As List(Of CompanyInfo) = New QueryService(Of CompanyInfo)(theContext).ExecuteIdsQuery("Select * From CompanyInfo", QueryOperationType.query).ToList()
                pOutInfo = If(lInfos.Count > 0, lInfos(0), Nothing)
                ' The company info carries no name/value extras here, so none are handed back.
                pOutExtras = New Dictionary(Of String, String)
                ' QBCountry keeps its earlier value when the info or its country is missing.
                If pOutInfo IsNot Nothing AndAlso pOutInfo.Country IsNot Nothing Then QBAPIV3Cl.QBCountry = pOutInfo.Country
                rslt = True
            Catch ex As Exception
                pOutReason = "Company Query Err=" & ex.Message
                If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            End Try
            QBAPIV3Cl.WriteLog("Company Query Exit " & rslt & " " & pOutReason)
            Return rslt
        End Function

        ''' <summary>Fills pColl with the customer types matching pName / pListID (when given) and pActive.</summary>
        Public Function CustomerTypeQuerySub(Optional pName As String = "", Optional pListID As String = "", Optional pActive As ENActiveStatus = ENActiveStatus.asActive,
                                             Optional ByRef pColl As Collection = Nothing, Optional pA As Object = Nothing, Optional pB As Object = Nothing,
                                             Optional pC As Object = Nothing, Optional pD As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Try
                ' An existing collection is appended to, not cleared, so the True result also
                ' counts entries the caller passed in.
                If pColl Is Nothing Then pColl = New Collection
                ' Every customer type is fetched and the filters are applied here, case ignored
                ' for the name.
                For Each lCT As CustomerType In New QueryService(Of CustomerType)(theContext).ExecuteIdsQuery("Select * From CustomerType", QueryOperationType.query)
                    If pName <> "" AndAlso Not String.Equals(lCT.Name, pName, StringComparison.OrdinalIgnoreCase) Then Continue For
                    ' The ID must match exactly.
                    If pListID <> "" AndAlso lCT.Id <> pListID Then Continue For
                    If Not ActiveMatches(lCT.Active, pActive) Then Continue For
                    pColl.Add(lCT)
                Next
                Return pColl.Count > 0
            Catch ex As Exception
                pOutReason = "Customer Type Query Err=" & ex.Message
                QBAPIV3Cl.WriteLog(pOutReason)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fills pColl with the accounts matching pListID, pName (name or full name), pAccountType and pActive
        ''' ("true"/"false", blank for all). The other arguments are accepted for the callers' signature.
        ''' </summary>
        Public Function AccountQuerySub(ByRef pColl As Collection, Optional pListID As String = "", Optional pName As String = "", Optional pAccountType As String = "",
                                        Optional pIncludeRetElements As String = "", Optional pB1 As Boolean = True, Optional pB2 As Boolean = True, Optional pS1 As String = "",
                                        Optional pB3 As Boolean = True, Optional pS2 As String = "", Optional pS3 As String = "", Optional pActive As String = "",
                                        Optional ByRef pOutReason As String = "") As Boolean
            pOutReason = ""
            Try
                ' Unlike CustomerTypeQuerySub, the collection is always replaced.
                pColl = New Collection
                For Each lA As Account In New QueryService(Of Account)(theContext).ExecuteIdsQuery("Select * From Account", QueryOperationType.query)
                    If pListID <> "" AndAlso lA.Id <> pListID Then Continue For
                    If pName <> "" AndAlso Not (String.Equals(lA.Name, pName, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(lA.FullyQualifiedName, pName, StringComparison.OrdinalIgnoreCase)) Then Continue For
                    If pAccountType <> "" AndAlso Not String.Equals(lA.AccountType.ToString, pAccountType, StringComparison.OrdinalIgnoreCase) Then Continue For
                    ' pActive must be text that CBool reads, such as "true" or "false"; anything
                    ' else throws, and the Catch returns False.
                    If pActive <> "" AndAlso lA.Active <> CBool(pActive) Then Continue For
                    pColl.Add(lA)
                Next
                ' No match is not an error, but the reason still names the account that was
                ' sought.
                If pColl.Count = 0 Then pOutReason = "Account not found " & pName
                Return pColl.Count > 0
            Catch ex As Exception
                pOutReason = "Account Query Err=" & ex.Message
                QBAPIV3Cl.WriteLog(pOutReason)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Maps the record's Active flag and the requested filter to keep or skip: Active False
        ''' with asInactive keeps, with asActive skips.
        ''' </summary>
        Private Shared Function ActiveMatches(pIsActive As Boolean, pActive As ENActiveStatus) As Boolean
            Select Case pActive
                Case ENActiveStatus.asActive : Return pIsActive
                Case ENActiveStatus.asInactive : Return Not pIsActive
                Case Else : Return True
            End Select
        End Function
    End Class

End Namespace
