Imports MeterBillingMgr.dravaLorMeterBillingM
Imports MeterBillingMgr.ExcelStuffM
Imports MeterBillingMgr.QBDQBOCommon
Imports MeterBillingMgr.ScreenTableCommon
Imports MeterBillingMgr.SpecialBilling
Imports MeterBillingMgr.TiersHandling
Imports MeterBillingMgr.VBNetUnique

Partial Module TiersHandling
    ''' <summary>
    ''' Handles one rate-tier row for the current customer and reading. It either adds usage lines,
    ''' or adds a base or service charge line followed by usage lines, or adds a sales-tax line over
    ''' the taxable amount gathered so far. It updates the running totals. It returns True when it
    ''' finishes normally, which includes the "nothing to do" case. It returns False after a cancel,
    ''' a failed invoice line or an exception, and in those cases pOutReason says why. Much of its
    ''' state lives in module-level fields that earlier rows set and later rows read.
    ''' </summary>
    Public Function DoTheTableRow(ByRef pCustomerID As String, ByRef pMyIsThisAServiceBol As Boolean, pTrPtr As Short,
                                   ByRef pOutQtyStr As String, ByRef pOutGroup As Boolean,
                                    ByRef pOutMyReadingsNdxForThisCust As Short,
                                   mUtilSplitPtr As Short, mUtilSplitNdx As Short,
                                   pMyTemplate As String, Optional ByRef pOutReason As String = "") As Boolean
        Try
            fnDebug("Do The Table Row Entered ", 5)
            ' Zero lines is treated as one. Only a value above one changes the quantity and amount
            ' later.
            If NoOfLines = 0 Then
                NoOfLines = 1
            End If
            ' On the initial load a negative tier index is clamped to 0, so the lookup into
            ' TierBaseUsageDblAR below stays in range.
            If DoingInitialLoadBol Then
                If ThisTierNdx < 0 Then
                    ThisTierNdx = 0
                End If
            End If
            ' MinUsageStr is passed to DoStuffByUtil after the line is added.
            MinUsageDbl = TierBaseUsageDblAR(0, ThisTierNdx)
            MinUsageStr = MinUsageDbl
            pTrPtr = pTrPtr
            Dim RowPtr As Integer = 0
            Dim RowNdx As Integer = 0
            Dim BaseAmt As Double
            Dim BaseQtyDbl As Double
            Dim qty As Decimal
            Dim QBItemRet As Object
            Dim QBItemRetNot As Object
            Dim sComboItem As Integer = 0
            Dim sReadingDbl As Integer = 0
            Dim sRow As Integer = 0
            Dim sReading As String = ""
            Dim sReadingAmt As String = ""
            Dim sItem As String = ""
            Dim sInvDesc As String = ""
            Dim sBaseItem As String = ""
            Dim MyTemplate As String = ""
            Dim sTheBaseItem As String = ""
            Dim sMeterNo As String = ""
            Dim sDesc As String = ""
            Dim theCFReading As String = ""
            Dim ThisAMtStr As String

            ' retB is 0 on entry. It is set to 2 on a user cancel, and only a DoStuffByUtil
            ' failure with retB = 2 aborts the row.
            retB = 0
            pOutReason = ""
            If ThisReadingAsPerSettingsNdx = ReadingsNoOf - 1 Then
                RowPtr = RowPtr
            ElseIf ThisReadingAsPerSettingsNdx = 0 Then
                RowPtr = RowPtr
            Else
                RowPtr = RowPtr
            End If
            ' A row counts as a service row when it has no default item but does have a base item
            ' for the current base-tier column. Service rows are not counted as readings. They
            ' also are not skipped when the reading is missing.
            pMyIsThisAServiceBol = TierItemDefaultAR(ThisTierNdx) = "" And TierBaseItemAR(ThisTierBaseTierInRowNdx, ThisTierNdx) <> ""
            If pMyIsThisAServiceBol Then
                RowPtr = RowPtr
            End If
            ' "%type%" in the item name is replaced by ThisTypePart1, and the "--Use ID as Item--"
            ' marker in either the default or base item makes the account ID the item.
            Item = Replace(TierItemDefaultAR(ThisTierNdx), "%type%", ThisTypePart1)
            If Item = "--Use ID as Item--" Or UCase(TierBaseItemAR(ThisTierBaseTierInRowNdx, ThisTierNdx)) = UCase("--Use ID as Item--") Then
                Item = TheAccntID
            End If
            If Item = "Trash" Then
                RowPtr = RowPtr
            End If
            ' sCB1Item keeps the usage item as it was before the base item can fill an empty Item
            ' below. This lets the branch at the cancel check tell usage rows from base rows.
            Dim sCB1Item As String = Item
            ' The per-customer reading count goes up only for a non-service row that has an item,
            ' is at or past the last utility split and has a reading. The base-placement rules
            ' further down compare against this count.
            If Not pMyIsThisAServiceBol And Item <> "" And mUtilSplitPtr >= mUtilSplitNdx And Not NOReadingForThisReading Then
                ReadingsCntForThisCust += 1
            End If
            If MRMeterNotFoundBol Then
            End If

            ' Base items are not looked up during the initial load. They are looked up only when
            ' TierColsAR(9) is positive.
            If Not DoingInitialLoadBol Then
                If TierColsAR(9) > 0 Then
                    ' The amount string returned here is not kept, because sBaseItem is reassigned
                    ' below. The call still fills BaseQtyDbl through its ByRef argument.
                    sBaseItem = GetTierBaseAmtStr(ThisTierNdx, pCustomerID, BaseQtyDbl, ThisTierBaseTierInRowNdx, True, pOutReason)
                    sTheBaseItem = Replace(TierBaseItemAR(ThisTierBaseTierInRowNdx, ThisTierNdx), "%type%", ThisTypePart1)
                    ' An empty base item for this base-tier column falls back to column 0 of the
                    ' same tier.
                    If sTheBaseItem = "" Then
                        sTheBaseItem = TierBaseItemAR(0, ThisTierNdx)
                    End If
                    If sTheBaseItem = "--Use ID as Item--" Then
                        sTheBaseItem = TheAccntID
                    End If
                    ' sBaseItem is taken from the raw base-item cell without the column-0 fallback
                    ' or the ID substitution. So Item can stay empty here even when sTheBaseItem
                    ' is set.
                    sBaseItem = Replace(TierBaseItemAR(ThisTierBaseTierInRowNdx, ThisTierNdx), "%type%", ThisTypePart1)
                    If sBaseItem = "Trash" Then
                        RowPtr = RowPtr
                    End If
                    If Item = "" Then
                        Item = sBaseItem
                    End If
                    If Item = "--Use ID as Item--" Then
                        Item = TheAccntID
                    End If
                Else
                    RowPtr = RowPtr
                End If
            End If
            ItemIsTaxItem = False

            ' DoEvents lets a click on the form's stop control set bStop before this row writes
            ' anything. A cancel returns False with retB = 2.
            Application.DoEvents()
            If bStop Then
                bStopIgnore = False
                retB = 2
                lblMsgCurr.Text = "User Cancelled (DIFT005952)"
                pOutReason = lblMsgCurr.Text
                GoTo ExitTR
            End If

            ' A row with only a usage item, or any row during the initial load, goes straight to
            ' usage lines. Tiers whose quantity comes from a custom field, or that are not tiered,
            ' add no usage lines here. All other rows take the base-item or tax path.
            If (sTheBaseItem = "" And sCB1Item <> "") Or DoingInitialLoadBol Then
                AmtStr = ""
                If Not TierQtyInCFAR(ThisTierNdx) And Not TierIsNOTTieredAR(ThisTierNdx) Then
                    If Not CreateUsageLinesFromTable(pCustomerID, ThisReadingAsPerSettingsNdx, pOutReason) Then
                        pOutReason = "Create Usage Lines from Table failed " & pOutReason
                        GoTo ExitTR
                    End If
                End If
                HowManyLinesAddedForThisCust += 1
            Else
                If sTheBaseItem <> "" Then
                    Item = sTheBaseItem
                    CFLineData = ""
                    Desc = "" ' each line carries its own item's description
                    ItemTaxable = False
                    Dim Ndx As Integer
                    If Not TierTaxItemBolAR(ThisTierNdx) Then
                        pOutQtyStr = ""
                        ' The item is looked up by an exact match first. If that fails, a
                        ' case-insensitive scan runs over the first ItemXNdx entries. ThisItemNdx
                        ' is cleared first and set only when a match is found.
                        ThisItemNdx = -1
                        Ndx = Array.IndexOf(ItemXFNAR, Item)
                        sItem = UCase(Item)
                        If Ndx > -1 Then
                            ThisItemNdx = Ndx
                        Else
                            For Ndx = 0 To ItemXNdx - 1
                                If sItem = UCase(ItemXFNAR(Ndx)) Then
                                    ThisItemNdx = Ndx
                                    Exit For
                                End If
                            Next
                        End If
                        ' If the index is still negative, the item is queried from the accounting
                        ' system and added to the item arrays, as the settings' Item Lookup says:
                        ' Item Query Always (0), Never (1), or If Bypass (2: only when the initial
                        ' item query is bypassed, the list coming from the cache). Msg is set to
                        ' the not-found text either way.
                        If ThisItemNdx < 0 Then
                            If (FormSettings.optItemQuery(0).Checked OrElse (FormSettings.optItemQuery(2).Checked AndAlso FormSettings.chkBypassItemQuery.Checked)) AndAlso ItemQuerySub(Item, 0, "", "", "", "", True, 100, 0, "", QBItemRetNot, Nothing, Nothing, Nothing, QBItemRet, Nothing, "", Nothing, "") Then
                                Add2ItemAR(QBItemRet, QBItemRetNot, ThisItemNdx)
                                ListID = CustomerListID ' Add2ItemAR leaves the item's ListID there; the invoice lines name the customer by it
                            End If
                            Msg = "Item below not found in " & AccntAp
                        End If
                        If ThisItemNdx > -1 Then
                            ' An item counts as taxable when its sales tax code differs from the
                            ' default non-taxable code. If that default code is empty, no item is
                            ' marked taxable.
                            If ItemXSalesTaxCodeAR(ThisItemNdx) <> DefaultNonTaxableSalesTaxCode And
                                    DefaultNonTaxableSalesTaxCode <> "" Then
                                ItemTaxable = True
                            End If
                        End If
                        AmtStr = GetTierBaseAmtStr(ThisTierNdx, pCustomerID, BaseAmt, ThisTierBaseTierInRowNdx, True, pOutReason)
                        Class_Renamed = TierClassAR(ThisTierNdx)

                        sServicePrice = ""
                        If sServicePrice = "" Then
                            sServicePrice = TierBaseAmtStrAR(ThisTierBaseTierInRowNdx, ThisTierNdx)
                        Else
                            sServicePrice = TierBaseAmtStrAR(ThisTierBaseTierInRowNdx, ThisTierNdx)
                        End If
                        BaseAmt = FixVal(AmtStr, False, True)
                        If True Then
                            If ThisItemNdx > -1 Then
                                ' The base amount is added to the taxable total only when sales
                                ' tax is handled and the customer is taxable. A later tax tier row
                                ' bills this total and resets it after the tax line is added.
                                If HowPaySalesTax > -1 And bCustTaxable Then
                                    If ItemXSalesTaxCodeAR(ThisItemNdx) <> DefaultNonTaxableSalesTaxCode Then
                                        dTaxableAmtSoFar += BaseAmt
                                        ItemPrevTaxableBol = True
                                    End If
                                End If
                            End If
                            TotalServiceDbl += Val(sServicePrice) + 0.000001
                            ' The service price is reformatted to two decimals for the
                            ' custom-field line data, so "12.5" becomes "12.50".
                            sServicePrice = Format(Val(sServicePrice), "0.00")

                            Dim NdxIs0 As Boolean = False
                            ' The ignore-if-zero reading columns are indexed one past the reading
                            ' index, so reading 0 uses entry 1. The bound check keeps the index
                            ' inside the combo array.
                            RowPtr = ThisReadingAsPerSettingsNdx + 1
                            Dim ReadingComboCount As Integer = FormReadings.cboReadingsIgnoreIf0.Count
                            If ThisUtilNdx > -1 Then
                                If RowPtr <= FormReadings.cboReadingsIgnoreIf0.Count - 1 Then
                                    If FormReadings.cboReadingsIgnoreIf0(RowPtr).Text <> "" Then
                                        Dim iXMult As Double = 1
                                        If Not DoingFinalInvoice Then
                                            ' The column text from the combo is joined with the
                                            ' current row number to form the cell address read
                                            ' from the worksheet or fixed-position file.
                                            sReading = GetFromWSOrFixPos(FormReadings.cboReadingsIgnoreIf0(RowPtr).Text & Row, Row, True)
                                            sReadingAmt = ""
                                            If FormReadings.cboReadingsAmt(RowPtr).Text <> "" Then
                                                sReadingAmt = GetFromWSOrFixPos(FormReadings.cboReadingsAmt(RowPtr).Text & Row, Row, True)
                                            End If
                                            sInvDesc = ""
                                            If MyTesting Then
                                            End If
                                        Else
                                            ' A final invoice takes its amount from
                                            ' CloseGarbageAmtStr. Only when that is empty is the
                                            ' reading multiplied by the close-out proration
                                            ' factor.
                                            sReadingAmt = CloseGarbageAmtStr
                                            If sReadingAmt = "" Then
                                                iXMult = CloseProRateDbl
                                            End If
                                        End If
                                        If sReadingAmt <> "" Then
                                            AmtStr = sReadingAmt
                                        End If
                                        BaseAmt = (FixAmt(sReading, False, True) * iXMult)
                                        ' A configured reading that is blank or zero skips the
                                        ' base charge and goes on to usage lines. On a final
                                        ' invoice sReading is not read, so this test is True
                                        ' whenever the column is set. When no reading column
                                        ' applies, NdxIs0 stays False and the base line is added
                                        ' at NoSP.
                                        NdxIs0 = (BaseAmt = 0.0 Or sReading = "")
                                    End If
                                End If
                            End If
                            If Not NdxIs0 Then
                                GoTo NoSP
                            End If
                        End If

' Both labels mark the shared tail that most skip paths of the base-line section jump back to. It
' clears the line data and amount, adds the usage lines for this reading, and then the function
' returns True.
ExitDoTableRow:
UsageAmtT:

                        CFLineData = ""
                        RowPtr = RowPtr
FixAmt3:
                        AmtStr = ""
                        ' Usage lines are created only for a valid utility index and a tiered tier
                        ' whose quantity is not taken from a custom field.
                        If ThisUtilNdx > -1 Then
                            If Not TierQtyInCFAR(ThisTierNdx) And Not TierIsNOTTieredAR(ThisTierNdx) Then
                                If Not CreateUsageLinesFromTable(pCustomerID, ThisReadingAsPerSettingsNdx) Then
                                    pOutReason = "Create Usage Lines From Table failed 2 " & pCustomerID & " " & ThisReadingAsPerSettingsNdx
                                    GoTo ExitTR
                                End If
                            End If
                        End If
                    Else
                        ' A tax tier is billed only after a taxable line since the last tax line, sales tax
                        ' is handled and the customer is taxable. Any other combination adds
                        ' nothing and still returns True.
                        If TierTaxItemBolAR(ThisTierNdx) And ItemPrevTaxableBol Then
                            ItemIsTaxItem = True
                            If HowPaySalesTax > -1 Then
                                If bCustTaxable Then
                                    pOutGroup = False
                                    BaseAmt = dTaxableAmtSoFar
                                    RowPtr = iLinesSoFar
                                    ' When more than one line precedes a percentage-priced item, a
                                    ' subtotal line is added first. This happens only if a
                                    ' subtotal item is chosen on the main form, and that subtotal
                                    ' line counts as one more line so far. ThisItemNdx here is the
                                    ' one left by an earlier row.
                                    If iLinesSoFar > 1 AndAlso InStr(ItemXPriceAR(ThisItemNdx), "%") > 0 Then
                                        B = True
                                    Else
                                        B = False
                                    End If
                                    If B And FormMain.cboItemSubTotal.Text <> "" Then
                                        If Not InvoiceLineAddSub(CustomerNm, ListID, sServiceDate,
                                                    FormMain.cboItemSubTotal.Text, "", "",
                                                    "", "", UseTrnsDate, UseDueDate,
                                                    FormMain.cboCustMsg.Text, pMyTemplate,
                                                    False, "", "", "", "", "") Then
                                            pOutReason = "Invoice Line Add Sub Failed  " & CustomerNm & " " & ListID & " " & ThisReadingAsPerSettingsNdx
                                            GoTo ExitTR
                                        End If
                                        iLinesSoFar += 1
                                    End If
                                    ' The tax amount is computed from the taxable total passed in
                                    ' BaseAmt, using base-tier column 0.
                                    AmtStr = GetTierBaseAmtStr(ThisTierNdx, pCustomerID, BaseAmt, 0, False, pOutReason)
                                    TierBaseAmtStrAR(ThisTierBaseTierInRowNdx, ThisTierNdx) = AmtStr
                                    ' If the amount is above one cent, it is replaced by the
                                    ' tier's stored amount. An empty stored amount falls back to
                                    ' the price of the tier's base item.
                                    If Math.Abs(Val(AmtStr)) > 0.01 Then
                                        AmtStr = TierBaseAmtDblAR(ThisTierBaseTierInRowNdx, ThisTierNdx)
                                        If AmtStr = "" Then
                                            If TierBaseItemXPtrAR(ThisTierNdx) > -1 Then
                                                l = TierBaseItemXPtrAR(ThisTierNdx)
                                                If l > -1 Then
                                                    AmtStr = ItemXPriceAR(l)
                                                    TierBaseAmtStrAR(ThisTierBaseTierInRowNdx, ThisTierNdx) = AmtStr
                                                End If
                                            End If
                                        End If
                                        TierBaseAmtStrAR(ThisTierBaseTierInRowNdx, ThisTierNdx) = AmtStr
                                    End If
                                    Class_Renamed = TierClassAR(ThisTierNdx)
                                    ' An index below -1 is reset to 0, except that -31997 is kept
                                    ' as it is.
                                    If ThisUtilNdx < -1 And ThisUtilNdx <> -31997 Then
                                        ThisUtilNdx = 0
                                    End If
                                    If ThisUtilNdx > -1 Then
                                        TaxesItemsAR(ThisUtilNdx) = Item
                                    End If
                                    ThisAMtStr = AmtStr
                                    ' On a final invoice the tax amount is prorated. For example,
                                    ' "40" with a factor of 0.5 becomes "20.00".
                                    If DoingFinalInvoice Then
                                        If ThisAMtStr <> "" Then
                                            ThisAMtStr = Format(Val(ThisAMtStr) * CloseProRateDbl, "0.00")
                                            AmtStr = ThisAMtStr
                                        End If
                                    End If

                                    If DoingMasterJobBilling Then
                                        ' For master job billing, an empty description is filled
                                        ' from the item's description when the item is found. The
                                        ' customer type is then appended to the description in
                                        ' every case.
                                        If Desc = "" Then
                                            RowPtr = GetThisItemXNdxFun(Item)
                                            If RowPtr < 0 Then
                                                RowPtr = RowPtr
                                            Else
                                                Desc = ItemXDescAR(RowPtr)
                                                Desc = Desc & " " & CustType
                                            End If
                                        Else
                                            Desc = Desc & " " & CustType
                                        End If
                                    End If

                                    If Desc = "" Then
                                        If SetItemBaseDesc(TierBaseItemXPtrAR(ThisTierNdx), pOutReason) Then
                                            l = l
                                        End If
                                    End If
                                    If Not InvoiceLineAddSub(CustomerNm, ListID, sServiceDate,
                                                Item, "", "",
                                                AmtStr, Desc, UseTrnsDate, UseDueDate,
                                                FormMain.cboCustMsg.Text, pMyTemplate,
                                                pOutGroup, Class_Renamed,
                                                FormBS.cboAccntAR(ThisCustTypeNdx).Text, "",
                                                CFLineData, "") Then
                                        pOutReason = "Invoice Line Add Sub Failed 2 " & CustomerNm & " " & ListID & " " & ThisReadingAsPerSettingsNdx
                                        GoTo ExitTR
                                    Else
                                        ' After the tax line is added, the taxable total and the
                                        ' line count are cleared, so the next group of taxable
                                        ' lines starts from zero.
                                        CFLineData = ""
                                        dTaxableAmtSoFar = 0.0
                                        ItemPrevTaxableBol = False
                                        iLinesSoFar = 0
                                        ' The returned string is discarded. The call is made to
                                        ' refresh BaseQtyDbl, which is then added to both
                                        ' per-utility totals.
                                        sItem = GetTierBaseAmtStr(ThisTierNdx, pCustomerID, BaseQtyDbl, 0, False, pOutReason)
                                        If ThisUtilNdx > -1 Then
                                            AmtPerNewTypeDblAR(ThisUtilNdx) += BaseQtyDbl
                                            AmtUsagePerNewTypeDblAR(ThisUtilNdx) += BaseQtyDbl
                                        End If
                                        If Not FormMain.DoStuffByUtil(Item, "", AmtStr,
                                                    ItemXPriceAR(ThisItemNdx), ItemXDescAR(ThisItemNdx), False) Then
                                            l = l
                                        End If
                                    End If
                                Else
                                    l = l
                                End If
                            Else
                                l = l
                            End If
                        Else
                            l = l
                        End If
                    End If
                Else
                    ' This sets a reason but still returns True, so the caller sees success.
                    pOutReason = "No items - nothing to do"
                End If
            End If
            DoTheTableRow = True
ExitTR:
            fnDebug("Do the table row exit " & DoTheTableRow & " " & pOutReason, 5)
            Exit Function
NoSP:
            RowPtr = RowPtr
            ' The first letter of the tier's placement setting, upper-cased, picks one of the
            ' rules below. The rules test for "T" and "B".
            Dim ChkBase = If(pTrPtr < 0, "", UCase(Left(TierPlacementAR(pTrPtr), 1)))
            fnDebug("Do The Table Row Add Line Item base= usage=" & sCB1Item & " item=" & Item _
                & " ThisReadingAsPerSettingsNdx=" & ThisReadingAsPerSettingsNdx _
                & " mUtilSplitPtr=" & mUtilSplitPtr _
                & " mUtilSplitNdx=" & mUtilSplitNdx _
                & " iLinesSoFar=" & iLinesSoFar _
                & " HowManyLinesAddedForThisCust=" & HowManyLinesAddedForThisCust _
                & " My Readings Ndx ForT his Cust=" & pOutMyReadingsNdxForThisCust, 9)
            ' Each of these cases skips the base line and goes to the usage-line tail: a negative
            ' tier pointer, a missing reading on a non-service row, or no item at all.
            If pTrPtr < 0 Then
                RowPtr = RowPtr
                GoTo ExitDoTableRow
            End If
            If NOReadingForThisReading And Not pMyIsThisAServiceBol Then
                GoTo ExitDoTableRow
            End If
            If sTheBaseItem = "" And Item = "" Then
                GoTo ExitDoTableRow
            End If

            RowPtr = ReadingsCntForThisCust
            If UtilsInCustomerAbvAR Is Nothing Then
                ReDim UtilsInCustomerAbvAR(0)
            End If
            ' The customer's readings index is one past the upper bound of the utility
            ' abbreviation array. An array of three gives 3, and an array just created with
            ' ReDim(0) gives 1.
            pOutMyReadingsNdxForThisCust = UBound(UtilsInCustomerAbvAR, 1) + 1
            If sTheBaseItem <> "" Then
                If ThisReadingAsPerSettingsNdx >= ReadingsNoOf - 1 Then
                    RowPtr = RowPtr
                End If
                If (ThisReadingAsPerSettingsNdx > 0 Or mUtilSplitPtr < mUtilSplitNdx) And iLinesSoFar > 0 Then
                    If ChkBase = "T" Then
                        RowPtr = RowPtr
                        GoTo ExitDoTableRow
                    End If
                End If
                ' With placement "T", the base line is added only while no line has been added yet
                ' for this group.
                If ChkBase = "T" Then
                    If iLinesSoFar > 0 Then
                        GoTo ExitDoTableRow
                    End If
                End If
                ' With placement "B", a reading that is not the last one, or a split that is not
                ' the last one, waits for a later call. For example, with three readings and a
                ' single-reading customer, readings 0 and 1 skip the line. With multiple readings,
                ' the skip happens only when the reading count has not passed the customer's
                ' number of readings and the split is the last one.
                If ThisReadingAsPerSettingsNdx < ReadingsNoOf - 1 Or mUtilSplitPtr < mUtilSplitNdx Then
                    If ChkBase = "B" Then
                        RowPtr = trPtrLastFor
                        B = pTrPtr > -trPtrLastFor
                        If DoingMultipleReadings Then
                            If B Then
                                If ThisCustomerHasThisManyReadings = 0 Then
                                    RowPtr = RowPtr
                                    If ReadingsCntForThisCust > 0 Then
                                        RowPtr = RowPtr
                                    End If
                                End If
                            End If
                            If ReadingsCntForThisCust <= ThisCustomerHasThisManyReadings Then
                                If mUtilSplitPtr >= mUtilSplitNdx Then
                                    RowPtr = RowPtr
                                    GoTo ExitDoTableRow
                                End If
                            End If
                        Else
                            GoTo ExitDoTableRow
                        End If
                    End If
                Else
                    If ThisReadingAsPerSettingsNdx >= ReadingsNoOf - 1 Then
                        If mUtilSplitPtr < mUtilSplitNdx Then
                            If UCase(Left(TierPlacementAR(pTrPtr), 1)) = "B" Then
                                RowPtr = RowPtr
                                GoTo NoT1B
                            End If
                        End If
                    End If
                    If UCase(Left(TierPlacementAR(pTrPtr), 1)) = "B" Then
                        RowPtr = RowPtr
                    End If
                End If
            End If
NoT1B:
            If thisPV >= 7 Then
                ' An item written as "CF=Name" is read from the customer's custom field of that
                ' name, compared without regard to case. The field value is split on ";". The
                ' first part becomes the item, and any second part is put in the quantity.
                If Item <> "" AndAlso Item.StartsWith("CF=") Then
                    sItem = UCase(Item.Substring(3))
                    sReading = ""
                    pOutQtyStr = "1"
                    For RowPtr = 0 To CustomerRet.DataExtRetList.Count - 1
                        DataExtRet = CustomerRet.DataExtRetList.GetAt(RowPtr)
                        WhereAT = "DTTR, Cust 2, custidndx=" & CustIdNdx & ", DeNdx=" & RowPtr
                        If UCase(DataExtRet.DataExtName.GetValue) = sItem Then
                            sReading = DataExtRet.DataExtValue.GetValue
                            sAR = Split(sReading, ";")
                            Item = sAR(0)
                            If sAR.Length > 1 Then
                                pOutQtyStr = sAR(1)
                            End If
                        End If
                    Next
                    ' If no matching custom field is found, an error prompt is shown and the row
                    ' returns False.
                    If sReading = "" Then
                        pOutReason = "Custom field for Item not found "
                        DoErrorsNoReturnCancelStop(pOutGroup, "ERROR", vbTab & vbTab,
                           "Hit YES to continue, NO to terminate, Cancel to Stop ", vbYesNoCancel, 7)
                        GoTo ExitTR
                    End If
                ElseIf thisPV >= 7 AndAlso Item <> "" AndAlso TierQtyInCFAR(ThisTierNdx) Then
                    ' When the tier takes its quantity from a custom field, the amount is
                    ' multiplied by that quantity. For example, "2.5" times 3 gives "7.5". The
                    ' "#.##" format turns a zero product into an empty string.
                    If Not GetSpecialBillQtyByCF(CustomerRet, qty, pOutReason) Then
                        RowPtr = RowPtr
                        pOutReason = "Failed to get Qty by Custom Field (" & TierQtyInCFAR(ThisTierNdx) & ") for customer (" & CustomerNm & ") " & pOutReason
                        GoTo ExitTR
                    End If
                    pOutQtyStr = qty.ToString
                    If AmtStr <> "" Then
                        Dim dInt As Double = Val(AmtStr) * Convert.ToDouble(qty)
                        AmtStr = dInt.ToString("#.##")
                    End If
                End If
            End If

            fnDebug("Do the Table Row - Add Line Contimue base=" & sTheBaseItem & " usage=" & sCB1Item & " item=" & Item _
                   & " ThisReadingAsPerSettingsNdx=" & ThisReadingAsPerSettingsNdx _
                   & " mUtilSplitPtr=" & mUtilSplitPtr _
                   & " mUtilSplitNdx=" & mUtilSplitNdx _
                   & " iLinesSoFar=" & iLinesSoFar _
                   & " HowManyLinesAddedForThisCust=" & HowManyLinesAddedForThisCust _
                   & " My Readings Ndx ForT his Cust=" & pOutMyReadingsNdxForThisCust, 5)

            ' A sewer base line bills the customer's stored sewer rate (UpdateSewerUsageForCust): its base fee.
            If Not DoingInitialLoadBol AndAlso Item.ToUpper.Contains(FormMain.txtSewerItemKeyWord.Text.ToUpper) AndAlso SewerFindBSes(ThisCustTypeNdx, BSBaseNo, BSUsageNo) Then
                If Not DoSpecialRatesSewer1(sServicePrice, BaseQtyDbl, QtyAfterMultDbl, BaseAmt, BaseAmt, pOutReason) OrElse Not DoSpecialSewerRates2(BSBaseNo, BaseAmt, sReading, pCustomerID, BaseQtyDbl, sReading, QtyAfterMultDbl, pOutReason) Then GoTo ExitTR
            End If
            ' Both totals include the amount even when the tier is combined. A combined tier adds
            ' no separate line and goes straight to the usage lines.
            TotalAmtSoFarDbl += Val(AmtStr)
            TotalAmtThisUtilDbl += Val(AmtStr)
            If TierCombineBolAR(ThisTierNdx) Then
                GoTo ExitDoTableRow
            End If

            ' The precision setting and the service price are stored as the next custom-field data
            ' line. CFLineData builds the same pair with "|" as the separator.
            CFDataAR(cfColNdx, cfLineNdx) = FormMain.cboCFItemPrecision.Text & vbTab & sServicePrice & vbTab
            cfColNdx = 0
            cfLineNdx += 1
            CFLineData = CFLineData & FormMain.cboCFItemPrecision.Text & vbTab & sServicePrice & "|"
            If bQBsupportLineDEs And Not DoingFinalInvoice And DoingXLS Then ' the row of a readings spreadsheet; a reading typed in has none
                CFLineDataARNotUsed = New String(20) {}
                ' The column count is capped one below the upper bound of ColNames. For example,
                ' 30 used columns with a bound of 26 reads up to ColNames(25).
                UsedCols = CType(wsAR(ThisFileNdx), Excel._Worksheet).UsedRange.Columns.Count
                If UsedCols > UBound(ColNames) Then
                    UsedCols = UBound(ColNames) - 1
                End If
                sReading = ColNames(UsedCols)
                If DoingXLS Then
                    ' Excel returns the row range as a 1-based two-dimensional array. Its fields
                    ' are copied, trimmed, into Flds from index 1.
                    War = CType(wsAR(ThisFileNdx), Excel._Worksheet).Range("A" & Row & ":" & sReading & Row).Value
                    iFlds = UBound(War, 2)
                    ReDim Flds(iFlds) ' sized to the row, as the tier read does; Flds is shared and may be shorter
                    WhereAT = "Doing Excel Con B4 DIFT " & Row
                    If iFlds > 0 Then
                        For RowPtr = 1 To iFlds
                            Flds(RowPtr) = Trim(War(1, RowPtr))
                        Next
                    End If
                    WhereAT = "After DIFT " & Row & "Doing Excel Con"
                ElseIf DoingFixPos Then
                Else
                End If
                sUnits = ""
                If UnitsCol <> "" Then sUnits = Flds(UnitsColNo)
                If sUnits <> "" Then
                    CFLineDataARNotUsed(0) = FormMain.cboCFItemUnits.Text & vbTab & sUnits & vbTab & vbTab & "0" & vbTab
                End If
            End If
            pOutGroup = False

            sInvDesc = AmtStr
            sMeterNo = pOutQtyStr
            ' With several lines the quantity becomes the line count and the amount is multiplied
            ' by it. For example, 3 lines at "10" give quantity "3" and amount "30".
            If NoOfLines > 1 Then
                sMeterNo = NoOfLines
                sInvDesc = NoOfLines * Val(AmtStr)
            End If
            If DoingMasterJobBilling Then
                If Desc = "" And ThisItemNdx > -1 Then
                    Desc = ItemXDescAR(ThisItemNdx)
                End If
                Desc = Desc & " " & CustType
            End If
            SetCFs("B")
            ' With no quantity, SetItemBaseDesc is called before the line is added.
            If sMeterNo = "" Then
                If Not SetItemBaseDesc(ThisItemNdx, pOutReason) Then
                    l = l
                End If
            End If

            If Not InvoiceLineAddSub(CustomerNm, ListID, sServiceDate,
                        Item, sMeterNo, "",
                        sInvDesc, Desc, UseTrnsDate, UseDueDate,
                        FormMain.cboCustMsg.Text, pMyTemplate,
                        pOutGroup, Class_Renamed,
                        FormBS.cboAccntAR(ThisCustTypeNdx).Text, "",
                        CFLineData, "") Then
                pOutReason = "Invoice Line Add Sub Failed 3 " & CustomerNm & " " & ListID & " " & ThisReadingAsPerSettingsNdx
                GoTo ExitTR
            End If
            ' After the line is added, the line count goes up and the line data is cleared, so the
            ' next line does not carry it.
            iLinesSoFar += 1
            CFLineData = ""

            ' -31997 becomes -813, and any other value below -1 becomes 0. Outside multiple
            ' readings, -1 also becomes 0. Only an index that is still negative skips the
            ' per-utility totals and DoStuffByUtil.
            If ThisUtilNdx < -1 Then
                If ThisUtilNdx = -31997 Then
                    ThisUtilNdx = -813
                Else
                    ThisUtilNdx = 0
                End If
            End If
            If ThisUtilNdx < 0 Then
                If Not DoingMultipleReadings Then
                    ThisUtilNdx = 0
                End If
            End If
            If ThisUtilNdx > -1 Then
                AmtPerNewTypeDblAR(ThisUtilNdx) += Val(AmtStr)
                AmtUsagePerNewTypeDblAR(ThisUtilNdx) += Val(AmtStr)
                sItem = Desc
                ' The per-utility call gets the line's description, or the item's description when
                ' the line has none.
                If sItem = "" And ThisItemNdx > -1 Then
                    sItem = ItemXDescAR(ThisItemNdx)
                End If
                If Not FormMain.DoStuffByUtil(Item, MinUsageStr, AmtStr, "", sItem, True) Then
                    If retB = 2 Then
                        pOutReason = "Do Stuff By Util Failed " & Item & ThisReadingAsPerSettingsNdx
                        GoTo ExitTR
                    End If
                End If
            End If
            GoTo ExitDoTableRow
        Catch ex As Exception
            ' The error number and message are kept in module fields. The reason adds the inner
            ' exception's message, and in testing mode also the stack trace before the debugger
            ' stops. After the prompt the function returns False.
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Do The Table Row Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            Dim st As String = Right(ex.StackTrace, 20)
            If MyTesting Then
                pOutReason &= " " & ex.StackTrace.ToString
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
                           "Hit YES to continue, NO to terminate", vbYesNo, 7)
        End Try
    End Function


End Module
