Option Strict Off
Option Explicit On

Imports QBOAPIV3DT.QBAPIV3Cl
Imports Interop.QBFC16
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility

Partial Module qbCommon

    Function QBOpen(Optional ByVal pFFN As String = "", Optional ByRef pOutReason As String = "") As Boolean

        pOutReason = ""
        ' An empty country defaults to "US"; every CreateMsgSetRequest below builds its message
        ' sets for this country.
        If QBCommonBoth.QBCountry = "" Then QBCommonBoth.QBCountry = "US"
retryQBO:
        ' When working with the online edition, the desktop session steps are skipped entirely.
        ' The flag can also be switched on by the error handler, which then jumps back to
        ' retryQBO.
        If DoingQBOE Then
            Dim lcDataExtOwner As String = ""
            Dim fieldType$ = ""
            Dim tableName As Boolean = True
            Dim tableType As Boolean = False
            Dim filterExt1$ = ""
            ' The online open decides success and may fill pOutReason with a failure text.
            QBOpen = qbCommonQBOV3.QBOpenV3(lcDataExtOwner, fieldType, tableName, tableType, filterExt1, False, True, pOutReason)

            If QBOpen Then
                FormMain.mnuQBClose.Visible = True
                FormMain.mnuQBClose.Enabled = True
                ' Online preferences are queried only while no list is cached, so later opens
                ' reuse the first result. Only item 0 of a non-empty list is kept as the current
                ' preferences.
                If QBOPreferencesLO Is Nothing Then
                    QBOPreferencesLO = QBAPIPreferencesQuerySub(Nothing, Nothing, pOutReason)
                    If QBOPreferencesLO IsNot Nothing Then
                        If QBOPreferencesLO.Count > 0 Then
                            QBOPreferences = QBOPreferencesLO.Item(0)
                        End If
                    End If
                End If
            End If
            ' At the common exit, the return value is taken from QBOpened.
            GoTo ExitQBOpen
        End If

        ' With DataExtOwner "0" the custom field length limit is 30; any other owner sets it to 0.
        If DataExtOwner = "0" Then
            QBCommonBoth.CFMaxLen = 30   'len of CF name + value
        Else
            QBCommonBoth.CFMaxLen = 0   'len of CF name + value
        End If

        '1/0/19  v1.0.0.4
ResumeOpen:
        ' When a session is already open, the whole setup is skipped and the function returns
        ' True. Error retries that resume at ResumeOpen after QBOpened was set also skip it.
        If Not QBOpened Then

            '//////////////////////////////////////////////////////////////////////////////
            '// STEP 1. OPEN A SESSION BEFORE CREATING ANY MESSAGE SET OBJECTS
            '//////////////////////////////////////////////////////////////////////////////
            On Error GoTo ErrHandler
            Dim VerNum As Integer
            Dim Qbver As String = ""
            Dim QBVerMajor, QBVerMinor As String

            Call fnDebug("QB Open Entered ")
            ' The prefix is added only when missing, so repeated opens and retries do not stack it
            ' onto the application name.
            If Not cAppName.StartsWith("LorveTor") Then
                cAppName = "LorveTor's " + cAppName
            End If
            ' The connection and session must exist before any message set is created from the
            ' session manager.
            QBsessionManager.OpenConnection(cAppName, cAppName)
            '//////////////////////////////////////////////////////////////////////////////
            '// STEP 2. OPEN A QB COMPANY FILE   NOTE: AFTER YOU CREATE A
            '// SESSION YOU CAN OPEN MORE THAN ONE COMPANY FILE TO
            '// LOAD INTO THE SESSION BY CALLING THIS METHOD FOR EACH COMPANY
            '// FILE.  IN THIS SAMPLE YOU WILL ONLY OPEN 1 COMPANY FILE.
            '//////////////////////////////////////////////////////////////////////////////

            QBCompFile = ""  'Use currently open QB file
            ' In unattended mode, an empty file name falls back to the name typed on the main
            ' form. Otherwise an empty name makes BeginSession use the company file already open
            ' in QuickBooks.
            If FormMain.chkUnattendedEnabled.Checked Then
                '12-10-12
                If pFFN = "" Then
                    pFFN = FormMain.txtQBFFn.Text
                End If
                Call fnDebug("QB Open Unattended Name=" & pFFN)

            End If
            QBsessionManager.BeginSession(pFFN, ENOpenMode.omDontCare)
            QBCompFile = pFFN
            ' The actual file name is read back from the session, so it is also known when pFFN
            ' was empty.
            QBCompanyFileNameCurr = QBsessionManager.GetCurrentCompanyFileName

            ' The log path is the company file name with ".TLG" appended, e.g. "Acme.QBW" becomes
            ' "Acme.QBW.TLG".
            QBCompanyFileNameCurrTLG = QBCompanyFileNameCurr & ".TLG"
            '//////////////////////////////////////////////////////////////////////////////
            '// STEP 3. GET QB VERSION NUMBER
            '//////////////////////////////////////////////////////////////////////////////

            '//////////////////////////////////////////////////////////////////////////////
            '// STEP 4. FIND OUT WHAT QBXML VERSIONS ARE SUPPORTED BY THIS VERSION OF QB
            '//////////////////////////////////////////////////////////////////////////////
            Dim VerMajor As String
            Dim VerMinor As String
            '//////////////////////////////////////////////////////////////////////////////
            '// STEP 4a. USE QBSessionManager.QBXMLVersionsForSession TO DETERMINE THE MAX VERSION SUPPORTED FOR RUNNING QBXML IN QB
            '//////////////////////////////////////////////////////////////////////////////

            MsgSet = QBsessionManager.CreateMsgSetRequest(QBCommonBoth.QBCountry, 1, 0)
            MsgSet.AppendHostQueryRq()
            QueryResponse = QBsessionManager.DoRequests(MsgSet)


            'get the QBXML version of the response at index position zero
            On Error Resume Next
            VerNum = QueryResponse.ResponseList.Count
            Response = QueryResponse.ResponseList.GetAt(0) ' checking at 0 will work since we are sending only one request
            'get the HostRet object
            HostResponse = Response.Detail
            If HostResponse Is Nothing Then
                Msg = "Host return response is nothing "
                Call fnDebug(Msg)
                Call DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True)

            End If
            Qbver = ""
            QBVerMajor = ""
            VerMinor = ""
            On Error Resume Next
            'get the SupportedQBXMLVersion list
            Qbver = HostResponse.ProductName.GetValue
            QBVerMajor = HostResponse.MajorVersion.GetValue
            VerMinor = HostResponse.MinorVersion.GetValue
            ' A major version below 23 marks delivery method as unsupported. "22" gives True, "23"
            ' gives False, and an empty value gives Val 0, so True.
            IsDeliveryMethodNOTSupported = Val(QBVerMajor) < 23.0#
            QBProductName = Qbver
            On Error GoTo ErrHandler
            Call fnDebug("QB Open Product Version QBVER=" & Qbver & " " & QBVerMajor & " " & VerMinor & " dely method not supported=" & IsDeliveryMethodNOTSupported)

            SupportedVersions = HostResponse.SupportedQBXMLVersionList

            '//////////////////////////////////////////////////////////////////////////////
            '// STEP 4b. FIGURE OUT THE MAX QBXML VERSION WE CAN RUN IN THIS VERSION OF QB
            '//////////////////////////////////////////////////////////////////////////////
            On Error GoTo CheckMaxVer

            ' QBMaxVer only ever rises here. For a list "13.0", "14.0", "16.0" it ends at 16 with
            ' QBFCLatestVersion "16.0".
            For VerNum = 0 To SupportedVersions.Count - 1
                Vers = Val(SupportedVersions.GetAt(VerNum))
                If Vers > QBMaxVer Then
                    QBMaxVer = Vers
                    QBFCLatestVersion = SupportedVersions.GetAt(VerNum)
                End If
            Next VerNum
            ' Any error in the version scan resumes at MaxVerChecked, keeping whatever maximum was
            ' reached so far.
            VersionSupportedAR = VB6.CopyArray(QBsessionManager.QBXMLVersionsForSession)
            GoTo MaxVerChecked

CheckMaxVer:
            Resume MaxVerChecked
MaxVerChecked:
            '//////////////////////////////////////////////////////////////////////////////
            '// STEP 4c. OK LET'S SEE IF THIS IS AT LEAST 4 (QB 2003)
            '// WE WON'T TRY TO RUN THIS PROGRAM AGAINST ANY QB VERSION (NON-US) BEFORE 2003
            '//////////////////////////////////////////////////////////////////////////////

            If (QBMaxVer < QBInvModVer) Then
                ' This notice only informs the user; opening continues whatever the reply.
                retB = MsgBox("This version of QuickBooks does not support Invoice modifications." & vbCrLf & "You will have to paste the data into the invoice." & vbCrLf & "The data will be copied automatically into the clipboard." & vbCrLf & "So please follow the prompts", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "MeterBillingMgr")
            End If

            '//////////////////////////////////////////////////////////////////////////////
            '// STEP 4a. OK NOW CONSIDER THE HIGHEST VERSION LEVEL ALLOWED
            '// IN THIS PROGRAM PROVERS
            '//////////////////////////////////////////////////////////////////////////////
            On Error GoTo ErrHandler
            ' The highest version is split at its decimal point. "13.1" gives major "13" and minor
            ' "1"; with no point the whole value is the major and the minor is 0.
            VerNum = InStr(QBMaxVer, ".")

            VerMinor = 0
            VerMajor = QBMaxVer
            If VerNum > 0 Then

                VerMajor = Left(CStr(QBMaxVer), VerNum - 1)
                VerMinor = Mid(CStr(QBMaxVer), VerNum + 1)
            End If
            ' The negotiated version is capped at the highest this program allows. For example, a
            ' QuickBooks maximum of 17.0 against a program limit of 16.0 becomes 16.0.
            If Val(VerMajor) > qbXMLMaxVerMajor Then  ' Reset it to my high
                VerMajor = CStr(qbXMLMaxVerMajor)
                VerMinor = CStr(qbXMLMaxVerMinor)
            ElseIf Val(VerMajor) < qbXMLMaxVerMinor Then 'If above not it must be a 6 or less then leave as is

            ElseIf Val(VerMinor) > qbXMLMaxVerMinor And Val(VerMajor) > qbXMLMaxVerMajor Then
                VerMajor = CStr(qbXMLMaxVerMajor)
                VerMinor = CStr(qbXMLMaxVerMinor)
            ElseIf Val(VerMinor) > qbXMLMaxVerMinor And Val(VerMajor) = qbXMLMaxVerMajor Then
                VerMajor = CStr(qbXMLMaxVerMajor)
                VerMinor = CStr(qbXMLMaxVerMinor)
            End If
            qbMaj = VerMajor
            qbMin = VerMinor
            Call fnDebug("QB Opening as " & qbMaj & "." & qbMin & "OE=" & DoingQBOE)
            ' All six request sets share the negotiated country and version, so requests built in
            ' any of them match what the session accepts.
            RequestMsgSet = QBsessionManager.CreateMsgSetRequest(QBCommonBoth.QBCountry, qbMaj, qbMin)
            RequestMsgSetC = QBsessionManager.CreateMsgSetRequest(QBCommonBoth.QBCountry, qbMaj, qbMin)
            RequestMsgSetD = QBsessionManager.CreateMsgSetRequest(QBCommonBoth.QBCountry, qbMaj, qbMin)
            RequestMsgSetI = QBsessionManager.CreateMsgSetRequest(QBCommonBoth.QBCountry, qbMaj, qbMin)
            RequestMsgSetQ = QBsessionManager.CreateMsgSetRequest(QBCommonBoth.QBCountry, qbMaj, qbMin)
            RequestMsgSetDE = QBsessionManager.CreateMsgSetRequest(QBCommonBoth.QBCountry, qbMaj, qbMin)
            ' Only the Q set is told to keep processing the remaining requests after one fails.
            RequestMsgSetQ.Attributes.OnError = ENRqOnError.roeContinue
            ' QBOpened is set before the probes below. Any error after this point that resumes at
            ' ResumeOpen skips the setup instead of reopening.
            QBOpened = True
            ' MinReqSize holds the XML length of the still-empty request set.
            MinReqSize = Len(RequestMsgSet.ToXMLString)

            '//////////////////////////////////////////////////////////////////////////////
            CompanyQuery = RequestMsgSet.AppendCompanyQueryRq()

            QBCommonBoth.bQBIterationSupported = True
            QBCommonBoth.IncludeRetElNOTSupported = False
            ' The online edition, or a qbXML major below 4 (compared numerically under Option
            ' Strict Off), turns off iteration and IncludeRetElement.
            If DoingQBOE = True Or qbMaj < 4.0# Then
                QBCommonBoth.bQBIterationSupported = False
                QBCommonBoth.IncludeRetElNOTSupported = True

            End If
            If QBCommonBoth.IncludeRetElNOTSupported = False Then       'for Customer:IsProspect is not available in pre QB 4.0, so make sure it will work
                CustomerQuery = RequestMsgSet.AppendCustomerQueryRq()
                'see if fld available
                ' 9/9/2010
                On Error Resume Next
                ' Adding to IncludeRetElementList serves as a probe: a nonzero error number marks
                ' the feature unsupported. The probe request is never sent.
                CustomerQuery.IncludeRetElementList.Add("Name")
                Ern = Err.Number : Erd = Err.Description
                On Error GoTo ErrHandler
                QBCommonBoth.IncludeRetElNOTSupported = Ern <> 0 Or qbMaj < 4.0#
            End If


            ' The probe requests are cleared so that only the company query goes to QuickBooks.
            ' The response is parsed with the current country.
            RequestMsgSet.ClearRequests()
            CompanyQuery = RequestMsgSet.AppendCompanyQueryRq()
            ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet)
            Call ParseCompanyQueryRs(ResponseMsgSet, QBCommonBoth.QBCountry)
            RequestMsgSet.ClearRequests()
            'need this even if we're not doing changes... we need to know if they are active because they can be sent in the A/R.
            '//////////////////////////////////////////////////////////////////////////////
            Dim DataExtQuery As IDataExtDefQuery
            ' When this version rejects the custom field definition query, control goes to
            ' NoDataExt, so preferences are still loaded.
            On Error GoTo NoDataExt 'incase version does not suppot this
            DataExtQuery = RequestMsgSet.AppendDataExtDefQueryRq()

            RequestMsgSet.Attributes.OnError = ENRqOnError.roeContinue
            ' Definitions are requested for owner "0" and for the configured DataExtOwner. Custom
            ' field state is needed even when nothing is changed, because fields can be sent in
            ' the A/R.
            DataExtQuery.ORDataExtDefQuery.OwnerIDList.Add("0")
            QBAddVal(DataExtQuery.ORDataExtDefQuery.OwnerIDList, DataExtOwner, False)
            ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet)

            Call GetDataExtentions(ResponseMsgSet)
' Reached both after reading the custom field definitions and when that step failed.
NoDataExt:
            Call GetPreferences()
            'These are the same values for all Msg sets, later they will be summed
            '//////////////////////////////////////////////////////////////////////////////
            ' insure we can add Custom Fields
            '//////////////////////////////////////////////////////////////////////////////
            InvoiceAdd = RequestMsgSet.AppendInvoiceAddRq
            orInvoiceLineAdd = InvoiceAdd.ORInvoiceLineAddList.Append()
            InvoiceLineAdd = orInvoiceLineAdd.InvoiceLineAdd
            On Error Resume Next
            DataExt = InvoiceLineAdd.DataExtList.Append()
            Ern = Err.Number : Erd = Err.Description
            On Error GoTo ErrHandler
            bQBsupportLineDEs = True

            Call fnDebug("QB Open Line Data Extent test  " & Ern & " " & Erd)
            ' Any error means line custom fields are unsupported. Only errors other than
            ' QBErrNotInVer are shown to the user.
            If Ern Then '=  Not, have to check if cf name flexible
                bQBsupportLineDEs = False

                If Ern <> QBErrNotInVer Then
                    Msg = "Line Custom Fields not supported " & Ern & " " & Erd
                    Call DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate")

                End If
            End If
            ' The probe objects are released and the request set emptied, leaving RequestMsgSet
            ' clean for later callers.
            InvoiceAdd = Nothing : InvoiceLineAdd = Nothing : orInvoiceLineAdd = Nothing
            Doing = ""
            RequestMsgSet.ClearRequests()
            Call fnDebug("QB Open - Company name=" & QBCompanyName & " File=" & QBCompanyFileNameCurr)
            '//////////////////////////////////////////////////////////////////////////////

        Else

        End If

ExitQBOpen:
        '10/19/05
        QBOpen = QBOpened

        Call fnDebug("QB Open Exit " & QBOpen & " " & pOutReason)

        Exit Function

ErrHandler:     '//////////////////////////////////////////////////////////////////////////////
        ' The error number and text are captured first, before any later call can reset Err.
        Ern = Err.Number : Erd = Err.Description

        'dont close the session yet
        Msg = "QB Open Err=" & Ern & " Hex(" & Hex(Ern) & ") " & Erd & " " & QBCompFile
        pOutReason = Msg
        Call fnDebug(Msg)
        ' In testing mode execution stops in the debugger and then exits without any retry.
        If MyTesting Then  '2-15-07  this assumes QBCompFile ="" so we pick up from an open QB file OK
            Stop

            If Ern = qbErrNotOpen Then
                If InStr(Erd, "If the QuickBooks company data file is not open, a call to the ""BeginSession""") > 0 Then Stop
            End If
            GoTo ExitQBOpen
        End If

        ' For this error the user is asked whether the file is for the online edition, with the
        ' reply read from retB. Yes switches to online mode and restarts at retryQBO. Otherwise
        ' the same number is handled again by the later ElseIf branch.
        If Ern = -2147220472 Then
            pOutReason = Erd & vbCrLf & "Is this for QuickBooks Online?"
            Call DoErrorsNoReturn(pOutReason, "Critical" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True)

            If retB = vbYes Then
                DoingQBOE = True
                FormMain.chkOnlineEdition.Checked = True

                Call LabelUpdate(lblMsgCurr, "Be sure to save settings to have the changed saved")
                GoTo retryQBO
            End If
        End If

        ' Error 429 is raised when a COM object cannot be created. The user is offered an install
        ' of the QBFC connector, and No ends the program.
        If Ern = 429 Then
            Dim Tips1 As Boolean = True
            Msg = "Error " & Erd & vbCrLf &
                "It looks like qbFC" & qbXMLMaxVerMajor & " was not installed." & vbCrLf & "Install it now?"
            retB = MsgBox(Msg, MsgBoxStyle.YesNo, "MeterBillingMgr")
            If retB = vbNo Then Call CloseEnd()

            ' The installer name comes from the allowed version limits; a limit of 16.0 gives
            ' "qbFC16_0Installer.exe".
            Dim qbfcInstaller As String = "qbFC" & qbXMLMaxVerMajor & "_" & qbXMLMaxVerMinor & "Installer.exe"

            Dim fromfn As String = ProdPath & qbfcInstaller
            If My.Computer.FileSystem.FileExists(fromfn) Then
                Call Shell(fromfn)
            Else
                Msg = fromfn & " was not found in " & ProdPath & ". Do you want to download it from our web site?"
                Call DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True)

                ' When the installer is not in ProdPath, the download address is opened through
                ' the shell from the same folder.
                retB = ShellExecute(0, Nothing, VendorURL("https://www.lorvetor.com/downloads/" & qbfcInstaller), Nothing, ProdPath, 1)
            End If

            ' After a one-minute wait the user confirms completion, and the desktop open is
            ' retried from ResumeOpen.
            Sleep(60000)
            retB = MsgBox("Hit Yes AFTER qbFC has been COMPLETELY installed or No to terminate.", MsgBoxStyle.YesNo, "MeterBillingMgr")
            If retB = vbNo Then Call CloseEnd()
            Resume ResumeOpen
        ElseIf Ern = qbErrNotAuth Or Ern = qbErrNotAuth2 Then '1-11-05 from qbSync
            ' A modal dialog blocking QuickBooks is recoverable: the session is closed and the
            ' open retried once the user confirms.
            If InStr(LCase(Erd), "modal dialog") > 0 Then
                On Error GoTo 0
                Msg = Erd
                Call fnDebug(Msg)
                QBClose()
                retB = MsgBox("There is a modal dialog open in QuickBooks preventing the program from continuing.  Please close the dialog then hit YES, NO to TERMINATE",
                                        MsgBoxStyle.YesNo, "MeterBillingMgr")

                If retB = vbNo Then Call CloseEnd()
                Resume ResumeOpen
            End If
            ' Any other authorization failure is final. The splash and main forms are closed and
            ' the program ends.
            retB = MsgBox("The program is not authorized to access the QuickBooks files." & vbCrLf & "Please contact the QuickBooks administrator" & vbCrLf & "ern = " & Ern, MsgBoxStyle.Critical, "MeterBillingMgr")
            Call closeSS()
            On Error Resume Next
            frmSplash.Close()
            frmMain.Close()
            End
        ElseIf Ern = qbErrNotOpen Then
            ' Msg is built for the debug log, while the user sees a similar text in the box.
            Msg = "A QuickBooks company must be opened and user with the proper authority must be logged onto QuickBooks." & vbCrLf & "Hit YES to retry, NO to terminate." & vbCrLf & "Hit YES to retry, NO to terminate. ern = " & Ern & " " & Erd
            retB = MsgBox("A QuickBooks company must be opened and user with the proper authority must be logged onto QuickBooks." & vbCrLf & "Hit YES to retry, NO to terminate." & vbCrLf & vbCrLf & "ern = " & Ern & " " & Erd, MsgBoxStyle.YesNo, "MeterBillingMgr")
            fnDebug(Msg)
            If retB = vbNo Then
                Call closeSS()
                Call CloseEnd()
                End
            End If
            If retB = vbCancel Then
                Stop
            End If
            ' Closing before resuming lets OpenConnection and BeginSession run again on a fresh
            ' session.
            QBClose()
            Resume ResumeOpen

        ElseIf Ern = -2147220456 Then       ' 1-31-14
            ' This error is handled by closing, asking the user to log on as Admin, and retrying.
            QBClose()
            Msg = "The Admin user must grant authority the first time the program is used. Please logon as Admin and try again" & vbCrLf & vbCrLf & Erd
            Call DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & Msg, "Hit YES AFTER you logged on as Admin or hit NO to terminate")

            Resume ResumeOpen

        ElseIf Ern = -2147220446 And InStr(Erd, "Single User file") > 0 Then       ' 1-31-14
            QBClose()
            retB = MsgBox("ERROR - QuickBooks Message." & vbCrLf & "Hit YES to retry, NO to terminate.  " & vbCrLf & vbCrLf & "err =" & Ern & " " & Erd, MsgBoxStyle.YesNo, "MeterBillingMgr")

            If retB = vbNo Then
                End
            End If
            If retB = vbCancel Then
                Stop
            End If
            Resume ResumeOpen
        ElseIf Ern = -2147220472 Then
            ' When the user declined the online switch above, this error closes the session,
            ' reports, and retries.
            QBClose() 'first time this is done with qbFC, QB must be closed
            Msg = AccntAp & " must be up with an authorized user logged on" & vbCrLf & "Message from" & AccntAp & vbCrLf & Ern & " " & Erd
            Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & Msg, "Hit YES to retry or NO to TERMINATE")

            Resume ResumeOpen

        ElseIf Ern = qbErrNotUp Then

        Else        '1-11-05 from qbSync
            ' Every unlisted error closes the session, is reported, and retries from ResumeOpen.
            QBClose()
            Msg = "The following error has occurred" & vbCrLf & "Message from " & AccntAp & vbCrLf & Ern & " " & Erd
            Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & Msg, "Hit YES to retry or NO to TERMINATE")

            Resume ResumeOpen

        End If
        ' Only the qbErrNotUp branch falls through to here. The user can retry or terminate, and a
        ' retry first closes the session.
        fnDebug("QB Open " & Ern & " " & Erd)
        retB = MsgBox("QuickBooks must be running." & vbCrLf & "Hit YES to retry, NO to terminate." & vbCrLf & vbCrLf & "err =" & Ern & " " & Erd, MsgBoxStyle.YesNo, "MeterBillingMgr")

        If retB = vbNo Then
            Call CloseEnd()
        End If
        If retB = vbCancel Then
            Stop
        End If
        Call QBClose()

        Resume ResumeOpen

    End Function


End Module
