' Checks CommonM's cleaning of dates, amounts and numeric text against fixed inputs. The
' constructor takes a TestEnv.Keep snapshot after start-up, and Dispose restores it, so the module
' fields and form boxes these routines touch go back as they were.
Imports MeterBillingMgr

''' <summary>Amounts, dates and numeric checks on values read from files and boxes.</summary>
Public Class NumbersDatesTests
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
    <InlineData("10/8/2019 14:00", "2019-10-08")>
    <InlineData("20191008", "10/08/2019")>
    <InlineData("Oct 8, 2019", "10/08/2019")>
    Public Sub FixDate_NormalisesEachForm(input As String, expected As String)
        TestEnv.Ready()
        Dim outS As String = ""
        ' Two forms come back as MM/dd/yyyy, the FormatDate start-up sets, while the form with a
        ' time of day comes back as yyyy-MM-dd.
        Assert.True(CommonM.FixDate(outS, input))
        Assert.Equal(expected, outS)
    End Sub

    <Fact>
    Public Sub FixDate_EmptyIsFalse()
        Dim outS As String = "x"
        ' Blank input returns False and also clears the ByRef output, so the "x" put there
        ' beforehand does not survive.
        Assert.False(CommonM.FixDate(outS, ""))
        Assert.Equal("", outS)
    End Sub

    <Fact>
    Public Sub FixAmt_StripsMoneyAndTagsAndRejectsText()
        Dim good As Boolean
        Dim amt As String = "<b>$1,234.50</b>"
        ' The amount goes in ByRef, so the stripped text is written back to the variable as well
        ' as returned.
        Assert.Equal("1234.50", CommonM.FixAmt(amt, good))
        Assert.True(good)
        Assert.Equal("1234.50", amt)
        amt = "12 gal"
        Assert.Equal("0", CommonM.FixAmt(amt, good))
        Assert.False(good)
        good = False
        Assert.Equal("0", CommonM.FixAmt("", good, False))
        Assert.True(good)
    End Sub

    <Theory>
    <InlineData("$1,250", 0, 99999, False, False, True, "")>
    <InlineData("", 0, 99999, False, False, False, "Is Blank")>
    <InlineData("", 0, 99999, True, False, True, "")>
    <InlineData("12a", 0, 99999, False, False, False, "Not numeric")>
    <InlineData("500000", 0, 99999, False, False, False, "Out of valid Range")>
    <InlineData("500000", 0, 0, False, False, True, "")>
    <InlineData("-0.4", 0, 10, False, True, False, "Out of valid Range")>
    Public Sub CheckNumerics_Branches(s As String, lo As Integer, hi As Integer, blankOk As Boolean, decOk As Boolean, expected As Boolean, reason As String)
        Dim why As String = ""
        ' 500000 fails against 0 to 99999 but passes when both bounds are 0, so a 0..0 range is
        ' not checked; -0.4 fails 0..10 even with decimals allowed.
        Assert.Equal(expected, CommonM.CheckNumerics(s, lo, hi, blankOk, decOk, True, why))
        Assert.Equal(reason, why)
    End Sub

    <Fact>
    Public Sub CheckNumerics_WritesCleanedValueBack()
        Dim s As String = " $1,250 "
        Assert.True(CommonM.CheckNumerics(s))
        Assert.Equal("1250", s)
    End Sub
End Class
