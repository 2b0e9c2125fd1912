' Tests the product update check against a reply served by a local HttpListener. Check resets the
' shared globals, serves one canned HTML page into frmProductUpdate's browser control, and only
' then calls ProductUpdateCheckIfThereIsUpdate. The tests then inspect the returned versions and
' shared state: pvTrial, ProductMsgDate and the FormMain controls. The object from TestEnv.Keep
' lives as long as the test instance and is disposed with it.
Imports System.Net
Imports MeterBillingMgr

''' <summary>
''' The vendor's version reply (DoProductVerParsing, through ProductUpdateCheckIfThereIsUpdate): version compare and
''' the renewal, grace and account-status rules. A listener on this machine stands in for the vendor's page.
''' </summary>
Public Class UpdateCheckTests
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
    ''' Resets pvTrial, ProductStatus, AppVerFormat4 and the main tab before each call, because
    ''' these globals are shared between tests and would otherwise carry over. pTitles receives what
    ''' TestEnv.Answering returns while answering OK.
    ''' </summary>
    Private Function Check(pReply As String, pAppVer4 As String, ByRef pVer As String, ByRef pVer4 As String, Optional ByRef pTitles As List(Of String) = Nothing) As Boolean
        TestEnv.Ready()
        AppVerFormat4 = pAppVer4
        pvTrial = False
        ProductStatus = 1
        FormMain.SSTab1.Enabled = True
        Dim port As Integer = New Random().Next(20000, 60000)
        Dim lsn As New HttpListener()
        lsn.Prefixes.Add("http://127.0.0.1:" & port & "/")
        lsn.Start()
        ' GetContext is called once, so the listener serves only the first request, wrapping the
        ' reply in an HTML body.
        Dim srv = Threading.Tasks.Task.Run(Sub()
                                               Dim ctx = lsn.GetContext()
                                               Dim b = Text.Encoding.UTF8.GetBytes("<html><body>" & pReply & "</body></html>")
                                               ctx.Response.ContentType = "text/html"
                                               ctx.Response.OutputStream.Write(b, 0, b.Length)
                                               ctx.Response.Close()
                                           End Sub)
        Dim f As New frmProductUpdate
        f.WB.Navigate("http://127.0.0.1:" & port & "/LorveTorGetVerCtl4.php")
        ' Waits up to five seconds for the page to be served, so the check reads a loaded page.
        srv.Wait(5000)
        lsn.Stop()
        Dim ret As Boolean, why As String = "", v As String = "", v4 As String = ""
        pTitles = TestEnv.Answering("OK", Sub() ret = f.ProductUpdateCheckIfThereIsUpdate(v, v4, why))
        pVer = v : pVer4 = v4
        f.Dispose()
        Return ret
    End Function

    <Theory>
    <InlineData("9.10.0", True)>
    <InlineData("10.0.0", True)>
    <InlineData("9.5.0", False)>
    <InlineData("9.4.12", False)>
    Public Sub ProductUpdateCheckIfThereIsUpdate_ComparesPaddedVersions(reply As String, expected As Boolean)
        Dim ver As String = "", ver4 As String = ""
        ' The app version is 9.5.0 padded to four digits per part. For example, 9.10.0 becomes
        ' 0009.0010.0000, which is above 0009.0005.0000, so the result is True. Likewise 9.4.12
        ' becomes 0009.0004.0012, which is below, so the result is False.
        Assert.Equal(expected, Check(reply & "|||Latest", "0009.0005.0000", ver, ver4))
        Assert.Equal(reply, ver)
        ' The expected padded version formats each dot-separated part with four digits.
        Assert.Equal(String.Join(".", reply.Split("."c).Select(Function(p) CInt(p).ToString("0000"))), ver4)
        Assert.False(pvTrial)
        Assert.True(FormMain.SSTab1.Enabled)
    End Sub

    <Fact>
    Public Sub DoProductVerParsing_RenewalInGraceOnlyWarns()
        Dim ver As String = "", ver4 As String = "", titles As List(Of String) = Nothing
        ' Fields are split by "|||". Status 1 with an end date ten days past gives only a grace
        ' warning, with no message box.
        Check("9.5.0|||m|||x|||1|||" & Today.AddDays(-10).ToString("yyyy-MM-dd"), "0009.0005.0000", ver, ver4, titles)
        Assert.Contains("now in grace period", ProductMsgDate)
        Assert.Empty(titles)
        Assert.False(pvTrial)
        Assert.True(FormMain.SSTab1.Enabled)
    End Sub

    <Theory>
    <InlineData("1", -40, "grace period exceeded")>
    <InlineData("11", 100, "Renewal not paid")>
    <InlineData("12", 100, "not active - code(12)")>
    Public Sub DoProductVerParsing_ExpiredOrInactiveAccountStopsTheProgram(status As String, endInDays As Integer, message As String)
        Dim ver As String = "", ver4 As String = "", titles As List(Of String) = Nothing
        ' The end date is 40 days past for status 1, or 100 days ahead for statuses 11 and 12.
        ' Each case still shows one message, sets pvTrial and disables the tab and the Go button.
        Check("9.5.0|||m|||x|||" & status & "|||" & Today.AddDays(endInDays).ToString("yyyy-MM-dd"), "0009.0005.0000", ver, ver4, titles)
        Assert.Contains(message, ProductMsgDate)
        Assert.Single(titles)
        Assert.True(pvTrial)
        Assert.False(FormMain.SSTab1.Enabled)
        Assert.False(FormMain.cmdGo.Enabled)
    End Sub
End Class
