' Drives _000Working_On's rounding and precision routines through the FormMain boxes and module
' fields they read, then checks their ByRef outputs and QBCommonBoth. Each test's state is
' snapshotted and restored with TestEnv.Keep.
Imports MeterBillingMgr

''' <summary>Usage units and per-item rounding (DoRoundings), and the precision modes (DoPrecision).</summary>
Public Class RoundingsTests
    Implements IDisposable
    Private ReadOnly mKeep As IDisposable

    Public Sub New()
        TestEnv.Ready()
        mKeep = TestEnv.Keep()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mKeep.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up customer type 0 with the given units and rounding texts and runs DoRoundings once.
    ''' The asserts require the rounded quantity to reach both ByRef doubles, the string, and
    ''' QBCommonBoth's QtyDbl and QtyStr with the same value.
    ''' </summary>
    Private Function Round(pQty As Double, pUnits As String, pRounding As String, pItem As Integer, Optional ByRef pWhy As String = "") As Double
        TestEnv.Ready()
        ThisCustTypeNdx = 0
        FormMain.cboUsageUnits.Text = pUnits
        FormMain.Controls.Find("_cboUsageRounding1_0", True)(0).Text = pRounding
        QBCommonBoth.QtyDbl = pQty
        Dim qam As Double = pQty, less As Double = pQty, qamStr As String = ""
        _000Working_On.DoRoundings(qam, less, qamStr, pItem, pWhy)
        Assert.Equal(qam, QBCommonBoth.QtyDbl)
        Assert.Equal(qam, less)
        Assert.Equal(CStr(qam), qamStr)
        Assert.Equal(CStr(qam), QBCommonBoth.QtyStr)
        Return qam
    End Function

    <Theory>
    <InlineData("100 gal", "Ceiling", 26)>
    <InlineData("100", "Floor", 25)>
    <InlineData("100", "", 25.5)>
    <InlineData("", "Ceiling", 2550)>
    Public Sub DoRoundings_DividesByUnitsThenRoundsAsTheItemSays(units As String, rounding As String, expected As Double)
        ' 2550 over 100 units is 25.5: Ceiling gives 26, Floor 25, and a blank rounding keeps
        ' 25.5. "100 gal" reads as 100, and blank units leave 2550 undivided.
        Assert.Equal(expected, Round(2550, units, rounding, 0))
    End Sub

    <Fact>
    Public Sub DoRoundings_NoItemMeansNoRounding_UnknownItemIsReported()
        ' Item -1 skips the rounding even though Ceiling is set, so 25.5 is kept.
        Assert.Equal(25.5, Round(2550, "100", "Ceiling", -1))
        Dim why As String = ""
        ' No rounding box exists for customer type 99, so the reason names the control that was
        ' looked up; the index is reset to 0 afterwards.
        ThisCustTypeNdx = 99
        Dim qam As Double = 10, less As Double = 10
        _000Working_On.DoRoundings(qam, less, "", 0, why)
        Assert.Equal("Invalid Control _cboUsageRounding1_99", why)
        ThisCustTypeNdx = 0
    End Sub

    ''' <summary>A run's usage (DoQuantity) takes the Rounding of its reading's usage row on the customer type's page.</summary>
    <Fact>
    Public Sub DoQuantity_RoundsAsTheReadingsUsageRowSays()
        FormMain.cboUsageUnits.Text = "100"
        FormMain.Controls.Find("_cboUsageRounding1_0", True)(0).Text = "Ceiling"
        ThisCustTypeNdx = 0 : ThisReadingAsPerSettingsNdx = 0 : ThisReadingPerCustNdx = 0 : MultiplierDbl = 0
        ' Usage is 3550 less the previous 1000, which is 2550; the usage row's 100 units and
        ' Ceiling turn that into 26.
        CurrReadingStrByCustNdxAR(0) = "3550" : CurrReadingOrigStrByCustNdxAR(0) = "" : CurrReadingDblByCustNdxAR(0) = 3550 : PrevReadingDblAR(0) = 1000
        Dim q As Double
        Assert.True(FormMain.DoQuantity("1001", q))
        Assert.Equal(26.0, q)
    End Sub

    ''' <summary>
    ''' Puts price "4" in slot (0,0) and a quantity of 2500, clears the amount, and checks the given
    ''' option. The array is created only if it is absent.
    ''' </summary>
    Private Sub Precision(pOpt As System.Windows.Forms.RadioButton)
        TestEnv.Ready()
        ThisCustTypeNdx = 0
        If UsageQBPriceStrAR Is Nothing Then ReDim UsageQBPriceStrAR(9, 9)
        UsageQBPriceStrAR(0, 0) = "4"
        QBCommonBoth.QtyDbl = 2500
        QBCommonBoth.AmtStr = ""
        pOpt.Checked = True
    End Sub

    <Fact>
    Public Sub DoPrecision_Rate1000_PricesPerThousandAndSetsUnits()
        Precision(FormMain.optPrecisionRate1000)
        Dim units As Integer = 1, dbl As Double, price As Double, priceStr As String = ""
        ' 2500 / 1000 * 4 = 10.00 goes to AmtStr, and the stored price stays "4".
        _000Working_On.DoPrecision(units, dbl, 0, price, priceStr)
        Assert.Equal(1000, units)
        Assert.Equal("10.00", QBCommonBoth.AmtStr)
        Assert.Equal("4", UsageQBPriceStrAR(0, 0))
    End Sub

    <Fact>
    Public Sub DoPrecision_1000_StoresThePricePerUnit()
        Precision(FormMain.optPrecision1000)
        Dim units As Integer = 1, dbl As Double, price As Double, priceStr As String = ""
        ' The amount is again 10.00, but the price is stored per unit instead: 4 / 1000 = 0.004,
        ' with the quantity left at 2500.
        _000Working_On.DoPrecision(units, dbl, 0, price, priceStr)
        Assert.Equal("10.00", QBCommonBoth.AmtStr)
        Assert.Equal(0.004, Val(UsageQBPriceStrAR(0, 0)), 9)
        Assert.Equal(2500.0, QBCommonBoth.QtyDbl)
    End Sub

    <Fact>
    Public Sub DoPrecision_None_ChangesNothing()
        Precision(FormMain.optPrecisionNone)
        Dim units As Integer = 1, dbl As Double, price As Double, priceStr As String = ""
        _000Working_On.DoPrecision(units, dbl, 0, price, priceStr)
        Assert.Equal(1, units)
        Assert.Equal("", QBCommonBoth.AmtStr)
        Assert.Equal("4", UsageQBPriceStrAR(0, 0))
    End Sub
End Class
