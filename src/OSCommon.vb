Option Explicit On

Imports System.Security.Principal
Imports System.Runtime.InteropServices
Imports System
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Collects machine and user settings once into public module fields that the rest of the program
''' reads. DoEnviron must run first. It reads the Windows version and the regional date and time
''' formats from the registry, records selected environment variables in EnvironVarsAR, and builds
''' the program, shared, public and per-user folder paths in a fixed order, because later paths are
''' built from earlier ones. It then gathers the hardware identifiers, which needs the finished
''' ProgramFiles and ProdPath. EnvironWrites only reads these fields and writes them, with the whole
''' process environment, to the debug log, so its output means something only after DoEnviron has
''' run.
''' </summary>
Module OSCommon
    'LorveTor Starter Module for common functions and defs/constants
    '        1/15/18 v13.0 - Update to Win10 and VB.NET. Major structural changes from v12.4.
    '
    Public SystemCPUID As String 'i7-6700 CPU  @ 3.40GHz
    ''' <summary>
    ''' Filled from the Win32_BaseBoard serial numbers by GetSystemSerialNumber.
    ''' </summary>
    Public SystemMBID As String 'Dell Inc Optiplex 7010
    ''' <summary>
    ''' Result of GetDiskSerialNo for the drive letter taken from ProgramFiles.
    ''' </summary>
    Public SystemDiskIDPF As String 'disk id for program files disk
    ''' <summary>
    ''' Result of GetDiskSerialNo for the drive letter taken from ProdPath, the working-files
    ''' folder.
    ''' </summary>
    Public SystemDiskIDWF As String 'disk id for working files disk
    Public NotUsingQB As Boolean 'not allowed to call anything that uses QB but app cannot refer to this directly
    Private m_lngRetVal As Integer
    Public AppPath As String 'Exe Directory
    Public SystemIsServerBol As Boolean
    Public WFParmThere As Boolean
    Public WFBaseParmThere As Boolean
    Public OS As String
    Public SystemParmsAR() As String
    '-------------------------------Live for Shellexecute. Errors less than 32 are GetLastError(Err.LastDLLError) Error descriptors else nothing----------
    Public Const SE_ERR_OutOfMemory As Short = 0
    ''' <summary>
    ''' ShellExecute returns a value greater than this on success, so any return of 32 or less is
    ''' read as an error code.
    ''' </summary>
    Public Const SE_NoERR_IfOver As Short = 32
    Public Const SE_ERR_FNF As Short = 2
    Public Const SE_ERR_PNF As Short = 3
    Public Const SE_ERR_ACCESSDENIED As Short = 5
    Public Const SE_ERR_OOM As Short = 8
    Public Const SE_ERR_DLLNOTFOUND As Short = 32
    ' <----- Error values above here are from GetLastError
    Public Const SE_ERR_SHARE As Short = 26    'A sharing violation occurred.
    Public Const SE_ERR_ASSOCINCOMPLETE As Short = 27    'The file name association is incomplete or invalid.
    Public Const SE_ERR_DDETIMEOUT As Short = 28    'The DDE transaction took too long to complete, was canceled by the user, 
    '   or was interrupted by another application.
    Public Const SE_ERR_DDEFAIL As Short = 29    'The DDE transaction failed.
    Public Const SE_ERR_DDEBUSY As Short = 30    'The requested DDE transaction could not be completed 
    '   because other DDE transactions were being processed.
    Public Const SE_ERR_NOASSOC As Short = 31    'There is no file name association.
    Public Const ERROR_BAD_FORMAT As Short = 11    'The file is invalid or corrupt. (even though it is the correct type)
    '---------------Interesting sys props--------------------------------------------
    Public ModName As String 'Last mod applied name like '1.1.0.103 Mod; Variable Name form format applied 1.0.2 thru 1.1.0.98; Opt to show Save chg determined
    Public OSCountry As String
    Private Const BackSlash As String = "\"
    ''' <summary>
    ''' Predefined root key handle for HKEY_LOCAL_MACHINE, passed to RegQuery_A_Key.
    ''' </summary>
    Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    '
    Public OsIsVista As Boolean
    '-----registry, adminpack, sdd----------
    Const ERROR_SUCCESS As Integer = 0
    Const ERROR_ACCESS_DENIED As Integer = 5
    Const ERROR_NO_MORE_ITEMS As Integer = 259
    '
    Public DataPath As String
    Public CMDPath As String
    Public MapPath As String
    Public SQLPath As String
    Public XMLPath As String
    Public CTLPath As String
    Public ShipPath As String
    Public CachePath As String
    Public DebugPath As String
    Public DLPath As String
    Public HomePath As String 'working path
    Public HomePathNoDrive As String 'working path
    Public SystemUserName As String
    Public HomeDrive As String
    Public UserDocumentsPath As String
    ''' <summary>
    ''' Holds "NAME=value" strings for the variables DoEnviron records, in the order it reads them.
    ''' </summary>
    Public EnvironVarsAR() As String
    ''' <summary>
    ''' Next free slot in EnvironVarsAR, which is also the number of entries written so far.
    ''' </summary>
    Public EnvironVarsNdx As Short
    '-------------------------Environ Vars----------------------------
    Public ExePath As String 'for inst send debug stuff
    Public osProductName As String 'Windows 10 v13.0 exe
    Public RegisteredOwner As String
    Public RegisteredOrg As String
    Public OSCurrentVersion As String
    'Environ vars
    Public ComputerName As String
    Public IsVistaSupported As Boolean
    Public RootDrive As String
    Public WinDir As String
    Public AaaTeXEXEPath As String
    Public LorveTorWorkingPath As String
    Public RegistryDateFormat As String 'show/set Reg Date Format mm/dd/yyyy to mm/dd/yy
    ''' <summary>
    ''' Short date pattern and short time pattern joined by one space, for example "M/d/yyyy h:mm
    ''' tt".
    ''' </summary>
    Public WindowsRegistryDateTimeFormat As String 'v12.8 format for reg date & time so further DB input is yyyy-MM-dd hh:mm               
    Private Declare Function RegCloseKey Lib "advapi32.dll" (ByVal lngRootKey As Integer) As Integer
    Public ScriptsThrd As Threading.Thread = Nothing 'v15.5 still in testing
    ''' <summary>
    ''' Body of ScriptsThrd, started while the connect dialog is up to answer browser script-error
    ''' dialogs. This build uses no embedded Internet Explorer, so no such dialog can appear: it only
    ''' logs and ends. It touches no form control.
    ''' </summary>
    Public Sub ScriptErrs()
        Try
            fnDebug("Script Errs thread: no browser script dialogs to answer", 5)
        Catch ex As Exception
        End Try
    End Sub
    '-----------------------------------------------
    Public Function DoEnviron() As Boolean
        Dim S As String = ""
        '
        Dim t As String = ""
        On Error GoTo DoEnviron_Err
        EnvironVarsNdx = 0
        ReDim EnvironVarsAR(EnvironVarsNdx + 200)
        '
        If RegisteredOwner = "" Then RegisteredOwner = RegQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\Microsoft\Windows NT\CurrentVersion\", "RegisteredOwner", True, Nothing)
        If RegisteredOrg = "" Then RegisteredOrg = RegQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\Microsoft\Windows NT\CurrentVersion\", "RegisteredOrganization", True, Nothing)
        ' Normalised to an empty string so that later concatenation and comparison never see
        ' Nothing.
        If RegisteredOrg Is Nothing Then
            RegisteredOrg = ""
        End If
        osProductName = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows NT\CurrentVersion\", "ProductName", ""))
        OSCurrentVersion = CStr(My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\Microsoft\Windows NT\CurrentVersion", "CurrentVersion", ""))
        'v12.8a registryDateTimeFormat
        RegistryDateFormat = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Control Panel\International\", "sShortDate", "")
        t = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Control Panel\International\", "sShortTime", "")
        '
        If t = "" Then t = "h:mm tt"
        WindowsRegistryDateTimeFormat = RegistryDateFormat & " " & t 'v13.0 format for reg date and time default yyyy-MM-dd hh:mm
        '---------------Interesting sys props--------------------------------------------
        If InStr(UCase(osProductName), "VISTA") > 0 Or Left(osProductName, Len("Windows Server (R) 2008")) = "Windows Server (R) 2008" _
                                           Or Val(OSCurrentVersion) >= 6.0 Or InStr(osProductName, "Windows 7") <> 0 Then 'works for s2k32bit vs win2k64 but win32 is win32 in win32 app ???? whats in win64 vb version
            'Win Vista or better XP doesnt cut it anymore
            OsIsVista = True
        End If
        '------------------------------------------------------------------------------------------------------

        WinDir = Environ("windir")
        HomeDrive = Environ("HomeDrive")
        HomePathNoDrive = Environ("HomePath")
        ' HomePath always ends in a backslash, for example "C:" & "\Users\name" & "\" gives
        ' "C:\Users\name\".
        HomePath = HomeDrive & HomePathNoDrive & "\" 'add slash
        '
        RootDrive = Environ("SystemDrive")
        EnvironVarsAR(EnvironVarsNdx) = "SystemDrive=" & RootDrive
        EnvironVarsNdx += 1
        OS = Environ("OS")
        EnvironVarsAR(EnvironVarsNdx) = "OS=" & OS
        EnvironVarsNdx += 1
        ComputerName = Environ("COMPUTERNAME")
        UserProfilePath = Environ("USERPROFILE") 'Drive letter+colon C:
        ' The array records the raw environment value, before the trailing backslash is added on
        ' the next lines. The same order holds for every variable below.
        EnvironVarsAR(EnvironVarsNdx) = "USERPROFILE=" & UserProfilePath
        EnvironVarsNdx += 1
        ' The backslash is appended even when USERPROFILE is empty, which leaves "\".
        If Right(UserProfilePath, 1) <> BackSlash Then UserProfilePath = UserProfilePath & BackSlash
        AllUsersProfile = Environ("ALLUSERSPROFILE")
        EnvironVarsAR(EnvironVarsNdx) = "ALLUSERSPROFILE=" & AllUsersProfile
        EnvironVarsNdx += 1
        If AllUsersProfile <> "" Then AllUsersProfile = SlashAdd(AllUsersProfile)
        CommonProgramFiles = Environ("CommonProgramFiles")
        EnvironVarsAR(EnvironVarsNdx) = "CommonProgramFiles=" & CommonProgramFiles
        EnvironVarsNdx += 1
        If Right(CommonProgramFiles, 1) <> BackSlash Then CommonProgramFiles = CommonProgramFiles & BackSlash
        '
        ProgramFiles = Environ("ProgramFiles")
        EnvironVarsAR(EnvironVarsNdx) = "ProgramFiles=" & ProgramFiles
        EnvironVarsNdx += 1
        If Right(ProgramFiles, 1) <> BackSlash Then ProgramFiles = ProgramFiles & BackSlash
        LorveTorProgramFiles = ProgramFiles & "LorveTor" & BackSlash
        LorveTorProductProgramFiles = LorveTorProgramFiles & "MeterBillingMgr" & BackSlash
        '
        ProgramData = Environ("ProgramData")
        EnvironVarsAR(EnvironVarsNdx) = "ProgramData=" & ProgramData
        EnvironVarsNdx += 1
        If ProgramData <> "" Then
            If Right(ProgramData, 1) <> BackSlash Then ProgramData = ProgramData & BackSlash
        Else
            ProgramData = ProgramFiles
        End If
        LorveTorProgramData = ProgramData & "LorveTor" & BackSlash
        LorveTorProductProgramData = LorveTorProgramData & "MeterBillingMgr" & BackSlash
        SystemUserName = Environ("UserName")
        '
        UserAppData = Environ("APPDATA")
        EnvironVarsAR(EnvironVarsNdx) = "AppData=" & UserAppData
        EnvironVarsNdx += 1
        ' Unlike ProgramFiles, an empty APPDATA stays empty and gets no backslash.
        If UserAppData <> "" And Right(UserAppData, 1) <> BackSlash Then UserAppData = UserAppData & BackSlash
        t = Environ("ProgramFiles(x86)") 'windows is 64bit and xp is 32 bit XPProgFiles86 else win7 win 20k 64bit vs
        EnvironVarsAR(EnvironVarsNdx) = "ProgramFiles(x86)=" & t
        EnvironVarsNdx += 1
        ' When present, the 32-bit program folder replaces ProgramFiles. This affects only
        ' ProgramFiles itself and the drive used for SystemDiskIDPF.
        If t <> "" Then ProgramFiles = t
        t = Environ("LOCALAPPDATA")
        EnvironVarsAR(EnvironVarsNdx) = "LOCALAPPDATA=" & t
        EnvironVarsNdx += 1
        '
        If AllUsersProfile <> "" Then
            SafePath = AllUsersProfile
        Else 'try to proceed and only be explicit if the FileDir or Filename branches are used otherwise, set default path only and let Ambassador create when/if it needs it
            ' Takes the first two parts of the AppData path. For example,
            ' "C:\Users\name\AppData\Roaming\" gives "C:" and "Users", so it tries "C:\Users\All
            ' Users\" and then "C:\Users\Public\". If "C:\Users\" itself is missing, it tries
            ' "C:\Users\Default\". With an empty UserAppData, UBound is 0 and SafePath is left as
            ' it was.
            sAR = Split(UserAppData, BackSlash)
            sarCnt = UBound(sAR)
            If sarCnt > 0 Then
                S = sAR(0) & BackSlash & sAR(1) & BackSlash
                SafePath = sAR(0) & BackSlash & sAR(1) & BackSlash & "All Users\"
                If My.Computer.FileSystem.DirectoryExists(SafePath) = False Then
                    If My.Computer.FileSystem.DirectoryExists(S) Then
                        SafePath = sAR(0) & BackSlash & sAR(1) & BackSlash & "Public\"
                        If My.Computer.FileSystem.DirectoryExists(SafePath) = False Then
                            SafePath = ""
                        End If
                    Else 'Now up to simple safepath alternate choice if none do nothing
                        S = sAR(0) & BackSlash & sAR(1) & BackSlash & "Default\"
                        If My.Computer.FileSystem.DirectoryExists(S) Then
                            SafePath = S
                        End If
                    End If
                End If 'now up to simple safepath alternate choice if none do nothing
            End If
        End If
        ' Restores the trailing backslash in case the ProgramFiles(x86) value replaced it without
        ' one.
        If Right(ProgramFiles, 1) <> BackSlash Then ProgramFiles = ProgramFiles & BackSlash
        PublicPath = Environ("Public")
        EnvironVarsAR(EnvironVarsNdx) = "Public=" & PublicPath
        EnvironVarsNdx += 1
        ' With no Public variable, the SafePath chosen above is used, and that can itself be
        ' empty.
        If PublicPath <> "" Then
            If Right(PublicPath, 1) <> BackSlash Then PublicPath = PublicPath & BackSlash
        Else
            PublicPath = SafePath
        End If
        ' On Vista or later, for example with PublicPath "C:\Users\Public\", this gives
        ' "C:\Users\Public\Documents\LorveTor\". Older systems use an "Application Data" folder
        ' instead. Either way, both public paths get the same value.
        If OsIsVista Then 'from pre 13.0
            'v13.0 Share path for users & shared data should always go in the Public path and let the windows params determine the special case for Win XP and older when <LorveTor pub> path\MeterBillingMgr ie no Documents subdirectory
            LorveTorPublicPath = PublicPath & "Documents\" & "LorveTor" & BackSlash 'then  again not clear to any discussions ie maybe it wouldnt work that way
            If retB = 7 Then End
            LorveTorPublicDocumentsPath = LorveTorPublicPath
        Else
            LorveTorPublicPath = PublicPath & "Application Data\" & "LorveTor" & BackSlash 'then  again not clear to any discussions ie maybe it wouldnt work that way
            LorveTorPublicDocumentsPath = LorveTorPublicPath
        End If
        AppPath = SlashAdd(My.Application.Info.DirectoryPath)
        AaaTeXEXEPath = LorveTorProgramFiles
        ' On older systems the shared path rests on AllUsersProfile. On Vista or later it is
        ' replaced by the Documents folder under PublicPath.
        SharedPath = AllUsersProfile & "Documents\"
        If OsIsVista Then 'path changes
            'v13.0 Share path for users & shared data should always go in the Public path and let the windows params determine the special case for Win XP and older for derived sharedpath which includes the documents subdirectory for all OS's. this is required for DB share etc
            SharedPath = PublicPath & "Documents\"
        End If
        LorveTorSharedPath = SharedPath & "LorveTor\"
        ProductSharedPath = LorveTorSharedPath & "MeterBillingMgr" & BackSlash
        ' Under LorveTorPublicPath, unlike ProductSharedPath, which is under SharedPath. On Vista
        ' or later both resolve to the same folder.
        AppDataPath = LorveTorPublicPath & "MeterBillingMgr" & BackSlash
        LorveTorWorkingPath = LorveTorSharedPath
        ' Every working folder shares ProdPath. Only Cache, CTL and Ship are subfolders, for
        ' example "C:\Users\Public\Documents\LorveTor\MeterBillingMgr\Cache\".
        ProdPath = ProductSharedPath
        MapPath = ProdPath
        SQLPath = ProdPath
        CachePath = ProdPath & "Cache\"
        CMDPath = ProdPath
        XMLPath = ProdPath
        DataPath = ProdPath
        DebugPath = ProdPath
        CTLPath = ProdPath & "CTL\"
        ShipPath = ProdPath & "Ship\"
        LorveTorProdExePath = LorveTorProductProgramFiles
        LorveTorProdPath = LorveTorSharedPath & "MeterBillingMgr" & BackSlash 'V3.5 was LorveTorProgramFiles 
        ' Always uses the "My Documents" folder name under the profile, whatever the OS version.
        UserDocumentsPath = UserProfilePath & "My Documents\"
        UserLorveTorPath = UserProfilePath & "My Documents\" & "LorveTor\"
        UserProdPath = UserLorveTorPath & "MeterBillingMgr" & BackSlash
        UserLorveTorAppData = UserAppData & "LorveTor\"
        UserLorveTorProdPath = UserLorveTorAppData & "MeterBillingMgr" & BackSlash
        ' EnvironVarsNdx is 11 after the eleven recorded variables, so keeping upper bound 11
        ' leaves indexes 0 to 10 filled and index 11 empty.
        ReDim Preserve EnvironVarsAR(EnvironVarsNdx) 'cut down to
        ' Hardware IDs are read last because the drive letters come from ProgramFiles and
        ' ProdPath, which are final only at this point.
        SystemCPUID = GetCpuId() 'v15.10 got tried of answering new install questions as they are eternally tied to this string
        SystemMBID = GetSystemSerialNumber()
        ' Splitting on the colon leaves the drive letter in the first part. For example,
        ' "C:\Program Files (x86)\" gives "C". A path with no colon is passed whole.
        sAR = Split(ProgramFiles, ":")
        SystemDiskIDPF = GetDiskSerialNo(sAR(0)) 'get Program files drive serial no for licensing since allusersprofile may or may not be on another drive
        sAR = Split(ProdPath, ":")
        SystemDiskIDWF = GetDiskSerialNo(sAR(0)) 'get working files drive serial no for licensing since allusersprofile may or may not be on another drive
        '
        Return True
' Reached only through an error, since the success path returns True before this label.
DoEnviron_Err:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do environ err=" & Ern & " hex(" & Hex(Ern) & ") " & Erd & " " & WhereAT
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
        ' When testing, execution breaks into the debugger and then carries on at the statement
        ' after the one that failed. Otherwise the message box is shown and the function ends
        ' without a Return, so the caller gets False.
        If MyTesting Then Debugger.Break() : Resume Next
        MsgBox(Msg)
    End Function
    ''' <summary>
    ''' Writes the values DoEnviron computed to the debug log, with a start entry and an end entry
    ''' around them, and always returns True.
    ''' </summary>
    Public Function EnvironWrites() As Boolean
        Dim a As Short
        Dim t As String
        fnDebug("Environ Writes Start", 5, False, True, False, False, False, False, 3000000)
        fnDebug("Environ: ComputerName=" & ComputerName, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: RootDrive=" & RootDrive, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: UserProfilePath=" & UserProfilePath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: UserProfilePath=" & UserProfilePath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: CommonProgramFiles=" & CommonProgramFiles, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: ProgramFiles=" & ProgramFiles, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: LorveTorProductProgramFiles=" & LorveTorProductProgramFiles, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: LorveTorProductProgramData=" & LorveTorProductProgramData, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: UserAppData=" & UserAppData, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: SafePath=" & SafePath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: PublicPath=" & PublicPath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: LorveTorPublicPath=" & LorveTorPublicPath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: LorveTorPublicDocumentsPath=" & LorveTorPublicDocumentsPath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: ProductSharedPath=" & ProductSharedPath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: LorveTorProdExePath=" & LorveTorProdExePath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: LorveTorProdPath=" & LorveTorProdPath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: UserLorveTorPath=" & UserLorveTorPath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: UserProdPath=" & UserProdPath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: UserLorveTorProdPath=" & UserLorveTorProdPath, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: RegistryDateFormat=" & RegistryDateFormat, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: Sets", 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: RegisteredOwner=" & RegisteredOwner, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Environ: RegisteredOrg=" & RegisteredOrg, 5, True, False, False, False, False, False, 3000000)
        fnDebug("OSProductName=" & osProductName, 5, True, False, False, False, False, False, 3000000)
        fnDebug("OSCurrentVersion=" & OSCurrentVersion, 5, True, False, False, False, False, False, 3000000)
        fnDebug("Registry Date Format=" & RegistryDateFormat, 5, True, False, False, False, False, False, 3000000)
        On Error Resume Next
        ' Environ(n) gives the nth process variable as "NAME=value". The loop stops at the first
        ' error and logs only non-empty entries.
        For a = 1 To 9999
            t = Environ(a)
            Ern = Err.Number
            Ern = Err.Number
            If Ern <> 0 Then Exit For
            If t <> "" Then fnDebug(t, 5, True, False, False, False, False, False, 3000000)
        Next
        fnDebug("Environ: Writes End", 5, False, False, True, False, False, False, 3000000)
        '
        Return True
    End Function

    ''' <summary>
    ''' Queries WMI for every processor and joins their ProcessorId values with ", ". For example,
    ''' two processors with IDs A and B give "A, B".
    ''' </summary>
    Private Function GetCpuId() As String
        '-----------start systemprocessorId Figure out something because "" is going to cause a problem-----
        '15.10 have to get what we have into the system info summary to use to make the index to the different
        '      QB logins because the companyname is dangerous.
        Try
            Dim l As String = "."
            Dim objWMIService, objProcessor As Object
            Dim colProcessor As Object
            Dim StrProcessorId As String = ""
            ' "." names the local computer in the WMI moniker, and the impersonate level lets the
            ' query run as the calling user.
            objWMIService = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & l & "\root\cimv2")
            colProcessor = objWMIService.ExecQuery("Select * from Win32_Processor")
            For Each objProcessor In colProcessor
                StrProcessorId = StrProcessorId & ", " & objProcessor.ProcessorId
            Next
            ' Drops the leading ", " that the loop puts before the first ID. With no processors,
            ' the empty string is returned unchanged.
            If StrProcessorId.Length > 0 Then StrProcessorId = StrProcessorId.Substring(2)
            Return StrProcessorId
        Catch ex As Exception
            Dim s As String = ("Get CPU ID Err=" & ex.Message)
            fnDebug(s, 5, False, True, True, False, False, False, 3000000)
        End Try
        '
    End Function
    ''' <summary>
    ''' Reads every Win32_BaseBoard instance and joins their serial numbers with ", ", in the same
    ''' way GetCpuId joins processor IDs.
    ''' </summary>
    Private Function GetSystemSerialNumber() As String
        'Win32_BaseBoard lists manufacturer, product, serialnumber & version 
        '        Win32_SystemEnclosure mirrors Win32_BaseBoard. 
        Try
            Dim wmi As Object = GetObject("WinMgmts:")
            Dim SerialNumber As String = ""
            For Each board As Object In wmi.InstancesOf("Win32_BaseBoard")
                SerialNumber &= ", " & board.SerialNumber
                'board.manufacturer=Dell Inc  board.Product=Optiplex 7010 board.Version=
            Next
            ' Removes the separator put before the first serial number, so a single board gives
            ' just its own serial.
            If SerialNumber.Length > 0 Then SerialNumber = SerialNumber.Substring(2)
            Return SerialNumber
        Catch ex As Exception
            Dim s As String = ("Get System Serial Number Err=" & ex.Message)
            fnDebug(s, 5, False, True, True, False, False, False, 3000000)
        End Try
    End Function
    Public Function GetDiskClass(Optional ByVal pDrive As String = "C") As String
        Dim oColl As New Collection
        Return ""
    End Function
    Public Function GetDiskSerialNo(Optional ByVal pDrive As String = "C") As String
        On Error GoTo GetDiskSerialNo_Err
        Return ""
GetDiskSerialNo_Err:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Disk Serial No err=" & Ern & " " & Erd
        If MyTesting Then Debugger.Break() : Resume
        Return ""

    End Function
    
End Module
