Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports System.Security.Cryptography
Imports System.IO
Imports System.Web.HttpUtility
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json.Serialization
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing

Partial Module CommonM

#Region "Common Variables Only, no Code"
    '9/11/2018

    Public Const US As String = "US"
    ''''''''''''''''''''''''''Not changeable without errors ''''''''''''''''''''''''''''''''

    Private r As String
#End Region

#Region "Common Code for Service and Client"

    ''' <summary>
    ''' Reads the optional settings file, resolves the working, shared and debug folders, then
    ''' records disk serial numbers. Control reaches the True return unless the program is ended.
    ''' pOutReason is filled only by the error handler.
    ''' </summary>
    Public Function OSServerChecks(ByRef pOutJustCreated As Boolean, Optional ByRef pOutReason As String = "") As Boolean
        Dim OSName As String = "", ia As Integer, DOS As String, aStr As String, a As Integer, ScriptsIts As Boolean
        Dim RegFFn As String = "", Wrt As String, AFn As String = "", TestingAFN As String = "", s As String = ""
        Dim sysif As IO.StreamReader, sSysStr As String
        Dim aCurLine As String, aVer As String = "", aNewFFN As String
        Dim i As Short, aP As String, ib As Integer, ic As Integer
        Dim t As String, x As String

        Try
            WhereAT = "OSSC, Enter "
            ' Reads the Windows product name from the registry only when it has not been read
            ' before.
            If osProductName = "" Then osProductName = RegistryStuff.regQuery_A_Key(Microsoft.Win32.RegistryHive.LocalMachine, "Software\Microsoft\Windows NT\CurrentVersion\", "ProductName", True, Nothing)

            ' Example: if the exe runs from "C:\App" and LorveTorProdExePath is "c:\app\", the
            ' trimmed upper-case forms match and the value is kept. Any other value is replaced by
            ' the real folder plus "\".
            If My.Application.Info.DirectoryPath.ToString.ToUpper <> LorveTorProdExePath.ToUpper.TrimEnd("\"c) Then LorveTorProdExePath = SlashAdd(My.Application.Info.DirectoryPath.ToString)

            ' The settings file next to the executable wins. ProdPath is searched only when that
            ' file is missing, and AFn ends as the last path tried, which is later logged.
            AFn = LorveTorProdExePath & "MeterBillingMgr.SYS"
            If My.Computer.FileSystem.FileExists(AFn) Then
                s = My.Computer.FileSystem.ReadAllText(AFn)
            Else
                AFn = ProdPath & "MeterBillingMgr.SYS"
                If My.Computer.FileSystem.FileExists(AFn) Then s = My.Computer.FileSystem.ReadAllText(AFn)
            End If
            If s <> "" Then
                WhereAT = "OSSC, not ts nothing "
                ' Only these three spellings of the user-name placeholder are replaced. Other
                ' casings stay as literal text.
                s = Replace(Replace(Replace(s, "%username%", SystemUserName), "%USERNAME%", SystemUserName), "%UserName%", SystemUserName)
                SystemParmsAR = Split(s, vbNewLine)
                s = Replace(Replace(Replace(s, vbNewLine, ""), vbCr, ""), vbLf, "")
                ' Captures ProdPath before any WF line can change it, so DF=[WF] selects the
                ' working folder as it was before the loop.
                aNewFFN = ProdPath
                For i = 0 To UBound(SystemParmsAR)
                    WhereAT = "OSSC, SysPtr=" & CStr(i)
                    If SystemParmsAR(i) <> "" Then
                        s = SystemParmsAR(i)
                        ' Example: "WF=D:\Bills" gives sAR(0)="WF", sAR(1)="D:\Bills" and
                        ' sarCnt=1. Any text after a second "=" is dropped from the value.
                        sAR = Split(s, "=")
                        sarCnt = UBound(sAR)
                        WhereAT = "OSSC, SysPtr=" & CStr(i) & " Sar cnt=" & CStr(sarCnt) & " " & s
                        If sarCnt > 0 Then
                            ' Keys are compared upper-cased, so "wf" and "WF" match alike. Unknown
                            ' keys are ignored.
                            If UCase(sAR(0)) = "WF" Then
                                If UCase(sAR(1)) = "[USER]" Then
                                    SystemIsServerBol = True
                                Else
                                    ' WFParmThere is set even when the folder is missing. In that
                                    ' case ProdPath keeps its old value, but server resolution
                                    ' below still treats WF as given.
                                    WFParmThere = True : If My.Computer.FileSystem.DirectoryExists(sAR(1)) Then ProdPath = SlashAdd(sAR(1)) Else MsgBox("New Working folder does not exist=" & sAR(1))
                                End If
                            ElseIf UCase(sAR(0)) = "WFBASE" Then
                                If UCase(sAR(1)) = "[USER]" Then
                                    SystemIsServerBol = True
                                Else
                                    ' Example: WFBASE=E:\Data gives LorveTor folders of
                                    ' "E:\Data\LorveTor\" and product folders of
                                    ' "E:\Data\LorveTor\MeterBillingMgr\".
                                    If My.Computer.FileSystem.DirectoryExists(sAR(1)) Then
                                        UserLorveTorPath = SlashAdd(sAR(1)) & "LorveTor\"
                                        LorveTorFolder = UserLorveTorPath
                                        LorveTorSharedPath = LorveTorFolder
                                        ProductSharedPath = LorveTorFolder & "MeterBillingMgr\"
                                        ProdPath = LorveTorFolder & "MeterBillingMgr\"
                                        WFBaseParmThere = True
                                    Else
                                        ' A missing base folder is only logged. The same paths are
                                        ' still assigned, as in the existing-folder branch.
                                        fnDebug("New Working folder does not exist=" & sAR(1), 5, False, True, True, False, False, False, 3000000)
                                        UserLorveTorPath = SlashAdd(sAR(1)) & "LorveTor\"
                                        LorveTorFolder = UserLorveTorPath
                                        LorveTorSharedPath = LorveTorFolder
                                        ProductSharedPath = LorveTorFolder & "MeterBillingMgr\"
                                        ProdPath = LorveTorFolder & "MeterBillingMgr\"
                                        WFBaseParmThere = True
                                    End If
                                End If
                            ElseIf UCase(sAR(0)) = "SERVER" Then
                                ' Clearing ProdPath lets the server resolution below refill it
                                ' from UserProdPath when no WF line set it.
                                SystemIsServerBol = True : ProdPath = "" : DebugPath = ""
                            ElseIf UCase(sAR(0)) = "NOSERVER" Then
                                ' NOSERVER skips all later lines and the server-mode resolution,
                                ' going straight to the disk-ID step.
                                GoTo L0
                            ElseIf UCase(sAR(0)) = "DF" Then
                                If UCase(sAR(1)) = "[WF]" Then
                                    If My.Computer.FileSystem.DirectoryExists(aNewFFN) Then DebugPath = aNewFFN Else MsgBox("New Debug folder does not exist=" & sAR(1) & " " & aNewFFN)
                                Else
                                    If My.Computer.FileSystem.DirectoryExists(sAR(1)) Then DebugPath = SlashAdd(sAR(1)) Else MsgBox("New Debug folder does not exist=" & sAR(1))
                                End If
                            ElseIf UCase(sAR(0)) = "VENDORURL" Then
                                ' Example: VENDORURL=http://127.0.0.1:8781/ZenCart/ points the vendor's web server
                                ' (registration, update check, buy page, downloads) at that address.
                                dravaLorMeterBillingM.AaaTeXSSLURL = sAR(1).TrimEnd("/"c) & "/"
                            ElseIf UCase(sAR(0)) = "OAUTH2URL" Then
                                ' Example: OAUTH2URL=http://127.0.0.1:8782/ points the online sign-in broker there.
                                qbCommonOAuth2.OAuth2URL = sAR(1).TrimEnd("/"c) & "/"
                            End If
                        Else
                            ' A line with no "=" is only recognised as SERVER or NOSERVER.
                            If UCase(sAR(0)) = "SERVER" Then
                                SystemIsServerBol = True
                            ElseIf UCase(sAR(0)) = "NOSERVER" Then
                                GoTo L0
                            End If
                        End If
                    End If
                Next
            End If
            WhereAT = "OSSC, Next Step "
            ' In server mode the shared folders come from UserLorveTorPath. ProdPath comes from
            ' UserProdPath unless a WF or WFBASE line already filled it (with neither given, it is
            ' always replaced). Giving both WF and WFBASE asks the user.
            If SystemIsServerBol Then
                If Not WFParmThere AndAlso Not WFBaseParmThere Then
                    UserLorveTorPath = SlashAdd(UserLorveTorPath)
                    LorveTorFolder = UserLorveTorPath
                    LorveTorSharedPath = UserLorveTorPath ' dravaLor will add the AFolder
                    ProductSharedPath = LorveTorSharedPath & "MeterBillingMgr\"
                    ProdPath = SlashAdd(UserProdPath)
                ElseIf WFParmThere AndAlso Not WFBaseParmThere Then
                    UserLorveTorPath = SlashAdd(UserLorveTorPath)
                    LorveTorFolder = UserLorveTorPath
                    LorveTorSharedPath = UserLorveTorPath
                    ProductSharedPath = LorveTorSharedPath & "MeterBillingMgr\"
                    If ProdPath = "" Then ProdPath = SlashAdd(UserProdPath)
                ElseIf WFBaseParmThere AndAlso Not WFParmThere Then
                    UserLorveTorPath = SlashAdd(UserLorveTorPath)
                    LorveTorFolder = UserLorveTorPath
                    LorveTorSharedPath = UserLorveTorPath
                    ProductSharedPath = LorveTorSharedPath & "MeterBillingMgr\"
                    If ProdPath = "" Then ProdPath = SlashAdd(UserProdPath)
                Else  'Both are there
                    retB = MsgBox("OSC, invalid WF. Continue?", vbYesNo)
                    ' End stops the whole process at once, with no return to the caller.
                    If retB <> vbYes Then End
                End If

                ' In server mode the debug, product and anti-piracy folders all follow the final
                ' working folder.
                DebugPath = ProdPath
                LorveTorProdPath = ProdPath
                AntiPirFilePath = ProdPath
            End If
            WhereAT = "OSSC, end "

        Catch ex As Exception
            Ern = Err.Number : Erd = ex.Message
            pOutReason = "OS Server Checks Err=" & Err.Number & " " & ex.Message
            ' The inner exception text is appended so wrapped errors keep their cause in the
            ' reason.
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            t = Right(ex.StackTrace, 20)
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, MsgYesNo, vbYesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            ' A second prompt. Answering No ends the program; otherwise control falls through to
            ' L0 and the function still returns True.
            retB = MsgBox(Msg & " " & TheFFN & " " & WhereAT & vbNewLine & vbNewLine & "Yes to continue, No to terminate", vbYesNo)
            If retB = 7 Then End
        End Try
' Reached by normal completion, by NOSERVER and after a continued error. DebugPath is set to
' ProdPath here on every one of these paths.
L0:
        DebugPath = ProdPath

        ' The text before the first ":" is the drive letter. For example, "C:\Program
        ' Files\LorveTor\" gives "C" for the program-files disk ID.
        sAR = Split(LorveTorProgramFiles, ":")
        SystemDiskIDPF = GetDiskSerialNo(sAR(0))
        sAR = Split(ProdPath, ":")
        SystemDiskIDWF = GetDiskSerialNo(sAR(0))
        s = "OS Server Checks Exit  PPath=" & AntiPirFilePath & " server=" & SystemIsServerBol & " file found=" & AFn &
         " LorveTorProdExePath=" & LorveTorProdExePath &
         " CPU=" & SystemCPUID & " System=" & SystemMBID & " PFID=" & SystemDiskIDPF & " WFID=" & SystemDiskIDWF
        fnDebug(s, 5, False, True, True, False, False, False, 3000000)
        WhereAT = "OSSC, exit True "
        Return True

    End Function
    ''' <summary>
    ''' Sets INIFFn to the INI file under ProdPath and, when pDoCopy is set, copies program data
    ''' into ProdPath first. It returns the text "True" on every path. On failure, ProdPath falls
    ''' back to LorveTorProductProgramFiles.
    ''' </summary>
    Public Function GetINIFFN(Optional ByRef pWhere As String = "", Optional ByRef pDoCopy As Boolean = False) As String
        Dim def As String, doTHE As String, ProdPic As String, ExtraWhere As String, i As Integer, a As Object, aDV As Short, aCnt As Short
        Dim NORs As Integer, Recd As Boolean, IPic As String, bChanged As Boolean, aRs As String, aIsDate As Boolean, aINIFFn As String, j As Integer
        Dim x As String, aFFn As String, aSI As Short, s As String, bM As Boolean, dirs() As String, aAns As String, T As String
        Dim aBackOneFolder As String, aSaveFFN As String, UsersPr As String, bRes As Boolean, aRes As Boolean

        On Error GoTo L6
        Dim AllUsersPr As String
        iniFFnInPgmfiles = INIFFn
        ' "chk" and "frmMain" leave INIFFn as it was at this point.
        If pWhere = "chk" Then
        ElseIf pWhere = "frmMain" Then
        Else
            INIFFn = ProdPath & dravaLorMeterBillingM.IniFN
            If aRs = "1" Then
                INIFFn = iniFFnInUserData : bProdPathInUserAppData = True : bIniInUserAppData = True
            Else
                iniFFnInPgmfiles = INIFFn
                bProdPathInUserAppData = False : bIniInUserAppData = False
            End If
        End If
        If DebugPath = "" Then DebugPath = ProdPath

        AllUsersPr = ProdPath & dravaLorMeterBillingM.IniFN
        s = LorveTorProductProgramFiles & "*.*"
        aFFn = ProdPath
        fnDebug("VistaMsg: checking " & ControlChars.CrLf & INIFFn & ControlChars.CrLf & "AllUsersPr=" & AllUsersPr, 5, False, True, True, False, False, False, 3000000)
        'I changed the program files to the program files data on the end of July and this is  described in the manual

        If pDoCopy Then
            x = LorveTorProductProgramData  'end of the MB for public, to the next tier up, taken out \scripts
            ' The program-data folder is the preferred copy source. An empty or missing one
            ' switches to the program-files product folder.
            If x = "" Or Not My.Computer.FileSystem.DirectoryExists(x) Then x = SlashAdd(LorveTorProgramFiles & "MeterBillingMgr")
            s = x & "*.*"
            fnDebug("VistaMsg: copying source no " & s, 5, False, True, True, False, False, False, 3000000)
            fnDebug("VistaMsg: copying " & ControlChars.CrLf & s & NL & aFFn, 5, False, True, True, False, False, False, 3000000)
            ' Plain string comparison, so differing case or a missing trailing backslash counts as
            ' a different folder.
            If x <> ProdPath Then
                If My.Computer.FileSystem.DirectoryExists(x) Then
                    ' Without the overwrite argument, CopyDirectory raises an error when a target
                    ' file already exists. That error sends control to L6 and the program-files
                    ' fallback.
                    My.Computer.FileSystem.CopyDirectory(x, ProdPath)
                    fnDebug("VistaMsg: copying done", 5, False, True, True, False, False, False, 3000000)
                    ' From here on, errors are ignored rather than sent to L6. Kill raises an
                    ' error when no file matches a pattern, and each pattern may match nothing.
                    On Error Resume Next
                    aFFn = aFFn & My.Application.Info.AssemblyName & ".exe"
                    ' Removes the binaries and backups the directory copy brought along, so the
                    ' shared folder keeps only data.
                    Kill(ProdPath & "*.exe")
                    Kill(ProdPath & "*.bak")
                    Kill(ProdPath & "*.dll")
                    Kill(ProdPath & "*.ocx")
                    Kill(ProdPath & "*.tlb")
                Else
                    fnDebug("Get INI FFN - Copy from folder not found " & x, 5, False, True, True, False, False, False, 3000000)

                End If
            End If
        End If
        ' On the normal path, INIFFn always ends as the INI under ProdPath, whatever the pWhere
        ' branch chose. The error path skips this line.
        INIFFn = AllUsersPr
        fnDebug("VistaMsg: INIFFN=" & INIFFn, 5, False, True, True, False, False, False, 3000000)
        ' Msg is left holding the shared-folder notice. Nothing in this function displays it.
        Msg = "Now using the Shared Documents file below.  Please do not put or change any files in Program files but " & NL &
           "use the folder below instead" & NL & NL &
         ProdPath
L0:
        fnDebug("Get INI FFN Exit " & INIFFn & bRes & " ", 5, False, True, True, False, False, False, 3000000)
        Return CStr(True)

L6:
        Ern = Err.Number : Erd = Err.Description
        Msg = "Get INI FFn err=" & Err.Number & " " & Err.Description
        ' Both Stop and Resume L0 belong to the single-line If, so only test runs skip the
        ' fallback below.
        If MyTesting Then Stop : Resume L0
        Msg = "Could not create/copy program files data to Shared Docs. Using Program Files." & vbNewLine & Msg
        ' Falls back to the program-files product folder so later reads still have a ProdPath.
        ProdPath = LorveTorProductProgramFiles
        DoErrorsNoReturn(Msg, "Critical" & vbTab & vbTab & vbTab & Msg & vbTab & Msg, MsgYesNo, vbYesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume L0

    End Function

    ''' <summary>
    ''' Produces MMDDYY, MMDDYYYY, MM/DD/YY and MM/DD/YYYY text forms of pFrom, or of today when
    ''' pFrom is empty. The outputs are only written when month and day are in range, so callers
    ''' should check them rather than the return value.
    ''' </summary>
    Function FixDateMDY(Optional ByRef pFrom As String = "", Optional ByRef pOutMMDDYY As String = "",
    Optional ByRef pOutMMDDYYYY As String = "", Optional ByRef pOutShort As String = "", Optional ByRef pOutLong As String = Nothing, Optional ByRef pFormat As String = US) As Boolean
        Dim bIsDate As Boolean, s As String, iDatearS() As String, s0 As String, s1 As String, s2 As String, s3 As String, s4 As String, yyyy As String, yy As String, mm As String, dd As String
        Dim m As Short, d As Short, Y As Short, big As Short
        Dim mmddyy As String, mmddyyyy As String, MMddyys As String, mmddyyyys As String
        On Error GoTo L7
        '10/27/2017
        s0 = Today
        If pFrom <> "" Then
            ' Example: "102717" is not a date as it stands, so it is rebuilt as "10/27/17" and
            ' parsed.
            If Not IsDate(pFrom) AndAlso Len(pFrom) = 6 Then  ' try to get date from 6 digit
                s1 = Left(pFrom, 2) & "/" & Mid(pFrom, 3, 2) & "/" & Right(pFrom, 2)
                If IsDate(s1) Then
                    s0 = CDate(Left(pFrom, 2) & "/" & Mid(pFrom, 3, 2) & "/" & Right(pFrom, 2))
                Else
                    s1 = "Invalid Date in Fix Date MDY " & pFrom
                    fnDebug(s1, 5, False, True, True, False, False, False, 3000000)
                End If
            Else
                ' Any other non-empty text goes through CDate. Unparseable text raises an error
                ' handled at L7.
                s0 = CDate(pFrom)
            End If
        End If

        ' The first, second and third "/" parts are read as month, day and year. Fewer than three
        ' parts makes the indexing below raise an error handled at L7.
        iDatearS = Split(s0, "/")
        ' Whew.  Make it mm/dd/yy
        d = UBound(iDatearS)
        m = Val(iDatearS(0))
        s = Format(m, "00")
        d = Val(iDatearS(1))
        s2 = Format(d, "00")
        Y = Val(iDatearS(2))
        ' Example: year part 17 gives big=2017 and Y=17. Year part 2017 gives big=2017 and Y=17.
        If Y < 100 Then
            big = Y + 2000
        Else
            big = Y
            Y = Y Mod 100
        End If
        s1 = Format(Y, "00")
        s3 = Format(big, "0000")
        '''''''''''''''''''''
        If m < 1 Or m > 12 Then ' re do
        ElseIf d < 1 Or d > 31 Then
        Else
            ' Example: "10/27/2017" yields "102717", "10272017", "10/27/17" and "10/27/2017".
            mmddyy = s & s2 & s1
            mmddyyyy = s & s2 & s3
            MMddyys = s & "/" & s2 & "/" & s1
            mmddyyyys = s & "/" & s2 & "/" & s3
            pOutMMDDYY = mmddyy
            pOutMMDDYYYY = mmddyyyy
            pOutShort = MMddyys
            pOutLong = mmddyyyys
            bIsDate = True
        End If

L6:
        ' Unconverted dates are logged, and the function still returns True.
        If Not bIsDate Then fnDebug("Fix Date MDY Exit " & INIFFn & bIsDate & " ", 5, False, True, True, False, False, False, 3000000) : Return True
        FixDateMDY = True
        Exit Function

L7:
        Ern = Err.Number : Erd = Err.Description
        Msg = "Fix Date MDY err=" & Err.Number & " " & Err.Description
        ' Both Stop and Resume L6 belong to the single-line If, so only test runs skip the error
        ' report.
        If MyTesting Then Stop : Resume L6
        DoErrorsNoReturn(Msg, "Critical" & vbTab & vbTab & vbTab & Msg, MsgYesNo, vbYesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume L6

    End Function

#End Region

End Module
