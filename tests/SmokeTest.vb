Public Class SmokeTest
    <Fact>
    Public Sub Runs()
        Dim f As New MeterBillingMgr.frmAbout
        Assert.NotNull(f)
    End Sub
End Class
