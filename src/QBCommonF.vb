Option Strict Off
Option Explicit On

Partial Module qbCommon
    Public ResponseType As Object
    Public StatusMessage As Object
    Public StatusCode As Object
    Public StatusSeverity As Object
#Region "Item Query Function  with Sub item in order to get inv qty on hand"
    ''' <summary>
    ''' Queries QuickBooks items and returns True once at least one response list has been read. It
    ''' runs in three modes: by full name, by an array of list IDs, or load-all when both are empty.
    ''' Only load-all clears and refills the per-type collections and ItemCollection. The ByRef
    ''' outputs start at -20, or at empty or Nothing, and end up describing the last item handled. A
    ''' lookup by one name therefore reports that item's type and objects. pOutReason stays empty
    ''' unless an exception is caught.
    ''' </summary>
    Public Function ItemQuerySub(Optional ByVal pName As String = "",
                                 Optional ByVal pActive As Object = 0,
                                 Optional ByVal pFromModDate As String = "",
                                 Optional ByVal pToModDate As String = "",
                                 Optional ByVal pFromCreatedDate As String = "",
                                 Optional ByVal pToCreatedDate As String = "",
                                 Optional ByVal pUseIteration As Boolean = True,
                                 Optional ByVal pIterationMax As Short = 100,
                                 Optional ByVal pItemType As Interop.QBFC16.ENORItemRet = 0,
                                 Optional ByVal pListIDar As Object = "",
                                 Optional ByRef pOutOrType As Object = Nothing,
                                 Optional ByRef pOutItemTypeStr As Object = Nothing,
                                 Optional ByRef pOutItemTypeV As Object = Nothing,
                                 Optional ByRef pOutOrItemRet As Object = Nothing,
                                 Optional ByRef pOutItemRet As Object = Nothing,
                                 Optional ByRef pCol As Collection = Nothing,
                                 Optional ByVal pListID As String = "",
                                 Optional ByRef pOutObj As Object = Nothing,
                                 Optional ByRef pOutReason As String = ""
                                 ) As Boolean
        Dim bGotOne As Boolean
        Dim bLoadAll As Boolean
        Dim Ndx As Short
        ' This local Desc hides the module field of the same name, so descriptions read below
        ' never reach the module-level Desc.
        Dim Desc As String
        Dim ActualItem As String
        Dim bIterator As Boolean
        ' retB is a module-level value reset on each call; it only changes again when the error
        ' message box is answered.
        retB = 0
        pOutReason = ""
        Try

            fnDebug("Item Query Sub Entered name=" & pName & "QBO=" & DoingQBOE, 5, False, True, True, False, False, False, 3000000)

            ' Load-all mode needs both pName and pListIDar empty. Per-type collection adds below
            ' depend on this flag, so a name or ID lookup never disturbs lists loaded earlier.
            bLoadAll = False
            If pName = "" And pListIDar = "" Then
                bLoadAll = True
            End If
            ' The -20 values mark "no item seen"; a caller that gets them back knows that no typed
            ' item was assigned.
            pOutOrType = -20
            pOutItemTypeStr = ""
            pOutOrItemRet = Nothing
            pOutItemRet = Nothing
            pOutItemTypeV = -20
            fnDebug("Item QuerySub entered " & pName, 5, False, True, True, False, False, False, 3000000)
            ' Paging with an iterator is used only for load-all requests against desktop
            ' QuickBooks, and only while bQBIterationSupported is still True. Name and ID lookups
            ' always go in a single request.
            bIterator = False
            If pUseIteration Then
                If Not DoingQBOE Then
                    If pName = "" Then
                        If pListIDar = "" Then
                            If bQBIterationSupported Then bIterator = True
                        End If
                    End If
                End If
            End If

            ' The collections are emptied before the online check. An online-mode load-all call
            ' therefore leaves them empty and returns False without contacting QuickBooks.
            If Len(pName) = 0 Then
                If pListIDar = "" Then
                    CollectionClear(ItemCollection)
                    CollectionClear(ItemInventoryCollection)
                    CollectionClear(ItemNonInventoryCollection)
                    CollectionClear(ItemServiceCollection)
                    CollectionClear(ItemOtherChargesCollection)
                    CollectionClear(ItemGroupCollection)
                    CollectionClear(ItemSalesTaxCollection)
                    CollectionClear(ItemSubTotalCollection)
                    CollectionClear(ItemSalesTaxGroupCollection)
                End If
            End If

            If DoingQBOE Then
                GoTo NormalExit
            End If


            ' QBOpen runs on every call before the shared request set and QBsessionManager are
            ' used.
            Dim RefreshSession As String = ""
            QBOpen(RefreshSession, "")

            ' The request set is shared at module level, so earlier requests are cleared first;
            ' otherwise they would be sent again with this query.
            RequestMsgSetI.ClearRequests()
            RequestMsgSetI.Attributes.OnError = 1

            ItemQuery = RequestMsgSetI.AppendItemQueryRq
            ' The three filters are exclusive. A full name wins over list IDs, and the
            ' active-status filter (from pActive, default 0) applies only when neither a name nor
            ' list IDs were given.
            If Len(pName) > 0 Then
                ItemQuery.ORListQuery.FullNameList.Add(pName)
            ElseIf pListIDar = "" Then
                ItemQuery.ORListQuery.ListFilter.ActiveStatus.SetValue(CInt(pActive))
            ElseIf Len(pListIDar) Then
                For Ndx = 0 To UBound(pListIDar)
                    ItemQuery.ORListQuery.ListIDList.Add(pListIDar(1))
                Next
            End If
            ' Modified-date bounds are passed to QuickBooks. Created-date bounds are applied
            ' later, item by item, and only for some item types.
            If Len(pFromModDate) > 0 Then ItemQuery.ORListQuery.ListFilter.FromModifiedDate.SetValue(CDate(pFromModDate), True)
            If Len(pToModDate) > 0 Then ItemQuery.ORListQuery.ListFilter.ToModifiedDate.SetValue(CDate(pToModDate), True)
            ' If Ern is non-zero after the iterator is set, paging is turned off for this call.
            ' The shared bQBIterationSupported flag is also cleared, so later calls don't try
            ' paging again.
            If bIterator Then
                Ern = 0
                ItemQuery.iterator.SetValue(Interop.QBFC16.ENiterator.itStart)
                If Ern = 0 Then
                    ItemQuery.iteratorID.SetEmpty()
                    ' pIterationMax caps each page. With 250 matching items and the default 100,
                    ' three pages of 100, 100 and 50 come back before the remaining count reaches
                    ' 0.
                    ItemQuery.ORListQuery.ListFilter.MaxReturned.SetValue(pIterationMax)
                Else
                    bIterator = False
                    bQBIterationSupported = False
                End If
            End If
            ' sRemainingCt starts at 1 so the loop runs at least once. Without paging it is never
            ' updated, and Exit Do ends the loop after the first batch.
            Dim sIterID As String = ""
            Dim sRemainingCt As Short = 1
            Do While Not sRemainingCt = 0
                ' Owner ID "0" is added to each request that gets sent, asking QuickBooks to
                ' include the public custom fields with each item.
                If Not DoingQBOE Then ItemQuery.OwnerIDList.Add("0")

                ' Clearing the response first means that if DoRequests throws, no stale response
                ' from an earlier call is left in the shared field.
                ResponseMsgSetI = Nothing
                ResponseMsgSetI = QBsessionManager.DoRequests(RequestMsgSetI)
                ' Only one request was appended to the set, so its answer is always at index 0.
                Response = ResponseMsgSetI.ResponseList.GetAt(0)
                StatusCode = Response.StatusCode
                StatusMessage = Response.StatusMessage
                StatusSeverity = Response.StatusSeverity
                Msg = "Status: Code = " & StatusCode & ", Message = " & StatusMessage & ", Severity = " & StatusSeverity & vbCrLf
                orItemRetList = Response.Detail
                ResponseType = Response.Type.GetValue
                If bIterator Then
                    If DoingQBOE Then
                        bIterator = False
                    Else
                        ' The iterator ID and remaining count from this page drive the continue
                        ' request built after the items are processed. When the count returns 0,
                        ' the loop stops.
                        sIterID = Response.iteratorID
                        sRemainingCt = Response.iteratorRemainingCount
                    End If
                End If


                ' Any status above 1 other than 500 jumps to the error report. Status 1 or 500
                ' leaves the function at once, returning False, and skips the exit log at the end.
                If StatusCode > 1 And StatusCode <> 500 Then
                    GoTo SubReturn
                End If
                If StatusCode = 1 Or StatusCode = 500 Then
                    Exit Function
                End If


                Dim FNdx As Short
                FNdx = orItemRetList.Count
                ORItemRet = orItemRetList.GetAt(0)
                If ResponseType = Interop.QBFC16.ENResponseType.rtItemQueryRs Then
                    orItemRetList = Response.Detail
                End If
                ' bGotOne becomes True as soon as a list arrives, even if every item in it is
                ' later skipped by the created-date checks.
                If Not orItemRetList Is Nothing Then
                    bGotOne = True
                    Dim RNdx As Integer
                    Dim oItem As Object = Nothing
                    Dim Pcount As Integer = orItemRetList.Count - 1

                    For RNdx = 0 To Pcount
                        ORItemRet = orItemRetList.GetAt(RNdx)
                        Msg = ""

                        ' pOutOrType is updated for every item, including fixed-asset and
                        ' unrecognised types that get no typed object.
                        pOutOrType = ORItemRet.ortype
                        Select Case ORItemRet.ortype
                            Case Interop.QBFC16.ENORItemRet.orirItemSubtotalRet
                                ItemSubtotalRet = ORItemRet.ItemSubtotalRet
                                oItem = ORItemRet.ItemSubtotalRet
                                If bLoadAll Then ItemSubTotalCollection.Add(oItem)
                            Case Interop.QBFC16.ENORItemRet.orirItemServiceRet
                                ItemServiceRet = ORItemRet.ItemServiceRet
                                oItem = ORItemRet.ItemServiceRet
                                ' The full name, in colon-separated "Parent:Child" form for
                                ' sub-items, is preferred; the short Name is used only when
                                ' FullName is absent. The module-level Item ends up holding the
                                ' last item's name.
                                If ItemServiceRet.FullName IsNot Nothing Then
                                    Item = ItemServiceRet.FullName.GetValue
                                Else
                                    Item = ItemServiceRet.Name.GetValue
                                End If
                                Desc = ""
                                ' Only the single-purpose sales-or-purchase branch supplies a
                                ' description. A service set up with both sales and purchase data
                                ' keeps Desc empty.
                                If ItemServiceRet.ORSalesPurchase IsNot Nothing Then
                                    If ItemServiceRet.ORSalesPurchase.SalesOrPurchase IsNot Nothing Then
                                        QBGetVal(ItemServiceRet.ORSalesPurchase.SalesOrPurchase.Desc, Desc, False)
                                    ElseIf ItemServiceRet.ORSalesPurchase.SalesAndPurchase IsNot Nothing Then
                                    End If
                                End If
                                Msg = Msg & vbCrLf & "ItemServiceRet: FullName = " & ItemServiceRet.FullName.GetValue
                                If ItemServiceRet.SalesTaxCodeRef IsNot Nothing Then
                                    Msg = Msg & ", SalesTaxCodeRef = " & ItemServiceRet.SalesTaxCodeRef.FullName.GetValue
                                End If
                                If bLoadAll Then ItemServiceCollection.Add(oItem)
                            Case Interop.QBFC16.ENORItemRet.orirItemGroupRet
                                ItemGroupRet = ORItemRet.ItemGroupRet
                                oItem = ORItemRet.ItemGroupRet
                                Item = ItemGroupRet.Name.GetValue
                                Desc = ""
                                ' The group description is read through late binding. Any failure
                                ' is caught and leaves Desc empty, so a group without this data
                                ' doesn't stop the loop.
                                Try
                                    Desc = CObj(ItemGroupRet).ORSalesPurchase.SalesOrPurchase.Desc.GetValue
                                Catch ex As Exception
                                    Ndx = Ndx
                                End Try
                                If bLoadAll Then ItemGroupCollection.Add(oItem)
                            Case Interop.QBFC16.ENORItemRet.orirItemOtherChargeRet
                                ItemOtherChargeRet = ORItemRet.ItemOtherChargeRet
                                oItem = ORItemRet.ItemOtherChargeRet
                                If ItemOtherChargeRet.FullName IsNot Nothing Then
                                    Item = ItemOtherChargeRet.FullName.GetValue
                                Else
                                    Item = ItemOtherChargeRet.Name.GetValue
                                End If
                                Desc = ""
                                ' A missing sales/purchase block makes this throw. The catch keeps
                                ' Desc empty and processing continues with the next step.
                                Try
                                    If ItemOtherChargeRet.ORSalesPurchase.SalesOrPurchase IsNot Nothing Then
                                        QBGetVal(ItemOtherChargeRet.ORSalesPurchase.SalesOrPurchase.Desc, Desc, False)
                                    End If
                                Catch ex As Exception
                                    Ndx = Ndx
                                End Try
                                Msg = Msg & vbCrLf & "ItemotherchargeRet: FullName = " & ItemOtherChargeRet.FullName.GetValue
                                If ItemOtherChargeRet.SalesTaxCodeRef IsNot Nothing Then
                                    Msg = Msg & ", SalesTaxCodeRef = " & ItemOtherChargeRet.SalesTaxCodeRef.FullName.GetValue
                                End If
                                ' Created-date filtering happens here in code, only for
                                ' other-charge, inventory and non-inventory items. An item created
                                ' before pFromCreatedDate or after pToCreatedDate is skipped by
                                ' Continue For. That also skips the ItemCollection add and the
                                ' output-parameter update at the end of the loop body. Service,
                                ' group, subtotal and sales-tax items are never date-filtered.
                                Dim dt6 As DateTime
                                QBGetVal(ItemOtherChargeRet.TimeCreated, dt6, False)
                                If Len(pFromCreatedDate) > 0 Then
                                    If CDate(dt6) < CDate(pFromCreatedDate) Then
                                        Continue For
                                    End If
                                End If
                                If Len(pToCreatedDate) > 0 Then
                                    If CDate(dt6) > CDate(pToCreatedDate) Then
                                        Continue For
                                    End If
                                End If
                                If bLoadAll Then ItemOtherChargesCollection.Add(oItem)
                            Case Interop.QBFC16.ENORItemRet.orirItemInventoryRet
                                ItemInventoryRet = ORItemRet.ItemInventoryRet
                                oItem = ORItemRet.ItemInventoryRet
                                If ItemInventoryRet.FullName IsNot Nothing Then
                                    Item = ItemInventoryRet.FullName.GetValue
                                Else
                                    Item = ItemInventoryRet.Name.GetValue
                                End If
                                ' The module-level QtyStr receives the on-hand quantity as text.
                                ' It keeps its previous value when QuantityOnHand is absent.
                                If ItemInventoryRet.QuantityOnHand IsNot Nothing Then
                                    QtyStr = ItemInventoryRet.QuantityOnHand.GetAsString
                                End If
                                Dim SalesDesc As String
                                If ItemInventoryRet.SalesDesc IsNot Nothing Then
                                    SalesDesc = ItemInventoryRet.SalesDesc.GetValue
                                End If
                                Msg = Msg & vbCrLf & "ItemInventoryRet: FullName = " & ItemInventoryRet.FullName.GetValue
                                If ItemInventoryRet.QuantityOnHand IsNot Nothing Then
                                    Msg = Msg & ", QuantityOnHand = " & ItemInventoryRet.QuantityOnHand.GetAsString
                                End If
                                ' SParent takes the text before the first colon of the full name.
                                ' "Meters:Water" gives Ndx 7 and SParent "Meters"; a top-level
                                ' name gives Ndx 0 and leaves SParent empty.
                                Dim SParent As String = ""
                                Ndx = InStr(Item, ":")
                                If Ndx > 0 Then
                                    SParent = Left(Item, Ndx - 1)
                                End If
                                ' The same created-date window as for other-charge items, applied
                                ' to inventory items by their TimeCreated.
                                Dim dt5 As DateTime
                                QBGetVal(ItemInventoryRet.TimeCreated, dt5, False)
                                If Len(pFromCreatedDate) > 0 Then
                                    If CDate(dt5) < CDate(pFromCreatedDate) Then
                                        Continue For
                                    End If
                                End If
                                If Len(pToCreatedDate) > 0 Then
                                    If CDate(dt5) > CDate(pToCreatedDate) Then
                                        Continue For
                                    End If
                                End If
                                If bLoadAll Then ItemInventoryCollection.Add(oItem)
                            Case Interop.QBFC16.ENORItemRet.orirItemNonInventoryRet
                                ItemNonInventoryRet = ORItemRet.ItemNonInventoryRet
                                oItem = ORItemRet.ItemNonInventoryRet
                                If ItemNonInventoryRet.FullName IsNot Nothing Then
                                    Item = ItemNonInventoryRet.FullName.GetValue
                                Else
                                    Item = ItemNonInventoryRet.Name.GetValue
                                End If
                                Msg = Msg & vbCrLf & "ItemNonInventoryRet: FullName = " & ItemNonInventoryRet.FullName.GetValue
                                ' The same created-date window, applied to non-inventory items.
                                Dim dt7 As DateTime
                                QBGetVal(ItemNonInventoryRet.TimeCreated, dt7, False)
                                If Len(pFromCreatedDate) > 0 Then
                                    If CDate(dt7) < CDate(pFromCreatedDate) Then
                                        Continue For
                                    End If
                                End If
                                If Len(pToCreatedDate) > 0 Then
                                    If CDate(dt7) > CDate(pToCreatedDate) Then
                                        Continue For
                                    End If
                                End If
                                If bLoadAll Then ItemNonInventoryCollection.Add(oItem)

                            ' Sales-tax items and sales-tax groups are read by Name only. They are
                            ' collected in load-all mode with no date check.
                            Case Interop.QBFC16.ENORItemRet.orirItemSalesTaxRet
                                Dim iStRet = ORItemRet.ItemSalesTaxRet
                                oItem = ORItemRet.ItemSalesTaxRet
                                Item = iStRet.Name.GetValue
                                If bLoadAll Then ItemSalesTaxCollection.Add(oItem)
                            Case Interop.QBFC16.ENORItemRet.orirItemSalesTaxGroupRet
                                Dim iStRet = ORItemRet.ItemSalesTaxGroupRet
                                oItem = ORItemRet.ItemSalesTaxGroupRet
                                Item = iStRet.Name.GetValue
                                If bLoadAll Then ItemSalesTaxGroupCollection.Add(oItem)
                            ' Fixed-asset items fall through with no typed object, so they are
                            ' neither added to a per-type collection nor assigned to oItem here.
                            Case Interop.QBFC16.ENORItemRet.orirItemFixedAssetRet
                            ' For an unrecognised type, the enum's text is logged. If that
                            ' conversion throws, Desc keeps whatever the previous item left in it.
                            Case Else
                                Try
                                    Desc = ORItemRet.ortype.ToString
                                Catch ex As Exception
                                    Ndx = Ndx
                                End Try
                                fnDebug("Item Query sub - Unknown item type " & ORItemRet.ortype & " " & Desc, 5, False, True, True, False, False, False, 3000000)
                        End Select

                        ' In load-all mode, ItemCollection receives the ORItemRet wrapper of every
                        ' item not skipped by a date check, fixed-asset and unknown types
                        ' included. The per-type collections hold the unwrapped objects.
                        If Len(pName) = 0 Then
                            If pListIDar = "" Then
                                ItemCollection.Add(ORItemRet)
                            End If
                        End If
                        ' oItem is not reset between items. An item of a type that assigns nothing
                        ' here reports the previous item's type and objects.
                        If Not oItem Is Nothing Then
                            pOutItemTypeStr = oItem.Type.GetAsString
                            pOutItemTypeV = oItem.Type.GetValue
                            pOutOrItemRet = ORItemRet
                            pOutItemRet = oItem
                        End If
                    Next
                    ' For the next page, a fresh request is built with the saved iterator ID and
                    ' the same page size. If the remaining count just reached 0, the loop test
                    ' ends the loop before this request is sent.
                    If bIterator Then
                        RequestMsgSetI.ClearRequests()
                        RequestMsgSetI.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeStop
                        ItemQuery = RequestMsgSetI.AppendItemQueryRq
                        ItemQuery.iterator.SetValue(Interop.QBFC16.ENiterator.itContinue)
                        ItemQuery.iteratorID.SetValue(sIterID)
                        ItemQuery.ORListQuery.ListFilter.MaxReturned.SetValue(pIterationMax)
                    Else
                        Exit Do
                    End If
                End If
            Loop


            If Len(ActualItem) > 0 Then

            End If
            ' A normal pass jumps over the error block to the shared exit log.
            GoTo NormalExit

SubReturn:
            Dim ErrMsg As String
            ' The error text names pName and the QuickBooks status. It then goes to the debug log
            ' along with the full request and response XML for diagnosis.
            ErrMsg = "Item " & pName & " could not be retried from QuickBooks" & vbCrLf &
                        "Error = " & StatusCode & " " & StatusMessage
            fnDebug(ErrMsg, 5, False, True, True, False, False, False, 3000000)
            fnDebug(RequestMsgSetI.ToXMLString, 5, False, True, True, False, False, False, 3000000)
            fnDebug(ResponseMsgSetI.ToXMLString, 5, False, True, True, False, False, False, 3000000)
            retB = MsgBox(Desc, MsgBoxStyle.Critical, "MeterBillingMgr")
            CloseWmsg(ErrMsg)
NormalExit:
        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Item Query Sub Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason += " " & ex.InnerException.Message
            Dim LastBit As String
            LastBit = Right(ex.StackTrace, 20)
            ' In test mode the stack trace is added to the reason and execution stops in the
            ' debugger before the error dialog is shown.
            If MyTesting Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
                Debugger.Break()
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate",
                    MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
        ' The exit is logged for every path except the status 1 or 500 early exit. The result is
        ' True only if a response list was processed.
        fnDebug("Item Query Sub Exit " & bGotOne & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return bGotOne
    End Function
#End Region

End Module
