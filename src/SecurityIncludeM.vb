' Builds, stores and checks a per-product licence key. On a first run it fills a 62-character key
' with the product ID, level, trial flag, trial length and an encoded creation day. It shifts the
' key's characters by a day-of-week digit and writes the result as a hidden, read-only system
' file. On later runs it reads the file back, unshifts it, checks the product ID and date, and
' works out the trial days left. DoAntiPiracy is the entry point: it picks the file location, then
' calls either SetUpKey and CreateAPFileReg, or CheckAPFile and CheckAPData. These calls share the
' key strings, the no-encode offset/value arrays and the date parts through module fields, so
' their order matters. Results fold into one integer: -(10000 + days left × 10 + level) for
' trials, 100 + level for full licences, and fixed codes in the -9990s for missing or mismatched
' controls.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Module SecurityIncludeM
Public Declare Function GetFileAttributes Lib "Kernel32" _
                               Alias "GetFileAttributesA" _
                               (ByVal lpFileName As String) As Integer

Public Declare Function SetFileAttributes Lib "kernel32.dll" _
                               Alias "SetFileAttributesA" _
                               (ByVal lpFileName As String, _
                                ByVal dwFileAttributes As Integer) As Integer

    ''' <summary>
    ''' Split into BadRegisteredOrgAR below; IsWindowsRegOwnerGood rejects an organisation that
    ''' matches any entry here.
    ''' </summary>
    Public Const BadRegisteredOrg As String =
        "Microsoft,Microsoft Corporation,Dell,HP,Hewlett-Packard,Hewlett-Packard Company,Gateway,Toshiba,Rackspace"

    ''' <summary>
    ''' Resized to eleven empty slots on every DoAntiPiracy call.
    ''' </summary>
    Public AntiPCustAR() As String
    Const OptionsOffsetEn As Short = 20
    Const Asc1 As Short = 1
    ''' <summary>
    ''' Character pool for the random filler that EncodeCust writes around a customer string.
    ''' </summary>
    Const CustAlfa As String = "ZYXWVUTSRQPONMLKJIHGFEDCBA9876543210abcdefghijklmnopqrstuvwxyz()_+`-+[{]};:',./*~!@#$%"
    ''' <summary>
    ''' 122 is the same position EncodeCust and DeCodeCust use for the two length digits of a
    ''' customer line.
    ''' </summary>
    Const LenLoc As Short = 122

    ''' <summary>
    ''' Hive handles passed to regQuery_A_Key and regCreate_Key_Value; the My.Computer.Registry
    ''' calls use hive names in the path text instead.
    ''' </summary>
    Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Const HKEY_CURRENT_USER As Integer = &H80000001
    Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Const HKEY_USERS As Integer = &H80000003
    Const HKEY_PERFORMANCE_DATA As Integer = &H80000004
    Const HKEY_CURRENT_CONFIG As Integer = &H80000005
    Const HKEY_DYN_DATA As Integer = &H80000006

    ''' <summary>
    ''' File name appended to CTLPath when DoSaveRegistrationInfo writes the encrypted registration
    ''' text.
    ''' </summary>
    Public ActRegFn As String = "ActReg.dat"

    ''' <summary>
    ''' sKey62Coded is the shifted key as written on the first line of the control file;
    ''' sKey62NotCoded is the plain layout built by SetUpKey or recovered by CheckAPData. SetUpKey
    ''' writes into sKey62NotCoded with Mid, which never grows a string, so the 62 spaces fix the
    ''' key length.
    ''' </summary>
    Public sKey62Coded As String = New String(" ", 62) 'Coded
    Public sKey62NotCoded As String = New String(" ", 62) 'not coded - live
    Public BadRegisteredOrgAR() As String = Split(BadRegisteredOrg, ",")
    ''' <summary>
    ''' These x fields receive CheckAPFile's out values in DoAntiPiracy. CheckAPData fills several
    ''' of them with the Mid statement, which cannot lengthen a string, so their preset lengths
    ''' decide how much is kept: xProdID4 takes six ID characters and xTP one trial-period digit.
    ''' </summary>
    Public xSkey16NotUsedNow26 As String = New String(" ", 26)
    Public xTrial As String = New String(" ", 1)
    Public xVer As String = New String(" ", 1)
    Public xDay As String = New String(" ", 1)
    Public xJJJ As String = New String(" ", 3)
    Public xYY As String = New String(" ", 2)
    Public xProdID4 As String = New String(" ", 6)
    Public xPV As String = New String(" ", 1)

    Public xSkey62NotCoded As String = New String(" ", 62)
    Public xSKey62Coded As String = New String(" ", 62)
    Public xTP As String = New String(" ", 1)

    Dim sRegKey As String = ""
    ''' <summary>
    ''' Set by CheckAPData to the 26 characters that start at position 4 of the plain key.
    ''' </summary>
    Public ProdKey26 As String = New String(" ", 26) 'contains key from file with current encryption

    ''' <summary>
    ''' Day digit used as the character shift when CreateAPFileReg encodes the key; SetUpKey sets
    ''' it, so it is only meaningful after SetUpKey has run.
    ''' </summary>
    Dim sProductDayKey As String = New String(" ", 1)
    Dim FileObj As Scripting.File

    Dim sKey As String = New String(" ", 62) 'key to be coded / decoded
    Dim sCountry As String
    ''' <summary>
    ''' Regional settings read by DoAntiPiracy from the current user's International registry key;
    ''' CheckAPData reads WindowsRegistryDateFormat later.
    ''' </summary>
    Public gblRegistryCountry As String
    Public WindowsRegistryDateFormat As String
    Public gblRegistryShortDateFormat As String ' the shortdate format
    Dim sLongDate As String
    Dim dtFileCreateDate As Date
    Dim UseTodaysDate As Date
    Dim sKeyDate As Date
    Dim sFileCreateDate As String

    ''' <summary>
    ''' Two-digit month, day and year text, built from today's date by SetUpKey and rebuilt from the
    ''' stored day number by CheckAPData.
    ''' </summary>
    Public sDD As String
    Public sMM As String
    Public sYY As String
    ''' <summary>
    ''' Single characters of the month, day and year, plus sJ1 to sJ3 for the three digits of the
    ''' encoded day number.
    ''' </summary>
    Public sY1, sD1, sM1, sM2, sD2, sY2 As Object
    Public sJ1, sJ2, sJ3 As Object
    Dim sPv As String
    Dim sTrial As String
    Dim tDate As Date

    Public Key34NotCoded As String
    Public Key34Coded As String
    Dim DtCreated As Date
    Dim DtModified As Date
    ''' <summary>
    ''' Trial days left, filled through CheckAPFile when DoAntiPiracy checks an existing file.
    ''' </summary>
    Public iDaysLeft As Short
    Dim tsObj As Scripting.TextStream
    Dim EKey34 As String
    'Code Chars
    Public Const AscA As Short = 65 ' "A"
    ''' <summary>
    ''' CodeKey62To34 and DeCode34 subtract or add this value to turn a character code into a
    ''' position in RevAlfa and back.
    ''' </summary>
    Public Const Asc0 As Short = 48 ' "0"

    Public sRegistrationCode As String
    ''' <summary>
    ''' ReadLicense checks this flag only after its dialog closes, so it must be set by then for the
    ''' program to continue.
    ''' </summary>
    Public bLicenseAccepted As Boolean

    ''' <summary>
    ''' Fixed result codes. CheckAPFile and CheckAPData return them, and DoAntiPiracy passes them on
    ''' unchanged as its result.
    ''' </summary>
    Const ErrAPNoFile As Short = -9998 'no AP file
    Const ErrAPOther As Short = -9997
    Const ErrAPNoReg As Short = -9995 'no registry key
    Const ErrAPRegNE As Short = -9994 'no Reg Key<>File
    Const ErrAPBadTrial As Short = -9992 'extended Trial Period
    Const ErrAPBadDates As Short = -9991 'Dates not logical
    Const ErrTrialExpired As Short = -9999 'Trial period has expired
    Const ErrApLow As Integer = -99993
    Const ErrApHi As Short = -9900
    ''' <summary>
    ''' Key positions that encoding leaves as plain text, paired with the plain character to put
    ''' back after shifting. NoEncNdx counts the entries in use. SetUpKey fills them with positions
    ''' 5 and 7; CheckAPFile sets its own defaults when the count is still zero.
    ''' </summary>
    Dim NoEncodeOffSetsAR() As Object
    Dim NoEncodeValuesAR() As Object
    Dim NoEncNdx As Short


    ''' <summary>
    ''' SetUpKey draws its random filler only from the first 36 characters of this string.
    ''' </summary>
    Const AlfaNum As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
    ''' <summary>
    ''' Lookup table by position: CodeKey62To34 maps a character code to a position here, and
    ''' DeCode34 maps a position back to a character code.
    ''' </summary>
    Const RevAlfa As String = "ZYXWVUTSRQPONMLKJIHGFEDCBA*~!@#$%9876543210()_+`-+[{]};:',./abcdefghijklmnopqrstuvwxyz"

    Const iKey16VerOffset As Short = 2
    Const iKey16DayOffSet As Short = 4
    Const skoJ1 As Short = 11 ' day offset - J  julian day
    Const skoJ2 As Short = 3 ' day offset - J2 julian day
    Const skoJ3 As Short = 6 ' day offset - J3 julian day
    Const skoP1 As Short = 9 ' cn offset - P
    Const skoP2 As Short = 12 ' cn offset - P2
    Const skoP3 As Short = 9 ' cn offset - P3
    Const skoP4 As Short = 13 ' cn offset - P4
    Const skoTP As Short = 7 ' TP offset - one digit
    Const skoPV As Short = 15 ' ver offset
    Const skoY1 As Short = 10 ' key year offset - Y1
    Const skoY2 As Short = 14 ' key year offset - Y2
    Const skoCN01 As Short = 20
    Const skoCN02 As Short = 18
    Const skoCN03 As Short = 21
    Const skoCN04 As Short = 17
    Const skoCN05 As Short = 26
    Const skoCN06 As Short = 23
    Const skoCN07 As Short = 25
    Const skoCN08 As Short = 19
    Const skoCN09 As Short = 22
    Const skoCN10 As Short = 24
    Public Const SkeyStart As Short = 3
    Const SupportEmail As String = "support@vendor.example"
    Const SalesEmail As String = "sales@vendor.example"
    ReadOnly ContactSupport As String = "contact " & TheName & " Support " & SupportEmail
    ReadOnly ContactSales As String = "contact " & TheName & " Sales " & SalesEmail

    Public AntiPirFilePath As String
    Public AntiPirFilePathNew As String
    ''' <summary>
    ''' Win32 file attribute bits, the same values SetFileAttributes takes.
    ''' </summary>
    Const faREADONLYcon As Short = &H1S
    Const faHIDDENcon As Short = &H2S
    Const faSYSTEMcon As Short = &H4S
    Const faARCHIVEcon As Short = &H20S
    Const faNORMALcon As Short = &H80S

    ''' <summary>
    ''' The control file's name is this prefix, then the lower-cased product ID, then ".sys". Files
    ''' at the newer location use the prefix followed by "1".
    ''' </summary>
    Public AntiPirFilePrefix As String = "MSqbSystek"
    Public Const AntiPirFilePrefixNew As String = "MSqbSystek" & "1"
    Public Const AntiPirFileExt As String = "sys"
    Public AntiPirFileFPrefix As String
    Public AntiPirFileFPrefixNew As String

    Const ProdIDASCI As String = "SCI0"
    Const ProdIDIIF As String = "IIF0"
    Const ProdIDMB As String = "MRB0"
    Const ProdIDCalcIt As String = "CAL0"

    ''' <summary>
    ''' Full path of the control file that DoAntiPiracy decides to read or create.
    ''' </summary>
    Dim AntiPirFFN As String
    Dim AntiPirFFNNew As String

    ''' <summary>
    ''' Builds S from optional pad characters taken from RevAlfa, then pKey, then more pad
    ''' characters. Each character code of pKey is moved by pShift. It returns True on success; on a
    ''' runtime error the handler reports through DoErrorsNoReturn and returns False.
    ''' </summary>
    Private Function EnCodeAsc(ByRef pKey As String, ByRef pShift As Short, ByRef pOutKey As String,
                        Optional ByRef pFrontPad As Short = 0, Optional ByRef pBackPad As Short = 0) As Boolean
        On Error GoTo ErrorHandler
        EnCodeAsc = False
        Dim I, Ic As Object
        Dim Ndx As Object
        Dim ChChr, Chasc As Object
        Dim S As Object = ""
        For I = 1 To pFrontPad
            Ndx = Int(Len(AlfaNum) * 36 + 1)
            ChChr = Mid(RevAlfa, Ndx, 1)
            S = S & ChChr
        Next I
        S = S & pKey
        ' Positions count from the start of S, so the shifted characters are written to positions
        ' 1 through Len(pKey).
        For I = 1 To Len(pKey)
            Ic = Mid(pKey, I, 1)
            Chasc = Asc(Ic)
            Ndx = Chasc + pShift
            Mid(S, I, 1) = Chr(Ndx)
        Next I
        For I = 1 To pBackPad
            Ndx = Int(Len(AlfaNum) * 36 + 1)
            ChChr = Mid(RevAlfa, Ndx, 1)
            S = S & ChChr
        Next I
        pOutKey = S
        EnCodeAsc = True
        Exit Function
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "AP ENA err=" & Ern & " " & Erd
        ' In test runs Stop breaks into the debugger and Resume retries the failing statement.
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7,
                         False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Return EnCodeAsc

    End Function


    ''' <summary>
    ''' Turns the first 21 characters of a coded key, plus a trailing "C", into 22 table characters.
    ''' It then pads the result to 34 characters with random ones. Each character code minus 47
    ''' gives a position in RevAlfa: "0" maps to the first table character and "A" (code 65) to the
    ''' 18th. A character below "0" gives a position of zero or less, Mid raises an error, and the
    ''' handler returns False.
    ''' </summary>
    Public Function CodeKey62To34(ByRef pKey62Coded As String, ByRef pOutKey34 As String) As Boolean
        On Error GoTo ErrorHandler
        CodeKey62To34 = False  ' preset as failed

        Dim Ndx, Chasc As Object
        Dim S, ChChr As Object
        Dim Ev As Object

        ' Left(…,1) followed by Mid(…,2,20) is simply the first 21 characters; the literal "C"
        ' makes 22.
        Dim pKey34 As Object = Left(pKey62Coded, 1) & Mid(pKey62Coded, 2, 20) & "C"

        Dim I, PKL As Object
        ChChr = ""
        S = ""
        For I = 1 To Len(pKey34)
            Chasc = Asc(Mid(pKey34, I, 1))
            Ndx = Chasc - Asc0 + 1
            ChChr = Mid(RevAlfa, Ndx, 1)
            S = S & ChChr
        Next
        Ev = S
        PKL = Len(Ev)
        ' Reseeds from the timer so that each call pads differently.
        Randomize()

        ' add new random chars to complete to length 34
        For I = 1 To 34 - PKL
            ' Twelve padding characters (34 − 22) are drawn from all of RevAlfa except its last 26
            ' characters.
            Ndx = Int((Len(RevAlfa) - 26) * Rnd() + 1)
            ChChr = Mid(RevAlfa, Ndx, 1)
            Ev = Ev & ChChr
        Next

        pOutKey34 = Ev


        Return True


ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "AP CK6_4 err=" & Ern & " " & Erd
        If MyTesting Then Stop : Return False : Resume
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7,
                         False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Return False

    End Function

    ''' <summary>
    ''' Takes a fixed "D" plus the first 20 characters of pKey34 and turns each one back into a
    ''' character code. The code is the character's first position in RevAlfa plus 47, so the first
    ''' table character gives "0". This undoes CodeKey62To34's mapping for any character that
    ''' appears only once in RevAlfa. It returns True, or False through the error handler.
    ''' </summary>
    Private Function DeCode34(ByRef pKey34 As Object,
                            ByRef pOutKey34 As String) As Boolean

        ' decode protected key and return value in current offset
        On Error GoTo ErrorHandler
        Dim ChChr, Ndx, ChasC As Object
        ' This local hides the module-level EKey34 of the same name.
        Dim EKey34 As Object
        Dim Key34 As Object
        Dim I As Object
        Dim S As Object
        pOutKey34 = ""

        Key34 = ""
        S = ""
        ' S is always empty at this point, so the prefix is always "D".
        If Len(S) <> 1 Then
            S = "D"
        End If

        EKey34 = S & Left(pKey34, 20)

        For I = 1 To Len(EKey34)
            ChasC = Mid(EKey34, I, 1)
            Ndx = InStr(RevAlfa, ChasC)
            ' A character that is not in RevAlfa shows "Invalid Codes" and ends the program,
            ' except in test runs.
            If Ndx <= 0 Then
                retB = MyMsgBox("Invalid Codes", MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)
                If Not MyTesting Then End
                Stop
            End If
            ChasC = Chr(Ndx + Asc0 - 1)
            Key34 = Key34 & ChasC
        Next

        pOutKey34 = Key34
        Return True

ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "AP DC34 err=" & Ern & " " & Erd
        If MyTesting Then Stop : Return False : Resume
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7,
                         False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Return False

    End Function

    ''' <summary>
    ''' Decides where the control file lives, reads regional settings, and either creates a new
    ''' control file or validates the existing one. It returns a single result code. On the create
    ''' path the code is -(10000 + periods × 100 + level) for a trial and 100 + level otherwise. On
    ''' the check path it is whatever CheckAPFile returned. Out parameters carry the coded key,
    ''' customer lines, the QBOE flag, the option characters and a failure reason.
    ''' </summary>
    Public Function DoAntiPiracy(pProdID As String, pIsTrialT As String, pWhatLevel As String,
                                Optional ByVal pHowManyTrialPeriods As String = "3",
                                Optional ByVal pUseRegCurUser As Boolean = False,
                                Optional ByVal pReportErr As Boolean = True,
                                Optional ByRef pOutsKey62Coded As String = "",
                                Optional ByRef pCust As String = "",
                                Optional ByVal pKillAfterSleepSeconds As Short = 0,
                                Optional ByRef pCustAR() As String = Nothing,
                                Optional ByRef pOutCustAR() As String = Nothing,
                                Optional ByVal pUseRegClass As Boolean = False,
                                Optional pQBOE As Boolean = False,
                                Optional ByRef pOutQBOE As Boolean = False,
                                Optional ByRef pOutInOptionsStr As String = "",
                                Optional ByRef pOutReason As String = ""
                                ) As Integer
        Dim RetVal As Integer
        Dim APRetNo As Integer
        Dim I As Integer = 0
        Dim J As Integer = 0
        Dim K As Integer = 0
        Dim M As Integer = 0
        Dim N As Integer = 0
        Dim P1 As String = ""
        Dim S As String = ""
        Dim ActRegKey As String = ""
        Dim QBSysKey As String = ""
        Dim S1 As String = ""
        Dim S2 As String = ""
        Dim S3 As String = ""
        Dim S5 As String = ""
        pOutReason = ""

        Try
            ' Both arrays are re-created with eleven empty entries, so values from an earlier call
            ' are dropped.
            ReDim pOutCustAR(10)
            ReDim AntiPCustAR(10)
            ' The FileSystemObject is created once and kept in SysFileObj; CreateAPFileReg and
            ' CheckAPFile use it for GetFile and CreateTextFile.
            If (SysFileObj Is Nothing) Then SysFileObj = CreateObject("Scripting.FileSystemObject")
            AntiPirFilePathNew = GetNewPath()
            fnDebug("DAP, Entered " & AntiPirFilePath & " NEW=" & AntiPirFilePathNew, 5, False, True, True, False, False, False, 3000000)
            ' Servers use UserAppData when no path is set yet; on Vista a non-empty SafePath is
            ' used. On the remaining systems AntiPirFilePath ends up as SafePath.
            If SystemIsServerBol Then
                If AntiPirFilePath = "" Then AntiPirFilePath = UserAppData
            Else
                If OsIsVista Then
                    If SafePath <> "" Then AntiPirFilePath = SafePath
                Else

                    S = Environ("WinDir")
                    S1 = SysFileObj.GetDriveName(S)
                    If Right(S1, 1) <> "\" Then S1 = S1 & "\"

                    AntiPirFilePath = S1
                    AntiPirFilePath = SafePath
                End If
            End If
            AntiPirFileFPrefix = AntiPirFilePath & AntiPirFilePrefix
            AntiPirFileFPrefixNew = AntiPirFilePathNew & AntiPirFilePrefixNew
            If AntiPirFilePathNew <> "" Then AntiPirFilePath = AntiPirFilePathNew

            ' GetValue returns "" for a missing value because of the third argument.
            sCountry = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Control Panel\International\", "sCountry", "")
            gblRegistryCountry = sCountry
            WindowsRegistryDateFormat = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Control Panel\International\", "sShortDate", "")
            gblRegistryShortDateFormat = WindowsRegistryDateFormat
            sLongDate = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Control Panel\International\", "sLongDate", "")

            ' For example, with a new path of C:\Users\Public\ and product ID "XY01", the new file
            ' is C:\Users\Public\MSqbSystek1xy01.sys.
            AntiPirFFN = AntiPirFileFPrefix & LCase(pProdID) & ".sys"
            AntiPirFFNNew = AntiPirFileFPrefixNew & LCase(pProdID) & ".sys"
            S = ""
            ' The control value is looked up in the current-user or local-machine software key,
            ' then through regQuery_A_Key, and finally under classes root.
            If pUseRegCurUser Then
                S = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\LORVETOR\ " & pProdID & "\", "Control", "")
            Else
                S = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\LORVETOR\" & pProdID & "\", "Control", "")
                If S = "" Then
                    S = regQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\LORVETOR\" & pProdID, "Control", True, Nothing)
                End If
            End If
            If S = "" Then
                S = regQuery_A_Key(HKEY_CLASSES_ROOT, "LORVETOR." & pProdID, "Control", True, Nothing)
            End If
            sRegKey = ""
            ' The registry copy was shifted up by one on every character, so DeCode runs with
            ' pSkipBypass True. Mid(S, 2) then drops the leading "1" that CreateAPFileReg adds. An
            ' empty value leaves sRegKey empty.
            If Len(S) > 0 Then
                S = DeCode(S, 1, "N", True)
            End If
            sRegKey = Mid(S, 2)

            ' A file at the new location takes precedence; otherwise the old name is kept, so a
            ' key written by an earlier install is still found.
            Dim mAntiPirFFNNewExists As Boolean = False
            If AntiPirFFNNew <> "" Then
                mAntiPirFFNNewExists = My.Computer.FileSystem.FileExists(AntiPirFFNNew)
            End If
            Dim mAntiPirFFNExists As Boolean = My.Computer.FileSystem.FileExists(AntiPirFFN)
            If mAntiPirFFNNewExists Then
                AntiPirFFN = AntiPirFFNNew
            End If

            ' No control file exists yet, so this is treated as a first run: a fresh key is built
            ' and written.
            If Not My.Computer.FileSystem.FileExists(AntiPirFFN) Then ' no ap file - do default
                fnDebug("DAP, Not in", 5, False, True, True, False, False, False, 3000000)
                sKey62NotCoded = SetUpKey(pWhatLevel, pProdID, pIsTrialT, pHowManyTrialPeriods, "", pCust, "0", pQBOE,
                                          pOutInOptionsStr)
                ' A new file is always created at the new location when one is available.
                If AntiPirFFNNew <> "" Then
                    AntiPirFFN = AntiPirFFNNew
                End If
                If Not CreateAPFileReg(sKey62NotCoded, AntiPirFFN, True, pProdID, False, False, True, pKillAfterSleepSeconds,
                                    pCustAR) Then ' register it
                    I = I
                    fnDebug("DAP, Failed to create", 5, False, True, True, False, False, False, 3000000)
                End If
                ' Worked example: pHowManyTrialPeriods "3" and pWhatLevel "2" give -(10000 + 300 +
                ' 2) = -10302. A non-trial call with the same level gives 102.
                RetVal = -(10000 + Val(pHowManyTrialPeriods) * 100 + Val(pWhatLevel))
                If Left(pIsTrialT, 1) <> "T" Then
                    RetVal = 100 + Val(pWhatLevel)
                End If
                ' Each trial period counts as ten days, so "3" reports 30 days.
                If pReportErr Then
                    If Left(pIsTrialT, 1) = "T" Then
                        K = Val(pHowManyTrialPeriods) * 10
                        retB = MyMsgBox("Trial set to end in " & K & " days", MsgBoxStyle.Information, "", Nothing, "", 0, "", Nothing)
                    End If
                End If
                fnDebug("DAP, Have " & pIsTrialT, 5, False, True, True, False, False, False, 3000000)
                ' Skips the file check, because RetVal already holds the first-run result.
                GoTo CFMts
            End If
            ' process data in call
            APRetNo = CheckAPFile(AntiPirFFN, pProdID, xSkey16NotUsedNow26, xTrial, xPV, xDay, xJJJ, xYY, xProdID4, xVer,
                                xTP, iDaysLeft, pReportErr, False, False, xSkey62NotCoded, xSKey62Coded, True, pCustAR, pOutCustAR,
                                pOutQBOE, pOutInOptionsStr, "")
            ' The module keys are overwritten only when they are empty.
            If Len(sKey62NotCoded) = 0 Then
                sKey62NotCoded = xSkey62NotCoded
            End If
            If Len(sKey62Coded) = 0 Then
                sKey62Coded = xSKey62Coded
            End If
            ' The caller receives the raw code. The adjustments below only drive the trial
            ' messages.
            RetVal = APRetNo
            If APRetNo < 0 Then
                fnDebug("DAP, aCAF " & APRetNo, 5, False, True, True, False, False, False, 3000000)
                ' Worked example: -10215 becomes 10215 − 10000 = 215, so J = 21 days left and M =
                ' 5, the level digit.
                APRetNo = Math.Abs(APRetNo) - 10000 ' this is now the day of trial left
                J = APRetNo \ 10
                M = APRetNo Mod 10
                pvTrial = True
                ' This branch is taken only when the absolute code was below 9970. A full-licence
                ' code such as 102 is positive and skips this block.
                If APRetNo < -30 Then
                    If (pReportErr) Then
                        fnDebug("Trial Period ended - contact LorveTor Sales - contact " & TheName & " Sales " & SalesEmail,
                                5, False, True, True, False, False, False, 3000000)

                        retB = MyMsgBox("Trial Period ended - contact LorveTor Sales - contact " & TheName & " Sales " & SalesEmail,
                            MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)
                    End If
                Else
                    If (pReportErr) Then
                        If Not MyTesting Then
                            fnDebug("DAP 381 - Trial period ends in " & J & " days", 5, False, True, True, False, False, False, 3000000)
                            retB = MyMsgBox("Trial period ends in " & J & " days", MsgBoxStyle.Information, "", Nothing, "", 0, "", Nothing)
                        End If
                    End If
                    APRetNo = M
                End If
            Else
            End If

            If Not IsNothing(pOutsKey62Coded) Then
                pOutsKey62Coded = sKey62Coded
            End If

            APRetNo = APRetNo

        Catch ex As Exception
            pOutReason = "DAP Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString()
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
                             "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7,
                             False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
CFMts:
        fnDebug("DAP Exit " & RetVal & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return RetVal


    End Function

    ''' <summary>
    ''' Writes the control file. Any existing file is deleted first when pKill is set. The key is
    ''' shifted by the day digit from SetUpKey, and the positions listed in the no-encode arrays are
    ''' put back as plain text. Each non-empty customer entry is appended on its own line, and the
    ''' file is marked read-only, hidden and system. With pUpdateRegistry set, a shifted copy of the
    ''' key is also written to the local-machine Control value. It returns True on success, or False
    ''' through the error handler.
    ''' </summary>
    Private Function CreateAPFileReg(ByVal pKey As String, ByVal pFFn As String, ByVal pKill As Boolean, ByVal pProdID As String,
                                    Optional pCheckRegistry As Boolean = False,
                                    Optional ByVal pUpdateRegistry As Boolean = False,
                                    Optional ByVal pDoEncrypt As Boolean = True,
                                    Optional ByVal pKillAfterSleepSeconds As Short = 0,
                                    Optional ByRef pCustAR() As String = Nothing) As Boolean
        On Error GoTo ErrorHandler
        WhereAT = "Create A P F R F"


        Dim sX As String
        Dim e, e1 As Short
        Dim cn As String
        Dim S As String
        Dim S1 As Object
        Dim rS As String
        Dim S2 As String
        Dim S5 As String
        Dim PDayLetter As String

        If My.Computer.FileSystem.FileExists(pFFn) Then
            If InStr(UCase(osProductName), "SERVER 2012") > 0 Then
                S2 = "DAP, CrAF, File Exists S2012 " & pFFn

                fnDebug(S2, 5, False, True, True, False, False, False, 3000000)

            End If
            FileObj = SysFileObj.GetFile(pFFn)
            ' The attributes are read but not used.
            S1 = FileObj.Attributes
            rS = "Retrieved is " & S1

            If pKill Then
                fnDebug("DAP, CrAFR remove ", 5, False, True, True, False, False, False, 3000000)
                ' The read-only flag from an earlier write would make Kill fail, so the attributes
                ' are reset to Normal first.
                SetAttr(pFFn, FileAttribute.Normal)
                Kill(pFFn)
                If pKillAfterSleepSeconds <> 0 Then
                    Sleep(pKillAfterSleepSeconds * 1000)
                End If
            End If
        End If
CNotFound:
        WhereAT = "Create A P F R F -  TS OBJ"

        ' Overwrite is True and Unicode is False, so the file is plain ANSI text, which
        ' CheckAPFile reads back with LineInput.
        tsObj = SysFileObj.CreateTextFile(pFFn, True, False)
        S5 = pKey
        If pDoEncrypt Then
            ' With sProductDayKey "3", every character code rises by three, so "A" becomes "D".
            ' The loop then restores positions 5 and 7 from NoEncodeValuesAR, so CheckAPData can
            ' read the shift digit at position 7 before it decodes anything.
            S5 = DoEncode(pKey, sProductDayKey, "N", False)
            For e = 0 To NoEncNdx - 1
                S1 = NoEncodeValuesAR(e)
                ' An empty stored value ends the restore, so later entries are ignored.
                If Len(S1) = 0 Then Exit For
                e1 = NoEncodeOffSetsAR(e)
                Mid(S5, e1, 1) = S1
            Next
        End If

        WhereAT = "Create A P F R F -  Almost Done"
        ' The module copy now matches the first line of the file.
        sKey62Coded = S5
        sX = S5
        S = S5
        ' Each non-empty customer entry becomes one 128-character EncodeCust line after the key;
        ' empty entries are skipped.
        If Not IsNothing(pCustAR) Then
            For e = 0 To UBound(pCustAR)
                If pCustAR(e) <> "" Then
                    Dim S8 As String = EncodeCust(pCustAR(e))
                    S = S & vbNewLine & S8
                End If
            Next
        End If
        tsObj.Write(S)
        tsObj.Close()

        ' The attributes are set after the stream is closed, so the file is not read-only while it
        ' is being written.
        SetAttr(pFFn, FileAttribute.ReadOnly Or FileAttribute.Hidden Or FileAttribute.System)

        If InStr(UCase(osProductName), "SERVER 2012") > 0 Then
            Dim S20 As String = "DAP, CrAF, File S2012 " & pFFn

            fnDebug(S20, 5, False, True, True, False, False, False, 3000000)
        End If
        If pUpdateRegistry Then
            ' A 62-character key becomes "1" plus its first 61 characters, and then every
            ' character is shifted by one. DoAntiPiracy and CheckAPFile reverse both steps when
            ' they read the value back.
            sX = "1" & Left(sX, Len(sX) - 1) ' 1 is ASC A or another prod code not likely.
            ' shift key code rather than Product code to 1
            sX = DoEncode(sX, 1, "N", True)

            regCreate_Key_Value(HKEY_LOCAL_MACHINE, "Software\LorveTor\" & pProdID, "Control", sX, 1)
            e = e
        End If
        WhereAT = "Create A P F R F - Done"
        CreateAPFileReg = True

        Exit Function
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "CAP FR err=" & Ern & " " & Erd
        If MyTesting Then Stop : Return False : Resume
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7,
                         False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Return CreateAPFileReg

    End Function

    ''' <summary>
    ''' Checks the control file, and optionally the registry, then reads the file and hands the key
    ''' to CheckAPData. It returns that result or one of the ErrAP codes. Line one of the file is
    ''' the coded key, and any further lines are customer entries decoded into pOutCustAR. When pEnd
    ''' is set, outside test runs, a failed check closes the program through CloseEnd.
    ''' </summary>
    Public Function CheckAPFile(ByRef pFFn As String, ByRef pThisProdID As String, ByRef pOutSkey16 As String,
                            ByRef pOutTrial As String, ByRef pOutPV As String, ByRef pOutDay As String,
                            ByRef pOutJJJ As String, ByRef pOutYY As String, ByRef pOutProdID4 As String,
                            ByRef pOutVer As String, ByRef pOutTrialPeriods As String, ByRef pOutDaysLeft As Short,
                            Optional ByRef pEnd As Boolean = True,
                            Optional ByRef pCheckRegistry As Boolean = False,
                            Optional ByRef pUpdateRegistry As Boolean = False,
                            Optional ByRef pOutKey62NotCoded As String = Nothing,
                            Optional ByRef pOutKey62Coded As String = Nothing,
                            Optional ByRef pDoEnCode As Boolean = True,
                            Optional ByRef pCustAR() As String = Nothing,
                            Optional ByRef pOutCustAR() As String = Nothing,
                            Optional ByRef pOutQBOE As Boolean = False,
                            Optional ByRef pOutOptionsStr As String = "",
                            Optional ByRef pOutReason As String = ""
                        ) As Integer
        Dim I As Short = 0
        Dim J As Short = 0
        Dim K1 As Short = 0
        Dim M As Short = 0
        Dim N As Short = 0
        Dim S As String = ""
        Dim S1 As String = ""
        Dim S2 As String = ""
        Dim APRetNo As Integer = ErrAPNoReg
        Dim S3 As String = ""
        Dim S5 As String = ""
        Dim Key62NotCoded As String = New String(" ", 3)
        pOutReason = ""
        ' CheckAPData measures elapsed trial days from this value.
        UseTodaysDate = Today
        If MyTesting Then
        End If
        Dim I1 As Short
        Dim CustAR() As String

        Try
            sRegKey = ""
            If pCheckRegistry Then
                S = regQuery_A_Key(HKEY_LOCAL_MACHINE, "Software\LORVETOR\" & pThisProdID, "Control", True, Nothing)
                If S = "" Then
                    S = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\Software\LORVETOR\" & pThisProdID & "\", "Control", "")
                End If
                S = DeCode(S, 1, "N", True)
                If Len(S) > 0 Then sRegKey = Mid(S, 2) & "-"
            End If

            ' When SetUpKey has not run in this session, positions 5 and 7 are marked as plain.
            ' Only position 5 gets a value ("0"). The empty second value stops CheckAPData's
            ' restore loop, so position 7 keeps the plain day digit that is already in the file.
            If NoEncNdx = 0 Then
                ReDim NoEncodeOffSetsAR(3)
                ReDim NoEncodeValuesAR(3)
                NoEncodeOffSetsAR(0) = 5S
                NoEncodeValuesAR(0) = "0"
                NoEncodeOffSetsAR(1) = 7S
                NoEncNdx = 2
            End If

            ' A registry key without a file means the file was removed after installation.
            If Not My.Computer.FileSystem.FileExists(pFFn) AndAlso Len(sRegKey) > 0 Then ' no ap file but issued
                APRetNo = ErrAPNoFile
                retB = MyMsgBox("Installation was done but required Installation files have not been found contact " &
                    TheName & " Support " & SupportEmail & vbNewLine & APRetNo, MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)
                If pEnd Then
                    If MyTesting Then
                        Stop
                        GoTo ErrPro
                    End If
                    CloseEnd()
                End If
                GoTo ErrPro
            End If
            If My.Computer.FileSystem.FileExists(pFFn) AndAlso Len(sRegKey) = 0 And pCheckRegistry Then ' Ap file but no registered key 
                APRetNo = ErrAPNoReg
                retB = MyMsgBox("Installation was previously done and controls are still in place. contact " & TheName & " Support " &
                    SupportEmail & vbNewLine & APRetNo, MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)

                If pEnd Then
                    If MyTesting Then
                        Stop
                        Return ErrAPNoReg
                    End If
                    CloseEnd()
                End If
                GoTo ErrPro
            End If

            If My.Computer.FileSystem.FileExists(pFFn) Then ' test for updates and correct data
                S2 = ""
                If InStr(UCase(osProductName), "SERVER 2012") > 0 Then
                    S2 = "S2012 " & pFFn
                End If
                fnDebug("DAP, CAF, File exists " & S2, 5, False, True, True, False, False, False, 3000000)
                FileObj = SysFileObj.GetFile(pFFn)
                I1 = 0
                FileOpen(1, pFFn, OpenMode.Input)
                ReDim CustAR(10)
                ' The first line is always the coded key. Reading stops there when the caller
                ' wants no customer array.
                Do Until EOF(1)
                    S = LineInput(1)
                    I1 = I1 + 1
                    If I1 = 1 Then
                        sKey62Coded = S
                        If IsNothing(pOutCustAR) Then
                            Exit Do
                        End If
                    Else
                        ' The second line goes to CustAR(0). ReDim CustAR(10) leaves room for
                        ' eleven customer lines.
                        S1 = DeCodeCust(S)
                        CustAR(I1 - 2) = S1
                    End If
                Loop
                S3 = sKey62Coded
                FileClose(1)
                If InStr(UCase(osProductName), "SERVER 2012") > 0 Then
                    fnDebug("DAP, CAF, File exists  S2012 " & sKey62Coded, 5, False, True, True, False, False, False, 3000000)
                End If
                ' The array is trimmed to the lines actually read. With only the key line, it
                ' stays at eleven empty entries.
                If I1 > 1 Then
                    ReDim Preserve CustAR(I1 - 2)
                End If
                If Not IsNothing(pOutCustAR) Then pOutCustAR = CustAR
            ElseIf Not My.Computer.FileSystem.FileExists(pFFn) AndAlso Len(sRegKey) = 0 AndAlso pCheckRegistry Then
                APRetNo = ErrAPNoFile
                retB = MyMsgBox("Installation was done but required Installation files have not been found contact " &
                    TheName & " Support " & SupportEmail & vbNewLine & APRetNo, MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)
                If pEnd Then
                    If MyTesting Then
                        Stop
                        GoTo ErrPro
                    End If
                    CloseEnd()
                End If
                GoTo ErrPro
            End If
            If Len(sRegKey) > 0 Then

                ' The registry holds the first 61 key characters plus the "-", so dropping the
                ' last character from each side compares the same 61 characters.
                If (Left(sRegKey, Len(sRegKey) - 1) <> Left(sKey62Coded, Len(sKey62Coded) - 1)) Then

                    APRetNo = ErrAPRegNE
                    If MyTesting Then
                    End If
                    retB = MyMsgBox("Installation Controls have been corrupted.contact " & TheName & " Support " & SupportEmail &
                        vbNewLine & APRetNo, MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)
                    If pEnd Then
                        If MyTesting Then
                            Stop
                            GoTo ErrPro
                        End If
                    End If
                    GoTo ErrPro
                    ' make sure key is the same as was input 
                End If
            End If

            fnDebug("DAP, CAPF, Fall through ", 5, False, True, True, False, False, False, 3000000)

            DtCreated = FileObj.DateCreated
            DtModified = FileObj.DateLastModified

            If DtCreated <> DtModified Then
                fnDebug("CAF, Date Created <> DtModified " & DtCreated & "<>" & DtModified, 5, False, True, True, False, False, False, 3000000)
            End If

            ' The default is 100 days before today. When DtCreated's text contains a space, the
            ' part before it (the date under the current culture) is used instead.
            sFileCreateDate = Date.FromOADate(UseTodaysDate.ToOADate() - 100)
            J = InStr(DtCreated, " ")
            If J > 0 Then
                sFileCreateDate = Left(DtCreated, J - 1)
            End If
            ' The date text is converted back under the same culture, and CheckAPData counts trial
            ' days from it.
            dtFileCreateDate = sFileCreateDate
            APRetNo =
                CheckAPData(sKey62Coded, pThisProdID, pOutSkey16, pOutTrial, pOutPV, pOutDay, pOutJJJ, pOutYY, pOutProdID4,
                            pOutVer, pOutTrialPeriods, pOutDaysLeft, pEnd, pCheckRegistry, pUpdateRegistry, pOutKey62NotCoded,
                            pOutKey62Coded, pDoEnCode, False, pCustAR, pOutQBOE, pOutOptionsStr, pOutReason)
            J = J
        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Check AP FIle Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            Dim X10 As String = Right(ex.StackTrace, 20)
            If MyTesting Then
                If Not ex.StackTrace Is Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString()
            End If
            If MyTesting Then Stop
            fnDebug("Corruption in install files (CAF) " & Ern & " " & Erd, 5, False, True, True, False, False, False, 3000000)

            MyMsgBox("Corruption in install files (CAF) " & Ern & " " & Erd, MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)
            CloseEnd()
        End Try
ErrPro:
ExitOtherUtil:
        fnDebug("ChkAP Exit " & APRetNo, 5, False, True, True, False, False, False, 3000000)


        Return APRetNo

    End Function

    ''' <summary>
    ''' Decodes the coded key with the shift found at position 7 and restores the plain positions.
    ''' It then splits the key into its fields and rebuilds the creation day from the three-digit
    ''' day number. Trial days left come from the control file's creation date and the trial length.
    ''' A product mismatch, a bad date or an expired trial is reported, and when pEnd is set the
    ''' program closes outside test runs.
    ''' </summary>
    Public Function CheckAPData(ByRef pFileKey62 As String, ByRef pThisProdID As String, ByRef pOutSkey26 As String,
                               ByRef pOutTrial As String, ByRef pOutPV As String, ByRef pOutDay As String,
                               ByRef pOutJJJ As String, ByRef pOutYY As String, ByRef pOutProdID4 As String,
                               ByRef pOutVer As String, ByRef pOutTrialPeriods As String, ByRef pOutDaysLeft As Short,
                               Optional ByRef pEnd As Boolean = True,
                               Optional ByRef pCheckRegistry As Boolean = False,
                               Optional ByRef pUpdateRegistry As Boolean = False,
                               Optional ByRef pOutKey62NotCoded As String = Nothing,
                               Optional ByRef pOutKey62Coded As String = Nothing,
                               Optional ByRef pDoEnCode As Boolean = True,
                               Optional ByRef pCheckCust As Boolean = False,
                               Optional ByRef pCustAR() As String = Nothing,
                              Optional ByRef pOutQBOE As Boolean = False,
                              Optional ByRef pOutOptionsStr As String = "",
                              Optional ByRef pOutReason As String = "") As Integer
        Dim S1 As String
        Dim S2, S As String
        Dim K As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim RetVal As Integer = -99939
        Dim TempStr As String = ""
        Dim DtFormat As String = ""
        pOutReason = ""
        Dim Jj As Short

        Try

            ' Positions 5 and 7 are stored unshifted, so the level and the shift digit can be read
            ' before decoding.
            pOutVer = Mid(pFileKey62, 5, 1)
            pOutDay = Mid(pFileKey62, 7, 1)
            If pDoEnCode Then
                S = pFileKey62
                ' DeCode leaves every position listed in the no-encode arrays untouched, and the
                ' loop then writes back the stored plain values.
                S2 = DeCode(pFileKey62, pOutDay, "N", False)
                For K = 0 To NoEncNdx - 1
                    S1 = NoEncodeValuesAR(K)
                    If Len(S1) = 0 Then Exit For
                    X = NoEncodeOffSetsAR(K)
                    Mid(S2, X, 1) = S1
                Next
                S1 = S2
            End If

            sKey62NotCoded = S1

            ' The plain layout is: 5 level, 6/9/14 day-number digits, 7 shift digit,
            ' 8/15/12/16/22/25 product ID characters in order, 10 trial periods, 13/17 year
            ' digits, 18 PV, 19 trial flag, 20 QBOE and 23–24 options.
            pOutVer = Mid(sKey62NotCoded, 5, 1)
            sJ2 = Mid(sKey62NotCoded, 6, 1)
            pOutDay = Mid(sKey62NotCoded, 7, 1)
            Mid(pOutProdID4, 1, 1) = Mid(sKey62NotCoded, 8, 1)
            sJ3 = Mid(sKey62NotCoded, 9, 1)
            Mid(pOutTrialPeriods, 1, 1) = Mid(sKey62NotCoded, 10, 1)
            Mid(pOutProdID4, 3, 1) = Mid(sKey62NotCoded, 12, 1)
            sY1 = Mid(sKey62NotCoded, 13, 1)
            sJ1 = Mid(sKey62NotCoded, 14, 1)
            Mid(pOutProdID4, 2, 1) = Mid(sKey62NotCoded, 15, 1)
            Mid(pOutProdID4, 4, 1) = Mid(sKey62NotCoded, 16, 1)
            sY2 = Mid(sKey62NotCoded, 17, 1)
            Mid(pOutPV, 1, 1) = Mid(sKey62NotCoded, 18, 1)
            Mid(pOutTrial, 1, 1) = Mid(sKey62NotCoded, 19, 1)
            pOutQBOE = (Mid(sKey62NotCoded, 20, 1) = "1")

            K = 0
            Mid(pOutProdID4, 5, 1) = Mid(sKey62NotCoded, 22, 1)
            Mid(pOutProdID4, 6, 1) = Mid(sKey62NotCoded, 25, 1)
            K = K + 1
            Dim MultUsersDoubled As Boolean = True
            pOutOptionsStr = Mid(sKey62NotCoded, 23, 2)
            pOutJJJ = sJ1 & sJ2 & sJ3
            pOutYY = sY1 & sY2
            ' The length of the caller's string decides how many characters are copied: the
            ' 26-character field from DoAntiPiracy receives positions 4 to 29.
            pOutSkey26 = Mid(sKey62NotCoded, 4, Len(pOutSkey26))
            ProdKey26 = pOutSkey26
            If pCheckCust Then
            End If


            ' The whole out ID, including the characters from positions 22 and 25, must equal
            ' pThisProdID. RetVal is still -99939 when the mismatch message is shown.
            If Len(pThisProdID) > 0 Then
                ' decode product ID if already from the progam being used

                If pThisProdID <> pOutProdID4 Then
                    retB = MyMsgBox("Required installation file from this product is corrupt contact " & TheName & " Support " &
                         SupportEmail & vbNewLine & RetVal, MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)
                    If pEnd Then
                        If MyTesting Then
                            Stop
                            GoTo ErrPro1
                        End If
                        CloseEnd()
                    End If
                End If
            End If

            ' Worked example: the digits "121" give Y = 108, day = 108 mod 31 = 15 and month =
            ' (108 − 1) \ 31 = 3. This reverses SetUpKey's 3 × 31 + 15 + 13.
            Y = Val(pOutJJJ) - 13
            X = Y Mod 31
            If X = 0 Then X = 1
            K = (Y - 1) \ 31
            sMM = Format(K, "00")
            sDD = Format(X, "00")

            If UCase(Left(WindowsRegistryDateFormat, 1)) = "D" Then
                S = sDD & "/" & sMM & "/" & pOutYY
            Else
                S = sMM & "/" & sDD & "/" & pOutYY
            End If

            ' The year-month-day form does not depend on regional settings, and a two-digit year
            ' is prefixed with "20".
            S = pOutYY & "-" & sMM & "-" & sDD
            If pOutYY.Length = 2 Then S = "20" & S
            If Not IsDate(S) Then

                Msg = "Corruption in install files (CAD-date) sss=" & S & "/" & pOutJJJ & " date format=" &
                                        RegistryDateFormat
                MyMsgBox(Msg, MsgBoxStyle.OkOnly, "", Nothing, "", 0, "", Nothing)
                fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
                If MyTesting Then
                    Stop
                    GoTo ErrPro1
                End If
                CloseEnd()
            End If
            sKeyDate = CDate(S)

            If MyTesting Then
            End If

            ' Whole days between today and the control file's creation date; the conversion to
            ' Short drops any fraction.
            Jj = UseTodaysDate.ToOADate() - dtFileCreateDate.ToOADate()

            If pOutTrial = "T" Then
                ' Worked example: 3 periods give 30 days, and a file created 33 days ago gives -3.
                ' Because -3 + 2 < 0, the trial has expired; at 32 days the result is 0 and the
                ' trial is still running.
                K = Val(pOutTrialPeriods) * 10
                pOutDaysLeft = K - Jj
                If pOutDaysLeft + 2 < 0 Then

                    RetVal = ErrAPBadTrial
                    If pEnd Then
                        If MyTesting Then
                            Stop
                            GoTo ErrPro1
                        End If
                        CloseWmsg("The Trial period has ended - contact " & TheName & " Sales " & SalesEmail)
                    End If
                    ' The returned code is ErrTrialExpired whichever branch ran above.
                    pOutDaysLeft = pOutDaysLeft * 10
                    RetVal = ErrTrialExpired

                    GoTo ErrPro1
                End If
                ' Worked example: 21 days left at PV "5" gives -(10000 + 210 + 5) = -10215, which
                ' DoAntiPiracy splits back into 21 and 5.
                RetVal = -(10000 + pOutDaysLeft * 10 + pOutPV)
            Else
                RetVal = Val(pOutPV) + 100
            End If

            ' A trial code is expected to be negative, so a positive value above 10000 is treated
            ' as corruption.
            If pOutTrial = "T" Then
                If RetVal > 10000 Then
                    RetVal = ErrAPBadTrial
                    retB = MyMsgBox("Corruption on installation file - Positive contact " & TheName & " Support " & SupportEmail &
                         vbNewLine & RetVal, MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)
                    If pEnd Then
                        If MyTesting Then
                            Stop
                            GoTo ErrPro1
                        End If
                        CloseEnd()
                    End If

                End If
            End If

        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Check AP Data Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            Dim msg1 As String = Right(ex.StackTrace, 20)
            If MyTesting Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString()
                Stop
            End If

            MyMsgBox("Corruption in install files (CAPD) " & Ern & " " & Erd, MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)

            RetVal = ErrAPRegNE
        End Try
ErrPro1:
        If Not IsNothing(pOutKey62NotCoded) Then pOutKey62NotCoded = DeCode(TempStr, pOutDay, "N", False)
        If Not IsNothing(pOutKey62Coded) Then pOutKey62Coded = TempStr

ExitOtherUtil:

        fnDebug("CapD exit " & RetVal, 5, False, True, True, False, False, False, 3000000)

        Return RetVal

    End Function

    ''' <summary>
    ''' Builds a new plain 62-character key from today's date and the caller's values. All positions
    ''' are first filled with random digits and upper-case letters. The product, date, level, trial,
    ''' QBOE and option fields are then written at fixed positions. It also sets sProductDayKey and
    ''' the no-encode arrays that CreateAPFileReg needs, so it must run before that call. On any
    ''' error it shows a message and closes the program.
    ''' </summary>
    Private Function SetUpKey(ByRef pPV As String, ByRef pProdID4 As String, ByRef pTrial As String, ByRef pTrialPeriods As String,
                             Optional ByRef pDayOfWk As String = "", Optional ByRef pCust As Object = Nothing,
                             Optional pMaxUsersDoubled As String = "0",
                             Optional pQBOE As Boolean = False, Optional pOptionsStr As String = "") As String
        Dim I As Short = 0
        Dim rint As Short = 0
        Dim iJDay As Short = 0
        Dim K As Short = 0
        Dim sSkey62NotEncoded As String = ""
        Dim sShortDate As String = ""
        Dim pStr As String
        Dim sJDay As String = New String(" ", 3)
        On Error GoTo ErrOn

        ' Two spaces keep positions 23–24 filled when no options are given.
        If pOptionsStr = "" Then
            pOptionsStr = "  "
        End If

        sShortDate = ""
        UseTodaysDate = Today
        If MyTesting Then

        End If


        pStr = ""
        If Len(pDayOfWk) > 0 Then pStr = pDayOfWk
        ' A missing or zero day digit is replaced by Weekday of today, which returns 1 to 7, so
        ' the encoding shift is between 1 and 7.
        If Len(pStr) = 0 Or Val(pStr) = 0 Then
            pStr = Weekday(UseTodaysDate)
        End If

        sProductDayKey = pStr

        Randomize()
        ' fill the key with random characters
        For I = 1 To Len(sKey62NotCoded)
            rint = Int(36 * Rnd() + 1)
            Mid(sKey62NotCoded, I, 1) = Mid(AlfaNum, rint, 1)
        Next
        sMM = VB6.Format(Month(UseTodaysDate), "00")
        sDD = VB6.Format(DateAndTime.Day(UseTodaysDate), "00")
        I = Year(UseTodaysDate)
        ' Only the last two digits of the year are stored, split between positions 13 and 17.
        If I > 2000 Then
            I = I - 2000
        End If
        sYY = VB6.Format(I, "00")
        sM1 = Mid(sMM, 1, 1)
        sM2 = Mid(sMM, 2, 1)
        sD1 = Mid(sDD, 1, 1)
        sD2 = Mid(sDD, 2, 1)
        sY1 = Mid(sYY, 1, 1)
        sY2 = Mid(sYY, 2, 1)
        ' Worked example: month 3, day 15 gives 3 × 31 + 15 + 13 = 121, stored as "1" at position
        ' 14, "2" at 6 and "1" at 9.
        iJDay = Val(sMM) * 31 + Val(sDD) + 13
        sJDay = VB6.Format(iJDay, "000")
        sJ1 = Mid(sJDay, 1, 1)
        sJ2 = Mid(sJDay, 2, 1)
        sJ3 = Mid(sJDay, 3, 1)

        ' The arrays are resized to five slots, but only two entries are filled, so NoEncNdx ends
        ' at 2.
        NoEncNdx = 0
        ReDim NoEncodeOffSetsAR(4)
        ReDim NoEncodeValuesAR(4)
        ' Position 5 is forced to "0" and kept plain, which CheckAPData reads as the level before
        ' decoding.
        Mid(sKey62NotCoded, 5, 1) = "0"
        NoEncodeOffSetsAR(NoEncNdx) = 5S
        NoEncodeValuesAR(NoEncNdx) = Mid(sKey62NotCoded, NoEncodeOffSetsAR(NoEncNdx), 1)
        NoEncNdx += 1
        Mid(sKey62NotCoded, 6, 1) = CObj(sJ2)
        ' The shift digit at position 7 is recorded as plain, so it survives encoding and can be
        ' read back first.
        Mid(sKey62NotCoded, 7, 1) = pStr
        NoEncodeOffSetsAR(NoEncNdx) = 7S
        NoEncodeValuesAR(NoEncNdx) = Mid(sKey62NotCoded, NoEncodeOffSetsAR(NoEncNdx), 1)
        NoEncNdx += 1
        Mid(sKey62NotCoded, 8, 1) = Mid(pProdID4, 1, 1)
        Mid(sKey62NotCoded, 9, 1) = CObj(sJ3)
        Mid(sKey62NotCoded, 10, 1) = Mid(pTrialPeriods, 1, 1)
        Mid(sKey62NotCoded, 12, 1) = Mid(pProdID4, 3, 1)
        Mid(sKey62NotCoded, 13, 1) = CObj(sY1)
        Mid(sKey62NotCoded, 14, 1) = CObj(sJ1)
        Mid(sKey62NotCoded, 15, 1) = Mid(pProdID4, 2, 1)
        Mid(sKey62NotCoded, 16, 1) = Mid(pProdID4, 4, 1)
        Mid(sKey62NotCoded, 17, 1) = CObj(sY2)

        ' Only the first character of PV and of the trial text is stored; "T" at position 19 marks
        ' a trial for CheckAPData.
        Mid(sKey62NotCoded, 18, 1) = Left(pPV, 1) ' pv 2nd dig
        Mid(sKey62NotCoded, 19, 1) = Left(pTrial, 1) 'x t etc
        If Not pQBOE Then
            Mid(sKey62NotCoded, 20, 1) = "0"
        Else
            Mid(sKey62NotCoded, 20, 1) = "1"
        End If

        Mid(sKey62NotCoded, 21, 1) = "0"
        K = 0
        Mid(sKey62NotCoded, 22, 1) = Mid(pProdID4, 5, 1)
        Mid(sKey62NotCoded, 25, 1) = Mid(pProdID4, 6, 1)
        Dim MultUsersDoubled As Boolean = True
        ' Writes exactly two characters; a longer options string is cut to two.
        Mid(sKey62NotCoded, 23, 2) = (pOptionsStr)

        Mid(sKey62NotCoded, 27, 1) = CStr(Mid(sShortDate, 19, 1) = (pMaxUsersDoubled))

        sSkey62NotEncoded = sKey62NotCoded

        SetUpKey = sSkey62NotEncoded

        Exit Function
ErrOn:
        Ern = Err.Number
        Erd = Err.Description
        MyMsgBox("Basic Startup Err= " & Ern & " " & Erd, 0, "", Nothing, "", 0, "", Nothing)
        CloseEnd()

    End Function

    ''' <summary>
    ''' For type "N", adds Val(pKey) to every character code, with no positions skipped. For example
    ''' "A" with key "3" becomes "D". Any other type returns spaces of the same length. Callers that
    ''' need plain positions restore them afterwards.
    ''' </summary>
    Public Function DoEncode(ByRef pS As String, ByRef pKey As String, Optional ByRef pType As String = "N",
                            Optional ByRef pSkipBypass As Boolean = False) As String
        Dim I As Short
        Dim Chasc As Integer
        Dim TmpStr As String
        Dim S As String = pS ' get len S
        Dim SOut As String = Space(Len(S))
        Dim iRC As Short
        Dim I1 As String = UCase(pType)

        Select Case I1

            Case "N"

                For I = 1 To Len(S)
                    Chasc = Asc(Mid(S, I, 1)) + Val(pKey)
                    Mid(SOut, I, 1) = Chr(Chasc)
                Next
            Case "I"
        End Select

        DoEncode = SOut

    End Function

    ''' <summary>
    ''' Reverses DoEncode by subtracting the key from each character code. A negative key is
    ''' replaced by a number read from the text itself: from position 4 when the text is 16
    ''' characters long, otherwise from position 7. Unless pSkipBypass is set, some positions are
    ''' copied unchanged.
    ''' </summary>
    Public Function DeCode(ByRef pS As String, ByRef pKey As String, Optional ByRef pType As String = "N",
                           Optional ByRef pSkipBypass As Boolean = False) As String
        Dim iOffset, I, J As Short
        Dim CharVal As Integer
        Dim TmpStr As String
        Dim Chasc, iRC As Short

        ' decode protected key and return value in current offset
        Dim iKey As Short = Val(pKey)
        If iKey < 0 Then
            If Len(pS) = 16 Then
                iKey = Val(Mid(pS, 4))
            Else
                iKey = Val(Mid(pS, 7))
            End If
        End If

        TmpStr = pS
        Dim C As String
        Dim S As String = pS ' get len S
        Dim SOut As String = Space(Len(S))

        Dim I1 As String = UCase(pType)
        Select Case I1

            Case "N"
                For I = 1 To Len(TmpStr)
                    C = Asc(Mid(TmpStr, I, 1))
                    CharVal = C - iKey
                    Dim DoDecode As Boolean = True 'only for trial codes
                    If Not pSkipBypass Then
                        ' Sixteen-character codes keep positions 2 and 4 as plain; other lengths
                        ' keep every position listed in the first NoEncNdx entries of
                        ' NoEncodeOffSetsAR.
                        If Len(pS) = 16 And (I = 2 Or I = 4) Then
                            DoDecode = False
                        Else
                            If Not Len(pS) = 16 Then
                                For J = 0 To NoEncNdx - 1 'loop thru array
                                    iOffset = NoEncodeOffSetsAR(J)
                                    If I = iOffset Then
                                        DoDecode = False 'flag not to do decoding
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    End If

                    If DoDecode Then

                        Mid(SOut, I, 1) = Chr(CharVal)

                    Else
                        Mid(SOut, I, 1) = Mid(TmpStr, I, 1)
                    End If
                Next
                J = J
            Case "I"
        End Select

        DeCode = SOut

    End Function
    ''' <summary>
    ''' Loads each line of the file into the list on frmReadMe and shows it modally. A missing file
    ''' does nothing. A declined agreement shows a message and ends the program.
    ''' </summary>
    Private Function ReadLicense(ByRef pReadMeFile) As Object
        If My.Computer.FileSystem.FileExists(pReadMeFile) Then
            FileOpen(1, pReadMeFile, OpenMode.Input)
            Dim str As Object
            Do Until EOF(1)
                str = LineInput(1)

                frmReadMe.lstReadMe.Items.Add(str)
            Loop
            FileClose(1)

            frmReadMe.ShowDialog()
            If Not bLicenseAccepted Then
                retB = MyMsgBox("Since you declined the agreement please uninstall this product", MsgBoxStyle.Critical, "", Nothing, "", 0, "", Nothing)
                End
            End If
        End If


    End Function
    ''' <summary>
    ''' Returns 128 random CustAlfa characters with pS written in reverse from position 4, each
    ''' character code raised by one. Positions 122–123 hold the length as two digits. For example
    ''' "AB" puts "C" at 4 and "B" at 5, plus "02".
    ''' </summary>
    Public Function EncodeCust(ByRef pS As Object) As String
        Dim CharVal As Short
        Dim Count As Short
        Dim C As Short
        Dim TmpStr, DecodeVal As String
        Dim RetVal As String = New String(" ", 128)
        ' encode pS and return value in current offset
        EncodeCust = ""
        For Count = 1 To Len(RetVal)
            ' Randomize inside the loop reseeds from the timer on every pass.
            Randomize()
            Dim Tmp As Object = Rnd()
            Dim Ndx As Short = Int(Len(CustAlfa) * Tmp + 1)
            DecodeVal = Mid(CustAlfa, Ndx, 1)
            Mid(RetVal, Count, 1) = DecodeVal
        Next

        Count = 3

        For C = Len(pS) To 1 Step -1
            Count = Count + 1
            If C > Len(RetVal) - 5 Then Exit For
            TmpStr = Mid(pS, C, 1)
            CharVal = Asc(TmpStr) + 1
            DecodeVal = Chr(CharVal)
            Mid(RetVal, Count, 1) = DecodeVal
        Next
        Mid(RetVal, 122, 2) = VB6.Format(Len(pS), "00")


        EncodeCust = RetVal

    End Function
    ''' <summary>
    ''' Reads the length from positions 122–123, then walks from position length + 3 back down to 4,
    ''' lowering each character code by one. This restores the original order: the "AB" example
    ''' yields "A" then "B". SAr has one spare element, which stays empty and adds nothing to the
    ''' Join.
    ''' </summary>
    Public Function DeCodeCust(ByRef pS As String) As String
        Dim I As Short
        Dim J As Short
        Dim CharVal As Short
        Dim LenOut As String
        Dim RetVal As String = New String(" ", 128)
        Dim TmpStr As String
        ' decode pS and return value in current offset
        DeCodeCust = ""
        LenOut = Mid(pS, 122, 2)
        Dim LenNumb As Short = Val(LenOut)
        Dim SAr(LenNumb) As String

        Dim DecodeVal As String
        J = 0
        For I = LenNumb + 3 To 4 Step -1

            TmpStr = Mid(pS, I, 1)
            DecodeVal = ""
            CharVal = Asc(TmpStr) - 1
            DecodeVal = Chr(CharVal)
            If DecodeVal = "" Then Return (DeCodeCust)
            SAr(J) = DecodeVal
            J = J + 1
        Next
        DeCodeCust = Join(SAr, "")

    End Function
    ''' <summary>
    ''' Checks the Windows registered organisation, or pName when given, against the list of names
    ''' built from BadRegisteredOrg. It returns False with a reason when the organisation is blank
    ''' or on the list, and True otherwise. An exception is reported and the function returns False.
    ''' </summary>
    Public Function IsWindowsRegOwnerGood(Optional ByVal pName As Object = Nothing,
                                         Optional ByRef pOutReason As String = "") As Boolean
        Dim J As Integer = 0
        Dim WindowsRegisteredOrg As String = ""
        Dim wOrgUpper As String = ""
        Try
            WindowsRegisteredOrg = RegisteredOrg
            If pName IsNot Nothing Then WindowsRegisteredOrg = pName
            wOrgUpper = UCase(WindowsRegisteredOrg)
            If WindowsRegisteredOrg = "" Then
                pOutReason = ("Windows Registration Organization Is blank ")
                GoTo ExitAndCloseEnd
            End If
            ' check to see if this is a bogus organization

            J = System.Array.IndexOf(BadRegisteredOrgAR, WindowsRegisteredOrg)
            ' IndexOf is case-sensitive, so a mixed-case spelling that differs from the list is
            ' caught only by the case-insensitive loop further down.
            If J < 0 Then J = System.Array.IndexOf(BadRegisteredOrgAR, wOrgUpper)
            If J >= 0 Then
                pOutReason = "in manufacturers list. Must be unique to your organization " & WindowsRegisteredOrg
                GoTo ExitAndCloseEnd
            End If

            If WindowsRegisteredOrg = "" Then
                pOutReason = "Invalid Windows Register Organization is blank"
                GoTo ExitAndCloseEnd
            End If

            For J = 0 To UBound(BadRegisteredOrgAR)
                If wOrgUpper = UCase(BadRegisteredOrgAR(J)) Then
                    pOutReason = "Invalid Organization=" & WindowsRegisteredOrg & " must be unique to your organization "
                    GoTo ExitAndCloseEnd
                End If
            Next
            Return True
ExitAndCloseEnd:
            Return False
        Catch ex As Exception
            pOutReason = "Is Windows Reg Owner Good Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString()
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
                             "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7,
                             False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try


    End Function
    ''' <summary>
    ''' Packs the name, zip, phone and TheRealmID into one length-prefixed string, encrypts it with
    ''' StringCipher.Encrypt and overwrites the registration file under CTLPath. It returns True on
    ''' success; on failure it sets pOutReason and returns False.
    ''' </summary>
    Public Function DoSaveRegistrationInfo(ByVal pName As String, ByVal pPhone As String, ByVal pZip As String,
                                         Optional ByRef pOutReason As String = "") As Boolean
        Dim J, I26 As Integer
        Dim Statement, S4 As String

        Dim RIFileStr As String
        Dim RIFile As String
        Dim EncRegStr As String

        Try

            retB = 0
            pOutReason = ""

            ' Worked example: zip length 5, name length 3 and phone length 10 give the header
            ' "021" "05" "2" "003" "10". The three values follow, then a three-digit realm ID
            ' length, the ID itself and the closing "049".
            RIFileStr = "021" & Format(Len(pZip), "00") & "2" & Format(Len(pName), "000") & Format(Len(pPhone), "00") &
                                pName &
                                pZip & pPhone & QBOAPIV3DT.QBAPIV3Cl.TheRealmID.Length.ToString("000") & QBOAPIV3DT.QBAPIV3Cl.TheRealmID &
                        "049"

            TheFFN = CTLPath & ActRegFn
            If MyTesting Then
                Stop
            End If

            EncRegStr = StringCipher.Encrypt(RIFileStr, "YOUR_REGISTRATION_CIPHER_KEY")

            My.Computer.FileSystem.WriteAllText(CTLPath & ActRegFn, EncRegStr, False)
            DoSaveRegistrationInfo = True
        Catch ex As Exception
            pOutReason = "Do Save Registration Info Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If MyTesting Then Stop
        End Try
        fnDebug("Do Save Registration Info exit " & DoSaveRegistrationInfo & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)

    End Function
    ''' <summary>
    ''' Replaces the last folder of USERPROFILE with Public, so C:\Users\x becomes C:\Users\Public\.
    ''' If that folder does not exist it falls back to PublicPath with a trailing slash, and an
    ''' empty USERPROFILE gives an empty result.
    ''' </summary>
    Private Function GetNewPath() As String

        Dim str As String = ""
        str = Environ("USERPROFILE")
        If str <> "" Then
            Dim arrStr() As String = Split(str, "\")
            arrStr(arrStr.Length - 1) = ""
            GetNewPath = Join(arrStr, "\") & "Public\"
            If Not My.Computer.FileSystem.DirectoryExists(GetNewPath) Then
                fnDebug("Get New Path - profile user public path not found (" & GetNewPath & ") setting to " & PublicPath,
                        5, False, True, True, False, False, False, 3000000)
                GetNewPath = SlashAdd(PublicPath)
            End If
        Else
            GetNewPath = str
        End If

    End Function
End Module
