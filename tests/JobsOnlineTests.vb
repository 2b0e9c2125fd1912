Imports MeterBillingMgr

''' <summary>
''' The online edition: sign-in through the Connect window and the sign-in broker stand-in, which opens the online
''' service stand-in's company (QBOCompany.xml in the working folder).
''' </summary>
Public Class JobsOnlineTests

    ''' <summary>Connect signs in: the user is saved and the broker's company is open online; its lists load and a run adds the invoice there.</summary>
    <Fact>
    Public Sub OnlineEdition_SignIn()
        JobsEnv.BillingSettings()
        Try
            SignIn()
            Assert.Equal("Online Water Co", QBCompanyName)
            Assert.True(File.Exists(ProdPath & "MeterBillingMgrUser.dat"))
            Assert.Empty(JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormMain, "mnuQBOpen_Click"))) ' File > Open/Connect once connected: the lists
            Assert.Equal("Online Water Co", FormMain.cboCompanyCurr.Text) ' and the Company box
            Assert.Equal("6", ItemXListIDAR(0)) ' the online company's items
            JobsBillingTests.Run("Readings.csv") ' the run reads the online customer and adds the invoice there
            Dim inv As XElement = XDocument.Load(Path.Combine(TestEnv.WF, "QBOCompany.xml")).Descendants("Invoice").Last()
            Assert.Equal({"8", "640"}, {inv.Element("CustomerRef").Value, inv.Element("TotalAmt").Value})
            Assert.All(inv.Descendants("SalesItemLineDetail"), Sub(l) Assert.StartsWith("2026-12-01", l.Element("ServiceDate")?.Value)) ' the reading's date on every line
        Finally
            Desktop()
        End Try
    End Sub

    ''' <summary>File > Add QuickBooks Online company is refused below Diamond (the trial); a profile saved by an earlier
    ''' add is listed as the start lists them, and picking it in the company list opens the company with that profile.</summary>
    <Fact>
    Public Sub OnlineAddCompany_SavedAndPicked()
        JobsEnv.BillingSettings()
        Dim fn As String = ProdPath & "Online Water Co_" & OAuthProfileFn
        Try
            SignIn()
            Assert.Contains(JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormMain, "mnuQBOEAddCompany_Click")), Function(m) m.Contains("Not supported by this edition"))
            Assert.False(File.Exists(fn))
            QBOAPIV3DT.QBAPIV3Cl.saveProfileToDisk(fn, False, "", "") ' as an add saves the open company's profile
            FormMain.GetType().GetMethod("QBOECompaniesToCBO", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(FormMain, Nothing)
            qbCommonQBOV3.QBClose() : _ippRealmOAuthProfile = Nothing : QBCompanyName = ""
            FormMain.cboCompanyCurr.SelectedIndex = FormMain.cboCompanyCurr.Items.IndexOf("Online Water Co")
            JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormMain, "cboCompanyCurr_SelectionChangeCommitted"))
            Assert.Equal({"Online Water Co", "True"}, {QBCompanyName, CStr(qbCommon.QBOpened)})
        Finally
            File.Delete(fn)
            Desktop()
        End Try
    End Sub

    ''' <summary>After a sign-in that failed (the broker down), File > QuickBooks Online connection opens the window, and its
    ''' Connect signs in through the broker; the company's name is then in the Company box.</summary>
    <Fact>
    Public Sub OnlineConnectMenu_ConnectsAfterFailedSignIn()
        JobsEnv.BillingSettings()
        Try
            FormMain.chkOnlineEdition.Checked = True
            qbCommon.QBClose() : qbCommonQBOV3.QBClose() ' a start with no saved sign-in
            _ippRealmOAuthProfile = Nothing : Oauth2user = "" : Oauth2Profiles = Nothing
            File.Delete(ProdPath & "MeterBillingMgrUser.dat") : File.Delete(ProdPath & OAuthProfileFn)
            Dim url As String = qbCommonOAuth2.OAuth2URL.Replace("oauth2login/", "") ' the getter adds the path
            qbCommonOAuth2.OAuth2URL = "http://127.0.0.1:1/" ' the broker is down: Connect fails
            FormQBConnectDist.Logical_Form_Load(False, False, False, False, "", "")
            Assert.Contains(JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormQBConnectDist, "manageConnection_Click"), Nothing, "OAuthPopupIENew"), Function(m) m.StartsWith("MeterBillingMgr") AndAlso m.Contains("Loggin error")) ' the main thread's box
            qbCommonOAuth2.OAuth2URL = url
            Assert.False(qbCommon.QBOpened)
            Dim connect As New Windows.Forms.Timer With {.Interval = 100} ' Connect in the window once it is up
            AddHandler connect.Tick, Sub()
                                         If Not FormQBConnectDist.Visible Then Return
                                         connect.Stop()
                                         JobsEnv.Click(FormQBConnectDist, "manageConnection_Click")
                                     End Sub
            connect.Start()
            JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormMain, "mnuQBConnectDist_Click"), Nothing, "frmQBConnectDist,OAuthPopupIENew")
            Assert.Equal({"Online Water Co", "Online Water Co"}, {QBCompanyName, FormMain.cboCompanyCurr.Text})
        Finally
            Desktop()
        End Try
    End Sub

    ''' <summary>The online edition, no desktop company; Connect signs in through the broker.</summary>
    Private Shared Sub SignIn()
        FormMain.chkOnlineEdition.Checked = True
        qbCommon.QBClose() ' no desktop company: the online one alone
        FormQBConnectDist.Logical_Form_Load(False, False, False, False, "", "")
        JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormQBConnectDist, "manageConnection_Click"), Nothing, "OAuthPopupIENew")
    End Sub

    ''' <summary>Back to the desktop company the other jobs use.</summary>
    Private Shared Sub Desktop()
        FormQBConnectDist.Timer1.Enabled = False
        FormMain.chkOnlineEdition.Checked = False
        FormMain.cboCompanyCurr.Text = ""
        qbCommon.QBClose()
        JobsEnv.Dialogs("Yes", Sub()
                                   QBOpen("", "")
                                   FormMain.QBInit("")
                               End Sub)
    End Sub
End Class
