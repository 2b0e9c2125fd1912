Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.FileIO

Partial Module CommonM

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' The private key constants can be read only inside CommonM and its other partial parts.
    ''' TheCyberKey is a Public Const, while TheCyberKeyNG4 and TheCyberKeyNotUsed are plain Public
    ''' fields that any code can reassign at run time.
    ''' </summary>
    Private Const TheCyberKeyNG1 As String = "<CYBER_KEY_NG1>"
    Private Const TheCyberKey2 As String = "<CYBER_KEY_2>"
    Private Const TheCyberKeyNG3 As String = "<CYBER_KEY_NG3>"
    Private Const TheCyberKey4 As String = "<CYBER_KEY_4>"
    Private Const TheCyberKey5NG As String = "<CYBER_KEY_5NG>"
    Private Const TheCyberKey3 As String = "<CYBER_KEY_3>"
    Private Const TheCyberKey1 As String = "<CYBER_KEY_1>"
    Private Const TheCyberKeyNG2 As String = "<CYBER_KEY_NG2>"
    Public Const TheCyberKey As String = "<CYBER_KEY>"
    Public TheCyberKeyNG4 As String = "<CYBER_KEY_NG4>"
    Public TheCyberKeyNotUsed As String = "<CYBER_KEY_NOT_USED>"
    '
#Enable Warning IDE1006 ' Naming Styles

    ''' <summary>
    ''' Blocks the calling thread for the given number of milliseconds. Called on the UI thread, it
    ''' freezes the forms for that whole time.
    ''' </summary>
    Public ReadOnly Sleep As Action(Of Integer) = AddressOf System.Threading.Thread.Sleep ' kernel32's Sleep cannot be loaded under Mono
    ''' <summary>
    ''' Opens a file or address with the program the system associates with it. Returns more than 32
    ''' on success and 2 when nothing could open it (shell32's ShellExecute cannot be loaded under Mono).
    ''' </summary>
    Public Function ShellExecute(ByVal hwnd As Integer, ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, ByVal lpDirectory As String, ByVal nShowCmd As Integer) As Integer
        Try
            Process.Start(New ProcessStartInfo(lpFile, lpParameters) With {.UseShellExecute = True, .WorkingDirectory = lpDirectory})
            Return 33
        Catch
            Return 2
        End Try
    End Function

    Public ProductMsgDate As String = ""
    Public ProductEndDate As Date
    Public ProductUpdateEndDate As Date
    Public ProductEndGraceDateEnd As Date
    Public Const retBExit As Short = -9000
    Public lblMsgCurr As Windows.Forms.Label
    Public ProductEndGraceDays As Double = 33
    Public Const NoReadingInd = "-411NoRead"

#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
    Private CreateCtlCollection_ThisNdx As Integer
    Private CreateCtlCollection_SaveCtlName As String = ""
    Private Level As Integer = 0
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    '
#Disable Warning IDE1006 ' Naming Styles
    Public TheCyberKeyN5 As String = "<CYBER_KEY_N5>"
    Public xxxTest As String = "xx"
#Enable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' Each token is wrapped in percent signs on both ends, so the tokens never overlap as literal
    ''' text. For example, "%month%" is not a substring of "%month+1%", and "%yy%" is not a
    ''' substring of "%yyyy%" or "%yy+1%".
    ''' </summary>
    Public Const MonC As String = "%month%"
    Public Const YrC As String = "%yy%"
    Public Const YyyyC As String = "%yyyy%"
    Public Const QtrC As String = "%qtr%"
    Public Const MonDue As String = "%mondue%"
    Public Const MonP1 As String = "%month+1%"
    Public Const MonP2 As String = "%month+2%"
    Public Const MonP3 As String = "%month+3%"
    Public Const MonP4 As String = "%month+4%"
    Public Const MonP6 As String = "%month+6%"
    Public Const Yearp1 As String = "%yy+1%"

    ''' <summary>
    ''' used to help get around OSServerChecks, the sub that forces the PP to exist
    ''' </summary>
    Private PPWasJustCreated As Boolean
    ''' <summary>
    ''' Place to write error log that goes into temp folder
    ''' </summary>
    Public Const ZTemp = "Z:\Temp\"
    Public Const ReasonCon = ", Reason="
    Public TheDebugFN As String
    Public TheDebugFFN As String
    Public SaveTheDebugFFN As String
    Public bAnyTransErrs As Boolean


    ''' <summary>
    ''' LEGACY, pls do not remove
    ''' </summary>
    ''' <remarks></remarks>
    Public ThisStoreNdx As Short

    '
    'THESE are set in rptspecDB-XX.ini
    '
    ''' <summary>
    ''' Presently this is where the comma used as decimal sep by user with unknown other formatting needs can be changed
    ''' </summary>
    ''' <remarks></remarks>
    Public FormatQty As String ' formatting for NUMERIC SQL fields IN filework
    ''' <summary>
    ''' how SQL uses dates
    ''' </summary>
    ''' <remarks></remarks>
    Public FormatDate As String '... formatting for DATE and TIME SQL
    '
    Public Const ToolTipSep As String = "\"

    Public DT As Date
    Public KeyWord As String
    Public KeyVal As String
    Public ReDoIniSwt As Boolean

    ' used to reset our Form collection for I1, I2,  ...
    ' these four go together
    Public iNop As Integer
    Public Const Pipe As String = "|"
    ''' <summary>
    ''' These are dynamic arrays and stay Nothing until something ReDims them. Reading an element
    ''' before that throws.
    ''' </summary>
    Public FormsAR() As Windows.Forms.Form
    Public FormsNdxAR() As Short
    Public CtlInternalCollection As Collection
    Public CtlFormNamesAR() As String
    Public CtlFormsNdx As Short

    ' back to back  arrays of Form by Control by index
    Public CtlCollectionAR() As Collection


    ''' <summary>
    ''' CommonHousekeeper appends "CTL\" and "Archive\" straight onto ProdPath, so the value needs a
    ''' trailing backslash for those folders to land inside it.
    ''' </summary>
    Public ProdPath As String
    Public LorveTorProgramData As String
    Public LorveTorProgramFiles As String
    ''' <summary>
    ''' CommonHousekeeper checks for this folder and creates it if missing, always before it checks
    ''' ProdPath.
    ''' </summary>
    Public LorveTorSharedPath As String       '...\lorveTorPrograms\LorveTor\  Shared will be in here if PP is shared

    Public LorveTorPublicDocumentsPath As String '...\aaaTeXPD\   this is used for special docs

    Public AppDataPath As String
    Public ProgramData As String
    Public LorveTorProdExePath As String
    Public SafePath As String
    Public ProgramFiles As String
    Public iniFFnInUserData As String
    Public LorveTorFolders As String
    Public UserAppData As String
    Public UserProfilePath As String
    Public CommonProgramFiles As String
    Public UserProdPath As String
    Public UserLorveTorPath As String
    Public UserLorveTorAppData As String
    Public UserLorveTorProdPath As String

    ''' <summary>
    ''' ProdPath is always of form "...Programs\LorveTor\LorveTor-MB\"
    ''' If LorveTorProdPath is a TS then it has to path to Program Directory
    ''' if LorveTorProdPath is own PC then it's the same as ProdPath
    ''' </summary>
    ''' <remarks></remarks>
    Public LorveTorFolder As String
    Public AllUsersProfile As String
    Public LorveTorProdPath As String
    Public PublicPath As String
    Public LorveTorPublicPath As String
    Public SharedPath As String
    Public ProductSharedPath As String
    Public LorveTorProductProgramFiles As String
    Public LorveTorProductProgramData As String
    Public LorveTorPath As String

    ''' <summary>
    ''' This is the same character as Tilde below.
    ''' </summary>
    Public Const ReadingsDLM As String = "~"
    ''' <summary>
    ''' These are distinct VB file numbers, so the debug file, the error log and the ini file can be
    ''' open at the same time without sharing a channel.
    ''' </summary>
    Private Const iFnDebugFileNo As Short = 111
    Private Const iErrLogFno As Short = 122
    Private Const iIniFNo As Short = 101
    '
    Private Const IniFileNo As Short = 59
    '
    Public V3
    Public V1
    Public V
    Public V2
    Public V4
    '
    Public AppVer As String '...THIS pgm version Format4 V1.V2.V3.V, no Rev.
    Public AppVerFormat4 As String
    Public AppVerNewAvail As String   '...if new verion avail on website
    Public AppVerNewAvailFormat4 As String
    '
    Public Const LorveTorGuidGenMaster As String = "{30FDD6FC-BA43-4a7c-9429-7FA334FF2411}"

    '
    ' begin "new"  locale settings
    '
    Public Const UK = "UK"
    Public Const CA = "CA"
    Public Const AU = "AU"
    Public Const NZ = "NZ"

    '
    Public Const BackSlash As String = "\"
    '
    Public Const Slash As String = "\"
    '
    Public Const Colon As String = ":"
    Public Const SemiColon As String = ";"
    Public Const Comma As String = ","
    ' this is character in ascii file that is indic end of line
    Public Const Tilde As String = "~"
    Public Const Dash As String = "-"
    Public Const ParenOp As String = "("
    Public Const ParenCl As String = ")"
    Public Const BrackSQOp As String = "["
    Public Const BrackSQCl As String = "]"
    Public Const BrackCurlyOp As String = "{"
    Public Const BrackCurlyCl As String = "}"


    ' Use these to access the global arrays FldAr[icnt]
    Public Const ImpResTrnsEn As Short = 0 '...used for import, MUST MATCH ORDER IN Import Fields
    Public Const ImpResCustEn As Short = 1
    Public Const ImpResItemEn As Short = 2
    Public Const ImpResOtherEn As Short = 3
    Public Const ImpResVendorEn As Short = 4
    Public Const ImpResOtherNameEn As Short = 5
    Public Const ImpResEmployeeEn As Short = 6
    '
    Public bIniInUserAppData As Boolean
    Public bProdPathInUserAppData As Boolean

    Public Dt2 As Date
    Public Dt1 As Date
    Public DT3 As Date
    Public oJunk As Object, sJunk As String
    Public iJunk As Short
    Public lJunk As Integer
    Public AddrAR() As String '...  These are global names, AddrXX, BAddrXX SAddrXX
    Public iAD As Short
    ''' <summary>
    ''' The address slots are positions in AddrAR, BAddrAR and SAddrAR. AddrMaxEn is 16, one above
    ''' the country slot 15, so an array with upper bound AddrMaxEn reaches every named slot.
    ''' </summary>
    Public Const AddrLinesEn As Short = 5
    Public Const AddrNoteEn As Short = 10
    Public Const AddrCountyEn As Short = 11
    Public Const AddrCityEn As Short = 12
    Public Const AddrStateEn As Short = 13
    Public Const AddrPostalCodeEn As Short = 14
    ''' <summary>
    ''' This has the same value as AddrPostalCodeEn, so both names read and write the same array
    ''' element.
    ''' </summary>
    Public Const AddrZipEn As Short = 14
    Public Const AddrCountryEn As Short = 15
    Public Const AddrMaxEn As Short = 16
    Public BAddrAR() As String
    Public SAddrAR() As String
    ''' <summary>
    ''' The current customer's custom fields, one "name" &amp; tab &amp; "value" per entry with an empty
    ''' last slot; filled by CustomerLoadAddrIntoArrays with BAddrAR and SAddrAR.
    ''' </summary>
    Public DataExtsStrAR() As String
    ''' <summary>
    ''' fnDebug levels; a message is logged when its level is at or below DebugLevel (5 by default).
    ''' </summary>
    Public Enum DBLt As Short
        Critical = 1
        Err = 2
        Warning = 3
        Info = 5
        Detail = 9
    End Enum
    ''' <summary>
    ''' VB6 colour constant green (OLE colour, for ColorTranslator.FromOle).
    ''' </summary>
    Public Const vbGreen As Integer = &HFF00


    '
    Public bClipBoardDisabled As Boolean
    Public ProfileName As String
    Public DoingForIntuitBol As Boolean

    Public IniVerNo As String
    Public INIVer As String

    ' when reading ALWAYS look for iniVerCon = ";Ver="

    Public ThisVer As String
    Public ThisVerNo As String
    Public Const iniVerCon As String = ";Ver="
    ' one double quote
    Public Const DQ As String = """"
    Public Const DDQ As String = """"""
    ' one  single quote quote
    Public Const SQ As String = "'"

    ' used when could not delete 
    Public bRestartNeeded As Boolean

    ' handy AR for PrepAR routine, ALWAYS RECHECK THE DELIMITER

    Public sAR() As String
    Public sAR2() As String
    '
    ' handy AR for other file/aar reading projects, e.g. compare of RPT files
    '
    Public sarCnt As Short
    Public sar2Cnt As Short

    Public TheFN As String
    Public TheFFN As String
    Public TheFType As String

    Public Const SW_SHOWNORMAL As Short = 1
    '

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' These are constant expressions, so they are fixed at compile time and cannot be reassigned.
    ''' </summary>
    Public Const NIL As String = ""
    Public Const NL As String = vbCrLf
    Public Const NL2 As String = vbCrLf & vbCrLf
    Public Const NL3 As String = vbCrLf & vbCrLf & vbCrLf
    Public Const SP As String = " "
    Public Const SP2 As String = "  "
    Public Const SP3 As String = "   "
#Enable Warning IDE1006 ' Naming Styles

    Public Ctl As Windows.Forms.Control
    ''' <summary>
    ''' In VB.NET the As clause applies to every name in the list, so CBO and CBO2 are both
    ''' ComboBox.
    ''' </summary>
    Public CBO, CBO2 As Windows.Forms.ComboBox
    Public CLST As Windows.Forms.CheckedListBox
    Public OPT As Windows.Forms.RadioButton
    Public CMD As Windows.Forms.Button
    Public fraCtl As Windows.Forms.GroupBox
    Public FRA As Windows.Forms.GroupBox
    Public CHK As Windows.Forms.CheckBox
    Public FRM As Windows.Forms.Form
    Public TXT As Windows.Forms.TextBox
    Public LST As Windows.Forms.ListBox
    Public MNU As Windows.Forms.ToolStripMenuItem
    Public LBLCtl As Windows.Forms.Label
    Public FileListBox As VB6.FileListBox
    Public DTP As Windows.Forms.DateTimePicker

#Disable Warning IDE1006 ' Naming Styles
    ''' <summary>
    ''' This is created once, during the module's field initialization, through COM late binding by
    ''' ProgID. If CreateObject fails there, the module's initialization itself fails.
    ''' </summary>
    Public SysFileObj As Scripting.FileSystemObject = CType(CreateObject("Scripting.FileSystemObject"), Scripting.FileSystemObject)
    ''' <summary>
    ''' Assigning Nothing to a Short gives 0, so all three indexes start at 0.
    ''' </summary>
    Public CBOIndex As Short = Nothing
    Public CTLIndex As Short = Nothing
    Public lblIndex As Short = Nothing
#Enable Warning IDE1006 ' Naming Styles


    '
    ' following is to iterate thru all TABS, not opposed to OPTs and LSTs and CMDs
    '
    Public LAB As Windows.Forms.Label
    Public lbl As Windows.Forms.Label
    ' from a fraCtl to see if we are setting them all
    Public TABPage As Windows.Forms.TabPage
    Public FIL As VB6.FileListBox
    Public FLB As VB6.FileListBox

    ''' <summary>
    ''' The As Double applies to all five names, so D through D4 are all Double.
    ''' </summary>
    Public D, D1, D2, D3, D4 As Double
    ''' <summary>
    ''' Used to store GCD-greatest comon divisor
    ''' </summary>
    ''' <remarks></remarks>
    Public D5 As Double
    ''' <summary>
    ''' All six names are Integer. VB names are case-insensitive, so l is a separate field only
    ''' because no other field here is named L.
    ''' </summary>
    Public L4, L2, l, L1, L3, L5 As Integer
    Public B2 As Boolean
    Public B As Boolean
    Public B1 As Boolean
    Public B3 As Boolean
    Public Const AccntDlm As String = " | "

    Public SkipSPLs As Boolean
    Public SkipOrder As Boolean


    Public saveNdx As Short
    Public iErrLvl As Short
    ''' <summary>
    ''' The values rise in the order Info 2, Warning 6, Error 9, Critical 10. Comparing levels
    ''' numerically therefore follows that order.
    ''' </summary>
    Public Const ErrorLvlEn As Short = 9
    Public Const WarningLvlEn As Short = 6
    Public Const InfoLvlEn As Short = 2
    Public Const CritLvlEn As Short = 10

    Public saveAR() As String
    Public boL As Boolean


    ''' <summary>
    ''' Tab
    ''' </summary>
    ''' <remarks></remarks>
    Public Const t As String = vbTab
    ''' <summary>
    ''' Each constant is built from the one before it, so TS6 is six tab characters.
    ''' </summary>
    Public Const Ts2 As String = t & t
    Public Const TS3 As String = t & t & t
    Public Const Ts4 As String = TS3 & t
    Public Const TS5 As String = Ts4 & t
    Public Const TS6 As String = TS5 & t

    Public Const MsgYesNo As String = "Hit YES to continue, NO to terminate"
    Public Const MsgYesNoCancelTerm As String = "Hit Yes to Continue, No to Skip, Cancel to Terminate"

    Public Const MsgYesNoCancel As String = "Hit YES to continue, NO to terminate, Cancel to Stop "

    Public Const MsgYesNoReturn As String = "Hit Yes to continue, NO to return"
    Public Const MsgYesNoCancelStop As String = "Hit YES to continue, NO to terminate, Cancel to STOP "

    ' This is error file like LogFileFFN

    Public LogOpened As Boolean
    Public TheErrFN As String
    Public WhereAT As String
    '
    Public TheErrFFN As String
    Public Const ErrFileLockedEn As Integer = 70
    '

    Public ErrLogOpened As Boolean
    ''' <summary>
    ''' used when user wants to process file in avail space in batches
    ''' </summary>
    Public InCnt As Short
    Public InCntWorkingOn As Short


    Public StartingDateTimeString As String
    Public DebugLevel As Short



    Public Ern As Integer
    '... if between 20000-29999 then it is from API and need to reconnect
    Public Erd As String
    Public MyComputer As Boolean
    Public TestAP As Boolean

    Public Pth As String
    Public Msg As String
    Public retB As Integer

    Public isSandBox As Boolean


    Public MyTesting As Boolean
    Public MyTestingOAuth2Login As Boolean

    Public iniChanged As Boolean
    ''' <summary>
    ''' Always "run" pgm in the trial mode or gold according to single .ini var
    ''' </summary>
    ''' <remarks></remarks>
    Public pvTrial As Boolean
    Public splashSwt As Boolean
    Public INIFFn As String
    Public iniFFnInPgmfiles As String
    '
    ' Process or collection of what exists and writing out to file
    '
    Public Flds() As String
    Public iFlds As Short


    Public NxtFlds() As String

    Public pvTestDemoCompany As Boolean


    ''' <summary>
    ''' these are counts recorded by process 
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ErrCntEn As Short = 0
    Public Const WarnCntEn As Short = 1
    Public Const AddedCntEn As Short = 2
    Public Const DelCntEn As Short = 3
    Public Const NotDelCntEn As Short = 4

    Public Const CustomersAddedEn As Short = 5
    Public Const CustomersErrEn As Short = 6
    Public Const CustomersDEAddedChgdEn As Short = 7
    Public Const CustomersDEErrEn As Short = 8
    Public Const MetersAddedEn As Short = 11
    Public Const MetersDEAddedChgdEn As Short = 12
    Public Const MeterDEErrEn As Short = 13
    Public Const MeterErrEn As Short = 14

    '
    Public Const MaxCntEn As Short = 29
    '
    Public TheCountsAR() As Short

    Public Const CopyRightChar As String = "®"


    Public Const ErrorC As String = "ERROR"
    Public Const Warning As String = "WARNING"
    Public Const Info As String = "INFO"
    Public Const Crit As String = "Critical"

    Public MainComplete As Boolean  '....Enterprise Wide, not system general

    Public thisPV As Short

    ' this askes user to enter a key only once
    Public AlreadyAskedEdition As Boolean 'if user checks in form to "never ask again", do not reask next time
    ''' <summary>
    ''' False means pv controls allowed, no matter what else means trial only and some actions not allowed.
    ''' </summary>
    ''' <remarks></remarks>
    Public bPVItFree As Boolean


    ' in days (must be less than 31
    Public Const pvTrialMax As Short = 10


    ''' <summary>
    ''' Declaring with upper bound 12 gives slots 0 to 12. CommonHousekeeper fills 1 to 12, so slot
    ''' 0 stays 0 or Nothing, and months are indexed from 1. February is stored as 28 regardless of
    ''' year.
    ''' </summary>
    Public DaysInMoAR(12) As Short
    Public MonthsAR(12) As String


    Public ThisEdition As String = ""
    '

    Public ProductStatus As Integer = 0 '... =0 init and tune, 1=CrossCheck, 2=Debug, 3=Test, 4=Verify, 5=Prime, 6=Release 7=Distribute Special, 8=distribution, 9 =Live Production, 10 = Live production to older version
    '
    Public DLM As New VB6.FixedLengthString(1)

    Public AccntAp As String = "QuickBooks" ' used in messages to tell us what accounting pgm we are using

    '
    Public pvLevelsAR(10) As String

    Public ProductDBPV As Integer = -9988 '...will be trial, std, gold of "high water mark pv for db"

    'THESE MUST ALL BE defined 1-9 and in sync with keyProfDes.
    Public Const pvLE As Short = 1 '....Lite edition is same as trial in progs
    Public Const pvStandard As Short = 3 '... Std edition
    Public Const pvSilver As Short = 5
    Public Const pvGold As Short = 7
    Public Const pvPlatinum As Short = 8
    Public Const pvDiamond As Short = 9
    Public Const pvTrialExpired As Short = 0 '...this refers to the db pv, key pv will go pvlite
    ''' <summary>
    ''' Put into thisPV right after a desktop company file is opened through the API, before the
    ''' licence check sets the real level. Outside the pv range, so it is never taken for an edition.
    ''' </summary>
    Public Const API_QuickBooks As Short = -1
    ''' <summary>
    ''' Nothing for a Date is the default DateTime value, DateTime.MinValue. Comparing a Date field
    ''' with DateNilCon therefore tests whether it was ever assigned.
    ''' </summary>
    Public Const DateNilCon As Date = Nothing

#Disable Warning IDE0060 ' Remove unused parameter
    ''' <summary>
    ''' Runs at startup and clears pOutReason first, so the caller only sees a reason set during
    ''' this run. It then fills the month tables and sets up the environment. It points every
    ''' OSCommon path at ProdPath and creates the shared, product, Archive and CTL folders in that
    ''' order. Last, it hands the just-created flag on to the ini lookup. A second call rebuilds the
    ''' same tables and paths and creates only the folders that are still missing.
    ''' </summary>
    Public Sub CommonHousekeeper(Optional ByRef pOutReason As String = "")
#Enable Warning IDE0060 ' Remove unused parameter

        Dim ndx As Integer

        Dim ok As Boolean

        pOutReason = ""

        ndx = 1
        MonthsAR(ndx) = "January" : DaysInMoAR(ndx) = 31 : ndx = ndx + 1
        MonthsAR(ndx) = "February" : DaysInMoAR(ndx) = 28 : ndx = ndx + 1
        MonthsAR(ndx) = "March" : DaysInMoAR(ndx) = 31 : ndx = ndx + 1
        MonthsAR(ndx) = "April" : DaysInMoAR(ndx) = 30 : ndx = ndx + 1
        MonthsAR(ndx) = "May" : DaysInMoAR(ndx) = 31 : ndx = ndx + 1
        MonthsAR(ndx) = "June" : DaysInMoAR(ndx) = 30 : ndx = ndx + 1
        MonthsAR(ndx) = "July" : DaysInMoAR(ndx) = 31 : ndx = ndx + 1
        MonthsAR(ndx) = "August" : DaysInMoAR(ndx) = 31 : ndx = ndx + 1
        MonthsAR(ndx) = "September" : DaysInMoAR(ndx) = 30 : ndx = ndx + 1
        MonthsAR(ndx) = "October" : DaysInMoAR(ndx) = 31 : ndx = ndx + 1
        MonthsAR(ndx) = "November" : DaysInMoAR(ndx) = 30 : ndx = ndx + 1
        MonthsAR(ndx) = "December" : DaysInMoAR(ndx) = 31 : ndx = ndx + 1


        ' ProgramFiles and ProdPath are first read after this call, so anything it assigns is in
        ' place before LorveTorFolder and the OSCommon paths are built.
        OSCommon.DoEnviron()

        ' ProgramFiles must end in a backslash for this to form a proper subfolder path.
        LorveTorFolder = ProgramFiles & "LorveTor\"

        ' when set by user in formPath, just use the below ptn with owning pc and TS the same
        ok = OSServerChecks(PPWasJustCreated, pOutReason)
        If Not ok Then
            '... we can continue since we don't need to write  to PP
        Else
            LorveTorProdPath = ProdPath
        End If

        ' Every OSCommon path except CTLPath is ProdPath itself. For example, with ProdPath
        ' "C:\P\", CTLPath becomes "C:\P\CTL\".
        OSCommon.MapPath = ProdPath
        OSCommon.SQLPath = ProdPath
        OSCommon.CMDPath = ProdPath
        OSCommon.XMLPath = ProdPath
        OSCommon.DataPath = ProdPath
        OSCommon.CTLPath = ProdPath & "CTL\"


        Dim oret As String
        ' Both branches create the same two folders. A DirectoryExists check guards each MkDir,
        ' because MkDir raises an error when the folder already exists. oret only collects the
        ' text of the MkDir calls that ran.
        If OSCommon.OsIsVista Then
            oret = ""
            If Not My.Computer.FileSystem.DirectoryExists(LorveTorSharedPath) Then
                oret = "MkDir " & LorveTorSharedPath
                MkDir(LorveTorSharedPath)
                ' This sub only ever sets PPWasJustCreated to True and never clears it. Once it is
                ' set, it stays True for later calls.
                PPWasJustCreated = True

            End If
            If Not My.Computer.FileSystem.DirectoryExists(ProdPath) Then
                oret = oret & " MkDir " & ProdPath
                MkDir(ProdPath)
                PPWasJustCreated = True
            End If
        Else
            ' not Vista
            WhereAT = "CM NotVista PP "
            ' WhereAT and TheFFN record the current step and path before the MkDir calls. An error
            ' raised there can then be traced to this branch.
            TheFFN = LorveTorProdPath
            If Not My.Computer.FileSystem.DirectoryExists(LorveTorSharedPath) Then
                oret = oret & " MkDir " & LorveTorSharedPath
                MkDir(LorveTorSharedPath)
                PPWasJustCreated = True
            End If
            WhereAT = "CM NotVista PP "
            If Not My.Computer.FileSystem.DirectoryExists(ProdPath) Then
                oret = oret & " MkDir " & ProdPath
                MkDir(ProdPath)
                PPWasJustCreated = True
            End If
        End If

        Pth = ProdPath

        OSCommon.DataPath = ProdPath


        '
        ' initialize regardless
        '
        dravaLorMeterBillingM.ArchivePath = ProdPath & "Archive\"
        If Not My.Computer.FileSystem.DirectoryExists(dravaLorMeterBillingM.ArchivePath) Then
            MkDir(dravaLorMeterBillingM.ArchivePath)

        End If

        ' The CTL folder is created only after ProdPath has been ensured above, so its parent
        ' exists by this point.
        If Not My.Computer.FileSystem.DirectoryExists(OSCommon.CTLPath) Then
            MkDir(OSCommon.CTLPath)
        End If


        ' This runs after all folders exist. The ini lookup receives the "CM" tag and whether the
        ' product folder was created during this startup.
        GetINIFFN("CM", PPWasJustCreated)


        ' The If body is empty, so only the call's own side effects have any effect here.
        If OSCommon.EnvironWrites() Then
        End If


    End Sub

    ''' <summary>
    ''' The stored value includes a trailing space. Any comparison against it has to include that
    ''' space to match.
    ''' </summary>
    Public DateDisplayFormat As String = "Default "

    Public FormatAmt As String = "0.00"
    ''' <summary>
    ''' The format shows at least two and at most five decimals, matching PriceDecimals. For
    ''' example, 1.5 gives "1.50" and 1.234567 gives "1.23457".
    ''' </summary>
    Public FormatPrice As String = "0.00###"       'this is used as guide, some numbers have dif decimals
    Public PriceDecimals As Short = 5

    ''' <summary>
    ''' format for LARGE numbers, default=#,###,##0
    ''' </summary>
    ''' <remarks></remarks>
    Public FormatLarge As String = "#,###,##0"
    ''' <summary>
    ''' HH is the 24-hour clock, so a quarter past two in the afternoon formats as "14:15:00".
    ''' </summary>
    Public FormatTime As String = "HH:mm:ss"
    ''' <summary>
    ''' assumes recording everything in USA format
    ''' </summary>
    ''' <remarks></remarks>
    Public FormatDateYYYY As String = "yyyy-MM-dd" '...2012-02-20
    ''' <summary>
    ''' This is composed once, when the module's fields initialize. Field initializers run in
    ''' declaration order, so FormatDateYYYY and FormatTime are already set. Changing either of them
    ''' later does not update this value.
    ''' </summary>
    Public FormatDateTimeyyyy As String = FormatDateYYYY + " " + FormatTime '...Formatting for yyyy-MM-dd HH:mm:ss
    Public ThisWorkStationsIPNo As String = ""

End Module
