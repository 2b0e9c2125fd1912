Imports System.Net
Imports MeterBillingMgr

''' <summary>
''' Jobs of the program's start and its vendor: the trial the start begins and its end, the update and
''' registration the vendor's server refuses, settings saved and read back, a download over HTTP.
''' </summary>
Public Class JobsStartTests

    ''' <summary>The main window's Load on a fresh machine opens the company and begins a 30-day Gold trial.</summary>
    <Fact>
    Public Sub Start_BeginsTrial()
        JobsEnv.Ready()
        Assert.Contains(": Trial set to end in 30 days", JobsEnv.StartMsgs)
        Assert.True(File.Exists(JobsEnv.KeyFile()))
        Assert.Equal("Test Water Co", JobsEnv.StartCompany)
        Assert.True(pvTrial)
        Assert.Equal(30, iTrialDaysLeft)
        Assert.Equal(7, thisPV)
    End Sub

    ''' <summary>The start loads the company's lists: the main window's A/R account lists offer its receivables account,
    ''' and not its income or payables account.</summary>
    <Fact>
    Public Sub Start_LoadsARAccounts()
        JobsEnv.Ready()
        Dim accounts = FormMain.cboAccntAR(0).Items.Cast(Of Object).Select(Function(o) o.ToString())
        Assert.Contains("Accounts Receivable", accounts)
        Assert.DoesNotContain("Water Sales", accounts)
        Assert.DoesNotContain("Accounts Payable", accounts)
    End Sub

    ''' <summary>Past the trial and its grace days the licence check fails and the run controls are disabled.</summary>
    <Fact>
    Public Sub TrialEnd_DisablesTheRun()
        JobsEnv.Ready()
        Dim key As String = JobsEnv.KeyFile()
        Dim reason As String = ""
        Dim ok As Boolean = True
        ' The trial clock is the key file's date (under Mono its creation date follows the write date).
        File.SetLastWriteTime(key, Now.AddDays(-33))
        Try
            JobsEnv.Dialogs("No", Sub() ok = FormMain.SetUpAndDOAntiPiracy("", False, reason))
            Assert.False(ok)
            Assert.True(thisPV < 1)
            Assert.False(FormMain.cmdGo.Enabled)
        Finally
            File.SetLastWriteTime(key, Now)
            JobsEnv.Dialogs("OK", Sub() FormMain.SetUpAndDOAntiPiracy("", False, reason))
            FormMain.cmdGo.Enabled = True
        End Try
        Assert.Equal(7, thisPV)
    End Sub

    ''' <summary>With the online edition, every control marked {DESKTOP} in its Tag is disabled, also with text after the marker.</summary>
    <Fact>
    Public Sub EditionEnables_DesktopMarkersOff()
        JobsEnv.Ready()
        Dim ctls() As System.Windows.Forms.Control = {FormMain.cmdEditRunOnly, FormMain.cmdLoadInitialReadings, FormMain.cmdStop}
        FormMain.cmdEditRunOnly.Tag = "{DESKTOP}" : FormMain.cmdLoadInitialReadings.Tag = "{DESKTOP} only" : FormMain.cmdStop.Tag = "{Desktop}"
        DoingQBOE = True
        Try
            Assert.True(SetPVEnables(FormMain, FormMain.ToolTip1))
            Assert.All(ctls, Sub(c) Assert.False(c.Enabled, c.Name))
        Finally
            DoingQBOE = False
            For Each c In ctls
                c.Tag = Nothing : c.Enabled = True
            Next
        End Try
    End Sub

    ''' <summary>The update check asks the vendor's server, which holds no licence: no update, nothing disabled, still a trial.</summary>
    <Fact>
    Public Sub UpdateCheck_Refused()
        JobsEnv.Licence()
        Dim reason As String = ""
        Dim served As New StringWriter, stdout As TextWriter = Console.Out
        Dim msgs As List(Of String)
        Console.SetOut(served) ' the web stand-ins log each request they answer
        Try
            msgs = JobsEnv.Dialogs("OK", Sub() FormProductUpdate.DoCheckForUpdate(True, reason))
        Finally
            Console.SetOut(stdout)
        End Try
        Assert.Contains("GET /ZenCart/LorveTorGetVerCtl4.php?fn=MeterBillingMgr", served.ToString())
        Assert.Contains(msgs, Function(m) m.Contains("No Information is avaiable"))
        Assert.DoesNotContain(msgs, Function(m) m.ToLower.Contains("update available"))
        Assert.True(FormMain.cmdGo.Enabled)
        Assert.True(pvTrial)
    End Sub

    ''' <summary>Online activation posts to the vendor's server, which refuses; the trial key stays.</summary>
    <Fact>
    Public Sub Registration_Refused()
        JobsEnv.Ready()
        Dim key As String = File.ReadAllText(JobsEnv.KeyFile())
        Dim reg As frmRegister = MeterBillingMgr.My.MyProject.Forms.frmRegister
        reg.txtCompanyName.Text = "Test Water Co"
        reg.txtCompanyPhone.Text = "555 0100"
        reg.txtCompanyPostalCode.Text = "12345"
        Dim msgs = JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(reg, "cmdOnLineRegistration_Click"))
        Assert.Contains(msgs, Function(m) m.Contains("activation refused"))
        Assert.Equal(key, File.ReadAllText(JobsEnv.KeyFile()))
        Assert.True(pvTrial)
        Assert.False(File.Exists(ProdPath & "CTL\ActReg.dat"))
    End Sub

    ''' <summary>Save Settings writes the forms' values to the ini (Web download's too) and keeps the sections of windows it
    ''' does not write; ReadIni puts them back into the controls. The start gates the settings windows at the trial's edition.</summary>
    <Fact>
    Public Sub Settings_SavedAndReadBack()
        JobsEnv.Ready()
        Assert.True(FormReadings.chkMultipleReadings.Enabled) ' "(Gold Edition or Better)": gated after the licence check
        ' the readings layout: the customer column offers the columns, the reading name the reading names
        Dim offers = Function(c As Windows.Forms.ComboBox) c.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
        Assert.Contains("B", offers(FormReadings.cboCustomerLO(0)))
        Assert.DoesNotContain("Gas", offers(FormReadings.cboCustomerLO(0)))
        Assert.Contains("Gas", offers(FormReadings.cboReadingName(0)))
        Dim http As frmHTTPSettings = MeterBillingMgr.My.MyProject.Forms.frmHTTPSettings
        http.Logical_Form_Load(0, "")
        http.txtHTTPOutFn.Text = "Water.IIF"
        File.AppendAllLines(INIFFn, {"[frmNotSaved]", "txtKept=1", "[]"})
        FormSettings.txtMeterPrefixDefault.Text = "MTR"
        FormMain.txtSewerItemKeyWord.Text = "Sewage"
        Try
            JobsEnv.Click(FormSettings, "cmdSaveSettings_Click")
            Assert.Contains("txtMeterPrefixDefault=MTR", File.ReadAllLines(INIFFn))
            Assert.Contains("txtKept=1", File.ReadAllLines(INIFFn))
            FormSettings.txtMeterPrefixDefault.Text = "" : FormMain.txtSewerItemKeyWord.Text = "" : http.txtHTTPOutFn.Text = ""
            ReadIni(FormSettings, True, True, Nothing, False, -32, -32, "")
            ReadIni(FormMain, True, True, Nothing, False, -32, -32, "")
            ReadIni(http, True, True, Nothing, False, -32, -32, "")
            Assert.Equal("MTR", FormSettings.txtMeterPrefixDefault.Text)
            Assert.Equal("Sewage", FormMain.txtSewerItemKeyWord.Text)
            Assert.Equal("Water.IIF", http.txtHTTPOutFn.Text)
        Finally
            FormMain.txtSewerItemKeyWord.Text = "Sewer"
        End Try
    End Sub

    ''' <summary>Download All fetches the file the URL names (the from-date keyword filled in) into the output folder.</summary>
    <Fact>
    Public Sub HttpDownload_FromLocalServer()
        JobsEnv.Ready()
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim server As New HttpListener
        server.Prefixes.Add("http://127.0.0.1:" & port & "/")
        server.Start()
        server.BeginGetContext(Sub(ar)
                                   Dim ctx = server.EndGetContext(ar)
                                   If ctx.Request.Url.PathAndQuery = "/export/Water.IIF?from=12/01/2026" Then
                                       Dim body = Text.Encoding.ASCII.GetBytes("!TRNS" & vbTab & "INVOICE" & vbCrLf)
                                       ctx.Response.OutputStream.Write(body, 0, body.Length)
                                   Else
                                       ctx.Response.StatusCode = 404
                                   End If
                                   ctx.Response.Close()
                               End Sub, Nothing)
        Dim outDir As String = Path.Combine(TestEnv.WF, "Downloads")
        Directory.CreateDirectory(outDir)
        Dim http As frmHTTPSettings = MeterBillingMgr.My.MyProject.Forms.frmHTTPSettings
        Try
            http.Logical_Form_Load(0, "")
            http.txtBaseURL.Text = "http://127.0.0.1:" & port & "/export/Water.IIF?from=%fromdate%"
            http.txtHTTPOutPath.Text = outDir
            http.txtHTTPOutFn.Text = ""
            http.chkHTTPAsync.Checked = False
            http.txtFromDate.Text = "12/01/2026"
            JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(http, "cmdDownloadAll_Click"))
        Finally
            server.Close()
        End Try
        Assert.Equal("!TRNS" & vbTab & "INVOICE" & vbCrLf, File.ReadAllText(Path.Combine(outDir, "Water.IIF")))
    End Sub
End Class
