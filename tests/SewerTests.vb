' Loads a readings CSV through ExcelStuffM.openSS and runs SewerCalculationsMod on its rows, with
' fees, units and usage items set in FormMain's boxes. OpenSheet runs first in each test: it
' copies the file into ProdPath, opens it into ExcelStuffM.WS, and sets the edition and the boxes
' CalcSewerUsage reads. Each test is wrapped in a TestEnv.Keep snapshot and restore.
Imports MeterBillingMgr

''' <summary>Sewer usage from the months of a readings sheet (CalcSewerUsage, GetStartSewerMonthColNo).</summary>
Public Class SewerTests
    Implements IDisposable
    Private ReadOnly mKeep As IDisposable

    Public Sub New()
        TestEnv.Ready()
        mKeep = TestEnv.Keep()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mKeep.Dispose()
    End Sub

    Private Sub OpenSheet()
        TestEnv.Ready()
        ' The copy overwrites any earlier one, so every test starts from the same sheet.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "sewer.csv"), ProdPath & "sewer.csv", True)
        Dim wb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        ExcelStuffM.ssOpened = False
        Dim why As String = ""
        Assert.True(ExcelStuffM.openSS("sewer.csv", wb, ExcelStuffM.WS, "1", False, "O", True, "", why), why)
        ' Edition 7 is accepted by CalcSewerUsage; the edition test below shows 5 refused.
        thisPV = 7
        FormMain.txtSewerMissingFee.Text = "40.00"
        FormMain.txtSewerMissingUsageFee.Text = "0.00"
        FormMain.txtSewerFee.Text = "25.00"
        FormMain.nudSewerRateMonths.Value = 3
        FormMain.cboUsageUnits.Text = "100"
        ' base item 1 (index 1) and usage item 1 (index 0) of customer type 0
        FormMain.Controls.Find("_txtMinReading1_0", True)(0).Text = "200"
        FormMain.Controls.Find("_txtItemForUsage1Price_0", True)(0).Text = "2.50"
    End Sub

    ''' <summary>
    ''' Sets the rounding of usage item 1 of customer type 0, then asks for row pRow with the base
    ''' item at index 1 and the usage item at index 0. The result is space-separated: fee, usage
    ''' charge, then usage.
    ''' </summary>
    Private Function Sewer(pRow As Integer, pRounding As String, ByRef pWhy As String) As String
        FormMain.Controls.Find("_cboUsageRounding1_0", True)(0).Text = pRounding
        Dim outUsage As String = ""
        Assert.True(SewerCalculationsMod.CalcSewerUsage(ExcelStuffM.WS, pRow, 1, 0, outUsage, pWhy), pWhy)
        Return outUsage
    End Function

    <Theory>
    <InlineData("Ceiling", "25.00 32.50 1450")>
    <InlineData("Floor", "25.00 30.00 1450")>
    <InlineData("", "25.00 31.25 1450")>
    Public Sub CalcSewerUsage_WindowLessMinimumInUnitsRounded(rounding As String, expected As String)
        ' Newest month Apr (col 6), 3 months back is Jan (col 3): 5450-4000=1450; (1450-200)/100 = 12.5 units at 2.50.
        OpenSheet()
        FormMain.txtSewerStartMonthInd.Text = "apr*"
        Dim why As String = ""
        ' 12.5 units at 2.50: Ceiling charges 13 units for 32.50, Floor 12 for 30.00, and no
        ' rounding gives 31.25. The 25.00 fee and the 1450 usage do not change.
        Assert.Equal(expected, Sewer(2, rounding, why))
        Assert.Equal("", why)
    End Sub

    <Fact>
    Public Sub CalcSewerUsage_BelowTheMinimumIsNoUsage_ItemBoxesOfTheCustomerTypesList()
        OpenSheet()
        FormMain.txtSewerStartMonthInd.Text = "apr*"
        Dim why As String = ""
        FormMain.Controls.Find("_txtMinReading1_0", True)(0).Text = "2000"
        ' A minimum of 2000 is above the 1450 usage, so the usage charge is 0.00 while the fee and
        ' usage still show.
        Assert.Equal("25.00 0.00 1450", Sewer(2, "Ceiling", why))
        ' base item at index 0 and usage item 2 at index 1 of customer type 0: (1450 - 450) / 100 = 10 units at 1.00
        FormMain.Controls.Find("_txtMinReading2_0", True)(0).Text = "450"
        FormMain.Controls.Find("_txtItemForUsage2Price_0", True)(0).Text = "1.00"
        Dim outUsage As String = ""
        Assert.True(SewerCalculationsMod.CalcSewerUsage(ExcelStuffM.WS, 2, 0, 1, outUsage, why), why)
        Assert.Equal("25.00 10.00 1450", outUsage)
    End Sub

    <Fact>
    Public Sub CalcSewerUsage_MissingMonthGivesTheFallbackFees()
        OpenSheet()
        FormMain.txtSewerStartMonthInd.Text = "6"
        Dim why As String = ""
        ' Row 3 has no reading in column D, so the result is the 40.00 fallback fee and a 0.00
        ' usage charge with no usage figure, and the reason names the cell.
        Assert.Equal("40.00 0.00", Sewer(3, "Ceiling", why))
        Assert.Contains("Missing reading in cell D3", why)
    End Sub

    <Fact>
    Public Sub CalcSewerUsage_NeedsTheEditionAndTheFallbackFees()
        OpenSheet()
        FormMain.txtSewerStartMonthInd.Text = "6"
        Dim outUsage As String = "", why As String = ""
        FormMain.txtSewerMissingFee.Text = "  "
        ' A blank fallback fee makes the call fail before any usage is worked out.
        Assert.False(SewerCalculationsMod.CalcSewerUsage(ExcelStuffM.WS, 2, 1, 0, outUsage, why))
        Assert.Equal("Missing is missing", why)
        FormMain.txtSewerMissingFee.Text = "40.00"
        thisPV = 5
        ' With edition 5 the call fails and leaves outUsage empty.
        Assert.False(SewerCalculationsMod.CalcSewerUsage(ExcelStuffM.WS, 2, 1, 0, outUsage, why))
        Assert.Equal("Not in Edition ", why)
        Assert.Equal("", outUsage)
    End Sub

    <Theory>
    <InlineData("5", 5)>
    <InlineData("MAR 20##", 5)>
    <InlineData("Dec*", -3)>
    Public Sub GetStartSewerMonthColNo_NumberOrHeaderPattern(ind As String, expected As Integer)
        OpenSheet()
        FormMain.txtSewerStartMonthInd.Text = ind
        Dim why As String = ""
        ' A plain number is taken as the column; "MAR 20##" is a header pattern that matches
        ' column 5 of this sheet.
        Assert.Equal(expected, SewerCalculationsMod.GetStartSewerMonthColNo(ExcelStuffM.WS, 1, why))
    End Sub
End Class
