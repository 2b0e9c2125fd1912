' Tests two pieces of the program's module state: the account-number suffix used when an account
' is closed, and the previous-reading date check. Each test sets that shared state before it calls
' the code. NextAccnt loads fixed customer and account arrays and sets the main window's suffix
' pattern and delimiter, then looks up the account. Check fills Flds, the meter type and the
' initial-load flag, then calls the private CheckDate through reflection. Check clears the
' initial-load flag in Finally, so later tests never inherit it.
Imports System.Reflection
Imports MeterBillingMgr

''' <summary>Closing an account: the next suffixed account number; the previous-reading date check of the custom-field report.</summary>
Public Class CustomerTests
    Implements IDisposable
    Private ReadOnly mKeep As IDisposable

    Public Sub New()
        TestEnv.Ready()
        mKeep = TestEnv.Keep()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mKeep.Dispose()
    End Sub

    Private Function NextAccnt(pAccnt As String, pDelim As String, ByRef pSuffix As String, ByRef pNo As Integer, ByRef pWhy As String) As Integer
        TestEnv.Ready()
        ' With "-", the rows "1001-1" and "1001-3" make 3 the highest suffix for 1001, so the
        ' theory expects row 4, suffix "-04" and number 4; "10015-7" must not count as a 1001
        ' account.
        Dim rows() As String = {"1001", "2002", "1001-1", "3003<2>", "1001-3", "3003", "10015-7", "4004", "4004 2"}
        CustomerFNAR = rows.Select(Function(r) "Cust " & r).ToArray()
        CustomerAccntNoAR = rows
        FormMain.cboAccntNoCloseSuffixPattern.Text = "00"
        FormMain.cboAccntNoCloseSuffixDelimiter.Text = pDelim
        Dim full As String = ""
        Dim ndx As Integer = CustomerByAccntNo.GetCustomerNdxBasedOnHighAccntNo(pAccnt, full, pSuffix, pNo, pWhy)
        ' The full account is only checked when a row is found; it is the typed account,
        ' uppercased, followed by the suffix.
        If ndx >= 0 Then Assert.Equal(UCase(pAccnt) & pSuffix, full)
        Return ndx
    End Function

    <Theory>
    <InlineData("1001", "-", 4, "-04", 4)>
    <InlineData("2002", "-", 1, "-01", 1)>
    <InlineData("3003", "<>", 3, "<03>", 3)>
    <InlineData("4004", "~", 8, " 03", 3)>
    Public Sub GetCustomerNdxBasedOnHighAccntNo_NextSuffixAfterTheHighest(accnt As String, delim As String, ndx As Integer, suffix As String, no As Integer)
        Dim sfx As String = "", n As Integer, why As String = ""
        Assert.Equal(ndx, NextAccnt(accnt, delim, sfx, n, why))
        Assert.Equal(suffix, sfx)
        Assert.Equal(no, n)
        Assert.Equal("", why)
    End Sub

    <Fact>
    Public Sub GetCustomerNdxBasedOnHighAccntNo_UnknownOrBlank()
        Dim sfx As String = "", n As Integer, why As String = ""
        Assert.Equal(-10, NextAccnt("9999", "-", sfx, n, why))
        Assert.Equal("not found", why)
        Assert.Equal("", sfx)
        ' A blank account also returns -10, but leaves why empty, unlike the "not found" of an
        ' unknown account.
        Assert.Equal(-10, NextAccnt("  ", "-", sfx, n, why))
        Assert.Equal("", why)
    End Sub

    ''' <summary>CheckDate(reading, mmddyy, out mm/dd/yy, comment column 0, type column 2), as DoCustomFldReport calls it.</summary>
    Private Function Check(pDaysAgo As Integer, pType As String, Optional pInitialLoad As Boolean = False, Optional pMMDDYY As String = Nothing) As String
        TestEnv.Ready()
        FormMain.cboCustomerTypeMeter.Text = "Meter"
        ReDim Flds(10)
        Flds(0) = "" : Flds(2) = pType
        DoingInitialLoadBol = pInitialLoad
        Dim ss As String = If(pMMDDYY, Today.AddDays(-pDaysAgo).ToString("MMddyy"))
        ' The arguments sit in an array so that reflection can write the ByRef date back into
        ' args(2); 0S and 2S are the Short comment and type columns of Flds.
        Dim args() As Object = {"1234", ss, "", 0S, 2S}
        Dim f As New frmCustomFlds
        Try
            GetType(frmCustomFlds).GetMethod("CheckDate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
        Finally
            DoingInitialLoadBol = False
            f.Dispose()
        End Try
        ' The date comes back reformatted, for example "120526" becomes "12/05/26".
        Assert.Equal(Left(ss, 2) & "/" & Mid(ss, 3, 2) & "/" & Right(ss, 2), args(2))
        Return Flds(0)
    End Function

    <Fact>
    Public Sub CheckDate_RecentReadingPasses()
        Assert.Equal("", Check(30, "Residential"))
        Assert.Equal("", Check(90, "Residential", True))
    End Sub

    <Fact>
    Public Sub CheckDate_OldReadingFlaggedExceptForMeters()
        Assert.StartsWith("Prev Reading Over 62 days date=", Check(90, "Residential"))
        Assert.Equal("", Check(90, "Meter"))
    End Sub

    <Fact>
    Public Sub CheckDate_FutureOrInvalidDateFlagged()
        Assert.StartsWith("Prev Reading in the future", Check(-5, "Residential"))
        Assert.Equal("Prev Reading date invalid", Check(0, "Residential", False, "133121"))
    End Sub
End Class
