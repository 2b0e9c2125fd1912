#Region "Imports"

Imports System.Diagnostics.CodeAnalysis
Imports System.Reflection
#End Region ' Imports

Partial Module TiersHandling

    ''' <summary>
    ''' Prices pQty for one row. Middle tiers are charged in full and their width is taken off the
    ''' running quantity until a tier can hold the rest, which is then priced and ends the loop.
    ''' Returns True with pOutAmt, pOutPrice and one tab-joined line per tier, or False with
    ''' pOutReason set. Example, ascending and inclusive, lUnits 1, no allowed usage, limits 100 and
    ''' 300, rates 2 and 1, pQty 250: tier 0 charges 100*2=200 and leaves 150, tier 1 holds 150 and
    ''' charges 150, so the total is 350.
    ''' </summary>
    Private Function CalcTiered(ByVal pQty As Double, ByRef pOutAmt As Double,
                                ByVal pRow As Short, ByRef pQtyAllowed As Double,
                                Optional ByRef pBreakDownAR() As String = Nothing,
                                Optional ByRef pOutPrice As Double = -3, Optional ByRef pOutReason As String = "") As Boolean

        Const cTAB = vbTab
        pOutReason = ""

        Dim lAns As Boolean
        Dim lQty As Double
        Dim lTierUseNdx As Short
        Dim lBreakAR() As String
        Dim lTotAmt As Double
        Dim lNoOffsetUsage As Double
        Dim lTierQty As Double
        Dim lTotTierUsed As Double = 0
        Dim lRateUnit As Double
        Dim lTierOnlyOnce As Double
        Dim lQtyUsedDbl As Double
        Dim lBasePrice As Short
        Dim lUseRate As Boolean
        Dim lLoops As Short
        Dim lLoopsFrom As Short
        Dim lLoopsTo As Short
        Dim lNoOfTiers As Short

        pOutAmt = 0
        Try
            ' A zero lUnits becomes 1, so every division by lUnits below is defined.
            If lUnits = 0 Then lUnits = 1
            ' Zero quantity counts as success with a zero amount; the breakdown array is left as
            ' it was passed.
            If pQty = 0 Then
                lAns = True
                pOutReason = "no Qty"
                GoTo exitFunction
            End If
            ' A negative row fails with lAns still False.
            If pRow < 0 Then
                pOutReason = "p Row < 0 " & pRow
                GoTo exitFunction
            End If

            lQty = pQty
            If lQty <= 0 Then
                pOutReason = "My Running QtyDbl < 0 " & lQty & pRow
                GoTo exitFunction
            End If
            ' One slot per tier index 0..TierNoOf, filled at the index of each tier visited.
            ReDim pBreakDownAR(TierNoOf)
            lLoops = 1
            lLoopsTo = TierNoOf
            ' Highest-first walks from TierNoOf down to 0; otherwise lLoopsFrom keeps its default
            ' of 0.
            If FormSettings.optTierFormulaHighest.Checked Then
                lLoops = -1
                lLoopsFrom = TierNoOf
                lLoopsTo = 0
            End If
            For lTierUseNdx = lLoopsFrom To lLoopsTo Step lLoops 'If we go to highest first, drop the tiers
                ' Highest-first skips zero-rate tiers; ascending lets them through so the rate can
                ' be borrowed from the tier below.
                If TierRates2DDblAR(lTierUseNdx, pRow) = 0 Then
                    If lLoops = 1 Then
                    Else
                        Continue For
                    End If
                End If
                ' lRateUnit is this tier's width: its limit for tier 0, otherwise its limit minus
                ' the previous limit.
                lRateUnit = TierUsage2DDblAR(lTierUseNdx, pRow)
                If lTierUseNdx > 0 Then lRateUnit = TierUsage2DDblAR(lTierUseNdx, pRow) - TierUsage2DDblAR(lTierUseNdx - 1, pRow)
                lTierOnlyOnce = TierUsage2DDblAR(lTierUseNdx, pRow)
                lNoOffsetUsage = pQty - TierUsage2DDblAR(lTierUseNdx, pRow)
                lQtyUsedDbl = TierBaseUsageDblAR(TierBaseTierInRowNdx, pRow) 'Should be used
                ' Non-inclusive: the tier takes the rest once the whole quantity is at or
                ' below its cumulative limit. Inclusive: the tier takes the rest once the quantity
                ' fits the tier width, or when the next tier's limit is zero. In both cases a zero
                ' limit always takes the rest.
                If FormSettings.chkTierQtyIsNOTInclusive.Checked Then
                    lUseRate = lNoOffsetUsage <= 0 OrElse
                        lTierOnlyOnce = 0
                Else
                    lUseRate = lQty <= lRateUnit OrElse
                        lTierOnlyOnce = 0
                    If Not lUseRate AndAlso lTierUseNdx + 1 < UBound(TierUsage2DDblAR, 1) Then
                        lUseRate = lUseRate OrElse
                            TierUsage2DDblAR(lTierUseNdx + 1, pRow) = 0
                    End If
                End If
                ' Quantity that does not fit goes to the middle-tier branch, which charges the
                ' whole tier.
                If Not lUseRate Then GoTo AformulaMiddle
                ' When the box is checked, the allowed usage is not subtracted here;
                ' otherwise it is subtracted only while no middle tier has been charged.
                If FormSettings.chkTierDontDeductAllowe.Checked Then
                    'Allowed usage is not deducted
                Else
                    If lNoOfTiers = 0 Then
                        'Should only show the actual amount allowed in the whole first tier not the tested amt
                        lQty = lQty - lQtyUsedDbl
                    End If
                End If
                lTierQty = lQty
                If TierRates2DDblAR(lTierUseNdx, pRow) = 0 Then
                    If lTierUseNdx > 0 Then
                        'A zero rate in a higher tier takes the rate of the tier below
                        TierRates2DDblAR(lTierUseNdx, pRow) = TierRates2DDblAR(lTierUseNdx - 1, pRow)
                    End If
                End If
                ' Final-tier charge on all the remaining quantity, e.g. 150 * 1 / 1 = 150.
                lTotAmt = lQty * TierRates2DDblAR(lTierUseNdx, pRow) / lUnits
                ' lBasePrice acts as a return address: Tot builds the breakdown line and then
                ' jumps to Rate (1) or NextTier (2).
                lBasePrice = 1
                GoTo Tot
Rate: 'actual amount
                ' The tier that holds the rest ends the walk.
                lTotTierUsed += lTotAmt
                Exit For
' Middle tier: charge the tier's full width. For tier 0 the width is its limit less the allowed
' usage, unless chkTierDontDeductAllowe is checked; a negative result falls back to the remaining
' quantity.
AformulaMiddle:
                If FormSettings.chkTierDontDeductAllowe.Checked Then
                    D = 0
                Else
                    D = TierBaseUsageDblAR(TierBaseTierInRowNdx, pRow)
                End If
                If lTierUseNdx > 0 Then
                    D = TierUsage2DDblAR(lTierUseNdx - 1, pRow)
                End If
                lTierQty = lTierOnlyOnce - D
                If lTierQty < 0 Then
                    lTierQty = lQty
                End If
                lTotAmt = lTierQty * (TierRates2DDblAR(lTierUseNdx, pRow) / lUnits)
                ' The running quantity drops by the same undivided tier width that the charge
                ' above uses.
                D2 = lTierOnlyOnce
                If lTierUseNdx > 0 Then
                    D2 = (TierUsage2DDblAR(lTierUseNdx, pRow) - TierUsage2DDblAR(lTierUseNdx - 1, pRow))
                End If
                lQty -= D2

                lBasePrice = 2
                GoTo Tot
NextTier:
                lTotTierUsed += lTotAmt
                lNoOfTiers += 1
                ' Highest-first prices only one tier, so the loop also ends after the first middle
                ' tier.
                If lLoops < 0 Or FormSettings.optTierFormulaHighest.Checked Then
                    Exit For
                End If
                Continue For
Tot:
                ' Breakdown columns: 0 total before this tier, 1 remaining quantity, 2 total after
                ' it, 3 tier charge, 4 allowed usage, 5 quantity over the tier limit, 6 unit rate,
                ' 7 tier limit, 8 quantity charged, 9 remaining less allowed.
                ReDim lBreakAR(9)
                lBreakAR(0) = Format(lTotTierUsed, FormatAmt)
                lBreakAR(2) = Format(lTotTierUsed + lTotAmt, FormatAmt)
                lBreakAR(3) = Format(lTotAmt, FormatAmt)
                lBreakAR(1) = Format(lQty, FormatQty)
                lBreakAR(6) = Format(TierRates2DDblAR(lTierUseNdx, pRow) / lUnits, FormatPrice)
                lBreakAR(4) = Format(lQtyUsedDbl, FormatQty)
                lBreakAR(5) = Format(lNoOffsetUsage, FormatQty)
                lBreakAR(7) = Format(lTierOnlyOnce, FormatQty)
                lBreakAR(8) = Format(lTierQty, FormatQty)
                ' Column 9 shows the plain remaining quantity when subtracting the allowed usage
                ' would make it negative.
                If lQty - lQtyUsedDbl < 0 Then
                    lBreakAR(9) = Format(lQty, FormatQty)
                Else
                    lBreakAR(9) = Format(lQty - lQtyUsedDbl, FormatQty)
                End If
                pBreakDownAR(lTierUseNdx) = Join(lBreakAR, cTAB)
                ' Any other lBasePrice value reports the error and leaves with lAns False.
                Select Case lBasePrice
                    Case 1
                        GoTo Rate
                    Case 2
                        GoTo NextTier
                    Case Else
                        pOutReason = "Calc Tiered return to unknown " & lBasePrice
                        DoErrorsNoReturn(pOutReason, "Critical" & cTAB & Row & cTAB & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                        GoTo exitFunction
                End Select
            Next

            ' In an ascending walk, trims the array to lNoOfTiers+1 entries. lNoOfTiers counts only
            ' middle tiers, so this keeps every visited tier, including the final one.
            If lLoops = 1 Then ReDim Preserve pBreakDownAR(lNoOfTiers)

            ' Average unit price rounded to 2 places, e.g. 350 / 250 = 1.4.
            pOutPrice = Math.Round(lTotTierUsed / pQty, 2)
            If FormSettings.chkTierQtyActual.Checked Then
            Else
            End If
            ' Rounding rebuilds the total from the rounded price: a total of 100 on quantity 3
            ' gives price 33.33 and total 99.99.
            If FormSettings.chkTierRoundPrice.Checked Then
                pOutPrice = Math.Round(lTotTierUsed / pQty, 2)
                lTotTierUsed = Math.Round(pOutPrice * pQty, 2)
            End If
            pOutAmt = lTotTierUsed
            lAns = True
        Catch ex As Exception
            ' Any exception returns False, with the message, inner message and stack trace in
            ' pOutReason.
            pOutReason = "Calc Tiered Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & cTAB & InCntWorkingOn & cTAB & TheName & cTAB & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

' Every exit path, including the early returns, logs the result here.
exitFunction:
        fnDebug("Calc Tiered exit " & lAns & " " & pOutReason & " out amt=" & pOutAmt,
                5, False, True, True, False, False, False, 3000000)
        Return lAns
    End Function 'CalcTiered

    ''' <summary>
    ''' Runs the same tier walk as CalcTiered. In the final-tier branch, the allowed usage is
    ''' subtracted only at tier 0. It is skipped when chkTierDontDeductAllowe is checked and the
    ''' row's TierBaseAllowedIgnoredAR flag is set. Errors jump to ErrorHandler through On Error
    ''' instead of being caught by a Try block.
    ''' </summary>
    Public Function CalcTieredBase(ByVal pQty As Double, ByRef pOutAmt As Double,
                            ByVal pRow As Short, ByRef pQtyAllowed As Double,
                            Optional ByRef pBreakDownAR() As String = Nothing,
                          Optional ByRef pOutPrice As Double = -3, Optional ByRef pOutReason As String = "") As Boolean

        On Error GoTo ErrorHandler
        Const cTAB = vbTab
        pOutReason = ""

        Dim lAns As Boolean
        Dim lQty As Double
        Dim lTierUseNdx As Short
        Dim lBreakAR() As String
        Dim lTotAmt As Double
        Dim lNoOffsetUsage As Double
        Dim lTierQty As Double
        Dim lTotTierUsed As Double = 0
        Dim lRateUnit As Double
        Dim lTierOnlyOnce As Double
        Dim lQtyUsedDbl As Double
        Dim lBasePrice As Short
        Dim lUseRate As Boolean
        Dim lLoops As Short
        Dim lLoopsFrom As Short
        Dim lLoopsTo As Short
        Dim lNoOfTiers As Short

        pOutAmt = 0
        ' As in CalcTiered, an lUnits of 0 becomes 1, and zero quantity succeeds with amount 0.
        If lUnits = 0 Then lUnits = 1
        If pQty = 0 Then
            lAns = True
            pOutReason = "no Qty"
            GoTo exitFunction
        End If
        If pRow < 0 Then
            pOutReason = "p Row < 0 " & pRow
            GoTo exitFunction
        End If

        lQty = pQty
        If lQty <= 0 Then
            pOutReason = "My Running QtyDbl < 0 " & lQty & pRow
            GoTo exitFunction
        End If
        ReDim pBreakDownAR(TierNoOf)
        lLoops = 1
        lLoopsTo = TierNoOf
        If FormSettings.optTierFormulaHighest.Checked Then
            lLoops = -1
            lLoopsFrom = TierNoOf
            lLoopsTo = 0
        End If
        ' Ascending starts at 0 because lLoopsFrom is only assigned for highest-first.
        For lTierUseNdx = lLoopsFrom To lLoopsTo Step lLoops 'If we go to highest first, drop the tiers
            If TierRates2DDblAR(lTierUseNdx, pRow) = 0 Then
                If lLoops = 1 Then
                Else
                    Continue For
                End If
            End If
            lRateUnit = TierUsage2DDblAR(lTierUseNdx, pRow)
            If lTierUseNdx > 0 Then lRateUnit = TierUsage2DDblAR(lTierUseNdx, pRow) - TierUsage2DDblAR(lTierUseNdx - 1, pRow)
            lTierOnlyOnce = TierUsage2DDblAR(lTierUseNdx, pRow)
            lNoOffsetUsage = pQty - TierUsage2DDblAR(lTierUseNdx, pRow)
            lQtyUsedDbl = TierBaseUsageDblAR(TierBaseTierInRowNdx, pRow) 'Should be used
            If FormSettings.chkTierQtyIsNOTInclusive.Checked Then
                lUseRate = lNoOffsetUsage <= 0 OrElse
                    lTierOnlyOnce = 0
            Else
                lUseRate = lQty <= lRateUnit OrElse
                    lTierOnlyOnce = 0
                ' The next-tier zero check runs even when the fit test has already passed; because
                ' of OrElse, the result is the same as in CalcTiered.
                If lTierUseNdx + 1 < UBound(TierUsage2DDblAR, 1) Then
                    lUseRate = lUseRate OrElse
                        TierUsage2DDblAR(lTierUseNdx + 1, pRow) = 0
                End If
            End If
            If Not lUseRate Then GoTo AformulaMiddle
            ' A final tier above tier 0 charges the remaining quantity as it stands.
            If lTierUseNdx = 0 Then
                'Should only show the actual amount allowed in the whole first tier not the tested amt
                If FormSettings.chkTierDontDeductAllowe.Checked AndAlso TierBaseAllowedIgnoredAR(pRow) Then
                Else
                    lQty = lQty - TierBaseUsageDblAR(TierBaseTierInRowNdx, pRow)
                End If
            Else
            End If
            lTierQty = lQty
            ' Writes into the shared rate table, so the borrowed rate stays in place for later
            ' calls.
            If TierRates2DDblAR(lTierUseNdx, pRow) = 0 Then
                If lTierUseNdx > 0 Then
                    'A zero rate in a higher tier takes the rate of the tier below
                    TierRates2DDblAR(lTierUseNdx, pRow) = TierRates2DDblAR(lTierUseNdx - 1, pRow)
                End If
            End If
            lTotAmt = lQty * TierRates2DDblAR(lTierUseNdx, pRow) / lUnits
            lBasePrice = 1
            GoTo Tot
Rate: 'actual amount
            lTotTierUsed += lTotAmt
            Exit For
AformulaMiddle:
            If FormSettings.chkTierDontDeductAllowe.Checked Then
                D = 0
            Else
                D = TierBaseUsageDblAR(TierBaseTierInRowNdx, pRow)
            End If
            ' For tiers above 0 the previous limit replaces the allowed usage, so the full tier
            ' width is charged.
            If lTierUseNdx > 0 Then
                D = TierUsage2DDblAR(lTierUseNdx - 1, pRow)
            End If
            lTierQty = lTierOnlyOnce - D
            If lTierQty < 0 Then
                lTierQty = lQty
            End If
            lTotAmt = lTierQty * (TierRates2DDblAR(lTierUseNdx, pRow) / lUnits)
            D2 = lTierOnlyOnce
            If lTierUseNdx > 0 Then
                D2 = (TierUsage2DDblAR(lTierUseNdx, pRow) - TierUsage2DDblAR(lTierUseNdx - 1, pRow))
            End If
            lQty -= D2

            lBasePrice = 2
            GoTo Tot
NextTier:
            lTotTierUsed += lTotAmt
            lNoOfTiers += 1
            ' Highest-first stops after one tier.
            If lLoops < 0 Or FormSettings.optTierFormulaHighest.Checked Then
                Exit For
            End If
            Continue For
Tot:
            ReDim lBreakAR(9)
            lBreakAR(0) = Format(lTotTierUsed, FormatAmt)
            lBreakAR(2) = Format(lTotTierUsed + lTotAmt, FormatAmt)
            lBreakAR(3) = Format(lTotAmt, FormatAmt)
            lBreakAR(1) = Format(lQty, FormatQty)
            lBreakAR(6) = Format(TierRates2DDblAR(lTierUseNdx, pRow) / lUnits, FormatPrice)
            lBreakAR(4) = Format(lQtyUsedDbl, FormatQty)
            lBreakAR(5) = Format(lNoOffsetUsage, FormatQty)
            lBreakAR(7) = Format(lTierOnlyOnce, FormatQty)
            lBreakAR(8) = Format(lTierQty, FormatQty)
            ' Unlike CalcTiered, column 9 is the charged quantity less the allowed usage and can
            ' be negative.
            lBreakAR(9) = Format(lTierQty - lQtyUsedDbl, FormatQty)
            pBreakDownAR(lTierUseNdx) = Join(lBreakAR, cTAB)
            Select Case lBasePrice
                Case 1
                    GoTo Rate
                Case 2
                    GoTo NextTier
                Case Else
                    pOutReason = "Calc Tiered return to unknown " & lBasePrice
                    DoErrorsNoReturn(pOutReason, "Critical" & cTAB & Row & cTAB & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                    GoTo exitFunction
            End Select
        Next

        If lLoops = 1 Then ReDim Preserve pBreakDownAR(lNoOfTiers)

        ' Price and optional rounding work as in CalcTiered.
        pOutPrice = Math.Round(lTotTierUsed / pQty, 2)
        If FormSettings.chkTierQtyActual.Checked Then
        Else
        End If
        If FormSettings.chkTierRoundPrice.Checked Then
            pOutPrice = Math.Round(lTotTierUsed / pQty, 2)
            lTotTierUsed = Math.Round(pOutPrice * pQty, 2)
        End If
        pOutAmt = lTotTierUsed
        lAns = True

' Reached by the early exits and by normal completion; the error handler does not come back here.
exitFunction:
        fnDebug("Calc Tiered exit " & lAns & " " & pOutReason & " out amt=" & pOutAmt,
                5, False, True, True, False, False, False, 3000000)
        Return lAns

ErrorHandler:
        ' Records the error number and text in Ern, Erd and Msg before reporting.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Calc Tiered err=" & Ern & " " & Erd
        ' In testing, Stop breaks into the debugger and Resume retries the statement that failed.
        If MyTesting Then
            Stop
            Resume
        End If
        ' After reporting, execution reaches End Function without a Return, so the function
        ' returns False.
        DoErrorsNoReturn(Msg, "WARNING" & cTAB & cTAB & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function 'CalcTieredBase


End Module
