Imports MeterBillingMgr

''' <summary>
''' The online edition: sign-in through the Connect window and the sign-in broker stand-in, which opens the online
''' service stand-in's company (QBOCompany.xml in the working folder).
''' </summary>
Public Class JobsOnlineTests

    ''' <summary>J6: Connect signs in: the user is saved and the broker's company is open online; its lists load and a run adds the invoice there.</summary>
    <Fact>
    Public Sub OnlineEdition_SignIn()
        JobsEnv.BillingSettings()
        Try
            FormMain.chkOnlineEdition.Checked = True
            qbCommon.QBClose() ' no desktop company: the online one alone
            FormQBConnectDist.Logical_Form_Load(False, False, False, False, "", "")
            JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormQBConnectDist, "manageConnection_Click"), Nothing, "OAuthPopupIENew")
            Assert.Equal("Online Water Co", QBCompanyName)
            Assert.True(File.Exists(ProdPath & "MeterBillingMgrUser.dat"))
            Assert.Empty(JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormMain, "mnuQBOpen_Click"))) ' File > Open/Connect once connected: the lists
            Assert.Equal("6", ItemXListIDAR(0)) ' the online company's items
            JobsBillingTests.Run("Readings.csv") ' the run reads the online customer and adds the invoice there
            Dim inv As XElement = XDocument.Load(Path.Combine(TestEnv.WF, "QBOCompany.xml")).Descendants("Invoice").Last()
            Assert.Equal({"8", "640"}, {inv.Element("CustomerRef").Value, inv.Element("TotalAmt").Value})
        Finally
            ' back to the desktop company the other jobs use
            FormQBConnectDist.Timer1.Enabled = False
            FormMain.chkOnlineEdition.Checked = False
            qbCommon.QBClose()
            JobsEnv.Dialogs("Yes", Sub()
                                       QBOpen("", "")
                                       FormMain.QBInit("")
                                   End Sub)
        End Try
    End Sub
End Class
