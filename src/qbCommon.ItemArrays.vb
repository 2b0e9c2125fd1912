Imports Interop.QBFC16
Imports MeterBillingMgr.Globals
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.QueryFilter
Imports System.Collections.ObjectModel

Partial Module qbCommon
    ''' <summary>
    ''' Returns True only after at least one customer type has been added to pColl on the desktop
    ''' path, or when the online call reports success; pColl is emptied first, so it never keeps
    ''' entries from an earlier call.
    ''' </summary>
    Public Function CustomerTypeQuerySub(Optional ByRef pName As String = "", Optional ByRef pListID As String = "", Optional ByRef pActive As qbCommonQBOV3.ENActiveStatus = qbCommonQBOV3.ENActiveStatus.asAll, Optional ByRef pColl As Collection = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        Dim aName, aFullName As String
        Dim ItemGroupRet As IItemGroupRet
        Dim ORItemRet As IORItemRet
        Dim bUseName, bUseListID, bUseFullName As Boolean
        Dim I, J, ndx As Short
        Dim Detail As IDetailRet
        Dim strE, strA, aTitle As String
        Dim strMethod As String
        Dim strPurchaseDesc As String
        Dim strSalesDesc As String
        Dim strSalesTaxCodeRef As String
        Dim sParentRefFullName As String
        Dim PricingType As Integer
        Dim itemType As Object
        Dim iObj2 As Integer
        Dim bTest As Boolean
        CustomerTypeQuerySub = False
        Try
            CollectionClear(pColl)
            If QBCommonBoth.DoingQBOE Then
                With qbCommonQBOV3.aQBCom
                    ' The online path ignores pName, pListID and pActive and always asks for
                    ' active customer types only, passing pColl and pOutReason through.
                    CustomerTypeQuerySub = .CustomerTypeQuerySub(, , QBOAPIV3DT.QBCommonCL.ENActiveStatus.asActive, pColl, , , , , pOutReason)
                End With
            Else
                ' RequestMsgSet is shared by the whole module, so earlier requests are cleared
                ' first; otherwise DoRequests would send them again along with this query.
                RequestMsgSet.ClearRequests()
                ' With roeStop, QuickBooks stops processing the message set at the first failing
                ' request.
                RequestMsgSet.Attributes.OnError = ENRqOnError.roeStop
                CustomerTypeQuery = RequestMsgSet.AppendCustomerTypeQueryRq()
                QBSetVal(CustomerTypeQuery.ORListQuery.ListFilter.ActiveStatus, pActive)
                QBAddVal(CustomerTypeQuery.ORListQuery.ListIDList, pListID, False)
                QBAddVal(CustomerTypeQuery.ORListQuery.FullNameList, pName)

                ' Needs QBsessionManager to already hold an open session and RequestMsgSet to be
                ' created; neither is set up here.
                ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet)
                ResponseList = ResponseMsgSet.ResponseList
                ' Only one request was appended, so this loop normally sees a single response.
                For I = 0 To ResponseList.Count - 1
                    Response = ResponseList.GetAt(I)
                    ' Any nonzero status, including informational ones, goes to the else branch,
                    ' which logs the status message and the request and response XML and adds
                    ' nothing to pColl.
                    If Response.StatusCode = 0 Then
                        If Not Response.Detail Is Nothing Then
                            ResponseType = Response.Type.GetValue()
                            CustomerTypeRetList = Response.Detail
                            For j = 0 To CustomerTypeRetList.Count - 1
                                ' Set inside the loop so an empty result list leaves the function
                                ' False.
                                CustomerTypeQuerySub = True
                                CustomerTypeRet = CustomerTypeRetList.GetAt(j)
                                aName = CustomerTypeRet.Name.GetValue()
                                aFullName = CustomerTypeRet.FullName.GetValue()

                                ' The QBFC ret object itself is stored, so callers read fields
                                ' through the ICustomerTypeRet interface.
                                pColl.Add(CustomerTypeRet)
                            Next j
                        End If
                    Else
                        strA = Response.StatusMessage
                        fnDebug(strA)
                        strA = RequestMsgSet.ToXMLString
                        fnDebug(strA)
                        strA = ResponseMsgSet.ToXMLString
                        fnDebug(strA)

                    End If
                Next I
            End If
        Catch ex As Exception
            ' If the exception comes after some records were added, the return value can still be
            ' True while pOutReason holds the error text.
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Customer Type Query Sub Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            Dim aErrMessage As String = Right(ex.StackTrace, 20)
            ' In testing mode the stack trace is appended and Stop breaks into the debugger before
            ' the error dialog.
            If MyTesting Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
        End Try
' Reached on both success and error, so every exit logs the result and the reason.
LeaveFast:
        strA = "Customer Type Query Sub Exit " & CStr(CustomerTypeQuerySub) & " " & pOutReason
        fnDebug(strA)
    End Function
    Public Function SkelSub(ByRef pName As Object, Optional ByRef pListID As Object = "", Optional ByRef pColl As Object = Nothing)
        On Error GoTo ErrHandler

        Exit Function
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Customer Type Query Sub Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        CloseWmsg(Msg)
    End Function
    ''' <summary>
    ''' Walks a collection of IORItemRet wrappers, unwraps each one to its concrete item record and
    ''' appends it to the ItemX arrays through Add2ItemAR, one row per item in collection order.
    ''' </summary>
    Sub ItemsColl2AR(ByRef pColl As Collection)
        On Error GoTo ErrHandler
        Dim obj, objA As Object
        Dim i As Integer

        ' This bounds check is given ItemCollection.Count; Add2ItemAR also calls CheckItemXBounds
        ' before writing each row.
        CheckItemXBounds(False, 200, 100, ItemCollection.Count)
        ' The loop variable is the module-level ORItemRet field, so after the loop it still holds
        ' the last item.
        For Each ORItemRet In pColl
            obj = ORItemRet.ortype
            ' Reset each pass so an ortype missing from the list below passes Nothing, rather than
            ' the previous item, to Add2ItemAR.
            objA = Nothing
            Select Case obj
                Case ENORItemRet.orirItemServiceRet
                    objA = ORItemRet.ItemServiceRet

                Case ENORItemRet.orirItemInventoryRet
                    objA = ORItemRet.ItemInventoryRet
                Case ENORItemRet.orirItemNonInventoryRet
                    objA = ORItemRet.ItemNonInventoryRet
                Case ENORItemRet.orirItemGroupRet
                    objA = ORItemRet.ItemGroupRet
                Case ENORItemRet.orirItemInventoryAssemblyRet
                    objA = ORItemRet.ItemInventoryAssemblyRet
                Case ENORItemRet.orirItemOtherChargeRet
                    objA = ORItemRet.ItemOtherChargeRet
                Case ENORItemRet.orirItemSubtotalRet
                    objA = ORItemRet.ItemSubtotalRet
                Case ENORItemRet.orirItemSalesTaxRet
                    objA = ORItemRet.ItemSalesTaxRet
                Case ENORItemRet.orirItemSalesTaxGroupRet
                    objA = ORItemRet.ItemSalesTaxGroupRet
                Case ENORItemRet.orirItemDiscountRet
                    objA = ORItemRet.ItemDiscountRet
                Case ENORItemRet.orirItemPaymentRet
                    objA = ORItemRet.ItemPaymentRet
                Case ENORItemRet.orirItemFixedAssetRet
                    objA = ORItemRet.ItemFixedAssetRet
            End Select
            ' The ortype enum value is passed along so the arrays record which kind of item each
            ' row holds.
            Add2ItemAR(objA, obj, -4)
        Next ORItemRet
        Exit Sub
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Items Coll2AR Err=" & Ern & " " & Erd
        ' In testing mode Resume retries the failing statement after the debugger break; otherwise
        ' CloseWmsg receives the message.
        If MyTesting Then
            Stop
            Resume
        End If
        CloseWmsg(Msg)
    End Sub
    ''' <summary>
    ''' Takes any item ret object late-bound, reads whichever fields that item type has, and writes
    ''' them into the parallel ItemX arrays at row ItemXNdx, then advances ItemXNdx; pOutItemNdx
    ''' receives the row used.
    ''' </summary>
    Public Function Add2ItemAR(ByRef pItemRet As Object, ByRef pOrType As Object, Optional ByRef pOutItemNdx As Integer = -4) As Boolean
        On Error GoTo ErrHandler
        Dim I, J, ndx, s As Short
        Dim obj As Object
        Dim strPurchaseCost As String
        Dim sPurchaseDesc As String
        Dim strSalesPrice As String
        Dim sName As String
        Dim sFullName As String
        Dim sParentRefFullName As String
        Dim strItemDesc As String
        Dim strSTCR As String
        Dim bFound As Boolean
        ' Stays -1122 whenever the function fails before filling a row.
        pOutItemNdx = -1122
        sName = ""
        strPurchaseCost = ""
        sPurchaseDesc = ""
        strSalesPrice = ""
        strItemDesc = ""
        sFullName = ""
        sParentRefFullName = ""
        strSTCR = ""
        ' Item types expose different members, so each read that raises is skipped and its
        ' variable keeps the empty default.
        On Error Resume Next
        QBGetVal(pItemRet.Name, sName)
        ' EditSequence and ListID are not declared here; if an item lacks them, the value from the
        ' previous item is left in place and stored in this row.
        QBGetVal(pItemRet.EditSequence, EditSequence)
        QBGetVal(pItemRet.FullName, sFullName)
        QBGetVal(pItemRet.ListID, ListID)
        sParentRefFullName = ""
        If Not pItemRet.ParentRef Is Nothing Then
            QBGetVal(pItemRet.ParentRef.FullName, sParentRefFullName)
        End If
        QBGetVal(pItemRet.PurchaseCost, strPurchaseCost)
        ' Later successful reads overwrite earlier ones, so the description is whichever of
        ' PurchaseDesc, Desc, SalesDesc, the SalesOrPurchase Desc and ItemDesc was read last.
        QBGetVal(pItemRet.PurchaseDesc, sPurchaseDesc)
        QBGetVal(pItemRet.Desc, sPurchaseDesc)
        QBGetVal(pItemRet.SalesPrice, strSalesPrice)
        If Not pItemRet.ORSalesPurchase.SalesAndPurchase Is Nothing Then
            QBGetVal(pItemRet.ORSalesPurchase.SalesAndPurchase.SalesDesc, sPurchaseDesc)
            QBGetVal(pItemRet.ORSalesPurchase.SalesAndPurchase.SalesPrice, strSalesPrice)
        ElseIf Not pItemRet.ORSalesPurchase.SalesOrPurchase Is Nothing Then
            QBGetVal(pItemRet.ORSalesPurchase.SalesOrPurchase.Desc, sPurchaseDesc)
            ' Clears any SalesPrice read earlier, so a SalesOrPurchase item without ORPrice gets
            ' an empty price.
            strSalesPrice = ""
            If Not pItemRet.ORSalesPurchase.SalesOrPurchase.ORprice Is Nothing Then
                QBGetVal(pItemRet.ORSalesPurchase.SalesOrPurchase.ORPrice.Price, strSalesPrice)
            End If
        End If
        If Not pItemRet.SalesTaxCodeRef Is Nothing Then
            QBGetVal(pItemRet.SalesTaxCodeRef.FullName, strSTCR)
        End If
        QBGetVal(pItemRet.ItemDesc, sPurchaseDesc)
        On Error GoTo ErrHandler
        CheckItemXBounds(False, 200, 100, -4)
        ItemXNameAR(ItemXNdx) = sName
        ' Items without a FullName use their Name as the full name.
        If Len(sFullName) = 0 Then sFullName = sName
        ItemXFNAR(ItemXNdx) = sFullName
        ' All ItemX arrays share the index ItemXNdx, so one index reads every field of an item.
        ItemXObjRetAR(ItemXNdx) = pItemRet
        ItemXTypeAR(ItemXNdx) = pOrType
        ItemXDescAR(ItemXNdx) = sPurchaseDesc
        ItemXParentAR(ItemXNdx) = sParentRefFullName
        ItemXListIDAR(ItemXNdx) = ListID
        ItemXEditSequenceAR(ItemXNdx) = EditSequence
        ItemXPriceAR(ItemXNdx) = strSalesPrice
        ItemXSalesTaxCodeAR(ItemXNdx) = strSTCR
        ItemXOrTypeAR(ItemXNdx) = pOrType
        If Not pItemRet.DataExtRetList Is Nothing Then
            ndx = pItemRet.DataExtRetList.Count
            For I = 0 To pItemRet.DataExtRetList.Count - 1
                DataExtRet = pItemRet.DataExtRetList.GetAt(I)
                DataExtName = DataExtRet.DataExtName.GetValue()
                DataExtType = DataExtRet.DataExtType.GetValue()
                DataExtValue = DataExtRet.DataExtValue.GetValue()
                ' Finds the custom field whose user text contains ITEM in any case and whose name
                ' equals DataExtName; with no match J ends at cfNdx, so with cfNdx = 3 the value
                ' lands in column 3, past the last defined field.
                For J = 0 To cfNdx - 1
                    If InStr(UCase(CustFldUserAR(J)), "ITEM") > 0 And DataExtName = CustFldAR(J) Then Exit For
                Next J
                ItemXCFsAR(J, ItemXNdx) = DataExtValue
            Next
        End If
        ' ItemXNdx is returned before the increment, so after the increment it counts the filled
        ' rows and points at the next free one.
        pOutItemNdx = ItemXNdx
        ItemXNdx += 1
        Add2ItemAR = True
        Exit Function
' On failure ItemXNdx is not advanced and the function returns False.
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Add 2 Item AR Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate")
    End Function
End Module
