Imports System.Net
Imports System.Xml.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports MeterBillingMgr

''' <summary>
''' Shared start of the job tests, as Sub Main and the main window's Load start the program: Main's
''' start-up values and housekeeping (dravaLorMeterBillingM.Main, without its message loop), a working
''' folder (TestEnv) holding "the company open now" of the desktop stand-in (a copy of data/jobs/Company.qbw.xml),
''' the web stand-ins on free 127.0.0.1 ports (as MeterBillingMgr.SYS VENDORURL= / OAUTH2URL= would set them),
''' then the main window shown, whose Load opens the company, starts the trial, checks for an update and loads the lists.
''' </summary>
Friend Module JobsEnv
    Private mReady As Boolean
    Friend Data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "jobs")
    ''' <summary>The message boxes of the start, and the company it opened.</summary>
    Friend StartMsgs As List(Of String), StartCompany As String

    Friend Sub Ready()
        If mReady Then Return
        mReady = True
        ReDim CtlCollectionAR(40) : ReDim FormsAR(40) : ReDim FormsNdxAR(40)
        ReDim TxnIDDoneAR(100) : ReDim TxnTypeDoneAR(100) : ReDim TheCountsAR(29)
        FormatAmt = "0.00" : FormatPrice = "0.00###" : FormatQty = "0.#####" : FormatLarge = "#,###,###,##0" : FormatDate = "MM/dd/yyyy"
        MaxCustomerCFs = 30 : CFCustomersMax = 30 : CFItemsMaxEn = 30 : DebugLevel = 5
        ReDim ReadingTypeNdxAR(10)
        ReadingsNamesAR = Split("Water/Sewer,Water,Sewer,Electric,Gas,LPG,Garbage,Chilled Water,Steam,Other1,Other2", ",")
        ReadingsAbvAR = Split("WAS,WAT,SEW,ELE,GAS,LPG,GBG,CHW,STM,OT1,OT2", ",")
        ReadingsNoOf = 1 : DataExtOwner = "0" : IniFN = "MeterBillingMgr.ini"
        ReDim CurrReadingStrByCustNdxAR(10), CurrReadingOrigStrByCustNdxAR(10), CurrReadingDblByCustNdxAR(10), PrevReadingStrAR(10)
        ReDim PrevReadingWithDateStrAR(10), CurrReadingWithDateStrByCustNdxAR(10), PrevReadingDblAR(10), CurrReadingDateStrByCustNdxAR(10), PrevReadingOrigStrAR(10)
        ThisCustNdx = -99 : thisPV = -9393 : pvTrial = True : iTrialDaysLeft = -1234
        MyCustAR = {"Testing LorveTor Premier+"} : MyCustLevelAR = {8S} : MyCountryAR = {""}
        TestEnv.Ready()
        Pth = ProdPath
        HouseKeeper("")
        Directory.SetCurrentDirectory(TestEnv.WF)
        File.Copy(Path.Combine(Data, "Company.qbw.xml"), Path.Combine(TestEnv.WF, "QBFC16Company.qbw.xml"), True)
        File.Copy(Path.Combine(Data, "QBOCompany.xml"), Path.Combine(TestEnv.WF, "QBOCompany.xml"), True)
        AaaTeXSSLURL = "http://127.0.0.1:" & Serve("VendorServer") & "/ZenCart/"
        qbCommonOAuth2.OAuth2URL = "http://127.0.0.1:" & Serve("OAuthBroker") & "/"
        StartMsgs = Dialogs("OK", Sub() FormMain.Show())
        StartCompany = QBCompanyName
    End Sub

    ''' <summary>The licence state the start leaves (other tests may change it): the trial's edition from the licence check, Go enabled.</summary>
    Friend Sub Licence()
        Ready()
        Dim reason As String = ""
        Dialogs("OK", Sub() FormMain.SetUpAndDOAntiPiracy("", False, reason))
        FormMain.cmdGo.Enabled = True
    End Sub

    ''' <summary>The main window's billing settings: rate table pTiers of data/jobs, previous-reading field, scenario 0 for
    ''' Residential with its template, account numbers as IDs, whole units; readings layout A account, B reading, C date, D previous.</summary>
    Friend Sub BillingSettings(Optional pTiers As String = "Tiers.csv")
        Licence()
        With FormMain
            .txtTierFFn.Text = Path.Combine(Data, pTiers)
            .cboCFCustPrevious(0).Text = "PrevReading"
            .cboCustType(0).Text = "Residential"
            .cboTemplate(0).Text = "Intuit Service Invoice"
            .optCustIDisAccntNo.Checked = True
            .cboUsageUnits.Text = "1"
        End With
        With FormReadings
            .cboCustomerLO(0).Text = "A" : .cboReadingsCol(0).Text = "B" : .cboReadingsDate(0).Text = "C"
            .cboReadingsPrevCol(0).Text = "D" : .txtRowStart(0).Text = "2"
        End With
    End Sub

    ''' <summary>Starts the web stand-in module pModule on a free port of this machine; returns the port.</summary>
    Private Function Serve(pModule As String) As Integer
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim asm As Assembly = Assembly.Load("WebStandIns")
        Dim answer = [Delegate].CreateDelegate(GetType(Action(Of HttpListenerContext)), asm.GetType(pModule).GetMethod("Answer", BindingFlags.NonPublic Or BindingFlags.Static))
        If pModule = "OAuthBroker" Then asm.GetType(pModule).GetField("CompanyFiles", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing).Add(Path.Combine(TestEnv.WF, "QBOCompany.xml"))
        asm.GetType("Program").GetMethod("Serve", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, {port, pModule, answer})
        Return port
    End Function

    ''' <summary>The desktop stand-in's company as it is on disk now.</summary>
    Friend Function Co() As XDocument
        Return XDocument.Load(Path.Combine(TestEnv.WF, "QBFC16Company.qbw.xml"))
    End Function

    ''' <summary>The value of custom field pField of customer pName in the company (Nothing when there is no such customer).</summary>
    Friend Function CF(pName As String, pField As String) As String
        Dim c As XElement = Co().Root.Elements("CustomerRet").FirstOrDefault(Function(e) e.Element("FullName").Value = pName)
        If c Is Nothing Then Return Nothing
        Return If(c.Descendants("DataExtRet").Where(Function(d) d.Element("DataExtName").Value = pField).Select(Function(d) d.Element("DataExtValue").Value).FirstOrDefault(), "")
    End Function

    ''' <summary>The trial key file DoAntiPiracy made.</summary>
    Friend Function KeyFile() As String
        Return GetType(CommonM).Assembly.GetType("MeterBillingMgr.SecurityIncludeM").GetField("AntiPirFFN", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
    End Function

    ''' <summary>The handler pName of pForm, run as its control's click.</summary>
    Friend Sub Click(pForm As Object, pName As String)
        pForm.GetType().GetMethod(pName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(pForm, {pForm, EventArgs.Empty})
    End Sub

    ''' <summary>Runs pAction answering each message box with pButton, typing pInput into an input box and closing any other modal window but those named in pLeaveOpen (comma-separated); returns "title: text" of each box (led by "(another thread) " when the box is not the main thread's) and "[name]" of each window.</summary>
    Friend Function Dialogs(pButton As String, pAction As Action, Optional pInput As String = Nothing, Optional pLeaveOpen As String = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                    If Not f.Visible OrElse f.IsDisposed Then Continue For
                                    If f.GetType().Name.Contains("MessageBox") Then
                                        Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                        texts.Add(If(f.InvokeRequired, "(another thread) ", "") & f.Text & ": " & If(fi Is Nothing, "", CStr(fi.GetValue(f))))
                                        Dim b As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(c) c.Text.Replace("&", "") = pButton)
                                        If b IsNot Nothing Then b.PerformClick() Else f.Close()
                                    ElseIf f.Modal AndAlso (pLeaveOpen Is Nothing OrElse Not pLeaveOpen.Split(","c).Contains(f.Name)) Then
                                        texts.Add("[" & f.Name & "]")
                                        Dim tb As TextBox = f.Controls.OfType(Of TextBox).FirstOrDefault()
                                        If pInput IsNot Nothing AndAlso tb IsNot Nothing Then
                                            tb.Text = pInput : f.DialogResult = DialogResult.OK
                                        Else
                                            f.DialogResult = DialogResult.Cancel
                                        End If
                                    End If
                                Next
                            End Sub
        tm.Start()
        Try
            pAction()
        Finally
            tm.Stop()
            tm.Dispose()
        End Try
        Return texts
    End Function
End Module
