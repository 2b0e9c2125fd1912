Imports MeterBillingMgr

''' <summary>
''' The online edition: sign-in through the Connect window and the sign-in broker stand-in, which opens the online
''' service stand-in's company (QBOCompany.xml in the working folder).
''' </summary>
Public Class JobsOnlineTests

    ''' <summary>J6: Connect signs in: the user is saved and the broker's company is open online; a run adds the invoice there.</summary>
    <Fact>
    Public Sub OnlineEdition_SignIn()
        JobsEnv.BillingSettings()
        Try
            FormMain.chkOnlineEdition.Checked = True
            FormQBConnectDist.Logical_Form_Load(False, False, False, False, "", "")
            JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormQBConnectDist, "manageConnection_Click"), Nothing, "OAuthPopupIENew")
            Assert.Equal("Online Water Co", QBCompanyName)
            Assert.True(File.Exists(ProdPath & "MeterBillingMgrUser.dat"))
            JobsBillingTests.Run("Readings.csv") ' a run now adds the invoice online
            Dim inv As XElement = XDocument.Load(Path.Combine(TestEnv.WF, "QBOCompany.xml")).Descendants("Invoice").Last()
            Assert.Equal({"8", "640"}, {inv.Element("CustomerRef").Value, inv.Element("TotalAmt").Value})
        Finally
            ' back to the desktop company the other jobs use
            FormQBConnectDist.Timer1.Enabled = False
            FormMain.chkOnlineEdition.Checked = False
            qbCommon.QBClose()
            QBOpen("", "")
        End Try
    End Sub
End Class
