Imports MeterBillingMgr

''' <summary>
''' CreateUsageLinesFromTable for one reading: the tier row's minimum comes off the billed quantity and the cap limits
''' the charge (read from the invoice's running total; the quantity billed is the usage less the minimum).
''' </summary>
Public Class UsageLinesTests
    Implements IDisposable
    Private ReadOnly mKeep As IDisposable

    Public Sub New()
        TestEnv.Ready()
        mKeep = TestEnv.Keep()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mKeep.Dispose()
    End Sub

    <Theory>
    <InlineData(1250, 0, 250, 200)>
    <InlineData(1250, 180, 180, 200)>
    <InlineData(1040, 0, 0, -10)>
    Public Sub CreateUsageLinesFromTable_MinimumAndCap(current As Double, cap As Double, expectedAmt As Double, expectedQty As Double)
        ' Tiers 100 at 2.00 then to 300 at 1.00, minimum (allowed) 50; previous reading 1000.
        TiersHandling.TierNoOf = 2
        TiersHandling.TierMax = 0
        TiersHandling.CheckTiersBounds(True, 20, 20, -5, False, "")
        TiersHandling.TierRates2DDblAR(0, 0) = 2 : TiersHandling.TierUsage2DDblAR(0, 0) = 100
        TiersHandling.TierRates2DDblAR(1, 0) = 1 : TiersHandling.TierUsage2DDblAR(1, 0) = 300
        TiersHandling.TierBaseTierInRowNdx = 0 : TiersHandling.ThisTierBaseTierInRowNdx = 0
        TiersHandling.TierBaseUsageDblAR(0, 0) = 50
        TiersHandling.TierCapAmtDblAR(0) = cap
        TiersHandling.TierItemDefaultAR(0) = "Water"
        TiersHandling.TierClassAR(0) = "" : TiersHandling.TierTemplateAR(0) = ""
        TiersHandling.ThisTierNdx = 0
        ThisCustTypeNdx = 0 : ThisReadingPerCustNdx = 0 : ThisUtilNdx = 0
        ' As GenInvoiceForAllReadings readies one customer's invoice.
        Doing = "" : qbCommon.InvoiceAdd = Nothing
        ' A plain reading of a plain tier row, on a company file without line custom fields.
        qbCommon.bQBsupportLineDEs = False : DoingTieredItems = False : DoingTieredDesc = False : DoingMasterJobBilling = False
        bNonRead = False : bNonReadPrev = False : bNonReadPrevWas = False : MultiplierDbl = 0
        CheckPerInvoiceLineBounds(True) : CheckUtilBounds(True)
        NoOfLines = 1
        ReDim AmtPerNewTypeDblAR(UtilMaxEn), AmtUsagePerNewTypeDblAR(UtilMaxEn), TaxesItemsAR(UtilMaxEn), TaxesDblAR(UtilMaxEn), TaxesStrAR(UtilMaxEn)
        DoingInitialLoadBol = False
        PrevReadingDblAR(0) = 1000 : CurrReadingDblByCustNdxAR(0) = current : CurrReadingStrByCustNdxAR(0) = CStr(current)
        FormMain.optPrecisionNone.Checked = True
        FormMain.cboRoundTechnique.Text = "" : FormMain.cboUsageUnits.Text = "" : FormMain.txtDecPlaces.Text = "4"
        FormMain.txtErrPCB4Warning(0).Text = ""
        TotalAmtSoFarDbl = 0 : TotalAmtThisUtilDbl = 0
        Dim why As String = "", ok As Boolean
        ' Yes to any message of the accounting side (an item it lacks): the amounts are made before the line is sent.
        TestEnv.Answering("Yes", Sub() ok = TiersHandling.CreateUsageLinesFromTable("1001", 0S, why))
        Assert.True(ok, why)
        Assert.Equal(expectedAmt, TotalAmtSoFarDbl, 6)
        Assert.Equal(expectedQty, TiersHandling.QtyLessMinDbl, 6)
    End Sub
End Class
