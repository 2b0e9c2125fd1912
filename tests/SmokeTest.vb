Public Class SmokeTest
    <Fact>
    Public Sub Runs()
        Assert.True(True)
    End Sub
End Class
