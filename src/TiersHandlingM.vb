Partial Module TiersHandling

#Region "Create Usage Lines from Table"

    ''' <summary>
    ''' Builds the usage invoice lines for one customer reading. It checks the tier and the
    ''' precision settings, gets the quantity through FormMain.DoQuantity, and runs the negative,
    ''' zero-previous and percent-jump checks. It then takes off the minimum usage, prices the rest
    ''' through CalcTiered and sends one line, or one line per tier, to qbCommon.InvoiceLineAddSub.
    ''' Returns True on success and also when a reading is skipped through ContinueCustLoop. Returns
    ''' False, with pOutReason set, on abort, cancel, add failure or exception. The one exception is
    ''' the zero-previous non-reading path, which returns True early.
    ''' </summary>
    Function CreateUsageLinesFromTable(ByRef pCustomerID As String, ByRef pReadingsPtr As Short, Optional ByRef pOutReason As String = "") As Boolean
        Dim j As Short
        Dim ii As Short
        Dim iii As Short
        Dim i As Short
        Dim iend As Short
        Dim iSP As Short
        Dim iYY As Short
        Dim x As String
        Dim y As String
        Dim xy As String
        Dim aX() As String
        Dim sary() As String
        Dim LogItem As String
        Dim LogLineRateStr As String
        Dim LogLineAmountStr As String
        Dim LogLineDescStr As String
        Dim LogLineTaxable As Boolean
        Dim TmpDbl1 As Double
        Dim TmpDbl2 As Double
        Dim TmpStr1 As String
        Dim TmpStr2 As String
        Dim TmpStr4 As String
        Dim TmpStr5 As String
        Dim cCustTypeYes As Short
        Dim ThisItemR As String
        Dim ThisQtyR As String
        Dim ThisAmtR As String
        Dim ThisPriceR As String

        ' retB is cleared so that the later tests of retB, made after DoQuantity and after each
        ' dialog, reflect only calls made during this run.
        retB = 0
        pOutReason = ""

        Try
            fnDebug("Create Usage Lines From Table" _
                       & " id=" & pCustomerID _
                       & " tier ndx=" & ThisTierNdx _
                       & " read ptr=" & pReadingsPtr, 5, False, True, True, False, False, False, 3000000)

            LogLineRateStr = ""
            cCustTypeYes = 0

            ThisItemRelNo = -1
            ' When there is no tier index, this fails outright, except during an initial load.
            If ThisTierNdx < 0 And Not DoingInitialLoadBol Then ' So if DoingInitialLoad then dont need to look for a tier since the customer doesn't even exist in QB yet
                pOutReason = "No tier found for customer " & pCustomerID
                GoTo AllDone
            End If

            ' lUnits is the divisor later applied to the quantity shown on the line. It is 1
            ' unless one of the precision options below changes it.
            lUnits = 1
            If FormMain.optPrecisionRate1000.Checked Then
                lUnits = 1000
            ElseIf FormMain.optPrecision1000.Checked Then
                lUnits = 1000
                ' cCustTypeYes is still 0 at this point, so the usage price comes from row 0. For
                ' example, QtyDbl 5000 and price 4.00 give 5000 × 0.004 = 20.00, and the quantity
                ' becomes 5.
                DBL = QtyDbl * (Val(UsageQBPriceStrAR(cCustTypeYes, ThisCustTypeNdx)) / 1000)
                QtyDbl /= 1000
                AmtStr = Format(DBL, "0.00")
            ElseIf FormMain.optPrecisionUseCF.Checked Then
                iii = -4

                ' Finds the usage item among the ItemXFNAR names. iii keeps its starting value of
                ' -4 when no name matches.
                For ii = 0 To ItemXNdx - 1
                    If UsageItemAR(cCustTypeYes, ThisCustTypeNdx) = ItemXFNAR(ii) Then
                        iii = ii
                        Exit For
                    End If
                Next ii
                If iii < 0 Then
                    CloseWmsg("item " & UsageItemAR(cCustTypeYes, ThisCustTypeNdx) & " not found in table ")
                End If
                If Len(ItemXCFsAR(ThePrecisionCFNdx, iii)) > 0 Then
                    ' The item's precision custom field gives the number of decimal digits. Any
                    ' value outside 1 to 6 raises a Yes/No dialog.
                    j = Val(ItemXCFsAR(ThePrecisionCFNdx, iii))
                    If j <= 0 Or j > 6 Then
                        Msg = "Invalid value for Precision Custom Field=" & ItemXCFsAR(ThePrecisionCFNdx, iii) & " " & UsageItemAR(cCustTypeYes, ThisCustTypeNdx)
                        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & Row & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                    End If
                    ' A non-numeric field gives Val = 0. After the dialog it is treated as 1, so
                    ' lUnits becomes 10. A field of "3" gives lUnits = 10 ^ 3 = 1000.
                    If j = 0 Then
                        j = 1
                    End If
                    lUnits = 10 ^ j
                Else
                    lUnits = 1
                End If
            End If

            ' From here on, cCustTypeYes holds the tier index. Every Tier…AR lookup below is
            ' indexed by it.
            cCustTypeYes = ThisTierNdx

            ThisItemRelNo += 1
            ' A negative reading pointer is clamped so that the per-reading arrays below are
            ' indexed from slot 0.
            If ThisReadingPerCustNdx < 0 Then
                ThisReadingPerCustNdx = 0
            End If

            LogLineRateStr = ""
            If Not DoingInitialLoadBol Then
                ' A DoQuantity failure aborts with False only when retB is 2. Any other failure
                ' skips this reading through ContinueCustLoop, which still returns True.
                If Not FormMain.DoQuantity(pCustomerID, -9, False, -3, pOutReason) Then
                    If retB = 2 Then
                        pOutReason = "Do Quantity failed " & pCustomerID & " " & pOutReason
                        GoTo AllDone
                    Else
                        GoTo ContinueCustLoop
                    End If
                End If
            End If

            WhereAT = "CULFT, 10467"

            QtyStr = QtyDbl
            ' Negative usage is logged as an error. It skips line creation and the reading-history
            ' copy, but the function still returns True.
            If QtyDbl < 0 And Not DoingInitialLoadBol Then
                Msg = "Negative usage for Customer/Meter=" & pCustomerID & ", row=" & Row
                DoErrMsg(Msg, pCustomerID, "ERROR")
            Else
                ' A previous reading of zero or less only matters when the tier's first usage
                ' entry is non-zero.
                If PrevReadingDblAR(ThisReadingPerCustNdx) <= 0 And Not DoingInitialLoadBol Then ' there was no prev reading
                    If TierUsage2DDblAR(0, ThisTierNdx) = 0 Then
                        j = j
                    Else

                        ' With chks(2) on and a previous reading of exactly zero, the reading is
                        ' billed as a non-reading. Yes returns True with no invoice lines, QtyDbl
                        ' set to a fixed negative value and an empty QtyStr. Cancel (retB 2)
                        ' returns False.
                        If FormMain.chks(2).Checked AndAlso PrevReadingDblAR(ThisReadingPerCustNdx) = 0 Then
                            bNonReadPrev = True ' if reading they insert is zero, then they dont want to bill for it, so treat prev as non reading
                            Msg = "Previous reading for Customer ID (" & pCustomerID & ") is zero - (NON READING) using min reading, row=" & Row
                            DoErrorsNoReturnStdCancel(Msg, "ERROR", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", vbYesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1)

                            If retB = 2 Then
                                lblMsgCurr.Text = "Canceled (CULFT4834)"
                                pOutReason = lblMsgCurr.Text & pCustomerID
                                GoTo AllDone
                            End If
                            QtyDbl = -9993
                            QtyStr = ""
                            CreateUsageLinesFromTable = True
                            pOutReason = Msg & pCustomerID
                            GoTo AllDone
                        Else
                            Msg = "Previous reading zero or negative for cust=" & pCustomerID & ", row=" & Row & ", reading=" & PrevReadingDblAR(ThisReadingPerCustNdx)
                            x = "Accept it? Hit YES to Accept, NO to skip, Cancel to terminate program."
                            DoErrorsNoReturn(Msg, "WARNING" & vbTab & pCustomerID & vbTab & Msg, x, vbYesNoCancel, 2, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                            ' The reading is skipped when retB is 7 (vbNo), 1 or 0. For any other
                            ' answer it falls through and the reading is billed.
                            If Not (retB <> 7 And retB <> 1) Or retB = 0 Then ' Got to be able to bypass a corrupt, bad, etc reading, so can delete it in the spreadh
                                GoTo ContinueCustLoop
                            End If
                        End If
                    End If
                End If
                ' A previous reading of zero is False here, so the ratio check runs only for a
                ' non-zero previous reading. That also keeps the division below from dividing by
                ' zero.
                If Not DoingInitialLoadBol AndAlso PrevReadingDblAR(ThisReadingPerCustNdx) Then
                    If Not FormBS.txtErrPCB4Warning(0).Text = "" Then
                        D2 = FormBS.txtErrPCB4Warning(0).Text
                        ' The ratio is usage over the previous reading, taken as a percent and
                        ' compared with the number typed in the warning box. For example, usage 500
                        ' over a previous reading of 100 gives 500, which warns when the box holds
                        ' anything below 500.
                        D = QtyDbl / PrevReadingDblAR(ThisReadingPerCustNdx)
                        If D * 100 > D2 Then
                            ' This function sets bErrPCDone but never clears it, so the prompt
                            ' shows at most once while the flag stays set.
                            If Not bErrPCDone Then
                                bErrPCDone = True
                                Msg = "Reading > Err % of " & FormBS.txtErrPCB4Warning(0).Text & "%. Reading = " & sQtyOrig & ", usage=" & QtyDbl & ". Accept reading?" & vbCr & vbLf _
                                    & "ID=" & pCustomerID
                                DoErrorsNoReturnStd(Msg, "WARNING", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", vbYesNoCancel, -3, False, False, 0, 0, Nothing, False, Nothing, 6)

                                ' Cancel (retB 2) aborts with False. No (7) logs the reading as
                                ' bypassed and skips it with a True result. Yes carries on
                                ' billing.
                                If retB = 2 Then
                                    lblMsgCurr.Text = "Operation stopped (212)"
                                    pOutReason = lblMsgCurr.Text & pCustomerID
                                    GoTo AllDone
                                ElseIf retB = 7 Then
                                    Msg = "Reading not accepted and is bypassed" & vbCr & vbLf & Msg
                                    WriteLog("WARNING" & vbTab & InCnt & vbTab & pCustomerID & vbTab & Msg, False, False, "", "", "", "", "", "", "")
                                    GoTo ContinueCustLoop
                                End If
                            End If
                        End If
                    End If
                End If

                Item = ""

                If Item = "" Then
                    ' Item always comes from the tier's default item, with %type% replaced by
                    ' ThisTypePart1. For example, "Water-%type%" with "Res" gives "Water-Res".
                    Item = Replace(TierItemDefaultAR(cCustTypeYes), "%type%", ThisTypePart1)
                End If

                If Item = "" Then
                    j = j
                    ' In an initial load with no tier item, a placeholder item name is used so
                    ' that the steps below still run.
                    If DoingInitialLoadBol Then
                        Item = "InitLoad"
                    End If
                End If

                WhereAT = "CULFT, 10533"

                If Not Item = "" Then
                    If Item = "Trash" Then
                        j = j
                    End If

                    ThisItemNdx = GetThisItemXNdxFun(Item)
                    ' The class comes from FormMain.GetClass first. The tier's own class is used
                    ' only when that returns empty.
                    Class_Renamed = FormMain.GetClass(cCustTypeYes, True)

                    If Class_Renamed = "" Then
                        Class_Renamed = TierClassAR(cCustTypeYes)
                    End If

                    D4 = TierBaseUsageDblAR(ThisTierBaseTierInRowNdx, cCustTypeYes)

                    If Not TierBaseAllowedIgnoredAR(cCustTypeYes) Then
                        ' The minimum usage is the base usage of this tier row times NoOfLines.
                        ' For example, 2000 × 3 gives 6000. It is 0 when the tier's base is marked
                        ' as ignored.
                        MinUsageDbl = TierBaseUsageDblAR(ThisTierBaseTierInRowNdx, cCustTypeYes) * NoOfLines
                    Else
                        MinUsageDbl = 0
                    End If
                    ' A sewer item bills the customer's stored sewer rate (UpdateSewerUsageForCust) with no allowance.
                    If Not DoingInitialLoadBol AndAlso Item.ToUpper.Contains(FormMain.txtSewerItemKeyWord.Text.ToUpper) AndAlso SewerFindBSes(ThisCustTypeNdx, BSBaseNo, BSUsageNo) Then
                        If Not DoSpecialRatesSewer1(TmpStr1, QtyLessMinDbl, QtyAfterMultDbl, MinUsageDbl, TmpDbl2, pOutReason) OrElse Not DoSpecialSewerRates2(BSUsageNo, MinUsageDbl, MinUsageStr, pCustomerID, QtyLessMinDbl, QtyLessMinStr, QtyAfterMultDbl, pOutReason) Then GoTo AllDone
                    End If
                    MinUsageStr = MinUsageDbl

                    QtyLessMinDbl = QtyAfterMultDbl - MinUsageDbl
                    QtyLessMinStr = QtyLessMinDbl

                    ' Usage restarts from the value after the precision step and then has the
                    ' minimum taken off. For example, 8500 − 6000 gives 2500.
                    QtyDbl = QtyAfterMultDbl ' START WITH USAGE AFTER PRECISION CALC'd or TAKE FROM THE TABLE
                    QtyStr = QtyAfterMultStr

                    QtyDbl -= MinUsageDbl ' then take away min
                    If Not FormMain.cboRoundTechnique.Text = "" Then
                        If FormMain.cboRoundTechnique.Text.StartsWith("None") Then
                        Else
                            ' Rounding works on the text form of the number. When there is a
                            ' fractional part, "Down" keeps the whole part and any other choice
                            ' adds 1. For example, 2500.4 gives 2500 (Down) or 2501. A whole
                            ' number is left as it is.
                            x = QtyDbl
                            sAR = Split(x, ".")
                            sarCnt = UBound(sAR)
                            If sarCnt > 0 Then  ' if it is an 'integer, then return the value, else round it down or up
                                If FormMain.cboRoundTechnique.Text = "Down" Then
                                    QtyDbl = Val(sAR((0)))
                                Else
                                    QtyDbl = Val(sAR((0))) + 1
                                End If
                            End If
                        End If
                    End If

                    QtyStr = QtyDbl

                    QtyLessMinDbl = QtyDbl
                    QtyLessMinStr = QtyLessMinDbl

                    AmtStr = ""

                    x = "0"

                    ' txtQtyDecimals sets how many fixed zeros follow the point. For example, 2
                    ' gives "0.00", so 2500 shows as "2500.00".
                    If Val(FormBS.txtQtyDecimals.Text) > 0 Then
                        x = "0." & New String("0"c, CInt(FormBS.txtQtyDecimals.Text))
                    End If
                    QtyStr = Format(QtyDbl, x)

                    WhereAT = "CULFT, 10585"

                    LogItem = ""

                    ReDim aX(0)
                    Dim DefDelim As String = " "
                    ' Tiered pricing runs only when something is left after the minimum.
                    ' CalcTiered is passed the full usage and the minimum. Afterwards TmpDbl1 is
                    ' read as the charge total and aX as one tab-separated row per tier.
                    If QtyDbl > 0 Then
                        If Not CalcTiered(QtyAfterMultDbl, TmpDbl1, cCustTypeYes, MinUsageDbl, aX, TmpDbl2, pOutReason) Then
                            Msg = "Unable to calculate tiered amount " & pOutReason
                            DoErrorsNoReturnStd(Msg, ErrorToString, "Hit Yes to continue, NO to return", "Hit YES to continue, NO to terminate", vbYesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1)
                            pOutReason = Msg & pCustomerID
                            GoTo AllDone
                        Else
                            If Not TierCapAmtDblAR(cCustTypeYes) = 0 Then ' There is a cap on the amt that this tier can be totaled up to
                                ' The cap is compared by absolute value and replaces the charge,
                                ' sign included. For example, a charge of 180 with a cap of 150
                                ' becomes 150.
                                If Math.Abs(TmpDbl1) > Math.Abs(TierCapAmtDblAR(cCustTypeYes)) Then  'tmpdbl1 is returned the charges amount total if more than 1 tier
                                    TmpDbl1 = TierCapAmtDblAR(cCustTypeYes)
                                End If
                            End If
                            LogLineAmountStr = GetTierBaseAmtStr(ThisTierNdx, pCustomerID, D, 0, False, pOutReason)
                            TmpDbl1 = Math.Round(TmpDbl1, 2)
                            AmtStr = Format(TmpDbl1, "0.00")
                            If Not QtyDbl = 0 Then
                                ' The rate is the rounded charge over the full usage, not the
                                ' usage less the minimum. For example, 45.00 / 8500 with 4 decimal
                                ' places gives "0.0053".
                                TmpDbl2 = TmpDbl1 / QtyAfterMultDbl
                                LogLineRateStr = Format(TmpDbl2, "0." & New String("0"c, CShort(FormMain.txtDecPlaces.Text)))
                            End If
                        End If
                    Else
                        If QtyDbl = 0 Then
                            j = j
                        Else
                            j = j
                        End If
                    End If ' qtydbl > 0

                    SetCFs("")
                    ReDim CFLineDataARNotUsed(20)
                    ' Line custom fields are read only when line data extensions are supported and
                    ' this is not a final invoice, from the row of a readings spreadsheet (a reading
                    ' typed in has none).
                    If qbCommon.bQBsupportLineDEs Then
                        If DoingFinalInvoice OrElse Not DoingXLS Then
                        Else
                            ReDim CFLineDataARNotUsed(20)
                            ' The read spans column A to the column letter for the sheet's used
                            ' width. It is capped at the last ColNames entry so the lookup stays
                            ' in range.
                            iSP = wsAR(ThisFileNdx).UsedRange.Columns.Count
                            If iSP > UBound(ColNames) Then
                                iSP = UBound(ColNames)
                            End If
                            TmpStr1 = ColNames(iSP)
                            ' Range.Value returns a 1-based two-dimensional array, so War(1, i) is
                            ' cell i of this row.
                            War = wsAR(ThisFileNdx).Range("A" & Row & ":" & TmpStr1 & Row).Value
                            iFlds = UBound(War, 2)
                            WhereAT = "Doing Excel Con"

                            If iFlds > 0 Then
                                For i = 1 To iFlds
                                    ' A cell whose trim fails is passed over, which leaves that
                                    ' slot of Flds holding its earlier value.
                                    Try
                                        Flds(i) = Trim(War(1, i))
                                    Catch ex As Exception
                                        i = i
                                    End Try
                                Next i
                            End If
                            WhereAT = "AFter CULFT Doing Excel Con"
                            sUnits = ""
                            If Not UnitsCol = "" Then
                                sUnits = Flds(UnitsColNo)
                            End If
                            If Not sUnits = "" Then
                                ' The units custom field entry is tab-separated: field name,
                                ' value, an empty slot and 0.
                                CFLineDataARNotUsed(0) = FormMain.cboCFItemUnits.Text & vbTab & sUnits & vbTab & vbTab & 0 & vbTab
                            End If
                        End If
                    End If
                    ' The reading-history strings are cleared first, so a blank current reading
                    ' leaves them empty rather than keeping the previous customer's text.
                    CurrReadingDateStrByCustNdxAR(ThisReadingPerCustNdx) = ""
                    CurrReadingWithDateStrByCustNdxAR(ThisReadingPerCustNdx) = ""

                    If DoingInitialLoadBol Then
                        If Not CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx) = "" Then
                            CurrReadingDateStrByCustNdxAR(ThisReadingPerCustNdx) = CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx) & " " & sInitDate
                        End If
                        j = j
                    Else
                        x = CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx)
                        ' For a non-reading, a positive current reading is stored with a leading
                        ' minus. For example, "12345" becomes "-12345".
                        If bNonRead Then
                            If Val(x) > 0 Then
                                x = "-" & x
                            End If
                        End If
                        If Not CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx) = "" Then
                            ' The history text is the reading, a space, and the reading date with
                            ' its slashes removed.
                            CurrReadingDateStrByCustNdxAR(ThisReadingPerCustNdx) = x & " " & Replace(UseReadingDateStr, "/", "") 'June YY
                            CurrReadingWithDateStrByCustNdxAR(ThisReadingPerCustNdx) = CurrReadingDateStrByCustNdxAR(ThisReadingPerCustNdx)
                        End If
                        If CreateUsageLinesFromTable_LastRead = CurrReadingDateStrByCustNdxAR(ThisReadingPerCustNdx) Then
                            If Not CreateUsageLinesFromTable_LastRead = "" Then
                                If MyTesting Then
                                End If
                            End If
                        End If

                        ' The last history string is kept across calls, so the next call can
                        ' compare its own string against it.
                        CreateUsageLinesFromTable_LastRead = CurrReadingDateStrByCustNdxAR(ThisReadingPerCustNdx)

                        j = j
                    End If

                    If QtyDbl >= 0 AndAlso Not DoingInitialLoadBol Then

                        ' When tiered pricing gave no amount, the amount falls back to quantity
                        ' times item price, rounded to 2 places. For example, 2500 × 0.02 gives
                        ' 50.00. Both running totals then grow by that amount.
                        If Val(AmtStr) = 0 Then
                            If ThisItemNdx > -1 Then
                                D3 = QtyDbl * Val(ItemXPriceAR(ThisItemNdx))
                                D3 = Math.Round(D3, 2)
                                AmtStr = Format(D3, "0.00")
                            End If
                        End If

                        TotalAmtSoFarDbl += Val(AmtStr)
                        TotalAmtThisUtilDbl += Val(AmtStr)
                    End If

                    WhereAT = "CULFT, 10670"

                    ' In combined tiers, the line amount becomes the running total for the whole
                    ' utility, not just this reading.
                    If TierCombineBolAR(ThisTierNdx) Then
                        AmtStr = Format(TotalAmtThisUtilDbl, "0.00")
                    End If

                    ' An invoice line is made for positive usage, or for either combine flag. It
                    ' is never made when any of the three non-reading flags is set. All other
                    ' cases go to the Else branch, which only reports to DoStuffByUtil.
                    If ((QtyDbl > 0 Or TierCombineBolAR(ThisTierNdx)) OrElse TierCombineUseAboveReadingBolAR(ThisTierNdx)) AndAlso
                            (Not bNonRead AndAlso Not bNonReadPrev AndAlso Not bNonReadPrevWas) Then ' 20080521
                        If TierCombineBolAR(ThisTierNdx) AndAlso QtyDbl <= 0 Then ' the THEN part is when a Quantity Minimum field has a value in it, but no usage
                            QtyDbl = QtyLessMinDbl
                            QtyStr = QtyLessMinStr
                            ' The shown quantity is divided by lUnits. For example, 2500 / 1000
                            ' gives 2.5. Format y uses "#", so trailing zeros drop: with 2 places,
                            ' 2.5 shows as "2.5", not "2.50".
                            D2 = QtyDbl / lUnits
                        Else
                            QtyDbl = QtyLessMinDbl
                            QtyStr = QtyLessMinStr
                            D2 = QtyDbl / lUnits
                        End If
                        If TierCombineUseAboveReadingBolAR(ThisTierNdx) Then
                            j = j
                        End If

                        y = "0"
                        If Val(FormMain.txtDecPlaces.Text) > 0 Then
                            y = "0." & New String("#"c, CShort(FormMain.txtDecPlaces.Text))
                        End If
                        If Not QtyStr = "" Then QtyStr = Format(D2, y)
                        ' The taxable running total grows only when sales tax is in use, the
                        ' customer is taxable, and the item's tax code is not the default
                        ' non-taxable code.
                        If qbCommon.HowPaySalesTax > -1 Then
                            If bCustTaxable Then
                                If ThisItemNdx > -1 AndAlso Not ItemXSalesTaxCodeAR(ThisItemNdx) = qbCommon.DefaultNonTaxableSalesTaxCode Then
                                    dTaxableAmtSoFar += Val(AmtStr)
                                    ItemPrevTaxableBol = True
                                End If
                            End If
                        End If

                        ' A tier template starting with "~" leaves the current template unchanged.
                        ' An empty template then falls back to the customer type's template box.
                        If Not Left(TierTemplateAR(ThisTierNdx), 1) = "~" Then ' check if an arbitrary template was assigned to this line item
                            Template = TierTemplateAR(ThisTierNdx)
                        End If

                        If Left(QtyStr, 2) = "0" Then
                            j = j
                        End If
                        If Template = "" Then
                            Template = FormBS.cboTemplate(ThisCustTypeNdx).Text
                        End If
                        ' A zero quantity with a non-zero amount is sent blank, so the line
                        ' carries only the amount.
                        If QtyDbl = 0 Then
                            If Not Val(AmtStr) = 0 Then
                                QtyStr = ""
                            End If
                        End If

                        If Val(LogLineRateStr) = 0 Then
                            LogLineRateStr = ""
                        End If

                        ' Zero amounts and zero rates are sent blank. The rate is passed as the
                        ' price only when there is no amount, so a line never gets both.
                        If Val(AmtStr) = 0 Then
                            AmtStr = ""
                        End If
                        TmpStr4 = LogLineRateStr
                        If Not AmtStr = "" Then
                            TmpStr4 = ""
                        End If
                        ' Lines with a blank quantity are still written unless
                        ' chkSkipBlankQtyLines is checked.
                        If Not QtyStr = "" OrElse Not FormMain.chkSkipBlankQtyLines.Checked Then
                            TmpStr5 = FormSettings.cboTieredSep.Text
                            ' Only the first word of the separator setting counts. "NL" becomes
                            ' CR+LF, "TAB" becomes a tab, and "~" becomes a space. For example,
                            ' "NL something" gives CR+LF.
                            iend = InStr(TmpStr5, " ")
                            If iend > 0 Then
                                TmpStr5 = Trim(Left(TmpStr5, iend - 1))
                            End If
                            If TmpStr5 = "NL" Then
                                TmpStr5 = vbCr & vbLf
                            ElseIf TmpStr5 = "TAB" Then
                                TmpStr5 = vbTab
                            End If
                            TmpStr5 = Replace(TmpStr5, "~", " ")
                            fnDebug("Create Usage Lines from Table looping DoingTieredItems=" & DoingTieredItems _
                                       & " DoingTieredDesc=" & DoingTieredDesc, 5, False, True, True, False, False, False, 3000000)
                            For iSP = 0 To UBound(aX)
                                WhereAT = "CULFT, Tier Item loop ptr=" & iSP
                                ThisItemR = Item
                                ThisQtyR = QtyStr
                                ThisAmtR = AmtStr
                                ThisPriceR = TmpStr4
                                ' The actual-quantity option shows the pre-minimum usage instead.
                                ' A "0" there is sent blank.
                                If FormSettings.chkTierQtyActual.Checked Then ' show actual
                                    ThisQtyR = QtyAfterMultStr
                                    If ThisQtyR = "0" Then ' if multiplied by 1000 then now the excel qty shows 1
                                        ThisQtyR = ""
                                    End If
                                End If
                                ' This simplifies to: incremental formula on, or tier items, or
                                ' tier description.
                                If Not (Not FormSettings.optTierFormulaIncremental.Checked AndAlso Not DoingTieredItems) OrElse DoingTieredDesc Then

                                    ' Both of these can be true
                                    If DoingTieredItems Then
                                        ' For a tier row of at least 9 tab fields, fields 8,
                                        ' 6 and 3 give the quantity, price and amount, and the
                                        ' item is numbered by tier, such as "Water 1", "Water 2".
                                        sary = Split(aX(iSP), vbTab)
                                        If UBound(sary) >= 8 Then
                                            ThisQtyR = FixAmt(sary(8), False, True)
                                            ThisPriceR = FixAmt(sary(6), False, True)
                                            ThisAmtR = FixAmt(sary(3), False, True)
                                        End If
                                        ThisItemR = Item & DefDelim & (iSP + 1)
                                        j = j
                                    ElseIf DoingTieredDesc Then
                                        LogLineDescStr = ""

                                        If ThisItemNdx < 0 Then
                                            ThisItemNdx = GetThisItemXNdxFun(Item)
                                        End If

                                        If ThisItemNdx > -1 Then
                                            If FormSettings.chkWordingTierPutItemInFront.Checked Then
                                                LogLineDescStr = ItemXDescAR(ThisItemNdx) & TmpStr5
                                            End If
                                        End If
                                        ' Builds the description in rank order 1 to 100. Each
                                        ' wording box whose rank matches adds its label and the
                                        ' tier field with the same index as the box, followed by
                                        ' the separator. For example, box 3 ranked 1 puts field 3
                                        ' first. Ranks above 100 are never used.
                                        For ii = 1 To 100 ' This takes wording on the screen and adds the "text" into the log line
                                            For i = 0 To FormSettings.txtWordingTieredOrder.Count - 1
                                                iYY = Val(FormSettings.txtWordingTieredOrder(i).Text)
                                                If iYY > 0 Then
                                                    If ii = iYY Then
                                                        sAR = Split(aX(iSP), vbTab)
                                                        sarCnt = UBound(sAR)
                                                        xy = ""
                                                        If i <= sarCnt Then
                                                            xy = sAR((i))
                                                        End If
                                                        LogLineDescStr = LogLineDescStr & Replace(FormSettings.txtWordTiered(i).Text, "~", " ") & xy & TmpStr5
                                                    End If
                                                End If
                                            Next i
                                        Next ii
                                        ' Removes the one trailing separator left by the last
                                        ' entry.
                                        If Right(LogLineDescStr, Len(TmpStr5)) = TmpStr5 Then
                                            LogLineDescStr = Left(LogLineDescStr, Len(LogLineDescStr) - Len(TmpStr5))
                                        End If
                                        LogLineDescStr = Replace(LogLineDescStr, "~", " ")

                                        ' Tier rows after the first keep only their description,
                                        ' so the item, quantity and amount appear once.
                                        If iSP > 0 Then
                                            ThisQtyR = ""
                                            ThisItemR = "" ' BLANK OUT the second auto entry purchases item so it only shows, say, bulk delvery and not the item purchased twice
                                            ThisAmtR = "" ' blank out the amounts of the second+ total in the desc of Lines
                                        End If
                                    End If
                                End If

                                ' In above-reading combine mode, this tier's charge is added to
                                ' the amount of the invoice line already added, rounded to 2
                                ' places. The jump to TierEachLine leaves the loop and skips the
                                ' line-count, utility-total and reading-history updates below.
                                If TierCombineUseAboveReadingBolAR(ThisTierNdx) AndAlso Not qbCommon.InvoiceLineAdd Is Nothing AndAlso Not DoingInitialLoadBol Then
                                    j = j
                                    D = 0
                                    qbCommon.QBGetVal(qbCommon.InvoiceLineAdd.Amount, D, False)
                                    If Not D = 0 OrElse Not (TmpDbl1 = 0) Then
                                        D += TmpDbl1
                                        D = Math.Round(D, 2)
                                        qbCommon.InvoiceLineAdd.Amount.SetValue(D)
                                    End If
                                    GoTo TierEachLine
                                End If

                                If Left(ThisQtyR, 2) = "1.0" Then
                                    j = j
                                End If
                                ' Nothing is sent when the item, price, rate and amount are all
                                ' blank.
                                If Not ThisItemR = "" OrElse Not Val(ThisPriceR) = 0 OrElse Not LogLineRateStr = "" OrElse Not ThisAmtR = "" Then ' so not add blank lines 10/26/09 added ThisAmtR in here too

                                    ' For master job billing, the description gains the customer
                                    ' type. For QBOE it also gains the readings from slot 0.
                                    If DoingMasterJobBilling Then ' 6/12/2015
                                        If LogLineDescStr = "" AndAlso ThisItemNdx > -1 Then LogLineDescStr = ItemXDescAR(ThisItemNdx)
                                        If DoingQBOE Then
                                            LogLineDescStr = LogLineDescStr & " " & CustType & " Current reading=" & CurrReadingStrByCustNdxAR(0) & ", Previous Reading=" & PrevReadingDblAR(0)
                                        Else
                                            LogLineDescStr = LogLineDescStr & " " & CustType
                                        End If
                                    End If

                                    ' A failed line add aborts the customer with False.
                                    If Not qbCommon.InvoiceLineAddSub(CustomerNm, ListID, sServiceDate, ThisItemR, ThisQtyR, ThisPriceR, ThisAmtR,
                                                      LogLineDescStr, UseTrnsDate, UseDueDate, FormMain.cboCustMsg.Text, Template, LogLineTaxable, Class_Renamed, "", "", CFLineData, "") Then
                                        pOutReason = "Invoice LIne Add Sub Failed " & pCustomerID
                                        GoTo AllDone
                                    End If

                                End If
                                iLinesSoFar += 1
                                If Not DoingTieredItems AndAlso Not DoingTieredDesc Then Exit For
                            Next iSP ' each array of either tier items or text wording
                        End If
                        CFLineData = ""
                        ' Any value below -1 starts at utility 0, while -1 skips the per-utility
                        ' step.
                        If ThisUtilNdx < -1 Then
                            ThisUtilNdx = 0 ' -1 means no util passed, some other routine handles it. -2 it is QT PEr Util assignment. Startright there
                        End If
                        If ThisUtilNdx > -1 Then
                            If Not DoingInitialLoadBol Then
                                ' Both per-utility totals grow by the line amount.
                                AmtPerNewTypeDblAR(ThisUtilNdx) += Val(AmtStr)
                                AmtUsagePerNewTypeDblAR(ThisUtilNdx) += Val(AmtStr)
                                TmpStr1 = LogLineRateStr
                                ' The item price is used only when no rate came from the tier
                                ' formula.
                                If TmpStr1 = "" Then ' We Only want to use the Item Price if nothing was calculated thru the Formula
                                    If ThisItemNdx > -1 Then
                                        TmpStr1 = ItemXPriceAR(ThisItemNdx)
                                    End If
                                End If
                                TmpStr2 = AmtStr
                                ' A blank amount is rebuilt as price times shown quantity, rounded
                                ' to 2 places. For example, 0.02 × 2500 gives 50.00.
                                If AmtStr = "" Then ' This is the Util Per Per Item
                                    D = Math.Round(Val(TmpStr1) * Val(QtyStr), 2)
                                    If Not D = 0 Then
                                        TmpStr2 = Format(D, "0.00")
                                    End If
                                End If
                                If ThisItemNdx > -1 Then
                                    TmpStr5 = ItemXDescAR(ThisItemNdx)
                                Else
                                    TmpStr5 = ""
                                End If
                                ' Only retB 2 turns a DoStuffByUtil failure into an abort. Other
                                ' failures carry on.
                                If Not FormMain.DoStuffByUtil(Item, QtyStr, TmpStr2, TmpStr1, TmpStr5, False, "") Then
                                    If retB = 2 Then
                                        pOutReason = "Do Stuff by Util failed " & pCustomerID
                                        GoTo AllDone
                                    End If
                                Else
                                    j = j
                                End If
                            Else
                                j = j
                            End If
                        Else
                            j = j
                        End If
                        iLinesSoFar += 1
                    Else
                        ' No invoice line was made here, but the utility handler still gets the
                        ' item, quantity and price.
                        TmpStr1 = LogLineRateStr
                        If ThisItemNdx > -1 Then
                            If TmpStr1 = "" Then
                                TmpStr1 = ItemXPriceAR(ThisItemNdx)
                            End If
                            TmpStr5 = ItemXDescAR(ThisItemNdx)
                        Else
                            TmpStr1 = ""
                            TmpStr5 = ""
                        End If

                        If Not FormMain.DoStuffByUtil(Item, QtyStr, AmtStr, TmpStr1, TmpStr5, False, "") Then
                            If retB = 2 Then
                                pOutReason = "Do Stuff by Util 2 failed " & pCustomerID
                                GoTo AllDone
                            End If
                        End If

                        If DoingInitialLoadBol Then
                            If Not CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx) = "" Then
                                CurrReadingDateStrByCustNdxAR(ThisReadingPerCustNdx) = CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx) & " " & sInitDate
                            End If

                        End If
                    End If
                End If

                ' Copies this reading's current and previous history into the per-utility arrays.
                ' This runs whether or not an item was found, when a utility index is set, and is
                ' skipped for negative usage.
                If ThisUtilNdx > -1 Then
                    UtilCurReadingAR(ThisUtilNdx, ThisReadingPerCustNdx) = CurrReadingStrByCustNdxAR(ThisReadingPerCustNdx)
                    UtilCurReadingWithDateAR(ThisUtilNdx, ThisReadingPerCustNdx) = CurrReadingWithDateStrByCustNdxAR(ThisReadingPerCustNdx)
                    UtilPrevReadingAR(ThisUtilNdx, ThisReadingPerCustNdx) = PrevReadingStrAR(ThisReadingPerCustNdx)
                    UtilPrevReadingWithDateAR(ThisUtilNdx, ThisReadingPerCustNdx) = PrevReadingWithDateStrAR(ThisReadingPerCustNdx)
                End If
TierEachLine:
            End If

' Skipped readings arrive here too. An empty template is then taken from the tier and set on the
' invoice header before returning True.
ContinueCustLoop:

            If Template = "" Then
                If ThisTierNdx > -1 Then
                    If Not qbCommon.InvoiceAdd Is Nothing Then
                        Template = TierTemplateAR(ThisTierNdx)
                        qbCommon.QBSetValFN(qbCommon.InvoiceAdd.TemplateRef, Template)
                    End If
                End If
            End If

            ThisItemRelNo = -3209
            CreateUsageLinesFromTable = True
        Catch ex As Exception
            ' The reason gathers the error number, the inner message and the stack trace. The
            ' result stays False because it is set to True only at the end of the Try.
            pOutReason = "Create Usage Lines from Table Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If Not ex.StackTrace Is Nothing Then
                pOutReason &= " " & ex.StackTrace.ToString
            End If
            If MyTesting Then
                ' In testing mode, execution breaks into the debugger before the error dialog.
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", vbYesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

' Early exits land here with the result still False. The only exception is the zero-previous
' non-reading path, which set it to True before jumping here.
AllDone:
        If Not CreateUsageLinesFromTable Then
            j = j
        End If
        fnDebug("Create Usage lines from Table Exit " & CreateUsageLinesFromTable & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
    End Function

#End Region

End Module
