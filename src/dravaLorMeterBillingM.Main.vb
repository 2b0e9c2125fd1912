Option Strict On
Option Explicit On 
Imports OAuthAppLib
Imports Microsoft.Office.Interop
Imports System.Security.Cryptography
Imports MiscSupport.ModuleCommon
Imports MeterBillingMgr.Globals
Imports Newtonsoft.Json
Imports MeterBillingMgr.ChangeControl
Imports Microsoft.Office
Imports Microsoft.Office.Interop.Word
Imports qbCommonQBOV3
Partial Module dravaLorMeterBillingM
#Region "Globals"
    'Global Declarations
    'now also in Globals common variables
    Public ProductDBStatus As String = ""
    'TC Version Control Info, Also add a Change Control Entry at the end of Change Control ***********
    Public cAppName As String = "MeterBillingMgr"
    'Now found in modMain Common routines
    Public ActRegName As String = ""
    ''' <summary>
    ''' Starts the program and provides the lookups that turn reading names, abbreviations, meter
    ''' names and customer custom fields into the positions used by the shared reading arrays. Main
    ''' sets formats, version text, reading tables and paths, then calls HouseKeeper, which fills
    ''' defaults, sizes the utility arrays through CheckUtilBounds and loads optional name files.
    ''' MultiReadingsSetup builds the settings-slot tables that GetReadingsNdxInSettings searches.
    ''' Each routine traps errors, reports them through CommonM and, in testing, breaks and retries;
    ''' scratch fields such as CommonM.CBO and CommonM.sAR are shared, so one routine overwrites
    ''' what another left there.
    ''' </summary>
    Public GuidGen As String = GuidGenNew           'the guid guidgen used to tell if specific custom field : value combo created by me
    Public AaaTeXSSLURL As String = AaaTeXSSLURLDefault
    Public Const AaaTeXSSLURLDefault As String = "https://www.lorvetor.example/ZenCart/"
    ''' <summary>
    ''' A fixed address of the vendor's web server (buy page, downloads ...) moved onto the scheme, host and port
    ''' of AaaTeXSSLURL when the MeterBillingMgr.SYS line VENDORURL= changed that base; otherwise unchanged.
    ''' </summary>
    Public Function VendorURL(ByVal pURL As String) As String
        If AaaTeXSSLURL = AaaTeXSSLURLDefault Then Return pURL
        Return New Uri(New Uri(AaaTeXSSLURL), New Uri(pURL).PathAndQuery).AbsoluteUri
    End Function

    Public TierItemPrefix As String = " "   'must be default blank

    Public DebugCust As String = "112"      '#000Debug specific ones here
    Public DoingTrns As String = "Invoice"

    Public Const GrandFatherDate As Date = #9/1/1990#

    'Global Variables to pass to form loader
    Public FormMain As frmMain = My.Forms.frmMain
    Public FormSpecial As frmMain = My.Forms.frmMain
    Public FormInternal As frmInternal = My.Forms.frmInternal
    Public FormSettings As frmSettings = My.Forms.frmSettings
    Public FormSettingsBase As frmSettingsBase = My.Forms.frmSettingsBase
    Public FormReadings As frmReadings = My.Forms.frmReadings
    Public FormInputResults As frmImportResults = My.Forms.frmImportResults

    Public DoingFixPos As Boolean = False

    Public FormCustomerClose As frmCustomerClose = My.Forms.frmCustomerClose
    Public FormCustomerNew As frmCustomersNew = My.Forms.frmCustomersNew
    Public FormSpecialBilling As frmSpecialBilling = My.Forms.frmSpecialBilling
    Public FormCustomFlds As frmCustomFlds = My.Forms.frmCustomFlds

    Public FormProductUpdate As frmProductUpdate = My.Forms.frmProductUpdate
    Public FormQBConnectDist As frmQBConnectDist = My.Forms.frmQBConnectDist
    Public FormQBCompanyWhich As frmQBCompanyWhich = My.Forms.frmQBCompanyWhich

    'TC Version Control Info, Also add a Change Control Entry at the end of Change Control ***********
    'Note the below constants must be Set to & kept up to date with the Version Changes & matches with notes on Splash form
    'VBS Custom Control Settings globals
    'Custom Control Public Constants
#End Region

    ''' <summary>
    ''' Runs once at startup. It sizes shared arrays, sets number and date formats, builds the
    ''' padded version string, loads the reading name and abbreviation tables, sets product paths,
    ''' shows the splash form and finally calls HouseKeeper; any exception ends the program after a
    ''' message.
    ''' </summary>
    Public Sub Main()
        Dim i As Short
        Dim verFmt, appVerStr As String
        Dim errMsg As String = ""
        Try
            i = 40
            ' The common control and form arrays get positions 0 to 40, and the Preserve
            ' statements that follow keep that same size.
            ReDim CommonM.CtlCollectionAR(i)
            ReDim CommonM.FormsAR(i)
            ReDim CommonM.FormsNdxAR(i)
            ReDim Preserve CommonM.CtlCollectionAR(i)
            ReDim Preserve CommonM.FormsAR(i)
            ReDim Preserve CommonM.FormsNdxAR(i)
            ' TxnDoneNdx holds whatever value it has at startup, so both arrays get 100 slots past
            ' it.
            ReDim TxnIDDoneAR(TxnDoneNdx + 100)
            ReDim TxnTypeDoneAR(TxnDoneNdx + 100)
            ' Amounts show two decimals, prices two to five, and quantities up to five only when
            ' needed: 1.5 becomes 1.50 as an amount and 1.5 as a quantity, and 0.123456 becomes
            ' 0.12346 as a price.
            CommonM.FormatAmt = "0.00"
            CommonM.FormatPrice = "0.00###"
            CommonM.FormatQty = "0.#####"
            CommonM.FormatLarge = "#,###,###,##0"
            CommonM.FormatDate = "MM/dd/yyyy"
            ' Any nonzero minor revision in the assembly version marks the build as Beta, which is
            ' appended to AppVer further down.
            If My.Application.Info.Version.MinorRevision <> 0 Then ChangeControl.BETA = "Beta"
            ' Customers and items share the same limit of 30 custom fields.
            QBCommonBoth.MaxCustomerCFs = 30
            QBCommonBoth.CFCustomersMax = QBCommonBoth.MaxCustomerCFs
            QBCommonBoth.CFItemsMaxEn = QBCommonBoth.MaxCustomerCFs
            CommonM.DebugLevel = 5
            CommonM.AppVer = My.Application.Info.Version.ToString()
            CommonM.ThisVer = CommonM.AppVer ' the ini's ";Ver=" line
            appVerStr = CommonM.AppVer
            CommonM.sAR = Split(appVerStr, ".")
            CommonM.sarCnt = CShort(UBound(CommonM.sAR))
            If CommonM.sarCnt > 1 Then
                verFmt = CommonM.AppVer
                CommonM.sAR = Split(verFmt, ".")
                CommonM.sarCnt = CShort(UBound(CommonM.sAR))
            End If
            verFmt = ""
            ' Each version part is padded to four digits and joined with dots, so parts 1, 2 and
            ' 15 give 0001.0002.0015; the trailing dot the loop leaves is removed next.
            For i = 0 To CommonM.sarCnt
                verFmt = verFmt & Format(Val(CommonM.sAR(i)), "0000") & "."
            Next
            If Right(verFmt, 1) = "." Then verFmt = Left(verFmt, Len(verFmt) - 1)
            CommonM.AppVerFormat4 = verFmt
            CommonM.AppVer = CommonM.AppVer & " " & ChangeControl.BETA
            OSCommon.IsVistaSupported = True
            ' Every entry starts at -3331, a negative value outside the 0 to 10 positions.
            ReDim ReadingTypeNdxAR(10)
            For i = 0 To CShort(UBound(ReadingTypeNdxAR))
                ReadingTypeNdxAR(i) = -3331
            Next
            ' Names and abbreviations are parallel by position and must keep the order of the
            ' ReadingNm constants; HouseKeeper may replace both from ReadingNames.txt.
            ReadingsNamesAR = Split("Water/Sewer,Water,Sewer,Electric,Gas,LPG,Garbage,Chilled Water,Steam,Other1,Other2", ",")
            ReadingsAbvAR = Split("WAS,WAT,SEW,ELE,GAS,LPG,GBG,CHW,STM,OT1,OT2", ",")
            ReadingsNoOf = 1
            DataExtOwner = "0"
            IniFN = "MeterBillingMgr.ini"
            ' Each per-reading array gets positions 0 to 10, one per entry of the name list above.
            ReDim CurrReadingStrByCustNdxAR(10)
            ReDim CurrReadingOrigStrByCustNdxAR(10)
            ReDim CurrReadingDblByCustNdxAR(10)
            ReDim PrevReadingStrAR(10)
            ReDim PrevReadingWithDateStrAR(10)
            ReDim CurrReadingWithDateStrByCustNdxAR(10)
            ReDim PrevReadingDblAR(10)
            ReDim CurrReadingDateStrByCustNdxAR(10)
            ReDim PrevReadingOrigStrAR(10)
            ReDim CommonM.TheCountsAR(29)
            ' ThisCustNdx starts negative so that GetUtilAbvARFromCustCF looks the customer up on
            ' its first call.
            QBCommonBoth.ThisCustNdx = -99
            CommonM.thisPV = -9393
            CommonM.pvTrial = True
            CommonM.DoingForIntuitBol = False
            iTrialDaysLeft = -1234
            CommonM.LorveTorProdPath = "C:\Program Files\LorveTor\"
            CommonM.ProdPath = CommonM.LorveTorProdPath & "MeterBillingMgr\"
            ' When CommonM.MyComputer is False, the first character of the product path is
            ' replaced with the drive letter the program runs from, so running from D: gives a
            ' product path on D: with the rest unchanged.
            If Not CommonM.MyComputer Then
                If Mid(CommonM.ProdPath, 1, 1) <> Left(My.Application.Info.DirectoryPath, 1) Then Mid(CommonM.ProdPath, 1, 1) = Left(My.Application.Info.DirectoryPath, 1)
            End If
            CommonM.INIFFn = CommonM.ProdPath & "MeterBillingMgr.ini"
            ' The counter goes up and back down, so the three customer arrays are cut from 0 to 24
            ' down to the single entry 0.
            ReDim MyCustAR(24)
            ReDim MyCountryAR(24)
            ReDim MyCustLevelAR(24)
            i = 0
            MyCustAR(i) = "Testing LorveTor Premier+"
            MyCustLevelAR(i) = 8
            i = CShort(i + 1)
            i = CShort(i - 1)
            ReDim Preserve MyCustAR(i)
            ReDim Preserve MyCountryAR(i)
            ReDim Preserve MyCustLevelAR(i)
            CommonM.CommonHousekeeper("")
            My.Forms.frmSplash.Show()
            i = 0
            ' When MyDate holds a value and today is later, the program shows a message and ends
            ' at once; with MyDate unset, Len gives 0 and the check is skipped.
            If Len(MyDate) > 0 Then
                If Today > CDate(MyDate) Then
                    CommonM.retB = CInt(MsgBox("Invalid date format", MsgBoxStyle.Critical, "MeterBillingMgr"))
                    End
                End If
            End If
            CommonM.Pth = CommonM.ProdPath
            ' HouseKeeper must follow the path setup above, since it reads UtilNames.txt and
            ' ReadingNames.txt from CommonM.ProdPath.
            HouseKeeper("")
            System.Windows.Forms.Application.Run(FormMain)
        Catch ex As Exception
            ' Any startup failure builds one message with the error number, the inner exception
            ' message and, in testing, the stack trace, then ends the program with End.
            CommonM.Ern = Err.Number
            CommonM.Erd = ex.Message
            errMsg = "Main  Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then errMsg = errMsg & " " & ex.InnerException.Message
            If CommonM.MyTesting AndAlso ex.StackTrace IsNot Nothing Then errMsg = errMsg & " " & ex.StackTrace.ToString()
            If CommonM.MyTesting Then Debugger.Break()
            CommonM.retB = CInt(MsgBox(errMsg, MsgBoxStyle.Critical))
            End
        End Try
    End Sub

    ''' <summary>
    ''' Fills the startup tables that later code reads: license level names, default values for
    ''' settings controls, empty ini keyword lists, and the utility arrays with their default names.
    ''' UtilNames.txt and ReadingNames.txt in the product folder, when present, override the
    ''' built-in names. On error it hands the message back in pOutReason and to CommonM.CloseWmsg.
    ''' </summary>
    Public Sub HouseKeeper(Optional ByRef pOutReason As String = "")
        Dim delim As String
        On Error GoTo L2
        CommonM.retB = 0
        pOutReason = ""
        Dim rowNdx, i As Short
        Dim line As String
        CommonM.fnDebug("House Keeper Entered ", 5, False, True, True, False, False, False, 3000000)
        ' Every level starts as INVALID, then only positions 0, 1, 3, 5, 7, 8 and 9 get names, so
        ' any other level shows INVALID.
        For i = 0 To CShort(UBound(CommonM.pvLevelsAR))
            CommonM.pvLevelsAR(i) = "** INVALID **"
        Next
        CommonM.pvLevelsAR(0) = "** EXPIRED **"
        CommonM.pvLevelsAR(1) = "Lite"
        CommonM.pvLevelsAR(3) = "Standard"
        CommonM.pvLevelsAR(5) = "Silver"
        CommonM.pvLevelsAR(7) = "Gold"
        CommonM.pvLevelsAR(8) = "Platinum"
        CommonM.pvLevelsAR(9) = "Diamond"
        VBNetUnique.CTLHouseKeeper()
        ' Room for 41 defaults; the arrays are trimmed after the last entry.
        i = 40
        ReDim iniDefaultNamesAR(i)
        ReDim iniDefaultValAR(i)
        ReDim iniDefaultFormAR(i)
        i = 0
        ' Each entry pairs a control-name pattern with the default value at the same index;
        ' repeated patterns such as *cboCustomerLO are kept as separate entries.
        iniDefaultNamesAR(i) = "*chkItem*"
        iniDefaultValAR(i) = "0"
        i += 1S
        iniDefaultNamesAR(i) = "*cboItem*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboClass*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*txtItem*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboReading*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboCustType*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboTemplate*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboCF*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*txtItemMin?p*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*txtMinReading*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*lblUsageFile*"
        iniDefaultValAR(i) = "0"
        i += 1S
        iniDefaultNamesAR(i) = "*lblUsageCol*"
        iniDefaultValAR(i) = "0"
        i += 1S
        iniDefaultNamesAR(i) = "*cboReadingName"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboReadingsCol"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboReadingsDate"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboReadingsPrevCol"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*txtReadingMaxDigits"
        iniDefaultValAR(i) = "9"
        i += 1S
        iniDefaultNamesAR(i) = "*cboUnitsCol"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboUsage"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboCustomerLO"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboCustomerLO"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*chkItemFixedUse*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboClassForUsage*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*txtItemMin*Price*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*txtItemForUsage*Price*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboItemForService*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboItemForUsage?ID*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboReadingsIgnoreIf0*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboReadingsAmtrev*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboItemForService*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboReadingsDatePrev*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboUnitsCol*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboReadingsPrevCol*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboReadingsDate*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*cboReadingName*"
        iniDefaultValAR(i) = ""
        i += 1S
        iniDefaultNamesAR(i) = "*txtRowStart*"
        iniDefaultValAR(i) = "2"
        i += 1S
        iniDefaultNamesAR(i) = "*txtReadingMaxDigits*"
        iniDefaultValAR(i) = "9"
        i += 1S
        iniDefaultNamesAR(i) = "*txtMaxBlankRows*"
        iniDefaultValAR(i) = "5"
        i += 1S
        iniDefaultNamesAR(i) = "*chkItemMinFlat*"
        ' CStr(False) stores the text False here, rather than the 0 used for the chkItem pattern
        ' above.
        iniDefaultValAR(i) = CStr(False)
        i += 1S
        iniDefaultNamesAR(i) = "*chkItemMinLess*"
        iniDefaultValAR(i) = CStr(False)
        i += 1S
        iniDefaultNamesAR(i) = "*chkItemFixedUse*"
        iniDefaultValAR(i) = CStr(False)
        i += 1S
        ' After the last increment, i equals the number of entries, which becomes the new upper
        ' bound.
        ReDim Preserve iniDefaultNamesAR(i)
        ReDim Preserve iniDefaultValAR(i)
        ' The seven ini keyword arrays are created with 31 slots and then cut to one, so
        ' IniIgnKwMax ends at 0 and each list holds only slot 0.
        IniIgnKwMax = 30
        i = IniIgnKwMax
        ReDim IniIgnoreKWAR(i)
        ReDim IniIgnoreKWFormAR(i)
        ReDim IniRepKWAR(i)
        ReDim IniRepKWFormAR(i)
        ReDim IniIgnoreKWValAR(i)
        ReDim IniFndValAR(i)
        ReDim IniRepValAR(i)
        i = 0
        ReDim Preserve IniIgnoreKWAR(i)
        ReDim Preserve IniIgnoreKWFormAR(i)
        ReDim Preserve IniRepKWAR(i)
        ReDim Preserve IniRepKWFormAR(i)
        ReDim Preserve IniIgnoreKWValAR(i)
        ReDim Preserve IniFndValAR(i)
        ReDim Preserve IniRepValAR(i)
        IniIgnKwMax = i
        ' With pNew and pDoNames both True, UtilNamesAR and the other utility arrays are recreated
        ' with positions 0 to 13 and UtilNdx is reset to 0 before the names below are set.
        CheckUtilBounds(True, 13, 100, -4, False, True)
        ' Default names sit at the positions of the Util constants, e.g. 0 Water, 2 Water/Sewer, 8
        ' Garbage; positions 11 to 13 stay empty.
        VBNetUnique.UtilNamesAR(2) = "Water/Sewer"
        VBNetUnique.UtilNamesAR(0) = "Water"
        VBNetUnique.UtilNamesAR(1) = "Sewer"
        VBNetUnique.UtilNamesAR(3) = "Electric"
        VBNetUnique.UtilNamesAR(4) = "Gas"
        VBNetUnique.UtilNamesAR(5) = "LPG"
        VBNetUnique.UtilNamesAR(6) = "Chilled Water"
        VBNetUnique.UtilNamesAR(7) = "Steam"
        VBNetUnique.UtilNamesAR(8) = "Garbage"
        VBNetUnique.UtilNamesAR(9) = "Other1"
        VBNetUnique.UtilNamesAR(10) = "Other2"
        ' A comma-separated UtilNames.txt replaces the whole array, so its entry count, not 13,
        ' decides the length, and each name is trimmed of spaces.
        CommonM.TheFFN = CommonM.ProdPath & "UtilNames.txt"
        If My.Computer.FileSystem.FileExists(CommonM.TheFFN) Then
            VBNetUnique.UtilNamesAR = Split(My.Computer.FileSystem.ReadAllText(CommonM.TheFFN), ",")
            For i = 0 To CShort(UBound(VBNetUnique.UtilNamesAR))
                VBNetUnique.UtilNamesAR(i) = Trim(VBNetUnique.UtilNamesAR(i))
            Next
        End If
        ' ReadingNames.txt is split into lines on carriage returns. The first line decides the
        ' field separator: tab if it holds one, comma otherwise. Lines starting with a colon, or
        ' of three characters or fewer, are skipped.
        CommonM.TheFFN = CommonM.ProdPath & "ReadingNames.txt"
        If My.Computer.FileSystem.FileExists(CommonM.TheFFN) Then
            CommonM.sAR = Split(My.Computer.FileSystem.ReadAllText(CommonM.TheFFN), vbCr)
            CommonM.sarCnt = CShort(UBound(CommonM.sAR))
            ReDim ReadingsAbvAR(CommonM.sarCnt)
            ReDim ReadingsNamesAR(CommonM.sarCnt)
            rowNdx = 0
            For i = 0 To CommonM.sarCnt
                line = CommonM.sAR(i)
                If i = 0 Then
                    delim = ","
                    If InStr(line, vbTab) <> 0 Then
                        delim = vbTab
                    End If
                End If
                If Left(line, 1) <> ":" AndAlso Len(line) > 3 Then
                    CommonM.sAR2 = Split(line, delim)
                    CommonM.sar2Cnt = CShort(UBound(CommonM.sAR2))
                    If CommonM.sar2Cnt > 0 Then
                        ReadingsNamesAR(rowNdx) = CommonM.sAR2(0)
                    End If
                    If CommonM.sar2Cnt > 1 Then
                        ReadingsAbvAR(rowNdx) = CommonM.sAR2(1)
                    End If
                    If CommonM.sar2Cnt > 0 Then
                        rowNdx += 1S
                    End If
                End If
            Next
            For i = 0 To CShort(UBound(ReadingsNamesAR))
                ReadingsNamesAR(i) = Trim(Replace(ReadingsNamesAR(i), vbLf, ""))
                ReadingsAbvAR(i) = Trim(ReadingsAbvAR(i))
            Next
        End If
        CommonM.fnDebug("House Keeper Exit ", 5, False, True, True, False, False, False, 3000000)
        Exit Sub
' In testing, Resume reruns the failing statement after the break; otherwise the message goes to
' pOutReason and, through an Object holder whose text is copied back, to CommonM.CloseWmsg.
L2:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "House Keeper err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        pOutReason = CommonM.Msg
        Dim msgObj As Object = CommonM.Msg
        CommonM.CloseWmsg(msgObj)
        CommonM.Msg = CStr(msgObj)
    End Sub

    ''' <summary>
    ''' Titles the customer-type tab pages from the cboCustType combos: a combo with text puts that
    ''' text in brackets, and an empty one gives Unused type n. The page number is the combo index
    ''' plus TabSettingsEn minus BSOffSet, so with BSOffSet 0 the combo at index 1 titles page 7.
    ''' Combo 0 never changes a caption, and the function always returns True.
    ''' </summary>
    Public Function DoTabCaptions() As Boolean
        Dim cboText As String
        For Each CommonM.CBO In VBNetUnique.FormBS.cboCustType
            cboText = CommonM.CBO.Text
            ' A DropDown combo still showing its own control name as text is cleared, so it counts
            ' as empty.
            If CommonM.CBO.DropDownStyle = ComboBoxStyle.DropDown And cboText = "cboCustType" Then
                CommonM.CBO.Text = ""
                cboText = ""
            End If
            If VBNetUnique.GetCTLIndex(VBNetUnique.FormBS.cboCustType, CommonM.CBO, "") > 0 And CommonM.CBO.Text <> "" Then
                VBNetUnique.FormBS.SSTab1.TabPages(VBNetUnique.GetCTLIndex(VBNetUnique.FormBS.cboCustType, CommonM.CBO, "") + TabSettingsEn - BSOffSet).Text = "[" & CommonM.CBO.Text & "]"
            ElseIf VBNetUnique.GetCTLIndex(VBNetUnique.FormBS.cboCustType, CommonM.CBO, "") > 0 And CommonM.CBO.Text = "" Then
                VBNetUnique.FormBS.SSTab1.TabPages(VBNetUnique.GetCTLIndex(VBNetUnique.FormBS.cboCustType, CommonM.CBO, "") + TabSettingsEn - BSOffSet).Text = "Unused type " & VBNetUnique.GetCTLIndex(VBNetUnique.FormBS.cboCustType, CommonM.CBO, "")
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Keeps the five per-invoice line arrays the same size and large enough for the index about to
    ''' be written, which is PINdx, or pVal when pVal is above 0. pNew, or error 9 from the UBound
    ''' probe, starts over with PINdx 0 and pInitVal as the upper bound. Otherwise the arrays grow
    ''' by pIncrVal once the index reaches the bound, e.g. index 6 with bound 6 and the default 5
    ''' gives bound 11. pForceReDim sets the bound to the index itself, which can shrink the arrays.
    ''' Returns True on success.
    ''' </summary>
    Public Function CheckPerInvoiceLineBounds(Optional ByRef pNew As Boolean = False, Optional ByRef pInitVal As Short = 6, Optional ByRef pIncrVal As Short = 5, Optional ByRef pVal As Short = -5, Optional ByRef pForceReDim As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim ubnd As Integer
        ' The probe runs under Resume Next, so a failing UBound only records its error number; any
        ' error other than 9 is reported and the function returns False.
        On Error Resume Next
        ubnd = UBound(PerInvoiceLineItemAR)
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        On Error GoTo L1
        CommonM.WhereAT = "CPILB, Entry 1 "
        Dim useNdx As Integer = PINdx
        If pVal > 0 Then
            useNdx = pVal
        End If
        Dim thisNdx As Integer
        If CommonM.Ern <> 0 And Not (CommonM.Ern = 9) Then
            CommonM.Ern = Err.Number
            CommonM.Erd = Err.Description
            CommonM.Msg = "Check Per Line Invoice Bounds  Error=" & CommonM.Ern & " " & CommonM.Erd
            If CommonM.MyTesting Then
                Debugger.Break()
                Resume
            End If
            pOutReason = CommonM.Msg
            CommonM.DoErrorsNoReturn(CommonM.Msg, CommonM.Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Else
            CommonM.WhereAT = "CPILB, 2222 "
            thisNdx = PINdx
            If pVal > 0 Then
                thisNdx = pVal
            End If
            ' With default arguments, a fresh start gives 7 slots, 0 to 6, matching PIMax.
            If pNew Or CommonM.Ern <> 0 Then
                PINdx = 0
                ubnd = pInitVal
                ReDim PerInvoiceLineItemAR(ubnd)
                ReDim PerInvoiceLineDescAR(ubnd)
                ReDim PerInvoiceLineAmtDblAR(ubnd)
                ReDim PerInvoiceLinePriceAR(ubnd)
                ReDim PerInvoiceLineQtyStrAR(ubnd)
            Else
                ' pIncrVal is skipped only when pForceReDim is set, or when pIncrVal is negative
                ' and would leave the bound below the index.
                If useNdx >= UBound(PerInvoiceLineItemAR) Or pForceReDim Then
                    ubnd = useNdx + pIncrVal
                    If pForceReDim Or useNdx > ubnd Then
                        ubnd = useNdx
                    End If
                    ReDim Preserve PerInvoiceLineItemAR(ubnd)
                    ReDim Preserve PerInvoiceLineDescAR(ubnd)
                    ReDim Preserve PerInvoiceLineAmtDblAR(ubnd)
                    ReDim Preserve PerInvoiceLinePriceAR(ubnd)
                    ReDim Preserve PerInvoiceLineQtyStrAR(ubnd)
                End If
            End If
            CommonM.WhereAT = "CPILB, exit  "
            CheckPerInvoiceLineBounds = True
        End If
' Both the normal and error exits pass here; only a False result is logged.
L0:
        If Not CheckPerInvoiceLineBounds Then
            CommonM.fnDebug("Check Per Invoice Line Bounds Exit Bad " & CheckPerInvoiceLineBounds & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        End If
        Exit Function
L1:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Check Per Line Invoice Bounds Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        pOutReason = CommonM.Msg & CheckPerInvoiceLineBounds
        CommonM.DoErrorsNoReturn(CommonM.Msg, CommonM.Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        ' Resume L0 clears the error and leaves through the common exit.
        Resume L0
    End Function

    ''' <summary>
    ''' Applies the same sizing rule as CheckPerInvoiceLineBounds to the utility arrays indexed by
    ''' VBNetUnique.UtilNdx, or by pVal when pVal is above 0. A fresh start resets UtilNdx to 0 and
    ''' sizes every array to pInitVal, with the reading arrays two-dimensional and 5 columns wide (0
    ''' to 4). UtilNamesAR is recreated only when pDoNames is True, so otherwise the names survive a
    ''' reset. Growth tests the bound of UtilItemAR, e.g. index 13 with bound 13 and the default 100
    ''' gives 113. Returns True, or False after an error.
    ''' </summary>
    Public Function CheckUtilBounds(Optional ByRef pNew As Boolean = False, Optional ByRef pInitVal As Short = 13, Optional ByRef pIncrVal As Short = 100, Optional ByRef pVal As Short = -4, Optional ByRef pForceReDim As Boolean = False, Optional ByRef pDoNames As Boolean = False) As Boolean
        Dim ubnd As Integer
        On Error Resume Next
        ubnd = UBound(VBNetUnique.UtilNamesAR)
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        On Error GoTo L0
        Dim useNdx As Integer = VBNetUnique.UtilNdx
        If pVal > 0 Then
            useNdx = pVal
        End If
        Dim thisNdx As Integer
        ' An error other than 9 from the UBound probe is reported, and the function leaves with
        ' False without touching any array.
        If CommonM.Ern <> 0 And Not (CommonM.Ern = 9) Then
            CommonM.Ern = Err.Number
            CommonM.Erd = Err.Description
            CommonM.Msg = "Check Util Bounds Error=" & CommonM.Ern & " " & CommonM.Erd
            If CommonM.MyTesting Then
                Debugger.Break()
                Resume
            End If
            CommonM.DoErrorsNoReturn(CommonM.Msg, CommonM.Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            Exit Function
        End If
        thisNdx = VBNetUnique.UtilNdx
        If pVal > 0 Then
            thisNdx = pVal
        End If
        ubnd = 13
        If pNew Or CommonM.Ern <> 0 Then
            VBNetUnique.UtilNdx = 0
            ubnd = pInitVal
            If pDoNames Then
                ReDim VBNetUnique.UtilNamesAR(ubnd)
            End If
            ReDim VBNetUnique.UtilActualAddtlUsageDBLAR(ubnd)
            ReDim VBNetUnique.UtilBaseUsageDBLAR(ubnd)
            ReDim VBNetUnique.UtilBaseAmtDBLAR(ubnd)
            ReDim VBNetUnique.UtilUsageAmtDBLAR(ubnd)
            ReDim VBNetUnique.UtilRateStrAR(ubnd)
            ReDim VBNetUnique.UtilDescAR(ubnd)
            ReDim VBNetUnique.UtilItemAR(ubnd)
            ReDim VBNetUnique.UtilCurReadingAR(ubnd, 4)
            ReDim VBNetUnique.UtilPrevReadingAR(ubnd, 4)
            ReDim VBNetUnique.UtilPrevReadingWithDateAR(ubnd, 4)
            ReDim VBNetUnique.UtilCurReadingWithDateAR(ubnd, 4)
        Else
            If useNdx >= UBound(VBNetUnique.UtilItemAR) Or pForceReDim Then
                ubnd = useNdx + pIncrVal
                If pForceReDim Or useNdx > ubnd Then
                    ubnd = useNdx
                End If
                ReDim Preserve VBNetUnique.UtilNamesAR(ubnd)
                ReDim Preserve VBNetUnique.UtilActualAddtlUsageDBLAR(ubnd)
                ReDim Preserve VBNetUnique.UtilBaseUsageDBLAR(ubnd)
                ReDim Preserve VBNetUnique.UtilBaseAmtDBLAR(ubnd)
                ReDim Preserve VBNetUnique.UtilUsageAmtDBLAR(ubnd)
                ReDim Preserve VBNetUnique.UtilRateStrAR(ubnd)
                ReDim Preserve VBNetUnique.UtilDescAR(ubnd)
                ReDim Preserve VBNetUnique.UtilItemAR(ubnd)
                ReDim Preserve VBNetUnique.UtilCurReadingAR(ubnd, 4)
                ReDim Preserve VBNetUnique.UtilPrevReadingAR(ubnd, 4)
                ReDim Preserve VBNetUnique.UtilPrevReadingWithDateAR(ubnd, 4)
                ReDim Preserve VBNetUnique.UtilCurReadingWithDateAR(ubnd, 4)
            End If
        End If
        Return True
' After reporting, control runs off the end of the function, so it returns False.
L0:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Check Util Bounds Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        CommonM.DoErrorsNoReturn(CommonM.Msg, CommonM.Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function

    ''' <summary>
    ''' Refills each given combo with a blank first item followed by every reading name, so an
    ''' item's index is its reading position plus 1. A comma-separated ReadingNames.txt in
    ''' OSCommon.DataPath, when present, first replaces ReadingsNamesAR and leaves ReadingsAbvAR
    ''' untouched.
    ''' </summary>
    Public Sub PopulateReadingNames(ByRef pCBOAR As List(Of ComboBox), Optional ByRef pOutReason As String = "")
        On Error GoTo L0
        CommonM.TheFFN = OSCommon.DataPath & "ReadingNames.txt"
        If My.Computer.FileSystem.FileExists(CommonM.TheFFN) Then
            ReadingsNamesAR = Split(My.Computer.FileSystem.ReadAllText(CommonM.TheFFN), ",")
        End If
        Dim i As Short
        For Each CommonM.CBO In pCBOAR
            CommonM.CBO.Items.Clear()
            CommonM.CBO.Items.Add("")
            For i = 0 To CShort(UBound(ReadingsNamesAR))
                CommonM.CBO.Items.Add(ReadingsNamesAR(i))
            Next
        Next
        Exit Sub
L0:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Populate Reading Names err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        pOutReason = CommonM.Msg
        ' Errors here are reported as a warning rather than as critical.
        CommonM.DoErrorsNoReturn(CommonM.Msg, "WARNING" & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Sub

    ''' <summary>
    ''' Returns the position of an abbreviation in ReadingsAbvAR, or -3 when the input is blank or
    ''' not found. The input is trimmed and upper-cased but the table entries are compared as
    ''' stored, so with Main's tables " gas" gives 4, while a lower-case table entry would never
    ''' match.
    ''' </summary>
    Public Function GetReadingNdxFromAbv(ByRef pS As String) As Short
        Dim ndx As Short = -3
        Dim i As Short
        Dim abv As String = UCase(Trim(pS))
        If abv <> "" Then
            For i = 0 To CShort(UBound(ReadingsAbvAR))
                If abv = ReadingsAbvAR(i) Then
                    ndx = i
                    Exit For
                End If
            Next
        End If
        Return ndx
    End Function

    ''' <summary>
    ''' Finds a reading name in ReadingsNamesAR, ignoring case and the input's outer spaces, e.g.
    ''' "electric" gives 3. No match gives -3, but blank input returns 0, the position of
    ''' Water/Sewer, because ndx is never set on that path.
    ''' </summary>
    Public Function GetReadingNdxFromName(ByRef pS As String) As Short
        Dim ndx As Short
        Dim i As Short
        Dim readingName As String = UCase(Trim(pS))
        If readingName <> "" Then
            For i = 0 To CShort(UBound(ReadingsNamesAR))
                If readingName = UCase(ReadingsNamesAR(i)) Then
                    Return i
                End If
            Next
            ndx = -3
        End If
        Return ndx
    End Function

    ''' <summary>
    ''' Rebuilds the settings-slot reading tables from the readings form. ReadingsNoOf is 1 unless
    ''' DoingMultipleReadings is set, in which case it counts the reading-name combos that have both
    ''' a name and a column chosen. Each counted slot is marked active and gets its name,
    ''' abbreviation and ReadingsNamesAR position, e.g. Water in slot 0 and Electric in slot 2 give
    ''' ReadingsNoOf 2, with WAT and 1 in slot 0 and ELE and 3 in slot 2. Returns True, or False
    ''' after an error.
    ''' </summary>
    Public Function MultiReadingsSetup(Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo L1
        CommonM.retB = 0
        pOutReason = ""
        ReadingsNoOf = 1
        ThisReadingPerCustNdx = 0
        ' All four tables are recreated on each call with positions 0 to 10, so entries from an
        ' earlier run are cleared.
        ReDim ReadingsActiveBolAR(10)
        ReDim ReadingsSettingsAR(10)
        ReDim ReadingsSettingsAbvAR(10)
        ReDim ReadingsSettingsPtrAR(10)
        Dim i As Integer
        Dim nameUC As String
        If DoingMultipleReadings Then
            ReadingsNoOf = 0
            For Each CommonM.CBO In My.Forms.frmReadings.cboReadingName
                If CommonM.CBO.Text <> "" And My.Forms.frmReadings.cboReadingsCol(VBNetUnique.GetCTLIndex(My.Forms.frmReadings.cboReadingName, CommonM.CBO, "")).Text <> "" Then
                    ReadingsNoOf += 1S
                    ReadingsActiveBolAR(VBNetUnique.GetCTLIndex(FormReadings.cboReadingName, CommonM.CBO, "")) = True
                    nameUC = UCase(CommonM.CBO.Text)
                    ReadingsSettingsAR(VBNetUnique.GetCTLIndex(FormReadings.cboReadingName, CommonM.CBO, "")) = CommonM.CBO.Text
                    ' A name missing from ReadingsNamesAR leaves the slot's abbreviation Nothing
                    ' and its pointer at -3 from GetReadingNdxFromName.
                    For i = 0 To UBound(ReadingsNamesAR)
                        If nameUC = UCase(ReadingsNamesAR(i)) Then
                            ReadingsSettingsAbvAR(VBNetUnique.GetCTLIndex(My.Forms.frmReadings.cboReadingName, CommonM.CBO, "")) = ReadingsAbvAR(i)
                            Exit For
                        End If
                    Next
                    ReadingsSettingsPtrAR(VBNetUnique.GetCTLIndex(My.Forms.frmReadings.cboReadingName, CommonM.CBO, "")) = GetReadingNdxFromName(CommonM.CBO.Text)
                End If
            Next
        End If
        MultiReadingsSetup = True
L0:
        CommonM.fnDebug("Multi Readings Setup exit " & MultiReadingsSetup & " " & pOutReason & " Readings No Of=" & ReadingsNoOf, 5, False, True, True, False, False, False, 3000000)
        Exit Function
L1:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Multi Readings Setup Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        pOutReason = CommonM.Msg
        ' The three-way prompt lets the user continue, end the program or stop the run.
        CommonM.DoErrorsNoReturnCancelStop(CommonM.Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
        ' retB 2 is the Cancel answer, and only then is the cancel shown in the main form's status
        ' label.
        If CommonM.retB = 2 Then
            My.Forms.frmMain.lblMsg.Text = "Canceled (MR00696) " & CommonM.Msg
        End If
        Resume L0
    End Function

    ''' <summary>
    ''' Returns the customer's QuickBooks account number when it has one. Otherwise, when the
    ''' frmSettings check box chkCustIDisFirstNoInName is checked, it takes pName, or the name read
    ''' by qbCommon.QBGetValFN when pName is blank, and uses that name's first word when the word
    ''' ends before position 20 and is numeric, so 1024 Pump Station gives 1024. In every other
    ''' case, including no customer and no name, the global TheID is returned.
    ''' </summary>
    Public Function GetTheAccntID(ByRef pCustomerRet As Interop.QBFC16.ICustomerRet, Optional ByRef pName As String = "") As String
        Dim acctID As String
        GetTheAccntID = TheID
        On Error GoTo L0
        If pCustomerRet Is Nothing And pName = "" Then
            Exit Function
        End If
        Dim spacePos As Short
        Dim valObj As Object
        If pCustomerRet IsNot Nothing Then
            valObj = acctID
            ' An empty AccountNumber falls through to the name rule below.
            qbCommon.QBGetVal(pCustomerRet.AccountNumber, valObj, False)
            acctID = CStr(valObj)
            If acctID <> "" Then
                GetTheAccntID = acctID
                Exit Function
            End If
        End If
        Dim custObj As Object
        If My.Forms.frmSettings.chkCustIDisFirstNoInName.Checked Then
            If pName <> "" Then
                acctID = pName
            Else
                custObj = pCustomerRet
                valObj = acctID
                qbCommon.QBGetValFN(custObj, valObj)
                acctID = CStr(valObj)
                pCustomerRet = CType(custObj, Interop.QBFC16.ICustomerRet)
            End If
            spacePos = CShort(InStr(acctID, " "))
            ' InStr gives 0 when there is no space, so a one-word name is never used; a space at
            ' position 20 or later is refused too.
            If spacePos > 0 And spacePos < 20 Then
                acctID = Trim(Left(acctID, spacePos - 1))
                If IsNumeric(acctID) Then
                    GetTheAccntID = acctID
                End If
            End If
        End If
        Exit Function
L0:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Get The AccntID Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        CommonM.DoErrorsNoReturnCancelStop(CommonM.Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
        If CommonM.retB = 2 Then
            My.Forms.frmMain.lblMsg.Text = "Canceled (GTAI00696) " & CommonM.Msg
        End If
    End Function

    ''' <summary>
    ''' Finds the settings slot whose abbreviation or name matches pUtilAbrv, ignoring case.
    ''' Array.IndexOf tries the exact text, then the upper-cased text, only to choose where the loop
    ''' starts; the loop still checks both tables from there on. Blank input, no match and slot 0
    ''' all return 0, so callers cannot tell them apart.
    ''' </summary>
    Public Function GetReadingsNdxInSettings(ByRef pUtilAbrv As String) As Short
        On Error GoTo L0
        If pUtilAbrv = "" Then
            Return 0
        End If
        Dim i As Short = CShort(Array.IndexOf(ReadingsSettingsAbvAR, pUtilAbrv))
        If i < 0 Then
            i = CShort(Array.IndexOf(ReadingsSettingsAbvAR, pUtilAbrv.ToUpper()))
        End If
        ' When neither IndexOf finds the text, for example when a name rather than an abbreviation
        ' is passed, the loop starts at slot 0.
        If i < 0 Then
            i = 0
        End If
        Dim startNdx As Short = i
        For i = startNdx To CShort(UBound(ReadingsSettingsAbvAR))
            If UCase(pUtilAbrv) = UCase(ReadingsSettingsAbvAR(i)) OrElse UCase(pUtilAbrv) = UCase(ReadingsSettingsAR(i)) Then
                Return i
            End If
        Next
        Return 0
L0:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Get Readings Ndx In Settings Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        CommonM.DoErrorsNoReturnCancelStop(CommonM.Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
        If CommonM.retB = 2 Then
            My.Forms.frmMain.lblMsg.Text = "Canceled (GTAI00696) " & CommonM.Msg
        End If
    End Function

    ''' <summary>
    ''' Returns the index of the first reading-name combo whose text equals pS, ignoring case, or 0
    ''' for blank input or no match.
    ''' </summary>
    Public Function GetReadingsNdxInSettingsCBO(ByRef pS As String) As Short
        On Error GoTo L0
        GetReadingsNdxInSettingsCBO = 0
        If pS = "" Then
            Exit Function
        End If
        For Each CommonM.CBO In FormReadings.cboReadingName
            If UCase(pS) = UCase(CommonM.CBO.Text) Then
                GetReadingsNdxInSettingsCBO = VBNetUnique.GetCTLIndex(FormReadings.cboReadingName, CommonM.CBO, "")
                Exit Function
            End If
        Next
        Exit Function
L0:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Get Readings Ndx In Settings CBO Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        CommonM.DoErrorsNoReturnCancelStop(CommonM.Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
        If CommonM.retB = 2 Then
            My.Forms.frmMain.lblMsg.Text = "Canceled (GTAI00696B) " & CommonM.Msg
        End If
    End Function

    ''' <summary>
    ''' Returns the first position in UtilsInCustomerAbvAR whose abbreviation, or the
    ''' ReadingsInCustomerAR name at the same position, matches pS, ignoring case. Blank input and
    ''' no match both give 0.
    ''' </summary>
    Public Function GetReadingsNdxInCust(ByRef pS As String) As Short
        Dim foundNdx As Short
        On Error GoTo L0
        If pS = "" Then
            Exit Function
        End If
        Dim i As Short
        For i = 0 To CShort(UBound(UtilsInCustomerAbvAR))
            If UCase(pS) = UCase(UtilsInCustomerAbvAR(i)) OrElse UCase(pS) = UCase(ReadingsInCustomerAR(i)) Then
                foundNdx = i
                Exit For
            End If
        Next
        Return foundNdx
L0:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Get Readings Ndx In Cust Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            ' In testing the handler leaves before Resume, so the break does not retry the
            ' statement.
            Debugger.Break()
            Exit Function
            Resume
        End If
        CommonM.DoErrorsNoReturnCancelStop(CommonM.Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
        If CommonM.retB = 2 Then
            My.Forms.frmMain.lblMsg.Text = "Canceled (GTAI00696) " & CommonM.Msg
        End If
    End Function

    ''' <summary>
    ''' Returns the three characters that follow the default meter prefix, e.g. prefix M- and meter
    ''' M-WAT01 give WAT. Unlike GetUtilsAbvArrayFromMeters, it does not check that the name starts
    ''' with the prefix and does not change the case.
    ''' </summary>
    Public Function GetMeterNoFromName(ByRef pS As String) As String
        On Error GoTo L0
        Dim prefix As String = FormSettings.txtMeterPrefixDefault.Text
        Dim prefixLen As Short = CShort(Len(prefix))
        Return Mid(pS, prefixLen + 1, 3)
L0:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Get Read Abv Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        CommonM.DoErrorsNoReturnCancelStop(CommonM.Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
        If CommonM.retB = 2 Then
            My.Forms.frmMain.lblMsg.Text = "Canceled (GTAI00696) " & CommonM.Msg
        End If
    End Function

    ''' <summary>
    ''' Reads the customer's custom field named by the first cboCFCustMeterID combo and splits its
    ''' ~-separated meter names. It returns their reading abbreviations, while pOutReadingAR
    ''' receives the matching reading names at the same positions; with prefix M-, the value
    ''' M-WAT01~M-ELE02 gives WAT and ELE with Water and Electric. When no field matches, the result
    ''' is a one-element array holding Nothing and pOutReadingAR is left unchanged. A missing
    ''' customer, or a missing field list while custom fields are internal, returns Nothing.
    ''' </summary>
    Public Function GetUtilsAbvARFromCustRet(ByRef pCustomerRet As Interop.QBFC16.ICustomerRet, ByRef pOutReadingAR() As String) As String()
        Dim i, j As Short
        Dim abvAR() As String
        Dim utilAbvAR(0) As String
        Dim readingAR(0) As String
        ReDim abvAR(0)
        If pCustomerRet Is Nothing Then
            Exit Function
        End If
        On Error GoTo L0
        If Not CFsAreExternal AndAlso pCustomerRet.DataExtRetList Is Nothing Then
            Exit Function
        End If
        Dim extNdx As Short
        Dim metersAR() As String
        If Not CFsAreExternal Then
            For extNdx = 0 To CShort(pCustomerRet.DataExtRetList.Count - 1)
                qbCommon.DataExtRet = pCustomerRet.DataExtRetList.GetAt(extNdx)
                qbCommon.DataExtName = UCase(qbCommon.DataExtRet.DataExtName.GetValue())
                qbCommon.DataExtValue = qbCommon.DataExtRet.DataExtValue.GetValue()
                ' The field name is compared in upper case on both sides, so the custom field's
                ' name may differ in case from the combo text.
                If qbCommon.DataExtName = UCase(My.Forms.frmMain.cboCFCustMeterID(0).Text) Then
                    metersAR = Split(qbCommon.DataExtValue, "~")
                    CommonM.sarCnt = CShort(UBound(metersAR))
                    utilAbvAR = GetUtilsAbvArrayFromMeters(metersAR)
                    ReDim readingAR(UBound(utilAbvAR))
                    For i = 0 To CShort(UBound(utilAbvAR))
                        ' An abbreviation not in ReadingsAbvAR, including the Nothing entry of an
                        ' unprefixed meter, leaves its reading name Nothing.
                        For j = 0 To CShort(UBound(ReadingsAbvAR))
                            If UCase(utilAbvAR(i)) = UCase(ReadingsAbvAR(j)) Then
                                readingAR(i) = ReadingsNamesAR(j)
                                Exit For
                            End If
                        Next
                    Next
                    abvAR = CType(Microsoft.VisualBasic.Compatibility.VB6.Support.CopyArray(utilAbvAR), String())
                    pOutReadingAR = CType(Microsoft.VisualBasic.Compatibility.VB6.Support.CopyArray(readingAR), String())
                    Exit For
                End If
            Next
        End If
        Return abvAR
L0:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Get Readings AbvAR From CustRet Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        CommonM.DoErrorsNoReturnCancelStop(CommonM.Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
        If CommonM.retB = 2 Then
            My.Forms.frmMain.lblMsg.Text = "Canceled (GTAI00696) " & CommonM.Msg
        End If
    End Function

    ''' <summary>
    ''' Returns an array as long as pAR. For each meter name that starts with the default prefix,
    ''' the entry holds the three following characters in upper case, e.g. M-wat01 gives WAT with
    ''' prefix M-. Names without the prefix, or every name when the prefix is blank, leave their
    ''' entry Nothing.
    ''' </summary>
    Public Function GetUtilsAbvArrayFromMeters(ByRef pAR() As String) As String()
        On Error GoTo L0
        Dim i As Short
        Dim abv As String
        Dim abvAR(0) As String
        ReDim abvAR(UBound(pAR))
        Dim prefix As String = My.Forms.frmSettings.txtMeterPrefixDefault.Text
        Dim prefixLen As Short = CShort(Len(prefix))
        For i = 0 To CShort(UBound(pAR))
            If prefixLen > 0 And Left(pAR(i), prefixLen) = prefix Then
                abv = Mid(pAR(i), prefixLen + 1, 3)
                abvAR(i) = UCase(abv)
            End If
        Next
        Return abvAR
L0:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Get Reading Abv Array Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        CommonM.DoErrorsNoReturnCancelStop(CommonM.Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
        If CommonM.retB = 2 Then
            My.Forms.frmMain.lblMsg.Text = "Canceled (GTAI00696) " & CommonM.Msg
        End If
    End Function

    ''' <summary>
    ''' Does the same work as GetUtilsAbvARFromCustRet, but reads the meter field from the cached
    ''' customer custom-field arrays, indexed by field and QBCommonBoth.ThisCustNdx. It looks the
    ''' customer up by pCust only while ThisCustNdx is negative, so an index left from another
    ''' customer is used as it is. A second GetCustomerNdx call passes an empty string in place of
    ''' pOutReason, and Cust not found is set when both calls fail. Without the cached arrays, or
    ''' with external custom fields, it returns a one-element array holding Nothing.
    ''' </summary>
    Public Function GetUtilAbvARFromCustCF(ByRef pOutReadingAR() As String, Optional ByVal pCust As String = "", Optional ByRef pOutReason As String = "") As String()
        Dim i, j As Short
        Dim abvAR() As String
        Dim utilAbvAR(0) As String
        Dim readingAR(0) As String
        ReDim abvAR(0)
        Dim fldNdx As Short
        Dim metersAR() As String
        If VBNetUnique.CustomerNameAR IsNot Nothing Then
            On Error GoTo L1
            If VBNetUnique.CustomerCustomFldNamesAR IsNot Nothing AndAlso VBNetUnique.CustomerCustomFldValuesAR IsNot Nothing Then
                fldNdx = CShort(UBound(VBNetUnique.CustomerCustomFldNamesAR))
                fldNdx = CShort(UBound(VBNetUnique.CustomerCustomFldValuesAR))
                If QBCommonBoth.ThisCustNdx < 0 Then
                    QBCommonBoth.ThisCustNdx = CommonM.GetCustomerNdx(pCust, "", pOutReason)
                    If QBCommonBoth.ThisCustNdx < 0 Then
                        QBCommonBoth.ThisCustNdx = CommonM.GetCustomerNdx(pCust, "", "")
                        If QBCommonBoth.ThisCustNdx < 0 Then
                            pOutReason = "Cust not found " & pCust
                        End If
                    End If
                End If
                If QBCommonBoth.ThisCustNdx >= 0 AndAlso Not CFsAreExternal Then
                    For fldNdx = 0 To CShort(UBound(VBNetUnique.CustomerCustomFldValuesAR, 1))
                        qbCommon.DataExtName = UCase(VBNetUnique.CustomerCustomFldNamesAR(fldNdx, QBCommonBoth.ThisCustNdx))
                        qbCommon.DataExtValue = VBNetUnique.CustomerCustomFldValuesAR(fldNdx, QBCommonBoth.ThisCustNdx)
                        If qbCommon.DataExtName = UCase(My.Forms.frmMain.cboCFCustMeterID(0).Text) Then
                            metersAR = Split(qbCommon.DataExtValue, "~")
                            CommonM.sarCnt = CShort(UBound(metersAR))
                            utilAbvAR = GetUtilsAbvArrayFromMeters(metersAR)
                            ReDim readingAR(UBound(utilAbvAR))
                            For i = 0 To CShort(UBound(utilAbvAR))
                                For j = 0 To CShort(UBound(ReadingsAbvAR))
                                    If UCase(utilAbvAR(i)) = UCase(ReadingsAbvAR(j)) Then
                                        readingAR(i) = ReadingsNamesAR(j)
                                        Exit For
                                    End If
                                Next
                            Next
                            abvAR = CType(Microsoft.VisualBasic.Compatibility.VB6.Support.CopyArray(utilAbvAR), String())
                            pOutReadingAR = CType(Microsoft.VisualBasic.Compatibility.VB6.Support.CopyArray(readingAR), String())
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
        ' The exit is logged with pOutReason, so a failed customer lookup shows in the debug log
        ' even though no error was raised.
        CommonM.fnDebug("Get Readings Abv AR from Cust Array exit " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return abvAR
L1:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Get Readings AbvAR From Cust Array Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        CommonM.DoErrorsNoReturnCancelStop(CommonM.Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
        If CommonM.retB = 2 Then
            My.Forms.frmMain.lblMsg.Text = "Canceled (GTAI00696) " & CommonM.Msg
        End If
    End Function

    ''' <summary>
    ''' Tells the user QBFC seems missing and offers to install it. It fills zero version numbers
    ''' with defaults and builds the installer name from the major and minor version. It runs the
    ''' installer from the program files folder or the executable folder, and otherwise offers to
    ''' open the download page. It then pauses and asks the user to confirm the install, and every
    ''' normal path calls CommonM.CloseEnd.
    ''' </summary>
    Public Sub InstallQBFCSub(Optional ByRef pOutReason As String = "")
        On Error GoTo L2
        Dim installerFn, progFilesFFN, exePathFFN As String
        If QBCommonBoth.qbXMLMaxVerMajor = 0 Then
            QBCommonBoth.qbXMLMaxVerMajor = 11
        End If
        If QBCommonBoth.qbVerMajor = 0 Then
            QBCommonBoth.qbVerMajor = QBCommonBoth.qbXMLMaxVerMajor
        End If
        CommonM.Msg = "Error " & CommonM.Erd & vbCrLf & "It looks like qbFC" & QBCommonBoth.qbXMLMaxVerMajor & " was not installed." & vbCrLf & "This is Intuit's interface module that is required." & vbCrLf & vbCrLf & "Install it now (Yes) or Terminate (No)?"
        CommonM.retB = CInt(MsgBox(CommonM.Msg, MsgBoxStyle.YesNo, "MeterBillingMgr"))
        ' retB 7 is the No answer, which calls CommonM.CloseEnd before any installer is started.
        If CommonM.retB = 7 Then
            CommonM.CloseEnd()
        End If
        installerFn = "qbFC" & QBCommonBoth.qbVerMajor & "_" & QBCommonBoth.qbVerMinor & "Installer.exe"
        progFilesFFN = CommonM.LorveTorProgramFiles & installerFn
        exePathFFN = CommonM.LorveTorProdExePath & installerFn
        ' The program files copy wins when both exist.
        If My.Computer.FileSystem.FileExists(progFilesFFN) Then
            CommonM.fnDebug("Installing QBFC from our folder " & CommonM.LorveTorFolder, 5, False, True, True, False, False, False, 3000000)
            Shell(progFilesFFN, AppWinStyle.MinimizedFocus, False, -1)
        ElseIf My.Computer.FileSystem.FileExists(exePathFFN) Then
            CommonM.fnDebug("Installing QBFC from our folder " & exePathFFN, 5, False, True, True, False, False, False, 3000000)
            Shell(exePathFFN, AppWinStyle.MinimizedFocus, False, -1)
        Else
            CommonM.Msg = installerFn & " was not found in " & vbCrLf & OSCommon.AaaTeXEXEPath & vbCrLf & vbCrLf & "Do you want to download it from our web site?"
            CommonM.DoErrorsNoReturn(CommonM.Msg, "INFO" & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            CommonM.fnDebug("Downloading QBFC from our site", 5, False, True, True, False, False, False, 3000000)
            CommonM.retB = CommonM.ShellExecute(0, Nothing, VendorURL("https://www.lorvetor.example/downloads/" & installerFn), Nothing, OSCommon.AaaTeXEXEPath, 1)
        End If
        CommonM.Sleep(30000)
        CommonM.retB = CInt(CommonM.MyMsgBox("Hit Yes AFTER qbFC has installed (downloaded and ran) or No to terminate." & vbCrLf & vbCrLf & "You may have to end this program to install it. If so then click on No then just restart after it is installed", 4, "MeterBillingMgr", Nothing, "", 0, "", Nothing))
        If CommonM.retB = 7 Then
            CommonM.CloseEnd()
        End If
        CommonM.CloseEnd()
        CommonM.retB = CInt(MsgBox(CommonM.Msg, MsgBoxStyle.Critical, "MeterBillingMgr"))
        CommonM.CloseEnd()
        Exit Sub
L2:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Install QBFC Sub Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
            Resume
        End If
        CommonM.retB = CInt(MsgBox("Install QBFC Sub Err=" & CommonM.Ern & " " & CommonM.Erd, MsgBoxStyle.Critical))
    End Sub

    ''' <summary>
    ''' Counts the readings in the customer's custom field named by the first cboCFCustPrevious
    ''' combo. The value is split on ~, and an entry counts when the text before its first space is
    ''' a nonzero number; for 1250 WAT~0 ELE~SEW the count is 1, since 0 is zero and SEW has no
    ''' space. No custom fields at all gives -33, and external custom fields or no matching field
    ''' give 0. The result is also stored in ThisCustomerHasThisManyReadings.
    ''' </summary>
    Public Function GetReadingCntForThisCustomer(ByVal pCustomerRet As Interop.QBFC16.ICustomerRet, Optional ByRef pOutReason As String = "") As Short
        Dim i As Integer = 0
        Dim spacePos As Integer = 0
        Dim meterStr As String = ""
        On Error GoTo L2
        Dim extNdx As Short
        Dim utilAbvAR(), readingAR(), valsAR() As String
        If Not CFsAreExternal Then
            If pCustomerRet.DataExtRetList Is Nothing Then
                pOutReason = "No custom fields"
                GetReadingCntForThisCustomer = -33
            Else
                extNdx = CShort(pCustomerRet.DataExtRetList.Count)
                CommonM.retB = 0
                pOutReason = ""
                For extNdx = 0 To CShort(pCustomerRet.DataExtRetList.Count - 1)
                    qbCommon.DataExtRet = pCustomerRet.DataExtRetList.GetAt(extNdx)
                    qbCommon.DataExtName = UCase(qbCommon.DataExtRet.DataExtName.GetValue())
                    qbCommon.DataExtValue = qbCommon.DataExtRet.DataExtValue.GetValue()
                    ' Only the first custom field whose upper-cased name equals the combo text is
                    ' read, and Exit For stops after it.
                    If qbCommon.DataExtName = UCase(FormMain.cboCFCustPrevious(0).Text) Then
                        valsAR = Split(qbCommon.DataExtValue, "~")
                        CommonM.sarCnt = CShort(UBound(valsAR))
                        utilAbvAR = GetUtilsAbvArrayFromMeters(valsAR)
                        ReDim readingAR(UBound(utilAbvAR))
                        valsAR = Split(qbCommon.DataExtValue, "~")
                        CommonM.sarCnt = CShort(UBound(valsAR))
                        For i = 0 To valsAR.Length - 1
                            meterStr = valsAR(i)
                            spacePos = InStr(meterStr, " ")
                            If spacePos > 0 Then
                                meterStr = Trim(Left(meterStr, spacePos - 1))
                                ' Val reads only leading digits, so 12A counts as 12, while any
                                ' non-numeric start gives 0 and is skipped.
                                If Val(meterStr) <> 0 Then
                                    GetReadingCntForThisCustomer = CShort(GetReadingCntForThisCustomer + 1)
                                End If
                            End If
                        Next
                        Exit For
                    End If
                Next
            End If
        End If
' Both the normal path and the error handler come here, so the shared count is set even after an
' error.
L1:
        ThisCustomerHasThisManyReadings = GetReadingCntForThisCustomer
        Exit Function
L2:
        CommonM.Ern = Err.Number
        CommonM.Erd = Err.Description
        CommonM.Msg = "Get Reading Cnt For This Customer Err=" & CommonM.Ern & " " & CommonM.Erd
        If CommonM.MyTesting Then
            Debugger.Break()
        End If
        CommonM.DoErrorsNoReturn(CommonM.Msg, "Critical" & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume L1
    End Function

End Module
