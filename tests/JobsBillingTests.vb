Imports System.Xml.Linq
Imports MeterBillingMgr

''' <summary>
''' The billing run as the main window's Go button starts it (cmdGo_Click: ProcessInit, the readings file,
''' GenInvoiceForAllReadings, DoTheTableRow, InvoiceAdd), on a readings file and a rate table of data/jobs.
''' </summary>
Public Class JobsBillingTests

    ''' <summary>Runs Go (or the main window's button pButton) on the readings file pReadings of data/jobs with the rate table pTiers.</summary>
    Friend Shared Function Run(pReadings As String, Optional pTiers As String = "Tiers.csv", Optional pButton As String = "cmdGo_Click") As List(Of String)
        JobsEnv.BillingSettings(pTiers)
        With FormMain
            .lblPath.Text = JobsEnv.Data
            .filXLS.Path = JobsEnv.Data
            .filXLS.Pattern = pReadings
        End With
        Return JobsEnv.Dialogs("Yes", Sub() JobsEnv.Click(FormMain, pButton))
    End Function

    ''' <summary>The lines "item qty rate amount" of the newest invoice of pCustomer.</summary>
    Friend Shared Function LastInvoice(pCustomer As String) As List(Of String)
        Dim inv As XElement = JobsEnv.Co().Root.Elements("InvoiceRet").Last(Function(i) i.Element("CustomerRef").Element("FullName").Value = pCustomer)
        Return inv.Descendants("InvoiceLineRet").Select(Function(l) String.Join(" ", {"ItemRef", "Quantity", "Rate", "Amount"}.Select(Function(n) If(l.Descendants(n).FirstOrDefault()?.Element("FullName")?.Value, If(l.Descendants(n).FirstOrDefault()?.Value, ""))))).ToList()
    End Function

    ''' <summary>Go reads the rate table and the readings and adds the invoice (base + tiered usage), then stores the new reading.</summary>
    <Fact>
    Public Sub BillingRun_CreatesInvoiceLines()
        Run("Readings.csv")
        Assert.Equal("1 invoices created, 0 failed", FormMain.lblMsg.Text)
        Assert.Equal({"Water Base   15", "Water Usage 250 2.5 625"}, LastInvoice("Adams, Ann"))
        Assert.Equal("1250 120126", JobsEnv.CF("Adams, Ann", "PrevReading"))
        ' the results window's row carries the invoice's reference, total and date
        Dim inv As XElement = JobsEnv.Co().Root.Elements("InvoiceRet").Last()
        Dim row = FormInputResults.lvwTrans.Items.Cast(Of Windows.Forms.ListViewItem).Last()
        Assert.Equal({inv.Element("RefNumber").Value, "640.00", CDate(inv.Element("TxnDate").Value).ToString("yyyy-MM-dd")}, {row.SubItems(2).Text, row.SubItems(3).Text, row.SubItems(4).Text})
        ' the same rate table as tab-separated text
        Run("Readings.csv", "Tiers.txt")
        Assert.Equal("1 invoices created, 0 failed", FormMain.lblMsg.Text)
        Assert.Equal({"Water Base   15", "Water Usage 250 2.5 625"}, LastInvoice("Adams, Ann"))
    End Sub

    ''' <summary>Usage above the warning percent of the previous reading is warned of, and the reading is billed.</summary>
    <Fact>
    Public Sub BillingRun_WarnsOnUsageOverPercentOfPrevious()
        JobsEnv.Ready()
        FormMain.txtErrPCB4Warning(0).Text = "20" ' usage 250 on a previous reading of 1000 is 25 %
        Try
            Run("Readings.csv")
        Finally
            FormMain.txtErrPCB4Warning(0).Text = ""
        End Try
        Assert.Equal("1 invoices created, 0 failed", FormMain.lblMsg.Text)
        CloseErrLog() ' written out to read it
        Dim all As String = File.ReadAllText(TheErrFFN.Replace("\", "/"))
        OpenErrLog("APPEND", True, True, "")
        Assert.Contains("WARNING" & vbTab & "2" & vbTab & "1001" & vbTab & "Reading > Err % of 20%", all)
    End Sub

    ''' <summary>The session's log is open between runs and a run adds to it: a row written after one run is still there after the next.</summary>
    <Fact>
    Public Sub BillingRuns_KeepTheSessionsLog()
        Run("Readings.csv")
        WriteLog("ERROR" & vbTab & vbTab & "x" & vbTab & "between runs")
        Run("Readings.csv")
        CloseErrLog() ' written out to read it
        Dim all As String = File.ReadAllText(TheErrFFN.Replace("\", "/"))
        OpenErrLog("APPEND", True, True, "")
        Assert.Contains("between runs", all)
    End Sub

    ''' <summary>Create Report asks for the transaction detail of the window's dates, displayed (the stand-in's report file); an empty range says so.</summary>
    <Fact>
    Public Sub Report_TransactionDetailOfDates()
        Run("Readings.csv")
        Dim rp As frmReports = MeterBillingMgr.My.MyProject.Forms.frmReports
        rp.Logical_Form_Load("")
        rp.dtpStartDate.Value = Today : rp.dtpEndDate.Value = Today
        JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(rp, "cmdCreateReport_Click"))
        Dim lines = File.ReadAllLines(Path.Combine(TestEnv.WF, "QBFC16Company.qbw.report.txt"))
        Assert.Contains(lines, Function(l) l.StartsWith("Invoice" & vbTab) AndAlso l.Contains(vbTab & "Adams, Ann" & vbTab & "Water Usage" & vbTab & "625" & vbTab))
        rp.dtpStartDate.Value = #1/1/2001# : rp.dtpEndDate.Value = #1/31/2001#
        Assert.Contains(JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(rp, "cmdCreateReport_Click")), Function(m) m.Contains("No transactions from"))
    End Sub

    ''' <summary>The invoices of pCustomer in the company.</summary>
    Private Shared Function Invoices(pCustomer As String) As Integer
        Return JobsEnv.Co().Root.Elements("InvoiceRet").Count(Function(i) i.Element("CustomerRef").Element("FullName").Value = pCustomer)
    End Function

    ''' <summary>A reading that is not a number fails its row (no invoice, an ERROR line); a row's extra items (Readings file layout) reach its invoice.</summary>
    <Fact>
    Public Sub BillingRun_BadReadingFailsItsRow_ExtraItemsOnTheInvoice()
        JobsEnv.Ready()
        Dim before As Integer = Invoices("Cole, Carl")
        Dim cols = {"E", "F", "G", "H"} ' item, description, quantity, price
        For i As Integer = 0 To 3
            FormReadings.cboExtraItem(i).Text = cols(i)
        Next
        FormReadings.txtExtraItemsRowsInGroup.Text = "4"
        Try
            Run("Extra.csv")
        Finally
            For i As Integer = 0 To 3
                FormReadings.cboExtraItem(i).Text = ""
            Next
        End Try
        Assert.Equal("1 invoices created, 1 failed", FormMain.lblMsg.Text)
        Assert.Equal(before, Invoices("Cole, Carl"))
        CloseErrLog() ' written out to read it
        Dim all As String = File.ReadAllText(TheErrFFN.Replace("\", "/"))
        OpenErrLog("APPEND", True, True, "")
        Assert.Contains("Cole, Carl" & vbTab & "BAD reading abc", all)
        Assert.Contains("Garbage 2 10 20", LastInvoice("Adams, Ann"))
    End Sub

    ''' <summary>"Load initial readings" stores each customer's reading as its reading history and creates no invoice.</summary>
    <Fact>
    Public Sub InitialLoad_StoresReadingHistory()
        JobsEnv.Ready()
        Dim before As Integer = Invoices("Adams, Ann")
        Run("Initial.csv", , "cmdLoadInitialReadings_Click")
        Assert.Equal("1 customers' readings stored (no invoices), 0 failed", FormMain.lblMsg.Text)
        Assert.Equal("1300 120526", JobsEnv.CF("Adams, Ann", "PrevReading"))
        Assert.Equal(before, Invoices("Adams, Ann"))
    End Sub

    ''' <summary>With a sewer-rate field and the month columns set, the run stores the row's customer's sewer rate, and its sewer lines bill it.</summary>
    <Fact>
    Public Sub BillingRun_StoresSewerRate()
        JobsEnv.Ready()
        Dim before As String = JobsEnv.CF("Cole, Carl", "SewerRate")
        ' the scenario's sewer items: the base one is "minimum is flat", the usage one is not
        Dim items = {"_cboItemForUsage1ID_0", "_cboItemForUsage2ID_0", "_chkItemMinFlat1_0", "_chkItemMinFlat2_0", "_txtMinReading1_0", "_txtItemForUsage1Price_0", "_cboUsageRounding1_0"}.Select(Function(n) FormMain.Controls.Find(n, True)(0)).ToArray()
        With FormMain
            .cboCFCustSewerRate.Text = "SewerRate"
            .txtSewerItemKeyWord.Text = "Sewer"
            .txtSewerStartMonthInd.Text = "Dec*"
            .nudSewerRateMonths.Value = 3
            .nudSewerRateMonthStart.Value = 11 ' the rate's cutoff month wraps into next year (the warning is answered Yes)
            .txtSewerFee.Text = "25.00" : .txtSewerMissingFee.Text = "40.00" : .txtSewerMissingUsageFee.Text = "0.00"
        End With
        items(0).Text = "Sewer Usage" : items(1).Text = "Sewer Base"
        CType(items(2), Windows.Forms.CheckBox).Checked = False : CType(items(3), Windows.Forms.CheckBox).Checked = True
        items(4).Text = "200" : items(5).Text = "0.10" : items(6).Text = ""
        Try
            Run("Sewer.csv", "TiersSewer.csv")
        Finally
            FormMain.cboCFCustSewerRate.Text = "" : FormMain.nudSewerRateMonthStart.Value = 1
            For i As Integer = 0 To 6
                If i <> 2 AndAlso i <> 3 Then items(i).Text = ""
            Next
        End Try
        ' base fee, usage amount ((1450 - 200) x 0.10), newest reading less the one 3 months before (2450 - 1000), date
        Assert.Equal("25.00 125.00 1450 " & Today.ToString("MMddyy"), JobsEnv.CF("Adams, Ann", "SewerRate"))
        Assert.Equal(before, JobsEnv.CF("Cole, Carl", "SewerRate"))
        ' the stored base fee, not the rate table's 20; the stored usage amount as the quantity, with no allowance
        Assert.Equal({"Water Base   15", "Water Usage 100 2.5 250", "Sewer Base   25", "Sewer Usage 125 1 125"}, LastInvoice("Adams, Ann"))
    End Sub

    ''' <summary>A rate-table row marked "Qty In CF" bills its item in the quantity of the customer's special-quantity field.</summary>
    <Fact>
    Public Sub BillingRun_SpecialQtyFromCustomField()
        JobsEnv.Ready()
        FormMain.cboCFCustSpecialQty.Text = "SpecialQty"
        Try
            Run("Special.csv", "TiersSpecial.csv")
        Finally
            FormMain.cboCFCustSpecialQty.Text = ""
        End Try
        Assert.Contains("Garbage 3 10 30", LastInvoice("Cole, Carl"))
    End Sub

    ''' <summary>A rate-table row marked "Is Tax Item" bills its amount after a taxable line, for a taxable customer only;
    ''' each base line carries its own item's description.</summary>
    <Fact>
    Public Sub BillingRun_TaxRowAndLineDescriptions()
        Run("Tax.csv", "TiersTax.csv")
        Assert.Equal("2 invoices created, 0 failed", FormMain.lblMsg.Text)
        Assert.Equal({"Water Base   15", "Water Usage 100 2.5 250", "Meter Box   3", "Utility Tax   1.25"}, LastInvoice("Baker, Bob"))
        Dim descs = JobsEnv.Co().Root.Elements("InvoiceRet").Last().Descendants("InvoiceLineRet").Select(Function(l) l.Element("Desc").Value)
        Assert.Equal({"Water base charge", "Water usage", "Meter box rental", "Utility tax"}, descs)
        Assert.DoesNotContain(LastInvoice("Adams, Ann"), Function(l) l.StartsWith("Utility Tax"))
    End Sub

    ''' <summary>Reprint finds the customer's row of the day typed in the mail-merge archive and writes it to the mail-merge file;
    ''' a bad date is reported.</summary>
    <Fact>
    Public Sub Reprint_FromArchive()
        JobsEnv.Ready()
        Directory.CreateDirectory(ArchivePath)
        File.Copy(Path.Combine(JobsEnv.Data, "MailMerge_20261201_120000.tsv"), ArchivePath & "MailMerge_20261201_120000.tsv", True)
        FormMain.lblTxnFFn.Text = ProdPath & "Reprint.tsv"
        Dim rp As frmReprint = MeterBillingMgr.My.MyProject.Forms.frmReprint
        rp.Logical_Forms_load("")
        rp.txtReprintName(0).Text = "COLE*"
        rp.cboReprintNameIs(0).Text = "Customer Full Name"
        rp.txtReprintDate(0).Text = "13/45/2026"
        Assert.Equal({"MeterBillingMgr: Not a valid date"}, JobsEnv.Dialogs("OK", Sub() rp.ValidateChildren()))
        rp.txtReprintDate(0).Text = "12/01/2026"
        rp.ValidateChildren()
        JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(rp, "cmdGo_Click"))
        Assert.Equal("File Ready for printing", rp.lblMsg.Text)
        Dim lines = File.ReadAllLines(Replace(FormMain.lblTxnFFn.Text, "\", "/"))
        Assert.StartsWith("Cole, Carl" & vbTab, lines.Last())
    End Sub
End Class
