' Checks TiersHandling's tier arithmetic on one rate-table row written straight into its module
' arrays. SetRow runs first: it fills row 0 with rates, cumulative limits and the allowed usage,
' prices per unit, and clears FormSettings' tier options. Tiered then calls the private CalcTiered
' by reflection and reads the ByRef results back out of the argument array.
Imports MeterBillingMgr

''' <summary>
''' Tier pricing (CalcTiered as CreateUsageLinesFromTable calls it, and CalcTieredBase) on one rate-table row
''' set up as FileReadAndLoadTiers leaves it: per tier a rate and a cumulative usage limit, a next limit of 0 =
''' no further tier, and the row's allowed (base) usage.
''' </summary>
Public Class TiersTests
    Implements IDisposable
    Private ReadOnly mKeep As IDisposable

    Public Sub New()
        TestEnv.Ready()
        mKeep = TestEnv.Keep()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mKeep.Dispose()
    End Sub

    Private Sub SetRow(pRates() As Double, pLimits() As Double, Optional pAllowed As Double = 0)
        TestEnv.Ready()
        ' TierMax is zeroed and CheckTiersBounds runs before any slot is written. The tiers then
        ' go into column 0, the row Tiered passes.
        TiersHandling.TierNoOf = pRates.Length
        TiersHandling.TierMax = 0
        TiersHandling.CheckTiersBounds(True, 20, 20, -5, False, "")
        For t As Integer = 0 To pRates.Length - 1
            TiersHandling.TierRates2DDblAR(t, 0) = pRates(t)
            TiersHandling.TierUsage2DDblAR(t, 0) = pLimits(t)
        Next
        TiersHandling.TierBaseTierInRowNdx = 0
        TiersHandling.ThisTierBaseTierInRowNdx = 0
        TiersHandling.TierBaseUsageDblAR(0, 0) = pAllowed
        TiersHandling.lUnits = 1
        FormSettings.optTierFormulaHighest.Checked = False
        FormSettings.chkTierQtyIsNOTInclusive.Checked = False
        FormSettings.chkTierDontDeductAllowe.Checked = False
        FormSettings.chkTierRoundPrice.Checked = False
    End Sub

    ''' <summary>CalcTiered(qty, amount, row, allowed, breakdown, price, reason) through the module, as the program calls it.</summary>
    Private Function Tiered(pQty As Double, ByRef pAmt As Double, ByRef pPrice As Double, Optional ByRef pBreak() As String = Nothing) As Boolean
        ' Invoke copies ByRef values back into the array: args(1) holds the amount, args(4) the
        ' breakdown lines, args(5) the price and args(6) the reason.
        Dim args() As Object = {pQty, 0.0, 0S, 0.0, Nothing, 0.0, ""}
        Dim ok As Boolean = TestEnv.CallPrivate("TiersHandling", "CalcTiered", args)
        pAmt = args(1) : pBreak = args(4) : pPrice = args(5)
        Assert.Equal("", args(6))
        Return ok
    End Function

    <Fact>
    Public Sub CalcTiered_AscendingChargesEachTierInFull()
        SetRow({2, 1}, {100, 300})
        Dim amt, price As Double, brk() As String = Nothing
        ' 100 at 2 is 200 and 150 at 1 is 150, so 350 in all and a price of 350 / 250 = 1.4. Each
        ' breakdown line is tab-separated, with the amount in field 3, the rate in field 6 and the
        ' quantity in field 8.
        Assert.True(Tiered(250, amt, price, brk))
        Assert.Equal(350.0, amt, 6)
        Assert.Equal(1.4, price, 6)
        Assert.Equal(2, brk.Length)
        Dim t0 = Split(brk(0), vbTab), t1 = Split(brk(1), vbTab)
        Assert.Equal({"200.00", "2.00", "100"}, {t0(3), t0(6), Val(t0(8)).ToString()})
        Assert.Equal({"150.00", "1.00", "150"}, {t1(3), t1(6), Val(t1(8)).ToString()})
    End Sub

    <Theory>
    <InlineData(100, 200, 1)>
    <InlineData(300, 400, 2)>
    <InlineData(350, 425, 3)>
    <InlineData(100400, 50450, 4)>
    Public Sub CalcTiered_LimitIsInclusiveAndLastTierTakesTheRest(qty As Double, expected As Double, tiersUsed As Integer)
        SetRow({2, 1, 0.5}, {100, 300, 99999})
        Dim amt, price As Double, brk() As String = Nothing
        ' 100 stays in tier 1 (200), and 300 meets the second limit exactly (400). 350 adds 50 at
        ' 0.5 (425). For 100400, the 401 above 99999 becomes a fourth line at 0.5: 200 + 200 +
        ' 49849.5 + 200.5 = 50450.
        Assert.True(Tiered(qty, amt, price, brk))
        Assert.Equal(expected, amt, 6)
        Assert.Equal(tiersUsed, brk.Length)
    End Sub

    <Theory>
    <InlineData(250, 250)>
    <InlineData(80, 60)>
    Public Sub CalcTiered_AllowedUsageIsDeductedOnceFromTheFirstTier(qty As Double, expected As Double)
        SetRow({2, 1}, {100, 300}, 50)
        Dim amt, price As Double
        ' With 50 allowed, 80 charges 30 at 2, which is 60. 250 charges 50 in tier 1 and 150 in
        ' tier 2, so 100 + 150 = 250.
        Assert.True(Tiered(qty, amt, price))
        Assert.Equal(expected, amt, 6)
    End Sub

    <Fact>
    Public Sub CalcTiered_NotInclusiveComparesTheWholeQuantity()
        SetRow({2, 1, 0.5}, {100, 300, 99999})
        FormSettings.chkTierQtyIsNOTInclusive.Checked = True
        Dim amt, price As Double
        Assert.True(Tiered(350, amt, price))
        Assert.Equal(425.0, amt, 6)
    End Sub

    <Fact>
    Public Sub CalcTiered_RatePerThousandTakesWholeTierWidths()
        SetRow({2, 1, 0.5}, {1000, 3000, 99999})
        TiersHandling.lUnits = 1000
        Dim amt, price As Double
        ' With lUnits 1000, the widths 1000, 2000 and the remaining 2000 count as 1, 2 and 2
        ' units: 2 + 2 + 1 = 5.
        Assert.True(Tiered(5000, amt, price))
        Assert.Equal(5.0, amt, 6)
    End Sub

    <Fact>
    Public Sub CalcTiered_DontDeductAllowedKeepsTheWholeQuantity()
        SetRow({2, 1}, {100, 300}, 50)
        FormSettings.chkTierDontDeductAllowe.Checked = True
        Dim amt, price As Double
        Assert.True(Tiered(80, amt, price))
        Assert.Equal(160.0, amt, 6)
    End Sub

    <Fact>
    Public Sub CalcTiered_ZeroRateTierTakesTheRateBelow()
        SetRow({2, 0}, {100, 300})
        Dim amt, price As Double
        ' The second tier's rate of 0 is replaced by tier 1's rate of 2, so 150 x 2 = 300.
        Assert.True(Tiered(150, amt, price))
        Assert.Equal(300.0, amt, 6)
    End Sub

    <Fact>
    Public Sub CalcTiered_RoundPriceRebuildsTheAmount()
        SetRow({50, 25}, {1, 1000})
        Dim amt, price As Double
        ' 1 at 50 plus 2 at 25 is 100, giving a price of 33.33. With rounding on, the amount is
        ' rebuilt as 33.33 x 3 = 99.99.
        Assert.True(Tiered(3, amt, price))
        Assert.Equal(100.0, amt, 6)
        Assert.Equal(33.33, price, 6)
        FormSettings.chkTierRoundPrice.Checked = True
        Assert.True(Tiered(3, amt, price))
        Assert.Equal(99.99, amt, 6)
    End Sub

    <Fact>
    Public Sub CalcTiered_ZeroQuantityIsFreeNegativeRowFails()
        SetRow({2, 1}, {100, 300})
        ' Zero quantity succeeds and resets the 5.0 passed in as the amount to 0; row -1 fails
        ' with a reason.
        Dim args() As Object = {0.0, 5.0, 0S, 0.0, Nothing, 0.0, ""}
        Assert.True(TestEnv.CallPrivate("TiersHandling", "CalcTiered", args))
        Assert.Equal(0.0, args(1))
        args = {10.0, 5.0, -1S, 0.0, Nothing, 0.0, ""}
        Assert.False(TestEnv.CallPrivate("TiersHandling", "CalcTiered", args))
        Assert.StartsWith("p Row < 0", args(6))
    End Sub

    <Fact>
    Public Sub CalcTieredBase_DeductsAllowanceUnlessIgnoredForTheRow()
        SetRow({2, 1}, {100, 300}, 50)
        Dim amt As Double, brk() As String = Nothing, price As Double, why As String = ""
        ' The allowance takes 80 at 2 down to 60, while 250 gives 250, as CalcTiered does.
        Assert.True(TiersHandling.CalcTieredBase(80, amt, 0, 0, brk, price, why))
        Assert.Equal(60.0, amt, 6)
        Assert.True(TiersHandling.CalcTieredBase(250, amt, 0, 0, brk, price, why))
        Assert.Equal(250.0, amt, 6)
        FormSettings.chkTierDontDeductAllowe.Checked = True
        ' Only with both the checkbox and the row's flag set is the allowance left out, so 80
        ' charges 160.
        TiersHandling.TierBaseAllowedIgnoredAR(0) = True
        Assert.True(TiersHandling.CalcTieredBase(80, amt, 0, 0, brk, price, why))
        Assert.Equal(160.0, amt, 6)
    End Sub
End Class
