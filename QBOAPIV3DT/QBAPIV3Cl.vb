' QBOAPIV3DT: the maker's library for the online edition, written from its callers
' (qbCommonOAuth2.vb, qbCommonQBOV3.vb, qbCommon.GetSetValues.vb, qbCommon.QBOpen.vb, SecurityIncludeM.vb).
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml.Serialization
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.QueryFilter

Namespace QBOAPIV3DT

    ''' <summary>
    ''' Shared state of the online connection: context, data service, tokens, preferences, and the item
    ''' cache (ItemX*AR, rows 0..ItemXndx-1) that the program copies into its own arrays (CopyQBOArrays).
    ''' QBCommonCL.QBOpen fills the item and vendor caches from the company.
    ''' </summary>
    Public Class QBAPIV3Cl
        Public Shared theContext As ServiceContext
        Public Shared TheDataService As DataService
        Public Shared _ippRealmOAuthProfile As New IppRealmOAuthProfile
        Public Shared TheRealmID As String = ""
        Public Shared OAuthProfileFn As String = ""
        Public Shared OAuthProfileFFn As String = ""
        Public Shared encryptedRealmProfile As String = ""
        ''' <summary>Pass phrase saveProfileToDisk encrypts the profile with (set by the program).</summary>
        Public Shared TheCyberKey As String = ""
        Public Shared MyTesting As Boolean
        Public Shared QBCountry As String = ""
        Public Shared ThePreferences As Preferences
        ''' <summary>Default taxable / non-taxable sales tax code names, set by GetQBPreferences.</summary>
        Public Shared TaxCodeTaxDefault As String = ""
        Public Shared TaxCodeNonDefault As String = ""
        Public Shared AutomatedSalesTaxSupported As Boolean
        Public Shared AutomatedSalesTaxSetup As Boolean

        'Item cache
        Public Shared ItemXndx As Integer
        Public Shared ItemXNameAR(), ItemXFNAR(), ItemXIDAR(), ItemXSyncTokenAR(), ItemXDescAR(), ItemXPriceAR(), ItemXCostAR(), ItemXPrefVendorAR(), ItemXTypeStrAR(), ItemXTaxCodeAR() As String
        Public Shared ItemXSalesAndPurchaseAR(), ItemXIsDupAR(), ItemXConfirmedAR() As Boolean
        Public Shared ItemXCustomFldNamesAR(,), ItemXCustomFldValuesAR(,) As String
        Friend Shared ItemXObjAR() As Item
        Friend Const ItemXCustomFldsMax As Integer = 3
        'Customer cache (names and IDs)
        Friend Shared CustomerXndx As Integer
        Friend Shared CustomerXNameAR(), CustomerXIDAR() As String

        ''' <summary>
        ''' Sizes the item cache: pReset empties it (ItemXndx = 0) and gives pInitSize rows; otherwise the
        ''' arrays grow by pGrowBy (keeping their rows) until row pNdx fits (a negative pNdx means ItemXndx).
        ''' pB1, pB2 are accepted for the callers' signature.
        ''' </summary>
        Public Shared Sub CheckItemXBounds(Optional pReset As Boolean = False, Optional pInitSize As Integer = 200, Optional pGrowBy As Integer = 100,
                                           Optional pNdx As Integer = -33, Optional pB1 As Boolean = False, Optional pB2 As Boolean = False, Optional ByRef pOutReason As String = "")
            pOutReason = ""
            Try
                Dim lSize As Integer
                If pReset OrElse ItemXNameAR Is Nothing Then
                    ItemXndx = 0
                    lSize = Math.Max(pInitSize, 1)
                    ReDim ItemXNameAR(lSize - 1), ItemXFNAR(lSize - 1), ItemXIDAR(lSize - 1), ItemXSyncTokenAR(lSize - 1), ItemXDescAR(lSize - 1), ItemXPriceAR(lSize - 1)
                    ReDim ItemXCostAR(lSize - 1), ItemXPrefVendorAR(lSize - 1), ItemXTypeStrAR(lSize - 1), ItemXTaxCodeAR(lSize - 1)
                    ReDim ItemXSalesAndPurchaseAR(lSize - 1), ItemXIsDupAR(lSize - 1), ItemXConfirmedAR(lSize - 1), ItemXObjAR(lSize - 1)
                    ReDim ItemXCustomFldNamesAR(lSize - 1, ItemXCustomFldsMax - 1), ItemXCustomFldValuesAR(lSize - 1, ItemXCustomFldsMax - 1)
                    Exit Try
                End If
                If pNdx < 0 Then pNdx = ItemXndx
                lSize = ItemXNameAR.Length
                If pNdx < lSize Then Exit Try
                Do While lSize <= pNdx
                    lSize += Math.Max(pGrowBy, 1)
                Loop
                ReDim Preserve ItemXNameAR(lSize - 1), ItemXFNAR(lSize - 1), ItemXIDAR(lSize - 1), ItemXSyncTokenAR(lSize - 1), ItemXDescAR(lSize - 1), ItemXPriceAR(lSize - 1)
                ReDim Preserve ItemXCostAR(lSize - 1), ItemXPrefVendorAR(lSize - 1), ItemXTypeStrAR(lSize - 1), ItemXTaxCodeAR(lSize - 1)
                ReDim Preserve ItemXSalesAndPurchaseAR(lSize - 1), ItemXIsDupAR(lSize - 1), ItemXConfirmedAR(lSize - 1), ItemXObjAR(lSize - 1)
                ItemXCustomFldNamesAR = Grow2D(ItemXCustomFldNamesAR, lSize)
                ItemXCustomFldValuesAR = Grow2D(ItemXCustomFldValuesAR, lSize)
            Catch ex As Exception
                pOutReason = "Check ItemX Bounds Err=" & ex.Message
                WriteLog(pOutReason)
            End Try
        End Sub

        ' ReDim Preserve can only change a 2-D array's last dimension, so the rows are copied over.
        Private Shared Function Grow2D(pAR(,) As String, pRows As Integer) As String(,)
            Dim lNew(pRows - 1, ItemXCustomFldsMax - 1) As String
            For i As Integer = 0 To pAR.GetLength(0) - 1
                For j As Integer = 0 To ItemXCustomFldsMax - 1
                    lNew(i, j) = pAR(i, j)
                Next
            Next
            Return lNew
        End Function

        ''' <summary>Sizes the customer cache the same way as CheckItemXBounds.</summary>
        Public Shared Sub CheckCustomerBounds(Optional pReset As Boolean = False, Optional pInitSize As Integer = 500, Optional pGrowBy As Integer = 100,
                                              Optional pNdx As Integer = -33, Optional pB1 As Boolean = False, Optional pB2 As Boolean = False, Optional ByRef pOutReason As String = "")
            pOutReason = ""
            If pReset OrElse CustomerXNameAR Is Nothing Then
                CustomerXndx = 0
                ReDim CustomerXNameAR(Math.Max(pInitSize, 1) - 1), CustomerXIDAR(Math.Max(pInitSize, 1) - 1)
                Exit Sub
            End If
            If pNdx < 0 Then pNdx = CustomerXndx
            Dim lSize As Integer = CustomerXNameAR.Length
            Do While lSize <= pNdx
                lSize += Math.Max(pGrowBy, 1)
            Loop
            If lSize > CustomerXNameAR.Length Then ReDim Preserve CustomerXNameAR(lSize - 1), CustomerXIDAR(lSize - 1)
        End Sub

        ''' <summary>
        ''' Row of the named item in the cache (full name or name, case ignored when pIgnoreCase), or -1.
        ''' pNdxHint is tried first when it is a valid row; pOutItem gets the cached Item.
        ''' </summary>
        Public Shared Function GetThisItemNdx(pName As String, Optional pNdxHint As Integer = -4, Optional ByRef pOutItem As Item = Nothing, Optional pIgnoreCase As Boolean = True) As Integer
            pOutItem = Nothing
            If pName Is Nothing OrElse pName = "" OrElse ItemXNameAR Is Nothing Then Return -1
            Dim lCmp As StringComparison = If(pIgnoreCase, StringComparison.OrdinalIgnoreCase, StringComparison.Ordinal)
            Dim lFound As Integer = -1
            If pNdxHint >= 0 AndAlso pNdxHint < ItemXndx AndAlso (String.Equals(ItemXFNAR(pNdxHint), pName, lCmp) OrElse String.Equals(ItemXNameAR(pNdxHint), pName, lCmp)) Then
                lFound = pNdxHint
            Else
                For i As Integer = 0 To ItemXndx - 1
                    If String.Equals(ItemXFNAR(i), pName, lCmp) OrElse String.Equals(ItemXNameAR(i), pName, lCmp) Then
                        lFound = i
                        Exit For
                    End If
                Next
            End If
            If lFound >= 0 Then pOutItem = ItemXObjAR(lFound)
            Return lFound
        End Function

        ''' <summary>Position of the named vendor (display name) in the company's vendor list, or -1.</summary>
        Public Shared Function GetVendorNdx(pName As String) As Integer
            If pName Is Nothing OrElse pName = "" OrElse theContext Is Nothing Then Return -1
            Try
                Dim lQS As New QueryService(Of Vendor)(theContext)
                Dim lMatch = lQS.ExecuteIdsQuery("Select * From Vendor Where DisplayName = '" & pName.Replace("\", "\\").Replace("'", "\'") & "'", QueryOperationType.query)
                If lMatch.Count = 0 Then Return -1
                Return lQS.ExecuteIdsQuery("Select * From Vendor", QueryOperationType.query).ToList().FindIndex(Function(v) v.Id = lMatch(0).Id)
            Catch ex As Exception
                WriteLog("Get Vendor Ndx Err=" & ex.Message)
                Return -1
            End Try
        End Function

        ''' <summary>Copies a reference's name (its value when the name is blank) into pOut; "" for no reference.</summary>
        Public Shared Sub QBGetValRN(pRef As ReferenceType, ByRef pOut As String)
            pOut = ""
            If pRef Is Nothing Then Exit Sub
            If pRef.name IsNot Nothing AndAlso pRef.name <> "" Then
                pOut = pRef.name
            ElseIf pRef.Value IsNot Nothing Then
                pOut = pRef.Value
            End If
        End Sub

        ''' <summary>The company's preferences (one entry), or Nothing with pOutReason when not connected or the query fails.</summary>
        Public Shared Function QBAPIPreferencesQuerySub(Optional pA As Object = Nothing, Optional pB As Object = Nothing, Optional ByRef pOutReason As String = "") As List(Of Preferences)
            pOutReason = ""
            Try
                If theContext Is Nothing Then
                    pOutReason = "Preferences Query not connected"
                    Return Nothing
                End If
                Dim lQS As New QueryService(Of Preferences)(theContext)
                Return lQS.ExecuteIdsQuery("Select * From Preferences", QueryOperationType.query).ToList()
            Catch ex As Exception
                pOutReason = "Preferences Query Err=" & ex.Message
                If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
                WriteLog(pOutReason)
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Writes _ippRealmOAuthProfile as XML, encrypted with TheCyberKey, to pFFn (else OAuthProfileFFn), as
        ''' UTF-16 text like the program's own profile files. The path is kept in OAuthProfileFFn unless
        ''' pDontSaveNameBol or the name holds "~~~". A path starting with "-" is refused.
        ''' </summary>
        Public Shared Function saveProfileToDisk(Optional pFFn As String = "", Optional pDontSaveNameBol As Boolean = False, Optional ByRef pOutOAuthFn As String = "", Optional ByRef pOutReason As String = "") As Boolean
            Dim rslt As Boolean
            pOutOAuthFn = ""
            pOutReason = ""
            Try
                Dim lFFn As String = If(pFFn <> "", pFFn, OAuthProfileFFn)
                If lFFn = "" OrElse lFFn.StartsWith("-") Then
                    pOutReason = "No profile file name " & lFFn
                    Exit Try
                End If
                If TheCyberKey = "" Then
                    pOutReason = "No key to save the profile with"
                    Exit Try
                End If
                Dim lXml As String = XmlSerializeObj2String(_ippRealmOAuthProfile)
                File.WriteAllText(lFFn, Encrypt(lXml, TheCyberKey), Encoding.Unicode)
                If Not pDontSaveNameBol AndAlso Not lFFn.Contains("~~~") Then OAuthProfileFFn = lFFn
                pOutOAuthFn = lFFn
                rslt = True
            Catch ex As Exception
                pOutReason = "save Profile To Disk Err=" & ex.Message
            End Try
            WriteLog("save Profile To Disk " & rslt & " " & pOutReason & " " & pOutOAuthFn)
            Return rslt
        End Function

        ' AES (Rijndael, CBC) with a key derived from the pass phrase, Base64 out: the same form as the
        ' program's StringCipher, so the program reads these files back.
        Private Shared Function Encrypt(pPlain As String, pPassPhrase As String) As String
            Dim lKey As Byte() = New PasswordDeriveBytes(pPassPhrase, Nothing).GetBytes(32)
            Using lAes As New RijndaelManaged With {.Mode = CipherMode.CBC}
                Using lMS As New MemoryStream
                    Using lCS As New CryptoStream(lMS, lAes.CreateEncryptor(lKey, Encoding.UTF8.GetBytes("tu89geji340t89u2")), CryptoStreamMode.Write)
                        Dim lBytes As Byte() = Encoding.UTF8.GetBytes(pPlain)
                        lCS.Write(lBytes, 0, lBytes.Length)
                        lCS.FlushFinalBlock()
                        Return Convert.ToBase64String(lMS.ToArray())
                    End Using
                End Using
            End Using
        End Function

        ''' <summary>XML text of an object (as XmlSerializer writes it); the error text when it cannot be serialised.</summary>
        Public Shared Function XmlSerializeObj2String(pObj As Object) As String
            If pObj Is Nothing Then Return ""
            Try
                Dim lSer As New XmlSerializer(pObj.GetType())
                Using lSW As New StringWriter()
                    lSer.Serialize(lSW, pObj)
                    Return lSW.ToString()
                End Using
            Catch ex As Exception
                Return "Xml Serialize Err=" & ex.Message & If(ex.InnerException IsNot Nothing, " " & ex.InnerException.Message, "")
            End Try
        End Function

        ''' <summary>Log file of the library (set by QBCommonCL.QBOpen from the program's folder).</summary>
        Friend Shared LogFFn As String = ""
        Friend Shared Sub WriteLog(pMsg As String)
            If LogFFn = "" Then Exit Sub
            Try
                File.AppendAllText(LogFFn, Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & pMsg & vbCrLf)
            Catch ex As Exception
            End Try
        End Sub
    End Class

End Namespace
