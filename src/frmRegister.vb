' Handles product activation in two ways. A typed 20-character code is checked by fixed character
' positions in cmdOK_Click. Otherwise, company name, phone and postal code are posted by
' GetWebRegistration to a registration server through the RegWB browser control. The reply text
' travels through the shared RegisterRegPage field into DoRegistration, which parses a header line
' and a value line, checks status and dates, then calls RemoveOld to clear earlier licence data
' before DoAntiPiracy writes the new licence. DidWebTimeOut is set by the web step and read by
' DoRegistration, so the two must run in that order.
Imports System.Windows.Forms
Imports MiscSupport

Partial Friend Class frmRegister
    Inherits Form

    ''' <summary>
    ''' Set on the first Load so the title is extended with product, company and build only once per
    ''' form instance.
    ''' </summary>
    Private iniRead As Boolean    'Whether ini file has been read to set values

    Private DBStatus As String = "" 'Recently loaded from DB
    Private DBEndDate As Date 'Recently loaded from DB
    Private DBPhoneEndDate As Date 'Recently loaded from DB
    Private DBUpdatesEndDate As Date 'Recently loaded from DB
    Private TestingThrowErrSWt As Boolean    'use in very narrow circumstances

    Private Const SW_SHOWNORMAL As Short = 1

    ''' <summary>
    ''' Passed as the root to RegOpenKey in RemoveOld, which fills lngKeyHandle with the opened
    ''' handle.
    ''' </summary>
    Private lngRootKey As Integer
    Private lngKeyHandle As Integer
    ''' <summary>
    ''' Set to True by GetWebRegistration when its 120-second wait expires and reset at the start of
    ''' each call; DoRegistration reads it to word its empty-reply and timeout messages.
    ''' </summary>
    Private DidWebTimeOut As Boolean
    ''' <summary>
    ''' RegisterRegPage holds the server reply as plain body text and RegisterHTMLPage holds the raw
    ''' body markup; both are cleared at the start of each web call and on timeout.
    ''' </summary>
    Private RegisterRegPage As String
    Private RegisterHTMLPage As String


    Private Const VerEn As Short = 9 ' Version
    Private Const cmdEn As Short = 6    'Number disabled for non commands
    Private Const PerEn As Short = 7   'Number disabled for perpetual
    Private Const TrialEn As Short = 8  'Number disabled for trial
    Private Const pvEn As Short = 10  'Number disabled for pv
    Private Const pc1En As Short = 11   'Number disabled for product Code 1
    Private Const pc2En As Short = 12
    Private Const pc3En As Short = 13
    Private Const pc4En As Short = 14
    Private Const y1En As Short = 15
    Private Const y2En As Short = 16
    Private Const j1En As Short = 3     'Number disabled for JJJ
    Private Const j2En As Short = 4
    Private Const j3En As Short = 5
    Private Const MinEn As Short = 20

    ''' <summary>
    ''' Deletes the previous licence file and the product registry subkey so a new activation starts
    ''' from nothing. Returns True only when control reaches the end; every early Exit Function
    ''' leaves it False. pOutReason is set on those exits except the user-cancel path, which leaves
    ''' it blank. pProdID is not read; the file and key names are fixed.
    ''' </summary>
    Private Function RemoveOld(ByRef pProdID As String, Optional ByRef pOutReason As String = "") As Boolean

        RemoveOld = False
        pOutReason = ""


        Try

            Dim ReturnCode As Integer
            Dim sComponentKey As String
            Dim ID1 As String = ""
            Dim i As Integer
            Dim drv As String
            Dim s As String
            Dim FilePath As String

            ' The FileSystemObject is created on first use and kept in the shared CommonM field
            ' for later calls.
            If CommonM.SysFileObj Is Nothing Then _
                    CommonM.SysFileObj = CreateObject("Scripting.FileSystemObject")

            s = "rRO Entered "
            fnDebug(s)

            ' The base path is computed only while it is still blank. On Vista and later it comes
            ' from SafePath and stays blank if SafePath is blank. Otherwise it is the root of the
            ' Windows drive: a WinDir of C:\Windows gives C:, then C:\ after SlashAdd.
            If AntiPirFilePath = "" Then
                If OsIsVista Then
                    If CommonM.SafePath <> "" Then _
                        AntiPirFilePath = CommonM.SafePath

                Else
                    s = Environ("WinDir")
                    ' Now get the drive name.
                    drv = CommonM.SysFileObj.GetDriveName(s)
                    drv = SlashAdd(drv)
                    AntiPirFilePath = drv
                End If
            End If

            '10/15/2018 code was using 'antiPirFilePath + antiPirFilePrefix' instead of AntiPirFilePathNew - thus it was not finding the SYS" file

            ID1 = "MSqbSystek1MBMR01.sys"
            FilePath = AntiPirFilePathNew & ID1
            ' A missing file is not an error; it is logged and the method goes on to the registry
            ' step.
            If Not My.Computer.FileSystem.FileExists(FilePath) Then
                s = "FFn not found (F)"
                fnDebug(s)

            Else

                ' Repeats the delete until it succeeds or a failure branch exits the function; the
                ' Exit Do inside the polling loop below also leaves this loop once the file is
                ' gone.
                Do 'Insure file is removed, needed for Win7/8
                    Try
                        CommonM.Ern = 0
                        If CommonM.MyTesting Then
                        End If
                        ' Attributes are reset first so a read-only file does not make DeleteFile
                        ' throw.
                        SetAttr(FilePath, vbNormal)
                        My.Computer.FileSystem.DeleteFile(FilePath)

                        Exit Do
                    Catch exM1 As Exception
                        ' Err.Number is populated from the caught exception, so Ern and Erd carry
                        ' the code and the message, with any inner message appended.
                        CommonM.Ern = Err.Number
                        CommonM.Erd = exM1.Message
                        If exM1.InnerException IsNot Nothing Then CommonM.Erd &= " " & exM1.InnerException.Message

                        s = "Remove Old Failed " & CommonM.Ern & " " & CommonM.Erd & " " & FilePath
                        fnDebug(s)
                        ' Elevated recovery is offered only when the reset script exists in the
                        ' product folder and the failure text mentions access to the path; any
                        ' other failure ends the function with a critical report.
                        If My.Computer.FileSystem.FileExists(LorveTorProdExePath & "ActivateReset.cmd") Then
                            If CommonM.Erd.ToLower.Contains("access to path") Then
                                CommonM.retB = MsgBox("Activation requires Windows Administrator Access (i.e password may be required) to remove old data. YES to continue", vbYesNo)
                                If CommonM.retB <> vbYes Then
                                    lblMsg.Text = "Activatation Cancelled"
                                    fnDebug(lblMsg.Text)
                                    Exit Function
                                End If
                                ' The script is launched through the shell with the runas verb, so
                                ' Windows asks for elevation; UseShellExecute must be True for a
                                ' verb to take effect.
                                Dim startInfo As New ProcessStartInfo()
                                Dim proc As New Process
                                With startInfo
                                    .UseShellExecute = True
                                    .FileName = LorveTorProdExePath & "ActivateReset.cmd"
                                    .WindowStyle = ProcessWindowStyle.Normal
                                    .Verb = "runas" 'Admin
                                End With
                                lblMsg.Text = "Wait for Activation reset  "
                                lblMsg.Refresh()
                                proc = Process.Start(startInfo)
                                ' Polls for about five seconds, one check per second, pumping
                                ' messages so the label repaints; once the file is gone, Exit Do
                                ' skips the rest of the Catch and leaves the outer loop.
                                For i = 1 To 5
                                    CommonM.DoEvents()
                                    Sleep(1000)
                                    If Not My.Computer.FileSystem.FileExists(FilePath) Then
                                        Exit Do
                                    Else
                                        lblMsg.Text = "Wait for Activation reset Count=" & i
                                        lblMsg.Refresh()
                                        fnDebug(lblMsg.Text)
                                    End If
                                Next

                                ' If the file is still present after the polls, the script did not
                                ' finish in time or did not remove it, and activation stops.
                                If My.Computer.FileSystem.FileExists(FilePath) Then
                                    pOutReason = "Activation cmd Failed to remove old info "
                                    lblMsg.Text = pOutReason
                                    fnDebug(pOutReason & FilePath)
                                    Exit Function
                                Else
                                    lblMsg.Text = "Activation continuing "
                                    lblMsg.Refresh()
                                    fnDebug(lblMsg.Text)
                                End If

                            Else

                                pOutReason = "Activation - Remove Old has Err=" & CStr(Err.Number) & " " & exM1.Message
                                If exM1.InnerException IsNot Nothing Then pOutReason &= " " & exM1.InnerException.Message

                                If CommonM.MyTesting Then Debugger.Break()
                                DoErrorsNoReturn(pOutReason, "Critical" & vbTab & CommonM.InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
                                Exit Function


                            End If
                        Else
                            pOutReason = "Activation - Remove Old has failed Err=" & CStr(Err.Number) & " " & exM1.Message
                            If exM1.InnerException IsNot Nothing Then pOutReason &= " " & exM1.InnerException.Message

                            If CommonM.MyTesting Then Debugger.Break()
                            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & CommonM.InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
                            Exit Function

                        End If
                    End Try

                Loop

                s = "Remove Old 333 "
                fnDebug(s)


            End If

            'following is OK even for LorveTor Trial since meterbillingmgr key "control" would not be created
            Dim SubKeyRef As String = "Software\LORVETOR\"
            sComponentKey = "Software\LORVETOR\MBMR01"
            Dim Key_Return = RegistryStuff.regQuery_A_Key(-2147483646, "Software\LORVETOR\MBMR01", "Control", True, Nothing)
            ' The product subkey is deleted only when the parent vendor key exists; a nonzero
            ' return code is logged but does not make the method return False.
            If RegistryStuff.regDoes_Key_Exist(-2147483646, SubKeyRef) Then
                ReturnCode = RegistryStuff.RegOpenKey(lngRootKey, SubKeyRef, lngKeyHandle)
                ReturnCode = RegistryStuff.RegDeleteKey(-2147483646, sComponentKey)
                If ReturnCode Then
                    s = "frmR Remove Old failed on k " & CStr(ReturnCode)
                    fnDebug(s)
                End If
            End If

            ' Reached only when the file step ended without an early exit.
            RemoveOld = True

        Catch exM1 As Exception
            ' Any unexpected exception is reported through DoErrorsNoReturn and the function
            ' returns False.
            pOutReason = "Remove Old Err=" & CStr(Err.Number) & " " & exM1.Message
            If exM1.InnerException IsNot Nothing Then pOutReason &= " " & exM1.InnerException.Message

            If CommonM.MyTesting Then Debugger.Break()
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & CommonM.InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
            Exit Function

        End Try

    End Function

    ''' <summary>
    ''' Opens the purchase page. The URL gains &amp;QBOE=T for the online variant, then &amp;level=
    ''' with the current level name when thisPV is above zero; thisPV 3, for example, appends
    ''' &amp;level= followed by pvLevelsAR(3).
    ''' </summary>
    Private Sub cmdBuy_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdBuy.Click

        Dim url As String = VendorURL("https://www.LorveTor.example/ZenCart/BuyProduct.php?ProdID=MBMR01")
        Dim sT As String = ""

        If thisPV > 0 Then sT = "&level=" & pvLevelsAR(thisPV)

        If DoingQBOE Then url &= "&QBOE=T"

        url &= sT
        ' ShellExecute with a URL as the file hands it to the system's registered browser; the
        ' result is kept only in retB.
        retB = CommonM.ShellExecute(0, Nothing, url, Nothing, CommonM.ProdPath, SW_SHOWNORMAL)

    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
        ' Errors raised while closing are ignored.
        On Error Resume Next

        Close()

    End Sub

    ''' <summary>
    ''' Checks a typed code by fixed positions. Characters 3-5 must equal xJJJ as a number, 11-14
    ''' form the product field, 15-16 must equal xYY, character 9 must be 0, and the length must be
    ''' 20. Character 6 picks the action: D or R clears the old registry and file data, and R then
    ''' activates. Characters 7, 8 and 10 supply the trial, type and level codes.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOK.Click

        Dim V As Short
        Dim JJJ As Short
        Dim YY As Short
        Dim X As String
        Dim Stat As Short
        Dim S As String
        Dim ID As String
        Dim TT As String
        Dim RG As String
        Dim ST1 As String
        Dim TrialSt As String
        Dim LvlSt As String

        TrialSt = "1"
        LvlSt = "0"
        ID = ""
        ' A four-character fixed buffer that receives characters 11 through 14 of the code one at
        ' a time.
        Dim TS2Base As New Compatibility.VB6.FixedLengthString(4)

        sRegistrationCode = Trim(txtRegistrationCode.Text)

        S = sRegistrationCode

        ' Filled with spaces first so each Mid assignment replaces exactly one position. Past the
        ' end of a short code, Mid yields an empty string, which leaves that space in place.
        TS2Base.Value = Space(Len(TS2Base.Value))

        ' Replace the space with the first character of the Second string.
        Mid(TS2Base.Value, 1, 1) = Mid(S, 11, 1)

        Mid(TS2Base.Value, 2, 1) = Mid(S, 12, 1)
        Mid(TS2Base.Value, 3, 1) = Mid(S, 13, 1)
        Mid(TS2Base.Value, 4, 1) = Mid(S, 14, 1)
        ID = ""
        TrialSt = "1"
        RG = "T"
        ' The defaults (trial 1, type T, level 0) stay when the code is too short to reach those
        ' positions.
        If Len(S) >= 7 Then TrialSt = Mid(S, 7, 1)
        If Len(S) >= 8 Then RG = Mid(S, 8, 1)
        If Len(S) >= 10 Then LvlSt = Mid(S, 10, 1)

        ' Val reads the joined digits, so characters 042 give V = 42; Val stops at a non-digit, so
        ' 4A2 gives 4.
        V = Val(Mid(S, 3, 1) + Mid(S, 4, 1) + Mid(S, 5, 1))
        YY = Val(Mid(S, 15, 1) + Mid(S, 16, 1))
        Stat = 0
        X = Mid(S, 9, 1)

        ' Any single mismatch rejects the code; an entry of exactly 62 characters gets a different
        ' message from other lengths.
        If Val(xJJJ) <> V Or TS2Base.Value <> "MBMR01" Or YY <> Val(xYY) Or X <> "0" Or Len(S) <> 20 Then
            If Len(S) = 62 Then
                retB = MyMsgBox("Invalid Code")
            Else
                retB = MyMsgBox("Invalid")
            End If
        Else
            ID = Mid(S, 6, 1)

            If ID = "D" Or ID = "R" Then
                DeleteRegistry("MBMR01", False)
                DeleteFile("MBMR01", False)

            End If
            If ID = "R" Then
                ' DoAntiPiracy receives the type, level and trial characters read from the code,
                ' and its result is reused in V.
                V = DoAntiPiracy("MBMR01", RG, LvlSt, TrialSt, False, True, "", "", 0, Nothing, Nothing, False, False, False, "", "")

                ' A negative result carries trial data. For -10127: the absolute value is 10127,
                ' subtracting 10000 gives 127, so 127 \ 10 = 12 days left and the last digit, 7,
                ' becomes the level.
                If V < 0 Then
                    V = Math.Abs(V)
                    V = V - 10000 'trial id
                    iTrialDaysLeft = V \ 10
                    thisPV = V - (iTrialDaysLeft * 10)
                    TT = " Trial Ends in " & CStr(iTrialDaysLeft) & " days"
                End If

            End If
            ' The form closes after any accepted code, whatever the action letter.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Removes the product's Control subkey and then the product key itself under the vendor key.
    ''' pConfirm defaults to True, so callers that omit it get a Yes/No prompt, and No leaves both
    ''' keys. Nothing is returned in either case.
    ''' </summary>
    Public Function DeleteRegistry(ByRef pProdID As Object, Optional ByRef pConfirm As Object = True) As Object

        If pConfirm Then
            retB = MyMsgBox("Confirm delete Registry Keys", MsgBoxStyle.YesNo)
            If retB = vbNo Then Exit Function

        End If

        RegistryStuff.regDelete_Sub_Key(-2147483646, "Software\LORVETOR\" & pProdID, "Control")
        RegistryStuff.regDelete_A_Key(-2147483646, "Software", "LORVETOR\" & pProdID)

    End Function
    ''' <summary>
    ''' Deletes the licence file named from AntiPirFilePath and AntiPirFilePrefix; the name is
    ''' fixed, so pProdID is not used. Returns True when the file is absent or deleted, and False
    ''' when the user declines the prompt raised by pConfirm True.
    ''' </summary>
    Public Function DeleteFile(ByRef pProdID As Object, Optional ByRef pConfirm As Object = False) As Boolean
        Dim ID1 As String

        ID1 = ""
        ID1 = AntiPirFilePath & AntiPirFilePrefix & "MBMR01.sys" ' Sysdata is abitrary
        If My.Computer.FileSystem.FileExists(ID1) Then
            If pConfirm Then
                retB = MyMsgBox("verify kill " & ID1, MsgBoxStyle.YesNo)
                If retB = vbNo Then Exit Function

            End If
            ' Attributes are reset so Kill can delete a read-only file.
            SetAttr(ID1, vbNormal)
            Kill(ID1)

        End If
        Return True 'ok
    End Function

    ''' <summary>
    ''' Runs online activation. It makes sure the accounting company is open (offering to open it),
    ''' checks the entry fields, posts to the registration endpoint and hands the returned text to
    ''' DoRegistration. Cancel or a failed field check ends the click with nothing sent.
    ''' </summary>
    Private Sub cmdOnLineRegistration_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOnLineRegistration.Click
        Dim ErrNum As Integer
        Dim ErrDescrip As String = ""
        Dim RegCode As String = ""
        Dim ChkStr As String = ""
        Dim Msg As String = ""
        Dim s As String

        RegisterRegPage = ""
        RegisterHTMLPage = ""

        Msg = "cmdOnLine Activation Entered " & txtCompanyName.Text
        fnDebug(Msg)

        ' Answering No continues with the company still closed; only Cancel stops here.
        If Not QBOpened Then
            retB = MsgBox(AccntAp & " is not opened and is required. Open it now?", MsgBoxStyle.YesNoCancel)
            If retB = vbCancel Then Exit Sub
            If retB = vbYes Then
                s = ""
                QBOpen("", s)

            End If
        End If

        If Not CheckRequirements() Then Exit Sub

        s = ""

        ' Spaces are removed after the field check, so the posted postal code has none;
        ' GetWebRegistration strips hyphens, dots and brackets as well.
        txtCompanyPostalCode.Text = Trim(txtCompanyPostalCode.Text.Replace(" ", "")) 'remove spaces

        s = AaaTeXSSLURL & "/LorveTorRegisterNew2.php"
        If CommonM.MyTesting Then
            Stop
        End If
        ' The reply is then read from the RegisterRegPage field, which GetWebRegistration fills
        ' with the same text it returns through RegCode.
        If GetWebRegistration(s, "", RegCode, ChkStr, "|||", ErrDescrip) Then


            ' Backslashes are stripped from the whole reply before parsing, so no field value
            ' keeps one.
            s = Replace(RegisterRegPage, "\", "") 'first remove escape chars incase extra path chars are sent


            If Not DoRegistration(s, False, "|||", Msg) Then
                lblMsg.Text = Msg
                If Msg.Contains("HTTP 500") Or Msg.Contains("HTTPS 500") Then lblMsg.Text = "Failed to obtain info from server - 500 server error or possible corrupt input "
                If Msg <> "" Then
                    ' Long failure text, over 1000 characters or with more than 20 line breaks as
                    ' counted by HowMany, is logged in full and then cut to its first 1000
                    ' characters for the label and the message box.
                    If Len(lblMsg.Text) > 1000 OrElse HowMany(lblMsg.Text, vbCrLf, "", True) > 20 Then
                        fnDebug(lblMsg.Text)
                        lblMsg.Text = Strings.Left(lblMsg.Text, 1000) & vbCrLf & "...more"
                    End If
                    MsgBox(lblMsg.Text)
                End If
            Else
                ' On success any returned note is appended to the label text that DoRegistration
                ' already set.
                If Msg <> "" Then lblMsg.Text &= Msg
            End If

        End If


        s = "cmdOnLine Activation exit " & txtCompanyName.Text
        fnDebug(s)

    End Sub


    ''' <summary>
    ''' Make sure that entries in the online form are OK
    ''' </summary>
    Private Function CheckRequirements() As Boolean
        ' Starts False, so every failed check below returns False and only the final branch sets
        ' it True.
        Dim CheckOK As Boolean

        ' An open sample company blocks registration whatever the fields contain.
        If IsSampleCompany Then
            MsgBox("Registration must be done while your company file is opened. (Sample company is opened)")
        Else
            If Not pvTrial Then
            End If

            If txtCompanyName.Text = "" Then
                MsgBox("Company name required - this must be the same name as entered as the 'company' when your online account was created ")
                txtCompanyName.Focus()
            Else
                ' The trimmed values are written back to the text boxes, so they stay trimmed even
                ' when a check fails.
                txtCompanyPhone.Text = Trim(txtCompanyPhone.Text)
                txtCompanyPostalCode.Text = Trim(txtCompanyPostalCode.Text)

                If (txtCompanyPostalCode.Text) = "" Or txtCompanyPhone.Text = "" Then
                    MsgBox("Company Phone and PostCode Required ")
                    txtCompanyName.Focus()
                Else
                    CheckOK = True
                End If
            End If
        End If
        Return CheckOK
    End Function

    ''' <summary>
    ''' Posts the registration form through the RegWB control and waits for the page. On success it
    ''' returns True, with the body text in pOutRegPage and the markup in pOutHTMLPage; both are
    ''' also kept in the Register* fields. Every failure jumps to GWRExit with False and a reason. A
    ''' blank pDLM falls back to |||, and a blank URL falls back to a fixed registration page.
    ''' </summary>
    Public Function GetWebRegistration(Optional pTheURL As String = "https://www.LorveTor.example/ZenCart/LorveTorRegistration.php", Optional pAction As String = "", Optional ByRef pOutRegPage As String = "", Optional ByRef pOutHTMLPage As String = "", Optional pDLM As String = "|||", Optional ByRef pOutReason As String = "") As Boolean

        GetWebRegistration = False

        Dim LoopDelay As Object
        Dim Test1 As Object
        Dim OppTest As Object
        Dim TimeOut As Object
        Dim Dif As Object
        Dim tSt As String
        Dim LoopCnt As Integer
        Dim NavCnt As Short
        Dim bData As String
        Dim bFlags As String
        Dim tR As Integer
        Dim NotDoneTimeDelay As Object
        Dim headerString As Object
        Dim theURL As String
        Dim RegDoc As Object

        ' The timeout flag is reset per call so DoRegistration never sees one left over from an
        ' earlier attempt.
        DidWebTimeOut = False
        RegWB.Visible = False
        If CommonM.MyTesting Then
        End If


        Try
            Dim WebName As String = RegWB.Name
            Dim startupPath As String = My.Application.Info.DirectoryPath & "\" & My.Application.Info.AssemblyName

            fnDebug("Get Web Reg Entered " & WebName & " - " & startupPath)

            pDLM = Trim(pDLM)
            If pDLM = "" Then pDLM = "|||"

            GetWebRegistration = False
            tSt = ""
            NotDoneTimeDelay = 1000

            RegisterRegPage = ""
            RegisterHTMLPage = ""
            TimeOut = 0

            LoopCnt = 1
            lblMsg.Text = "Going to Site"
            fnDebug("Get Web Registration Going to site ")
            Me.Refresh()

            If pTheURL = "" Then pTheURL = "https://www.LorveTor.example/ZenCart/LorveTorRegister.php"
            If CommonM.MyTesting Then
            End If
            bData = "" 'insures no reg data is passed

            bFlags = ""
            bFlags = bFlags & "OE"
            If MyTesting Then
            End If

            ' At level 9 and above, or when no accounting company is used, the registered
            ' organization replaces the shared QBCompanyName, so later code also sees this name.
            If (thisPV >= 9 OrElse NotUsingQB) AndAlso RegisteredOrg <> "" Then _
                QBCompanyName = RegisteredOrg

            ' Double hyphens are removed, and a name that ends up empty stops the request before
            ' anything is sent.
            Dim qbc As String = QBCompanyName.Replace("--", "") 'In case that the underlying file changes, pass the name thru and let PHP handle it
            If qbc = "" Then
                lblMsg.Text = "QuickBooks Company name cannot be blank "
                pOutReason = lblMsg.Text
                MsgBox(lblMsg.Text)
                GoTo GWRExit
            End If

            Dim cpc As String = "" 'cleaned postal code
            Dim cph As String = "" 'cleaned phone
            ' The postal code loses hyphens, dots and brackets and is uppercased, so (ab1-2cd)
            ' becomes AB12CD; the phone also loses spaces, so (12) 345-678 gives 12345678.
            cpc = UCase(Replace(Replace(Replace(Replace(txtCompanyPostalCode.Text, "-", ""), ".", ""), "(", ""), ")", ""))
            cph = UCase(Replace(Replace(Replace(Replace(Replace(txtCompanyPhone.Text, "-", ""), ".", ""), "(", ""), ")", ""), " ", ""))

            Dim theComp As String = txtCompanyName.Text
            Dim prodid As String = "MBMR01"

            Dim theOrg As String
            Dim theOwner As String
            Dim theOpts As String


            theOrg = prodid
            theOwner = prodid
            theOrg = RegisteredOrg
            theOwner = RegisteredOwner
            theOpts = bFlags
            ' Unless the internal form's checkbox is ticked, each value goes through makeSecurePhp
            ' with the allowed character list and then URL escaping, except prodid and the
            ' options, which are not escaped. With the box ticked, only the company, owner and
            ' organization fields are escaped, and the postal code, phone, prodid and options are
            ' sent as they are.
            If Not FormInternal.chkDontDoSpecial.Checked Then
                qbc = escapeURLFld(makeSecurePhp(qbc, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_"))
                theComp = escapeURLFld(makeSecurePhp(theComp, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_"))
                prodid = makeSecurePhp(prodid, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")
                cpc = escapeURLFld(makeSecurePhp(cpc, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")) 'cleaned postal code
                theOwner = escapeURLFld(makeSecurePhp(theOwner, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_"))
                theOrg = escapeURLFld(makeSecurePhp(theOrg, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_"))
                cph = escapeURLFld(makeSecurePhp(cph, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")) 'cleaned phone
                theOpts = makeSecurePhp(theOpts, "abcdefghijklmopqurstuvwxyz0123456780ABCDEFGHIJLMNOPQRSTUVWXYZ|-_")
            Else
                qbc = escapeURLFld(qbc)
                theComp = escapeURLFld(theComp)

                theOwner = escapeURLFld(RegisteredOwner)
                theOrg = escapeURLFld(RegisteredOrg)

            End If

            ' The body is URL-encoded form data: BaseName, compname and prodid, then RegOrg,
            ' RegOwner, an empty key, opt, zip, phone and dlm. The dlm value is the same delimiter
            ' DoRegistration later uses to split the reply.
            bData = "BaseName=" & qbc & "&compname=" & theComp & "&prodid=" & prodid


            Dim regkey As String = ""

            LoopDelay = Strings.Right(CStr(DateAndTime.Timer), 2)

            If Strings.Right(bFlags, 1) = "," Then bFlags = Strings.Left(bFlags, Len(bFlags) - 1)
            bData = bData & "&RegOrg=" & theOrg & "&RegOwner=" & theOwner & "&key=" & regkey & "&opt=" & theOpts & "&zip=" & cpc & "&phone=" & cph _
                                                        & "&dlm=" & pDLM

            ' The header declares form encoding so the server parses the POST body as named
            ' fields.
            headerString = "Content-Type: application/x-www-form-urlencoded " & vbCrLf


            theURL = VendorURL(pTheURL)
            If CommonM.MyTesting Then
            End If

            RegWB.Visible = True ' make visible for test - Have noticed that it sometimes does not return page

            ' pAction is appended unchanged after the form fields, and the body is sent as ASCII
            ' bytes, so any non-ASCII character becomes a question mark.
            Dim buf As String = bData & pAction
            Dim byteData() As Byte =
                        System.Text.Encoding.ASCII.GetBytes(buf)
            Dim sAddress = theURL

            ' Passing post data to Navigate makes the control send a POST rather than a GET.
            RegWB.Navigate(sAddress, "", byteData, CStr(headerString))

            ' DateAndTime.Timer counts seconds since midnight. Each pass sleeps NotDoneTimeDelay
            ' (1000 ms) and pumps messages, since the control only progresses while this thread
            ' processes messages.
            Test1 = DateAndTime.Timer
            While RegWB.ReadyState <> WebBrowserReadyState.Complete

                If RegWB.ReadyState = WebBrowserReadyState.Complete Then Exit While

                If NotDoneTimeDelay > 0 Then CommonM.Sleep(NotDoneTimeDelay)
                CommonM.DoEvents()

                If RegWB.Document Is Nothing OrElse RegWB.Document.DomDocument Is Nothing Then
                    'no document returned - keep looping, this was occuring when a dial up access drops
                    fnDebug("Get Web retry it, document is nothing, status =" & RegWB.ReadyState)
                    lblMsg.Text = "Document was nothing, Time=" & Dif & ", status=" & RegWB.ReadyState
                    lblMsg.Refresh()

                Else

                    RegDoc = RegWB.Document.DomDocument

                    ' NavCnt limits the extra status update to once every 100 passes that have a
                    ' document.
                    NavCnt = NavCnt + 1
                    If NavCnt > 100 Then
                        lblMsg.Text = "Time=" & Format(Dif, "##0.000") & ", status=" & RegWB.ReadyState
                        Me.lblMsg.Refresh()
                        NavCnt = 0
                    End If

                End If
                OppTest = DateAndTime.Timer
                Dif = OppTest - Test1
                lblMsg.Text = "Nav Loop - Timer=" & Format(Dif, "#0.00 secs") & " , Status = " & RegWB.ReadyState

                ' After 120 seconds, about 120 passes at one second each, the pages are cleared,
                ' the timeout flag is set and the call fails.
                If Dif > 120 Then
                    DidWebTimeOut = True
                    RegisterRegPage = ""
                    RegisterHTMLPage = ""
                    CommonM.Msg = "Time out attempting to register "
                    fnDebug(CommonM.Msg)
                    lblMsg.Text = Replace(CommonM.Msg, vbCrLf, " ")
                    If CommonM.MyTesting Then
                    End If

                    RegWB.Visible = False
                    pOutReason = lblMsg.Text
                    GoTo GWRExit
                End If

            End While
            Me.Refresh() 'insures at the end of getweb, the document has been copied. otherwise, things can crash at for next array usage

            ' A finished load with no document or no body is reported as an error and the call
            ' fails.
            If RegWB.Document Is Nothing OrElse RegWB.Document.DomDocument Is Nothing Then
                CommonM.Msg = "Get Web Document is nothing"
                pOutReason = CommonM.Msg
                DoErrorsNoReturn(CommonM.Msg, "ERROR" & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate")
                GoTo GWRExit
            End If

            If RegWB.Document.DomDocument.Body Is Nothing Then
                CommonM.Msg = "Get Web Document body is nothing"
                pOutReason = CommonM.Msg
                DoErrorsNoReturn(CommonM.Msg, "ERROR" & vbTab & vbTab & CommonM.Msg, "Hit YES to continue, NO to terminate")
                GoTo GWRExit
            End If
            ' Both forms are kept: the inner text is what DoRegistration parses, and the inner
            ' HTML serves as the fallback below.
            RegisterHTMLPage = RegWB.Document.DomDocument.Body.InnerHtml
            RegisterRegPage = RegWB.Document.DomDocument.Body.innertext

            ' Browser error pages come back as ordinary page text, so their known phrases are
            ' checked to detect a failed connection.
            If RegisterRegPage <> "" AndAlso (RegisterRegPage.Contains("The page can't be displaced") Or RegisterRegPage.Contains("Navigation to the webpage was canceled")) Then

                lblMsg.Text = "Unable to connect to host"
                pOutReason = lblMsg.Text
                GoTo GWRExit
            End If

            RegWB.Visible = False

            tR = 0
            tSt = ""
            ' When the text is empty and no timeout occurred, the markup is used instead, with
            ' each <br> spelling turned into CRLF, since DoRegistration splits the reply on CRLF.
            If Len(RegisterRegPage) = 0 Then
                If DidWebTimeOut Then
                    tSt = " Time out"

                Else
                    tSt = " Not a Time out"
                    If RegisterHTMLPage <> "" Then
                        RegisterRegPage = Replace(Replace(Replace(RegisterHTMLPage, "<br>", vbCrLf), "<BR>", vbCrLf), "<br/>", vbCrLf)
                        tSt &= " using HTML page "

                    End If
                End If
            End If

            fnDebug("Get Web Reg exit " & Len(RegisterRegPage) & tSt)

            pOutRegPage = RegisterRegPage
            pOutHTMLPage = RegisterHTMLPage
            ' True is set only here; every GoTo exit before this leaves the default False.
            GetWebRegistration = True

        Catch exM1 As Exception
            ' Any exception is reported and the function returns False.
            pOutReason = "Get Web Registration Err=" & CStr(Err.Number) & " " & exM1.Message
            If exM1.InnerException IsNot Nothing Then pOutReason &= " " & exM1.InnerException.Message

            If CommonM.MyTesting Then Debugger.Break()
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & CommonM.InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
        End Try

GWRExit:

        ' Runs on every path, so the log records the final result and reason after failures and
        ' exceptions too.
        fnDebug("GWR, exit " & GetWebRegistration & " " & pOutReason)

    End Function

    ''' <summary>
    ''' Asks for confirmation, then ends the whole program through CloseEnd rather than just this
    ''' form.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdQuit.Click


        Dim X As Object
        Dim Msg As String
        retB = MsgBox("Are you sure you want to end the program", MsgBoxStyle.YesNo)
        If retB = vbNo Then Exit Sub


        CloseEnd() 'we have no saved file, so we dont ask about saving.
    End Sub


    ''' <summary>
    ''' Copies the coded key label to the clipboard. Error 521 is reported as a clipboard error. In
    ''' testing mode other errors break into the debugger, and Resume retries the failing statement.
    ''' </summary>
    Private Sub cmdCopyKeyToClipBoard_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCopyKeyToClipBoard.Click

        On Error GoTo Err_CopyToClipBoard
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(lblKey62Coded.Text)


        Exit Sub

Err_CopyToClipBoard:
        Ern = Err.Number
        Erd = Err.Description

        Msg = "Template Query Sub Err=" & Ern & " " & Erd

        If Ern = 521 Then
            Msg = "Clipboard error " & vbCrLf & Msg
            MsgBox(Msg)
        Else
            If CommonM.MyTesting Then
                Debugger.Break()
                Resume
            End If
            MsgBox(Msg)
        End If


    End Sub

    ''' <summary>
    ''' Prepares the form. It shows the label for the current variant and the coded key, builds a
    ''' 62-character helper string of dots with letters at the positions cmdOK_Click reads, applies
    ''' level enables, and sets the status from pvTrial. It closes the form when no company is
    ''' connected.
    ''' </summary>
    Private Sub frmRegister_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        Dim V As Short
        Dim JJJ As Short
        Dim YY As Short
        Dim X As Short
        Dim Stat As Short
        Dim S As String
        Dim ID As String
        Dim TT As String

        Const AllowedChrs As String = "DFV1234567890Z"

        Me.lblCopyRight.Text = My.Application.Info.Copyright

        If DoingQBOE Then
            lbl4QBD.Visible = False
            lbl4QBO.Visible = True
        Else
            lbl4QBD.Visible = True
            lbl4QBO.Visible = False
        End If

        Visible = False
        Hide()

        RegisterRegPage = ""
        RegisterHTMLPage = ""

        lblProduct.Text = "MeterBillingMgr"
        lblKey62Coded.Text = sKey62Coded
        ' The template marks code positions: d, a, y at 3-5, C at 6, P at 7, T at 8, v at 9, V at
        ' 10, 1 to 4 at 11-14, and Y, y at 15-16, matching the fields cmdOK_Click extracts.
        S = New String("."c, 62)


        Mid(S, 9, 1) = "v" ' (1) V
        Mid(S, 6, 1) = "C" 'prod type start
        Mid(S, 7, 1) = "P"
        Mid(S, 8, 1) = "T" ' Trial Code
        Mid(S, 10, 1) = "V"
        Mid(S, 11, 1) = "1"
        Mid(S, 12, 1) = "2" 'prod type end
        Mid(S, 13, 1) = "3"
        Mid(S, 14, 1) = "4"
        Mid(S, 15, 1) = "Y" 'Year start
        Mid(S, 16, 1) = "y" ' Year end
        Mid(S, 3, 1) = "d"
        Mid(S, 4, 1) = "a" ' Day
        Mid(S, 5, 1) = "y" 'year
        SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        lblHelperTest.Text = S
        If Not pvTrial Then
            lblMsg.Text = "Product is already activated"
        Else
            lblMsg.Text = ""

        End If

        lblProdID.Text = "MBMR01"

        ' Guards the title extension and the test-name warning so they run once per form instance.
        If Not iniRead Then

            Me.Text = Me.Text & " Product=MeterBillingMgr Company=" & QBCompanyName & " Bld=" & AppVer

            iniRead = True
            Me.Refresh()
            ' A company name containing TEST followed by a space adds a warning, because the
            ' company name is what gets registered.
            If InStr(UCase(QBCompanyName), "TEST ") > 0 Then lblMsg.Text &= " The word Test appears in the company name.  " &
                "Is this the QuickBooks Company that you wish to register? " &
                "Except for Diamond or Better Editions the QuickBooks CCompany is used for registration."


        End If


        ' With no connected company there is nothing to register, so the form closes right after
        ' the message.
        If QBCompanyName = "" Then
            lblMsg.Text = AccntAp & " company is not connected to this app - Please make sure that it is connected before activating "
            MsgBox(lblMsg.Text)
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Checks to see if registration is valid
    ''' </summary>
    ''' <param name="pS"></param>
    ''' <param name="pCheckOnly">Only checks pS data - requires that a validating web server be up. Does not make any changes. </param>
    ''' <returns></returns>
    Public Function DoRegistration(ByRef pS As String, Optional pCheckOnly As Boolean = False, Optional pDLM As String = "|||", Optional ByRef pOutReason As String = "") As Boolean
        ' The indexes below record each named field's column in the header line. A zero index
        ' counts as absent, so only pvlevel and prodid are usable from column 0.
        Dim M As Short
        Dim X As Integer
        Dim Y As Short
        Dim l As Integer
        Dim Z As Short
        Dim P As Short
        Dim Tp As String
        Dim myCustom() As String
        Dim Stat As Short
        Dim STUS As Short
        Dim errsR As Short
        Dim MaxComp As Short
        Dim Msg As String
        Dim B As Short
        Dim s As String
        Dim NewCust() As Short
        Dim nmbrSD As Short
        Dim tPV As String
        Dim sDD As Short
        Dim ExpDate2 As String
        Dim StatSt As String
        Dim tSt As String
        Dim rDate As String
        Dim sAR1 As String
        Dim OE As Boolean
        Dim TrialSt As String
        Dim DAPOut As Boolean

        Try
            s = "DOR Entered DLM=" & pDLM
            fnDebug(s)

            pDLM = Trim(pDLM)
            If pDLM = "" Then pDLM = "|||"

            pOutReason = ""
            lblMsg.Text = ""

            DoRegistration = False

            Y = 0
            X = 0
            tSt = pS

            If MyTesting Then
            End If
            ' An empty reply fails at once, worded according to whether the web step timed out.
            If pS = "" Then
                If DidWebTimeOut Then
                    lblMsg.Text = "Activation Failure - server error 0 - no data returned from web services - TIMED OUT something may be blocking out request"
                Else
                    lblMsg.Text = "Activation Failure - server error 0 - no data returned from web services - something may be blocking the web server reply"
                End If
                pOutReason = lblMsg.Text

                GoTo DoRegExit
            End If
            ' A timeout with text present records a reason, but parsing continues.
            If DidWebTimeOut Then
                lblMsg.Text = "Registration via web Timed out "
                pOutReason = lblMsg.Text

            End If
            ' The reply must be exactly two CRLF-separated lines, field names and then values; a
            ' single trailing CRLF makes three lines and fails here.
            sAR = Split(tSt, vbCrLf)
            X = UBound(sAR)
            If X <> 1 Then
                lblMsg.Text = "Activation Failure - server error invalid return " & X & " "
                pOutReason = lblMsg.Text & pS
                fnDebug(lblMsg.Text & pS, 9)
                GoTo DoRegExit
            End If

            Tp = sAR(0)
            If Tp <> "" Then
                ' Lines starting with two underscores are encoded, and both lines are decoded
                ' before splitting.
                If Tp.StartsWith("__") Then 'encoded
                    Tp = makeInSecurePhp(Tp)
                    sAR(1) = makeInSecurePhp(sAR(1))
                End If
            End If

            Flds = Split(Tp, pDLM)

            iFlds = UBound(Flds)
            ReDim myCustom(10)
            ReDim NewCust(10)

            ' Each known name's column is remembered. BaseName with a numeric suffix n goes to
            ' slot n-1 (BaseName3 to slot 2), plain BaseName goes to slot 0, and suffixes beyond
            ' slot 10 are ignored.
            For l = 0 To iFlds
                If Flds(l) = "pvlevel" Then
                    B = l
                ElseIf Flds(l) = "prodid" Then    'Product code
                    M = l
                ElseIf Flds(l) = "date_start" Then
                    l = l
                ElseIf Flds(l) = "date_end" Then
                    Y = l
                ElseIf Flds(l) = "PhoneEndDate" Then
                    Z = l
                ElseIf Flds(l) = "UpdatesEndDate" Then
                    P = l
                ElseIf Flds(l) = "status" Then
                    Stat = l
                ElseIf Flds(l) = "options" Then
                    STUS = l
                ElseIf Flds(l).ToLower = "addtllicenses" Then
                    errsR = l
                ElseIf Flds(l).ToLower = "max_companies" Then
                    MaxComp = l
                ElseIf Strings.Left(Flds(l), 8) = "BaseName" Then
                    If Len(Flds(l)) > 8 Then
                        X = Val(Mid(Flds(l), 9)) - 1
                        If X <= UBound(myCustom) Then
                            NewCust(X) = l
                        End If
                    Else
                        NewCust(0) = l
                    End If
                End If
            Next

            sAR1 = sAR(1)

            l = InStr(sAR1, ",")
            ' With no comma the function exits False without a reason.
            If l = 0 Then GoTo DoRegExit

            ' The leading number must be 0 to 4, so 1,... passes and 5,... fails; the rest after
            ' the comma is split on pDLM so its columns line up with the header.
            X = Val(Strings.Left(sAR1, l - 1)) 'legacy from activation (1,comp,c1,c2,c3,c4.....

            If X < 0 OrElse X > 4 Then
                lblMsg.Text = "Activation Failure " & sAR1
                fnDebug(lblMsg.Text)
                pOutReason = lblMsg.Text
                GoTo DoRegExit
            End If

            sAR1 = Mid(sAR1, l + 1)
            Flds = Split(sAR1, pDLM)
            Dim myVers As String
            ' The options column is a comma list in which only the presence of OE is checked,
            ' without regard to case.
            If STUS > 0 Then
                myVers = Flds(STUS)
            End If

            sAR2 = Split(myVers, ",")

            nmbrSD = UBound(sAR2)

            OE = False
            myVers = ""
            For sDD = 0 To nmbrSD
                If UCase(sAR2(sDD)) = "OE" Then
                    OE = True
                    Exit For
                End If
            Next

            ExpDate2 = ""
            StatSt = "1"


            tSt = "1"
            ' A product mismatch only sets the label; processing continues.
            If "MBMR01" <> Flds(M) Then
                lblMsg.Text = "Product ID MisMatch"
            End If
            ' The level comes from the pvlevel column, or from column 0 when that name is absent.
            thisPV = Val(Flds(B))
            If Stat > 0 Then
                ProductDBStatus = Flds(Stat)

                ' Only status 0 is accepted; any other value stops activation.
                If ProductDBStatus <> "0" Then
                    lblMsg.Text = "Registration cannot be done  - Status (" & ProductDBStatus & ") is not current/active "
                    pOutReason &= lblMsg.Text
                    GoTo DoRegExit
                End If
            End If

            ' An end date before today stops activation; a value that is not a date is only noted
            ' in the reason.
            If Y > 0 Then 'Test for past end date
                If IsDate(Flds(Y)) Then
                    ProductDBEndDate = Flds(Y)
                    If ProductDBEndDate < Today Then
                        lblMsg.Text = "Activation cannot be done  - Past End date (" & Flds(Y) & ") "
                        pOutReason &= lblMsg.Text
                        GoTo DoRegExit
                    End If
                Else
                    pOutReason &= "End Date not a date " & Flds(Y)
                End If
            End If
            ' Lapsed support or update dates change at most the message and never block
            ' activation.
            If Z > 0 Then 'Test for past end date
                If IsDate(Flds(Z)) Then
                    ProductDBPhoneEndDate = Flds(Z)
                    If ProductDBPhoneEndDate < Today Then
                        lblMsg.Text = "Email/phone support has passed (" & Flds(Z) & ") "
                    End If
                Else
                    pOutReason &= "Phone End Date not a date " & Flds(Z)
                End If
            End If


            If P > 0 Then 'Test for past end date
                If IsDate(Flds(P)) Then
                    ProductDBUpdatesEndDate = Flds(P)
                    If ProductDBUpdatesEndDate < Today Then
                    End If
                Else
                    pOutReason &= "Update End Date not a date " & Flds(P)
                End If
            End If

            tPV = thisPV

            For l = 0 To UBound(NewCust)
                X = NewCust(l)
                If X > 0 Then
                    myCustom(l) = Flds(NewCust(l))
                End If
            Next

            ProductDBAddtlLicences = 0 'default value for trial (and when the web reg cannot be obtained)
            If errsR > 0 Then ProductDBAddtlLicences = Flds(errsR)
            If MaxComp > 0 Then ProductDBMaxCompanies = Flds(MaxComp)

            ' Total companies = (additional licences, with 0 counted as 1, plus 1) times max
            ' companies. For example, 0 extra and a max of 3 gives 2 × 3 = 6, and 2 extra and a
            ' max of 3 gives 9.
            l = ProductDBAddtlLicences
            If l = 0 Then l = 1
            ProductTotalCompaniesSupported = (l + 1) * ProductDBMaxCompanies

            ' The zero-to-one defaults apply after the product above, so a max of 0 yields a total
            ' of 1.
            If ProductDBMaxCompanies = 0 Then ProductDBMaxCompanies = 1
            If ProductTotalCompaniesSupported = 0 Then ProductTotalCompaniesSupported = 1

            ProductMaxAddtlLicences = ProductDBAddtlLicences
            ProductMaxCompanies = ProductDBMaxCompanies

            ' Check-only mode stops here, after the Product* values are updated but before any
            ' licence data is removed or written.
            If pCheckOnly Then
                pOutReason = "Check Only "
                GoTo DoRegExit
            End If

            s = "MBMR01"
            Msg = ""
            ' Old file and registry data are cleared before the new licence is written; a failure
            ' there stops activation.
            If Not RemoveOld(s, Msg) Then
                lblMsg.Text = "Registration failed Removing "
                pOutReason = lblMsg.Text
                GoTo DoRegExit
            End If

            ' Slot 0 becomes ~ followed by the registered organization at level 9 and above, or
            ' when no accounting company is used, matching the name GetWebRegistration sent.
            If thisPV >= 9 OrElse NotUsingQB Then
                myCustom(0) = "~" & RegisteredOrg
            End If
            Msg = "DOR Entering DAP "
            fnDebug(Msg)

            TrialSt = "F"
            ' Level 9 and above needs a non-blank registered organization that
            ' IsWindowsRegOwnerGood accepts; otherwise activation stops with an error.
            If thisPV >= 9 Then
                If RegisteredOrg = "" Then
                    lblMsg.Text = "Diamond Edition requires licensing by the Windows Registered Organization in the Windows Registry which is blank in your case. Activation failed"
                    DoErrorsNoReturn(lblMsg.Text, "ERROR" & vbTab & vbTab & vbTab & lblMsg.Text, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True)
                    GoTo DoRegExit
                Else ' check to be sure that windows reg organization is not one of the activity gate trial codes
                    Dim Reason As String = ""
                    If Not IsWindowsRegOwnerGood(Nothing, Reason) Then
                        lblMsg.Text = "Diamond Edition requires licensing by the Windows Registered Organization in the Windows Registry which is not unique in your case (" & RegisteredOrg & "). Activation failed"
                        DoErrorsNoReturn(lblMsg.Text, "ERROR" & vbTab & vbTab & vbTab & lblMsg.Text, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True)
                        GoTo DoRegExit

                    End If
                End If
            End If

            ' A company name starting with the vendor's trial prefix forces a trial at level 7 and
            ' clears old data a second time.
            If UCase(txtCompanyName.Text).StartsWith("LORVETOR TRIAL") Then
                Msg = "LorveTor Trial, reg remove "

                fnDebug(Msg)
                TrialSt = "T"
                tPV = "7"
                s = "MBMR01"
                Msg = ""
                If Not RemoveOld(s, Msg) Then
                    lblMsg.Text = "failed "
                    fnDebug("LorveTor Trial, reg remove " & lblMsg.Text)
                Else
                    lblMsg.Text = "Trial Period Reset Done.  "
                    lblMsg.Refresh()
                    fnDebug(lblMsg.Text)
                    Sleep(2000)
                    retB = MsgBox(lblMsg.Text, MsgBoxStyle.OkCancel)

                End If

            End If

            ' DoAntiPiracy writes the licence with the slot array myCustom. A negative result is
            ' decoded as in cmdOK_Click: -10093 gives 93, so 9 days left and level 3. That trial
            ' branch leaves the function returning False.
            l = DoAntiPiracy("MBMR01", TrialSt, tPV, "1", False, True, "", "", 15, myCustom, Nothing, False, DoingQBOE, DAPOut, "", "")

            If l < 0 Then 'then its a trial code, l is the days left
                l = Math.Abs(l)
                l = l - 10000 'trial id
                iTrialDaysLeft = l \ 10
                thisPV = l - (iTrialDaysLeft * 10)
                rDate = " Trial Ends in " & CStr(iTrialDaysLeft) & " days"
            Else
                s = UCase(QBCompanyName)
                s = Replace(s, "'", "")

                CommonM.Ern = 0
                ' UBound throws when the customer array was never allocated; the error code is
                ' captured and activation stops with a reason.
                Try
                    l = UBound(AntiPCustAR)
                Catch ex As Exception
                    CommonM.Ern = Err.Number
                    CommonM.Erd = ex.Message
                End Try

                If CommonM.Ern <> 0 Then
                    lblMsg.Text = "DO registration no Array " & CommonM.Ern & " " & CommonM.Erd
                    fnDebug(lblMsg.Text)
                    pOutReason = lblMsg.Text
                    GoTo DoRegExit
                End If

                ' If the uppercased company name, with apostrophes removed, contains any listed
                ' entry (uppercased, with apostrophes and # removed), the level becomes l minus
                ' 100 and the trial flags are cleared. Here l still holds the array's upper bound.
                For X = 0 To UBound(AntiPCustAR)
                    If AntiPCustAR(X) <> "" Then
                        rDate = UCase(Replace(Replace(UCase(AntiPCustAR(X)), "'", ""), "#", "")) ' Get tCOM
                        If InStr(1, s, rDate) > 0 Then 'for USA Trial i.e. QB Internal test

                            thisPV = l - 100
                            pvTrial = False
                            bPVItFree = False
                            Exit For
                        End If
                    End If

                Next X

                If SecurityIncludeM.DoSaveRegistrationInfo(txtCompanyName.Text, txtCompanyPhone.Text, txtCompanyPostalCode.Text, "") Then

                End If

                ' pvTrial is cleared before the company association so that a failure there can
                ' set it back.
                pvTrial = False
                If thisPV >= 9 Then
                    ' If the association fails at level 9 and above, a warning is shown, trial
                    ' mode is restored and the main form's run controls are disabled.
                    If Not ProductCompanies.AddQBCompany(".,.", False, pOutReason) Then
                        lblMsgCurr.Text = "Could not associate " & vbCrLf & QBCompanyName & " In" & vbCrLf & QBCompanyFileNameCurr & vbCrLf & pOutReason & " continue?"
                        s = "WARNING" & vbTab & vbTab & vbTab & lblMsgCurr.Text
                        DoErrorsNoReturn(lblMsgCurr.Text, s, "", MsgBoxStyle.YesNo, -9)
                        pvTrial = True
                        dravaLorMeterBillingM.FormMain.cmdGo.Enabled = False
                        dravaLorMeterBillingM.FormMain.filXLS.Enabled = False
                        dravaLorMeterBillingM.FormMain.cmdBrowse.Enabled = False
                        dravaLorMeterBillingM.FormMain.cmdEditRunOnly.Enabled = False
                        dravaLorMeterBillingM.FormMain._fraBase_0.Enabled = False

                        Me.Text = Me.Text & " Disabled - Company not associated with license"
                    End If

                End If
                ' pvLevelsAR(thisPV) supplies the level name, and any earlier label text, such as
                ' a support-date note, is appended.
                lblMsg.Text = "MeterBillingMgr is activated/registered as " & pvLevelsAR(thisPV) & ", restart of this program required to take effect " & lblMsg.Text

                MsgBox(lblMsg.Text)
                ' True only on this path; the trial branch and every GoTo leave False.
                DoRegistration = True
            End If

        Catch exM1 As Exception
            ' The stack trace is added so the critical report shows where the exception arose.
            pOutReason = "Do Registration Err=" & CStr(Err.Number) & " " & exM1.Message
            If exM1.InnerException IsNot Nothing Then pOutReason &= " " & exM1.InnerException.Message
            If exM1.StackTrace IsNot Nothing Then pOutReason &= " " & exM1.StackTrace.ToString

            If CommonM.MyTesting Then Debugger.Break()
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & CommonM.InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
        End Try

DoRegExit:

        ' Runs on every path, so the log always records the final result and reason.
        fnDebug("DR, exit " & DoRegistration & " " & pOutReason)

    End Function

End Class
