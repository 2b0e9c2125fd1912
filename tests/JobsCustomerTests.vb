Imports System.Xml.Linq
Imports MeterBillingMgr

''' <summary>
''' Customer and meter upkeep through its windows' handlers, on the desktop stand-in's company:
''' new customer and meters, linking meters, closing an account with its final bill, custom fields.
''' </summary>
Public Class JobsCustomerTests

    Private Shared Function Customer(pName As String) As XElement
        Return JobsEnv.Co().Root.Elements("CustomerRet").FirstOrDefault(Function(c) c.Element("FullName").Value = pName)
    End Function

    ''' <summary>Meter settings of the main window and the settings window the customer windows need (CheckRequirements).</summary>
    Private Shared Sub MeterSettings()
        JobsEnv.BillingSettings()
        FormMain.cboCFCustMeterLink.Text = "MeterLink"
        FormMain.cboCFCustMeterID(0).Text = "MeterIDs"
        FormMain.cboCFCustPrevious(0).Text = "PrevReading"
        FormMain.cboCustomerTypeMeter.Text = "Meter"
        FormSettings.txtMeterPrefixDefault.Text = "MTR"
        MeterPrefix = "MTR"
    End Sub

    ''' <summary>"Add A Cust" adds the customer typed in; Add Meters adds numbered meter customers of the meter type.</summary>
    <Fact>
    Public Sub NewCustomerAndMeters_AddedToCompany()
        MeterSettings()
        FormCustomerNew.Logical_Form_Load()
        JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormCustomerNew, "cmdAddCust_Click"), "Evans, Eve")
        Assert.NotNull(Customer("Evans, Eve"))
        Dim am As frmAddMeter = MeterBillingMgr.My.MyProject.Forms.frmAddMeter
        am.Logical_Form_Load()
        am.txtMeterStart.Text = "7" : am.txtMeterCount.Text = "2" : am.txtMeterNoOfDigitsDefault.Text = "4"
        ' "Use meter-customer links": the customer details (the meter type among them) go with the add
        FormMain.chks(chksUseMeterCustomerEn).Checked = True
        Try
            JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(am, "cmdAdd_Click"))
        Finally
            FormMain.chks(chksUseMeterCustomerEn).Checked = False
        End Try
        For Each m As String In {"MTR0007", "MTR0008"}
            Assert.Equal("Meter", Customer(m)?.Element("CustomerTypeRef")?.Element("FullName")?.Value)
        Next
    End Sub

    ''' <summary>Add links the chosen meter (not the first free one) to the chosen customer: each names the other in the
    ''' link field, the meter gets the customer's address, and the window tells and drops that meter.</summary>
    <Fact>
    Public Sub LinkMeters_WritesLinkFields()
        MeterSettings()
        FormCustomerNew.Logical_Form_Load()
        FormCustomerNew.lstCustomersFree.SelectedItem = FormCustomerNew.lstCustomersFree.Items.Cast(Of Object).First(Function(i) CStr(i).Contains("Cole, Carl"))
        ' two meters of one type (the three characters after the prefix, "000") are refused
        Dim meters = FormCustomerNew.lstMetersFree.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToList()
        FormCustomerNew.lstMetersFree.SetSelected(meters.FindIndex(Function(i) i.Contains("MTR0001")), True)
        FormCustomerNew.lstMetersFree.SetSelected(meters.FindIndex(Function(i) i.Contains("MTR0003")), True)
        Dim shown As List(Of String) = JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormCustomerNew, "cmdAdd_Click"))
        Assert.Contains(shown, Function(m) m.EndsWith("Meters must be of different types 000"))
        Assert.NotEqual("Cole, Carl", JobsEnv.CF("MTR0001", "MeterLink"))
        FormCustomerNew.lstMetersFree.ClearSelected()
        FormCustomerNew.lstMetersFree.SelectedItem = FormCustomerNew.lstMetersFree.Items.Cast(Of Object).First(Function(i) CStr(i).Contains("MTR0003"))
        JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(FormCustomerNew, "cmdAdd_Click"))
        Assert.Equal("Cole, Carl", JobsEnv.CF("MTR0003", "MeterLink"))
        Assert.Equal("MTR0003", JobsEnv.CF("Cole, Carl", "MeterLink"))
        Assert.Equal("1002 Main St", Customer("MTR0003").Element("BillAddress")?.Element("Addr1")?.Value)
        Assert.Equal("Cole, Carl Customer added and linked to  Meter(s) MTR0003 ", FormCustomerNew.lblMsg.Text)
        Assert.DoesNotContain("MTR0003", FormCustomerNew.lstMetersFree.Items.Cast(Of String))
    End Sub

    ''' <summary>Close Account bills the meter's final reading, unlinks the meter and marks the customer inactive with an account-number suffix.</summary>
    <Fact>
    Public Sub CloseAccount_FinalBill()
        MeterSettings()
        ' a billing run earlier in the session (it also reads the rate table the close bills with)
        JobsBillingTests.Run("Readings.csv")
        Dim cc As frmCustomerClose = FormCustomerClose
        cc.Logical_Form_Load("")
        cc.chkCreateFinalInvoice.Checked = True
        cc.chkMarkCustInactive.Checked = True
        cc.cboTemplateFinal.Text = "Intuit Service Invoice"
        ' "Use meter-customer links": close the customer's meters with a final bill each
        FormMain.chks(chksUseMeterCustomerEn).Checked = True
        JobsEnv.Dialogs("OK", Sub() cc.Show())
        cc.lstCustomers.SelectedItem = cc.lstCustomers.Items.Cast(Of Object).First(Function(i) CStr(i).Contains("Dunn, Dora"))
        cc.txtFinalReading(0).Text = "560"
        cc.dtpReadingFinal.Value = #12/10/2026#
        ' with the mail-merge file on: the final bill writes no mail-merge row (no run opened the file) and no error
        FormMain.chkWriteTxnFile(1).Checked = True
        Dim msgs As List(Of String) = Nothing
        Try
            msgs = JobsEnv.Dialogs("Yes", Sub() JobsEnv.Click(cc, "cmdCloseAccount_Click"))
        Finally
            cc.Hide()
            FormMain.chks(chksUseMeterCustomerEn).Checked = False
            FormMain.chkWriteTxnFile(1).Checked = False
        End Try
        Assert.DoesNotContain(msgs, Function(m) m.Contains("Err="))
        Dim dunn As XElement = JobsEnv.Co().Root.Elements("CustomerRet").First(Function(c) c.Element("ListID").Value = "30-4")
        Assert.Equal({"false", "1004-01"}, {dunn.Element("IsActive").Value, dunn.Element("AccountNumber").Value})
        Assert.Equal({"Water Base   15", "Water Usage 60 2.5 150"}, JobsBillingTests.LastInvoice("Dunn, Dora"))
        ' the final reading's date is the bill's service date
        Dim lines = JobsEnv.Co().Root.Elements("InvoiceRet").Last().Descendants("InvoiceLineRet")
        Assert.All(lines, Sub(l) Assert.Equal("2026-12-10", l.Element("ServiceDate")?.Value))
        ' the meter keeps the final reading (MMddyy) and loses its link
        Assert.Equal("560 121026", JobsEnv.CF("MTR0002", "PrevReading"))
        Assert.Equal("", JobsEnv.CF("MTR0002", "MeterLink"))
    End Sub

    ''' <summary>Get Customers fills the customer box and splits customers and meters into their grids; the link
    ''' check shows the customer whose meter links to someone else.</summary>
    <Fact>
    Public Sub CustomerMetersLists_GridsAndLinkCheck()
        MeterSettings()
        Dim ml As frmCustomerMetersLists = MeterBillingMgr.My.MyProject.Forms.frmCustomerMetersLists
        ml.Logical_Form_Load()
        JobsEnv.Click(ml, "cmdGetCustomers_Click")
        Assert.Contains("Cole, Carl", ml.cboCustomer.Items.Cast(Of String))
        Dim names = Function(g As Windows.Forms.DataGridView) g.Rows.Cast(Of Windows.Forms.DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToList()
        Assert.Contains("Cole, Carl", names(ml.grdCustomers))
        Assert.DoesNotContain("MTR0001", names(ml.grdCustomers))
        Assert.Contains("MTR0001", names(ml.grdMeters))
        Assert.DoesNotContain("Cole, Carl", names(ml.grdMeters))
        Dim msgs = JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(ml, "chkMeterLinkCheck_Click"))
        Assert.Contains(msgs, Function(m) m.Contains("Baker, Bob") AndAlso m.Contains("Meter does not match (MTR0004)"))
    End Sub

    ''' <summary>Reading entry shows the picked customer's previous reading as stored now (a run stored it after reading the customers) and the usage, refuses a reading that is not a number, bills a number and stores it; the session's log stays open.</summary>
    <Fact>
    Public Sub ReadingEntry_BillsOneReading()
        JobsBillingTests.Run("Special.csv") ' Cole, Carl: 2000 to 2100
        Dim en As frmEntry = MeterBillingMgr.My.MyProject.Forms.frmEntry
        JobsEnv.Dialogs("OK", Sub() en.Show())
        Try
            en.cboCustomers.SelectedItem = "Cole, Carl"
            Assert.Equal("2100", en.txtReadingPrev.Text)
            en.txtReadingNew.Text = "abc"
            Assert.Contains(JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(en, "cmdCreateInvoice_Click")), Function(m) m.Contains("is not a number"))
            en.txtReadingNew.Text = "2200"
            Assert.Equal("100", en.txtUsage.Text)
            JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(en, "cmdCreateInvoice_Click"))
        Finally
            en.Hide()
        End Try
        Assert.Equal({"Water Base   15", "Water Usage 100 2.5 250"}, JobsBillingTests.LastInvoice("Cole, Carl"))
        Assert.Equal("2200 " & Today.ToString("MMddyy"), JobsEnv.CF("Cole, Carl", "PrevReading"))
        Assert.True(ErrLogOpened)
    End Sub

    ''' <summary>Define adds the program's custom fields; Change stores a customer's value; Report lists it, as the company holds
    ''' it now, in a CSV; the start made its report too (settings: Startup and Closedown).</summary>
    <Fact>
    Public Sub CustomFields_DefineChangeReport()
        MeterSettings()
        Dim cf As frmCustomFlds = FormCustomFlds
        cf.Logical_Form_Load("")
        cf.cboCFCustPreviousPgm.Text = "AaaTeXMBPrevReading"
        cf.cboCFCustMeterIDPgm.Text = "AaaTeXMBMeterID"
        JobsEnv.Dialogs("OK", Sub() JobsEnv.Click(cf, "cmdDefine_Click"))
        Dim defs = JobsEnv.Co().Root.Elements("DataExtDefRet").Select(Function(d) d.Element("DataExtName").Value).ToList()
        Assert.Contains("AaaTeXMBPrevReading", defs)
        Assert.Contains("AaaTeXMBMeterID", defs)
        cf.cboCustomer.Text = "Cole, Carl"
        cf.txtCFData(cf.cboCFName.FindIndex(Function(c) c.Text = "PrevReading")).Text = "2050 120526"
        JobsEnv.Dialogs("Yes", Sub() JobsEnv.Click(cf, "cmdChange_Click"))
        Assert.Equal("2050 120526", JobsEnv.CF("Cole, Carl", "PrevReading"))
        Dim before = Directory.GetFiles(ProdPath.Replace("\", "/"), "LorveTorCustomersMeters*.csv")
        JobsEnv.Dialogs("No", Sub() JobsEnv.Click(cf, "cmdReport_Click"))
        Dim report As String = Directory.GetFiles(ProdPath.Replace("\", "/"), "LorveTorCustomersMeters*.csv").Except(before).Single()
        Assert.Contains(File.ReadAllLines(report), Function(l) l.Contains("Cole, Carl") AndAlso l.Contains(",2050,120526,"))
        Assert.NotEmpty(Directory.GetFiles(ProdPath.Replace("\", "/"), "LorveTorCustomersMetersStartup_*.csv"))
    End Sub

    ''' <summary>CustomerAlternatives.csv goes over the customers as they load: type and each field by its column's name; a row
    ''' naming no customer is reported.</summary>
    <Fact>
    Public Sub AlternateData_LoadedIntoCustomers()
        MeterSettings()
        Dim alt As String = ProdPath.Replace("\", "/") & CustomerAltFn, msgs As List(Of String)
        File.WriteAllText(alt, "CustNum,PrinCompID,CustomerType,PrevReading,SpecialQty" & vbCrLf & """Adams, Ann"",,Commercial,1100 120126," & vbCrLf &
                          """Cole, Carl"",,Commercial,2222 120126,7" & vbCrLf & "Nobody,,Commercial,," & vbCrLf)
        Try
            msgs = JobsEnv.Dialogs("Yes", Sub() FormMain.SetUpCustomers(""))
        Finally
            File.Delete(alt)
        End Try
        Assert.Contains(msgs, Function(m) m.Contains("Nobody/ Customer"))
        Dim a As Integer = GetCustomerNdx("Adams, Ann"), c As Integer = GetCustomerNdx("Cole, Carl")
        Dim cf = Function(n As Integer, f As String) Enumerable.Range(0, CustomerCustomFldNamesAR.GetLength(0)).Where(Function(i) CustomerCustomFldNamesAR(i, n) = f).Select(Function(i) CustomerCustomFldValuesAR(i, n)).FirstOrDefault()
        Assert.Equal({"Commercial", "1100 120126", "Commercial", "2222 120126", "7"}, {CustomerTypeAR(a), cf(a, "PREVREADING"), CustomerTypeAR(c), cf(c, "PREVREADING"), cf(c, "SPECIALQTY")})
    End Sub

    ''' <summary>The lists the start queried are in the cache; with "Bypass Initial Item/Customer Query" QBInit takes them from it
    ''' (a company opened by name too), and without, the query fills it again.</summary>
    <Fact>
    Public Sub ListCache_BypassReadsCache()
        JobsEnv.Ready()
        Dim cache As String = ProdPath.Replace("\", "/") & "Cache/"
        Assert.Contains("CUST" & vbTab & "Adams, Ann" & vbTab & "30-1", File.ReadAllLines(cache & CustomersCacheFN))
        Assert.Contains("INVITEM" & vbTab & "Water Usage" & vbTab & "20-1" & vbTab & "SERV" & vbTab & "2.5" & vbTab & vbTab & "Water usage", File.ReadAllLines(cache & ItemsCacheFN))
        File.AppendAllText(cache & ItemsCacheFN, "INVITEM" & vbTab & "Cached Fee" & vbTab & "20-99" & vbTab & "SERV" & vbCrLf)
        File.AppendAllText(cache & CustomersCacheFN, "CUST" & vbTab & "Cached, Carol" & vbTab & "30-99" & vbCrLf)
        FormSettings.chkBypassItemQuery.Checked = True : FormSettings.chkBypassCustomerQuery.Checked = True
        QBCompFile = Path.Combine(TestEnv.WF, "Water.qbw") ' the company file named on the main window
        Try
            JobsEnv.Dialogs("OK", Sub() FormMain.QBInit(""))
            Assert.Contains("Cached Fee", ItemXFNAR.Take(ItemXNdx))
            Assert.Contains("Cached, Carol", CustomerFNAR.Take(CustNdx))
            Assert.Null(CustomerCollection) ' no customers but the cache's
        Finally
            FormSettings.chkBypassItemQuery.Checked = False : FormSettings.chkBypassCustomerQuery.Checked = False : QBCompFile = ""
            JobsEnv.Dialogs("OK", Sub() FormMain.QBInit(""))
        End Try
        Assert.DoesNotContain("Cached Fee", File.ReadAllText(cache & ItemsCacheFN))
    End Sub

    ''' <summary>The items cache keeps each item custom field in its own slot, and a group item stays a group, with the items after it, once the cache is written and read again.</summary>
    <Fact>
    Public Sub ListCache_KeepsGroupsAndItemCustomFields()
        JobsEnv.Ready()
        Dim cache As String = ProdPath.Replace("\", "/") & "Cache/", t As String = vbTab
        File.WriteAllLines(cache & ItemsCacheFN, {
            "!CUSTITEMDICT" & t & "INDEX" & t & "LABEL" & t & "INUSE", "CUSTITEMDICT" & t & "0" & t & "Zone" & t & "Y", "CUSTITEMDICT" & t & "1" & t & "Units" & t & "Y",
            "!INVITEM" & t & "NAME" & t & "LISTID" & t & "INVITEMTYPE" & t & "CUSTFLD1" & t & "CUSTFLD2",
            "INVITEM" & t & "Water Pack" & t & "20-90" & t & "GRP", "ENDGRP",
            "INVITEM" & t & "Fee A" & t & "20-91" & t & "SERV" & t & "North" & t & "1000",
            "INVITEM" & t & "Fee B" & t & "20-92" & t & "SERV", "INVITEM" & t & "Fee C" & t & "20-93" & t & "SERV"})
        Dim keepCFs() As String = CustFld4ItemsAR
        CustFld4ItemsAR = {"Units", "Zone"}
        Try
            Assert.True(BuildListARsFromCache())
            Assert.Equal({"1000", "North"}, {ItemXCustomFldValuesAR(0, 1), ItemXCustomFldValuesAR(1, 1)})
            Assert.True(DoItemsCacheWriteIIF())
            Assert.True(BuildListARsFromCache())
            Assert.Equal({"Water Pack", "Fee A", "Fee B", "Fee C"}, ItemXFNAR.Take(ItemXNdx))
            Assert.Equal(CShort(Interop.QBFC16.ENORItemRet.orirItemGroupRet), ItemXTypeAR(0))
        Finally
            CustFld4ItemsAR = keepCFs
            JobsEnv.Dialogs("OK", Sub() FormMain.QBInit(""))
        End Try
    End Sub
End Class
