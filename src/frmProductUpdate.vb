' Checks a vendor server for a newer release and for the licence status, using the form's
' WebBrowser control WB as its HTTP client. ProductUpdateRequestVer builds a query URL, adding the
' local activation record and decrypting it if needed, then starts navigation. ProductUpdateGetVer
' polls WB until the page has loaded and passes the body text to DoProductVerParsing, which fills
' shared globals for version, status, end dates and company limits and may lock down FormMain.
' ProductUpdateCheckIfThereIsUpdate compares the padded server version with AppVerFormat4, and
' DoCheckForUpdate drives the sequence and the user prompts. A request must be started before the
' reader runs, because the reader only waits for whatever WB is already loading.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
Friend Class frmProductUpdate
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Guards the one-time control-collection, ini and enable setup, so Logical_Form_Load and the
    ''' Load event never repeat it.
    ''' </summary>
    Private iniRead As Boolean
    ''' <summary>
    ''' Starting URL for the version query; ProductUpdateRequestVer copies it but then replaces it,
    ''' and the variant below only appends to it.
    ''' </summary>
    Private GetVerCtlURL As String = "https://www.LorveTor.example/ZenCart/LorveTorGetVerCtl4.php?fn=MeterBillingMgr"
    Private DoCheckForUpdate_ItLoaded As Boolean
    Private Sub DesignerExtension()
        PopulateListOFs()
    End Sub
    Private Sub PopulateListOFs()

    End Sub
    ''' <summary>
    ''' Returns False only when the user cancels at the close prompt; every other path that reaches
    ''' the end returns True, so callers read pOutReason or the label, not the return value, to
    ''' learn the outcome. When pDisplay is False, results go to lblMsgCurr instead of message
    ''' boxes.
    ''' </summary>
    Public Function DoCheckForUpdate(Optional ByVal pDisplay As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim ProductUpdateGetVerRetChar, UpdateProductMsg As String
        Dim OutUpdateVer As String
        Dim UpdateIsAvail, iret, intsetok, SumMajorV, sumMinorV, sumRevV, stmajor, stminor, stbuild As Integer
        Dim AppVerstmajor, AppVerMinior, AppVerBuilld As Integer
        Dim UpdateProductData, UpdateNewAvail, UpdateFirstRel, UpdateLastRel, UpdateRelNotes, UpdateDLURL As String
        Dim ProductCloseNow As Boolean

        retB = 0
        If Not DoCheckForUpdate_ItLoaded Then
            DoCheckForUpdate_ItLoaded = True
        End If
        UpdateProductData = ""
        UpdateProductMsg = ""
        Dim vpis2016 As Boolean
        UpdateIsAvail = True
        Dim pProductUpdate As String = "MeterBillingMgr"
        Dim doCompanies As Boolean = False
        Dim outreason As String = ""
        ' Starts the navigation that ProductUpdateGetVer waits on; if it fails, the whole check is
        ' skipped and the function still returns True.
        If Not ProductUpdateRequestVer(pProductUpdate, doCompanies, outreason) Then
            UpdateIsAvail = False
        End If
        If UpdateIsAvail Then
            ' The global Msg receives the reason text here. pDoRequestVer is left False because
            ' the request was just started above.
            UpdateNewAvail = ProductUpdateGetVer(, Msg)
            If UpdateNewAvail <> "" Then
                UpdateProductMsg = ""
                ' This call parses the server page again. It reuses the loaded document when WB is
                ' already Complete or Interactive, and it fills OutUpdateVer with the raw version
                ' text.
                If Not ProductUpdateCheckIfThereIsUpdate(OutUpdateVer, UpdateProductMsg, pOutReason) Then
                    UpdateProductData = "There is no update available - this is the latest version "
                    ' "0000" is what the parser produces when the version field has no leading
                    ' number, since Val gives 0 and the format pads it. Together with an empty raw
                    ' version, it means the server sent nothing usable.
                    If OutUpdateVer = "" AndAlso UpdateNewAvail = "0000" Then UpdateProductData = "No Information is avaiable. This version is "
                    If pDisplay Then
                        retB = MsgBox(UpdateProductData & AppVer)
                    Else
                        lblMsgCurr.Text = UpdateProductData & AppVer
                        lblMsgCurr.ForeColor = Color.Red
                        pOutReason = UpdateProductData
                    End If
                Else
                    If pDisplay Then
                        UpdateProductMsg = "There is an update available (" & OutUpdateVer & "). Do you want to download it?"
                        ' First prompt asks whether to download; a No ends the check with no
                        ' further action.
                        retB = MyMsgBox(UpdateProductMsg, vbYesNo, "", Nothing, "", 0, "", Nothing)
                        If retB = vbYes Then
                            UpdateProductData = "You must close down this program before running the update. Close now?" & vbCrLf & vbCrLf & "Restart program after update is completely installed"
                            retB = MyMsgBox(UpdateProductData, vbYesNoCancel, "", Nothing, "", 0, "", Nothing)
                            ' Yes means download and then close, No means download but keep
                            ' running, and Cancel (below) leaves before any download.
                            ProductCloseNow = (retB = vbYes)
                            Select Case retB
                                Case vbCancel
                                    Return False
                            End Select
                            If Not ProductUpdateGetUpdate() Then
                                iret = iret
                            Else
                                If ProductCloseNow Then
                                    CloseEnd()
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                pOutReason = "Update information is not available at this time"
                If pDisplay Then
                    retB = MyMsgBox(pOutReason, 0, "", Nothing, "", 0, "", Nothing)
                End If
            End If
        End If
        DoCheckForUpdate = True
        fnDebug("Do Check for Update Exit " & DoCheckForUpdate & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
    End Function

    ''' <summary>
    ''' Runs the same guarded setup as the Load event, so callers can prepare the form without
    ''' showing it. It always returns True.
    ''' </summary>
    Public Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean
        If Not iniRead Then
            CreateCtlCollection(Me, -3, "")
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If
        Return True
    End Function
    
    Private Sub frmProductUpdate_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
      
        Dim Url As String
        If Not iniRead Then
            CreateCtlCollection(Me, -3, "")
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If
        lblCopyRight.Text = My.Application.Info.Copyright
        ' Spaces in the company name are hand-encoded as %20 before the URL is wrapped by
        ' VendorURL, and the page is navigated for display in WB.
        Url = "https://www.lorvetor.example/ZenCart/LorveTorGetVerCtl.php?fn=MeterBillingMgr&comp=" & Replace(QBCommonBoth.QBCompanyName, " ", "%20") & "&v=" & thisPV
        WB.Navigate(New Uri(VendorURL(Url)))
    End Sub
    ''' <summary>
    ''' Variant of the request builder that, unlike ProductUpdateRequestVer, neither decrypts the
    ''' record nor skips sample companies, and always returns True. Trial mode sends only the base
    ''' URL.
    ''' </summary>
    Public Function ProductUpdateRequestVer_2022_03_18(Optional ByRef pPgm As String = "") As Boolean
        Dim FSvrF, iver1, iver2, iver3, ipos, iposstart As Integer
        Dim ard, ard2, TextAll As String
        Dim TheTheName, TheCompanyNameGroup, TheLicenseNo As String
        Dim outReason As String
        Dim Ppgmx As String = "MeterBillingMgr"
        If pPgm <> "" Then Ppgmx = pPgm
        Dim urlsaved As String
        urlsaved = GetVerCtlURL
        ' In testing, execution stops in the debugger and the shared field is reset. urlsaved was
        ' already copied, so the reset only affects later calls.
        If MyTesting Then
            System.Diagnostics.Debugger.Break()
            GetVerCtlURL = "https://www.LorveTor.example/ZenCart/LorveTorGetVerCtl4.php?fn=MeterBillingMgr"
        End If
        TheFFN = CTLPath & ActRegFn
        If pvTrial Then GoTo ProductUpdateRequestVerXit
        If My.Computer.FileSystem.FileExists(TheFFN) Then
            ard = My.Computer.FileSystem.ReadAllText(TheFFN)
            ' A plain-text activation record is recognised by "2" at position 6 and digits in the
            ' length fields. Positions 4-5 hold the company-group length, 7-9 the name length and
            ' 10-11 the licence length, and the name starts at position 12.
            If Mid(ard, 6, 1) = "2" Then
                If IsNumeric(Mid(ard, 4, 2)) Then
                    If IsNumeric(Mid(ard, 7, 5)) Then
                        If IsNumeric(Mid(ard, 10, 2)) Then
                            iver2 = Val(Mid(ard, 4, 2))
                            iver1 = Val(Mid(ard, 7, 3))
                            iver3 = Val(Mid(ard, 10, 2))
                            ' Worked layout: with "08" at 4-5, "005" at 7-9 and "06" at 10-11, the
                            ' name is characters 12-16, the company group 17-24 and the licence
                            ' 25-30.
                            TheTheName = Mid(ard, 12, iver1)
                            TheCompanyNameGroup = Mid(ard, 12 + iver1, iver2)
                            TheLicenseNo = Mid(ard, 12 + iver2 + iver1, iver3)
                            urlsaved = urlsaved & "&basename=" & QBCompanyName & "&org=" & RegisteredOrg & "&tr=" & pvTrial & "&prodid=MBMR01&pv=" & thisPV & "&issamp=" & IsSampleCompany & "&ard=" & ard
                            ' The raw record is appended unescaped, so EscapeUriString is applied
                            ' once to the whole assembled URL.
                            urlsaved = System.Uri.EscapeUriString(urlsaved)
                        End If
                    End If
                End If
            End If
        End If
ProductUpdateRequestVerXit:
        WB.Navigate(New Uri(VendorURL(urlsaved)))
        Return True
    End Function
    '
    Public Function ProductUpdateRequestVer(Optional ByRef pPgm As String = "", Optional ByVal pDoCompanies As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        Dim Ppgmx As String = "MeterBillingMgr"
        If pPgm <> "" Then Ppgmx = pPgm
        Dim Url As String
        Url = GetVerCtlURL
        Dim iverRA1, iverRA2, iverRA3 As Short
        Dim ard2, ard, TextAll, TheTheName2, TheCompanyNameGroup2, TheLicenseNo2 As String
        Dim GetVersOK As Boolean
        Try
            fnDebug("Product Update Request Ver Entered " & Ppgmx, 5, False, True, True, False, False, False, 3000000)

            Url = AaaTeXSSLURL & "LorveTorGetVerCtl4.php?fn=" & Ppgmx
            ' The "|||" delimiter requested here matches the default delimiter that
            ' DoProductVerParsing splits the reply on.
            Url &= "&dl=|||"
            TheFFN = CTLPath & ActRegFn
            ' Trial and sample-company runs jump straight to navigation, so the server gets only
            ' the program name and delimiter, with no activation data.
            If pvTrial Then GoTo ProductUpdateRequestVerXit
            If IsSampleCompany Then GoTo ProductUpdateRequestVerXit

            If My.Computer.FileSystem.FileExists(TheFFN) Then
                ard = My.Computer.FileSystem.ReadAllText(TheFFN)
                ard2 = ard
                fnDebug("PURV ActReg length=" & Len(ard), 5, False, True, True, False, False, False, 3000000)
                ' A record that fails the plain-text layout test is assumed to be encrypted and is
                ' decrypted. Any decrypt error text is left in pOutReason for the check below.
                If Not (Mid(ard, 6, 1) = "2" AndAlso IsNumeric(Mid(ard, 4, 2)) AndAlso IsNumeric(Mid(ard, 7, 5))) OrElse Not IsNumeric(Mid(ard, 10, 2)) Then
                    ard2 = StringCipher.Decrypt(ard, "YOUR_REGISTRATION_CIPHER_KEY", False, pOutReason)
                Else
                    ard2 = ard
                End If
                ' The layout is tested again on the decrypted text. Only a record that passes
                ' contributes base names, organisation and the escaped record to the URL.
                If Mid(ard2, 6, 1) = "2" AndAlso IsNumeric(Mid(ard2, 4, 2)) AndAlso IsNumeric(Mid(ard2, 7, 5)) AndAlso IsNumeric(Mid(ard2, 10, 2)) Then
                    iverRA2 = Val(Mid(ard2, 4, 2))
                    iverRA1 = Val(Mid(ard2, 7, 3))
                    iverRA3 = Val(Mid(ard2, 10, 2))
                    TheTheName2 = Mid(ard2, 12, iverRA1)
                    TheCompanyNameGroup2 = Mid(ard2, 12 + iverRA1, iverRA2)
                    TheLicenseNo2 = Mid(ard2, 12 + iverRA2 + iverRA1, iverRA3)
                    Dim BaseNames As String = QBCompanyName
                    If QBCompanyName <> "" Then BaseNames = Uri.EscapeDataString(QBCompanyName)

                    ' With pDoCompanies and version 9 or higher, 1 to 199 selected companies are
                    ' sent joined by "_._". Outside that range the single company name is kept.
                    ' Without pDoCompanies, version 9 or higher sends an empty basename.
                    If pDoCompanies AndAlso thisPV >= 9 Then
                        If Not ProductCompanies.QBCompanySelectedFromFormLO Is Nothing AndAlso
                            ProductCompanies.QBCompanySelectedFromFormLO.Count > 0 AndAlso
                            ProductCompanies.QBCompanySelectedFromFormLO.Count < 200 Then
                            BaseNames = Join(ProductCompanies.QBCompanySelectedFromFormLO.ToArray(), "_._")
                            BaseNames = Uri.EscapeDataString(BaseNames)
                        End If
                    ElseIf Not pDoCompanies Then
                        If thisPV >= 9 Then
                            BaseNames = ""
                        End If
                    End If
                    ' Uri.EscapeDataString throws on Nothing, so a missing record is sent as an
                    ' empty value.
                    If ard2 Is Nothing Then
                        ard2 = ""
                    End If
                    Url &= "&basename=" & BaseNames & "&realm=QBD&org=" & Uri.EscapeDataString(RegisteredOrg) & "&tr=" & pvTrial & "&prodid=MBMR01&pv=" & thisPV & "&issamp=" & IsSampleCompany & "&ard=" & Uri.EscapeDataString(ard2)
                Else
                    ' The record is unreadable even after decryption. If decryption reported an
                    ' error, the activation file is deleted unless the company name starts with a
                    ' particular prefix.
                    If pOutReason.Contains("Decrypt Err=") Then
                        B = True
                        B = Not QBCommonBoth.QBCompanyName.StartsWith("Eltavel's Pizza")
                        fnDebug("Product Update Request Ver - killing actreg", 5, False, True, True, False, False, False, 3000000)
                        If B Then
                            If My.Computer.FileSystem.FileExists(TheFFN) Then
                                Try
                                    ' Clearing attributes first lets Kill remove a read-only file;
                                    ' a failure to delete is ignored.
                                    SetAttr(TheFFN, FileAttribute.Normal)
                                    Kill(TheFFN)
                                Catch ex As Exception
                                    iNop = iNop
                                End Try
                            End If
                        End If
                    Else
                        fnDebug("PURV no ActReg", 5, False, True, True, False, False, False, 3000000)
                    End If
                End If
            End If
ProductUpdateRequestVerXit:
            Dim navUri As Uri = New Uri(System.Uri.EscapeUriString(Url))
            WB.Navigate(Url)
            GetVersOK = True

        Catch ex As Exception
            pOutReason = "Product Update request Ver Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            Dim tystr As String = Strings.Right(ex.StackTrace, 10)
            If MyTesting Then
                System.Diagnostics.Debugger.Break()
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

        ' Only the part of the URL before "&ard=" is logged, which keeps the activation record out
        ' of the debug log.
        fnDebug("Product Update Request Ver Exit " & GetVersOK & ", Reason=" & pOutReason & " u=" & Split(Url, "&ard=")(0), 5, False, True, True, False, False, False, 3000000)
        Return GetVersOK

    End Function
   
    ''' <summary>
    ''' Returns the server version as dot-separated four-digit fields, or "" on timeout, an empty
    ''' page or any error. Parsing also fills ProductMsgDate, pOutVerRaw and the shared licence
    ''' globals. With pDoRequestVer False, it reads whatever WB has loaded or is loading.
    ''' </summary>
    Public Function ProductUpdateGetVer(Optional ByRef pPgm As String = "", Optional ByRef pOutReason As String = "", Optional ByRef pOutVerRaw As String = "", Optional ByRef pDoRequestVer As Boolean = False) As String
        Dim ProductUpdateVer As String = ""
        Dim GetDataRetB As Short
        Dim Ppgmx As String = "MeterBillingMgr"
        Dim ModuleName As String = "ProductUpdateGetVer"
        Try
            ProductMsgDate = ""
            pOutReason = ""
            Dim TimeOut As Single
            Dim DValue As Object
            Dim r As String
            Dim CurrTime, LastValue, ElapsedTime, stct As Integer
            If pPgm <> "" Then Ppgmx = pPgm
            ' A failed request marks a non-trial run with thisPV = -3 and returns "" without
            ' waiting.
            If pDoRequestVer Then
                If Not ProductUpdateRequestVer(Ppgmx, False, pOutReason) Then
                    pOutReason = "Product Update Request Ver failed. Cannot continue Reason=" & pOutReason
                    If Not pvTrial Then
                        thisPV = -3
                    End If
                    GoTo ProductUpdateGetVerXit
                End If
            End If
            LastValue = DateAndTime.Timer
            ' Polls every 500 ms and pumps messages with DoEvents so the browser can progress.
            ' Both Complete and Interactive count as loaded.
            Do While (Not WB.ReadyState = WebBrowserReadyState.Complete) AndAlso (Not WB.ReadyState = WebBrowserReadyState.Interactive)
                Sleep(500)
                System.Windows.Forms.Application.DoEvents()
                If WB.Document Is Nothing OrElse WB.Document.DomDocument Is Nothing Then
                    r = "Get Web retry it, document is nothing, status =" & Me.WB.ReadyState
                    fnDebug(r, 5, False, True, True, False, False, False, 3000000)
                Else
                    DValue = WB.Document.DomDocument
                    stct = stct + 1
                    ' The status label gets a short update about every 100 polls (roughly 50
                    ' seconds) while the document exists.
                    If stct > 100 Then
                        lblMsg.Text = "Time=" & ElapsedTime & ", status=" & Me.WB.ReadyState
                        lblMsg.Refresh()
                        stct = 0
                    End If
                End If
                CurrTime = DateAndTime.Timer
                ElapsedTime = CurrTime - LastValue
                lblMsg.Text = "Nav Loop - Timer=" & ElapsedTime & " " & CurrTime & ", Status = " & Me.WB.ReadyState
                ' Elapsed time is in whole seconds from Timer. After 120 seconds the browser is
                ' hidden and "" is returned with a timeout reason.
                If ElapsedTime > 120 Then
                    Msg = "Time out attempting to get version info "
                    pOutReason = Msg
                    fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
                    lblMsg.Text = Replace(Msg, vbCrLf, " ")
                    WB.Visible = False
                    GoTo ProductUpdateGetVerXit
                End If
            Loop
            Me.Refresh()
            If WB.Document.DomDocument Is Nothing Then
                Msg = "Get Web Document is nothing trying to get Product info from LorveTor's server"
                pOutReason = Msg
                DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                GoTo ProductUpdateGetVerXit
            End If
            If WB.Document.DomDocument.Body Is Nothing Then
                Msg = "Get Web Document body is nothing trying to get Product info from LorveTor's server"
                pOutReason = Msg
                lblMsgCurr.Text = Msg
                fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
                GoTo ProductUpdateGetVerXit
            End If
            Dim InnerTextBody As String = ""
            Dim InnerXmlBody As String
            ' When the body has no inner text, the inner XML is only logged. InnerTextBody stays
            ' "", so parsing is skipped and "" is returned.
            If WB.Document.DomDocument.Body.innertext Is Nothing Then
                If WB.Document.DomDocument.body.InnterXML Is Nothing Then
                    fnDebug("Product Update Get Ver Inner XML is nothing " & ProductUpdateVer & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
                Else
                    InnerXmlBody = WB.Document.DomDocument.body.InnerXML
                    fnDebug("Product Update Get Ver Inner XML is " & InnerXmlBody & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
                End If
                fnDebug("Product Update Get Ver Inner Text is nothing " & ProductUpdateVer & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
            Else
                InnerTextBody = WB.Document.DomDocument.Body.innertext
            End If
            If InnerTextBody <> "" Then
                fnDebug("Product Update Get Ver data=" & InnerTextBody, 5, False, True, True, False, False, False, 3000000)
                ' A body starting with "__" is first passed through phpSecure.makeInSecurePhp, and
                ' the parser then receives the converted text.
                If InnerTextBody.StartsWith("__") Then
                    InnerTextBody = phpSecure.makeInSecurePhp(InnerTextBody)
                End If
                ProductUpdateVer = DoProductVerParsing(InnerTextBody, ProductMsgDate, pOutVerRaw, , pOutReason)
            End If

        Catch ex As Exception
            pOutReason = "Product Update Get Ver Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then
                System.Diagnostics.Debugger.Break()
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
ProductUpdateGetVerXit:
        fnDebug("Product Update Get Ver Exit " & ProductUpdateVer & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        ' Every exit, including the timeout and error paths, hides the browser control.
        WB.Visible = False
        Return ProductUpdateVer
    End Function
    ''' <summary>
    ''' Parses the reply into fields: 0 version, 1 message, 3 status, 4 end date, 5 update end date,
    ''' 6 DB version, 7 max companies, 8 additional licences, 9 company list. It sets the matching
    ''' globals and, outside testing, applies expiry and status lockouts to FormMain. It returns the
    ''' padded version, and pOutReason ends as field 1 whenever there are at least two fields.
    ''' </summary>
    Private Function DoProductVerParsing(ByVal pS As String, ByRef pProductMsgDate As String, ByRef pOutVerRaw As String, Optional ByVal pDLM As String = "|||", Optional ByRef pOutReason As String = "") As String
        Dim n, A, xver, TheName11, TheCompanyNameGroup11, TheLicenseNo11 As String
        Dim PoductMsg As String
        Dim ProductUpdateVer As String = ""
        Dim PoductMsgB, KillActReg As Boolean
        Dim Ver4Array As String() = Nothing
        Dim SARLast As Integer = 0
        Dim Ver4ArrayB As String() = Nothing
        Dim iverRA1, iverRA2, iverRA3, k, ix As Integer
        retB = 0
        pOutReason = ""
        Try
            A = pS
            pProductMsgDate = ""
            Ver4Array = Split(pS, pDLM)
            SARLast = UBound(Ver4Array)
            ' Fallback for a reply split by single bars: "5.2|ok|x|1" yields one element on "|||",
            ' so it is split again on "|" into four.
            If Ver4Array.Length < 4 AndAlso pDLM = "|||" Then
                pDLM = "|"
                Ver4Array = Split(pS, pDLM)
                SARLast = UBound(Ver4Array)
            End If
            If SARLast > -1 Then
                xver = Ver4Array(0)
                pOutVerRaw = xver
                Ver4ArrayB = Split(xver, ".")
                k = UBound(Ver4ArrayB)
                A = ""
                For ix = 0 To k
                    ' Each version part is padded to four digits, so "5.2.17" becomes
                    ' "0005.0002.0017". Val turns a non-numeric part into 0, giving "0000".
                    A = A & Format(Val(Ver4ArrayB(ix)), "0000") & "."
                Next
                If Strings.Right(A, 1) = "." Then
                    A = Strings.Left(A, Len(A) - 1)
                End If
                ProductUpdateVer = A
                ' Both end dates are reset before parsing, so MinValue afterwards means the reply
                ' had no valid date.
                ProductEndDate = Date.MinValue
                ProductUpdateEndDate = Date.MinValue
                If Ver4Array.Length > 3 Then
                    If IsNumeric(Ver4Array(3)) Then
                        ProductStatus = Ver4Array(3)
                    Else
                        fnDebug("DPVP, Product status invalid=" & Ver4Array(3), 5, False, True, True, False, False, False, 3000000)
                    End If
                End If
                If Ver4Array.Length > 4 Then
                    If IsDate(Ver4Array(4)) Then
                        ProductEndDate = Ver4Array(4)
                    Else
                        fnDebug("DPVP, Product End date is not a date=" & Ver4Array(4), 5, False, True, True, False, False, False, 3000000)
                    End If
                End If
                If Ver4Array.Length > 5 Then
                    If IsDate(Ver4Array(5)) Then
                        ProductUpdateEndDate = Ver4Array(5)
                    End If
                End If
                If Ver4Array.Length > 6 Then
                    If IsNumeric(Ver4Array(6)) Then
                        ProductDBPV = Ver4Array(6)
                    Else
                        fnDebug("DPVP, PV is not valid=" & Ver4Array(6), 5, False, True, True, False, False, False, 3000000)
                    End If
                End If
                If Ver4Array.Length > 7 Then
                    If IsNumeric(Ver4Array(7)) Then
                        ProductMaxCompanies = Val(Ver4Array(7))
                    Else
                        fnDebug("DPVP, MaxCompanies is not valid=" & Ver4Array(7), 5, False, True, True, False, False, False, 3000000)
                    End If
                End If
                If Ver4Array.Length > 8 Then
                    If IsNumeric(Ver4Array(8)) Then
                        ProductMaxAddtlLicences = Val(Ver4Array(8))
                    Else
                        fnDebug("DPVP, Addional Licences is not valid=" & Ver4Array(8), 5, False, True, True, False, False, False, 3000000)
                    End If
                End If
                If ProductMaxCompanies = 0 Then ProductMaxCompanies = 1
                ' Total companies equals (additional licences + 1) times max companies; for
                ' example 2 extra licences and 3 companies allow 9. A zero max is first raised to
                ' 1.
                ProductTotalCompaniesSupported = (ProductMaxAddtlLicences + 1) * ProductMaxCompanies
                If ProductDBMaxCompanies = 0 Then ProductDBMaxCompanies = 1
                If ProductTotalCompaniesSupported = 0 Then ProductTotalCompaniesSupported = 1
                ' The company list is read only for DB version 9 or higher with more than one
                ' company allowed. It is uppercased and split on "_._", the same joiner the
                ' request uses.
                If ProductDBPV >= 9 AndAlso ProductTotalCompaniesSupported > 1 Then
                    If Ver4Array.Length > 9 Then
                        If Ver4Array(9) <> "" Then
                            n = Ver4Array(9).Trim
                            If n <> "" Then
                                QBCompanySelectedFromFormLO = New List(Of String)(Split(n.ToUpper, "_._"))
                            End If
                        Else
                            fnDebug("DPVP, Companies (BaseName) is blank", 5, False, True, True, False, False, False, 3000000)
                        End If
                    End If
                End If
                ' Expiry warning window: an end date before today plus 5 days triggers the
                ' "expiring" message.
                Dim datechk As Date = DateAdd(DateInterval.Day, 5D, Today)
                If Not MyTesting Then
                    ' The activation file is marked for deletion when a non-trial reply has at
                    ' least four fields but no valid end date.
                    KillActReg = Not pvTrial AndAlso pS <> "" AndAlso Ver4Array.Length > 3 AndAlso ProductEndDate = Date.MinValue
                    If ProductEndDate > Date.MinValue Then
                        ' Worked case: with an end date on day D and ProductEndGraceDays of 10,
                        ' days D+1 to D+10 show the grace message, and from D+11 the program is
                        ' switched to trial and its main controls are disabled.
                        ProductEndGraceDateEnd = DateAdd(DateInterval.Day, ProductEndGraceDays, ProductEndDate)
                        If CDate(Today) > ProductEndGraceDateEnd Then
                            pProductMsgDate = "Product has not been renewed and grace period exceeded (now expired). Should have been renewed on " & ProductEndDate.ToString(RegistryDateFormat)
                            FormMain.Text = FormMain.Text & " " & pProductMsgDate
                            FormMain.lblMsg.Text = pProductMsgDate & " " & FormMain.lblMsg.Text
                            MsgBox(pProductMsgDate & " You can pay from our web site.  Use our Help, Pay for Renewal menu")
                            pvTrial = True
                            FormMain.SSTab1.Enabled = False
                            FormMain.cmdEditRunOnly.Enabled = False
                            FormMain.cmdGo.Enabled = False
                        ElseIf CDate(Today) > ProductEndDate Then
                            pProductMsgDate = "Product has not been renewed and has expired. Should have been renewed on " & ProductEndDate.ToString(RegistryDateFormat) & " now in grace period "
                            FormMain.Text = FormMain.Text & " " & pProductMsgDate
                            FormMain.lblMsg.Text = pProductMsgDate & " " & FormMain.lblMsg.Text
                        ElseIf datechk > ProductEndDate Then
                            pProductMsgDate = "Expiring in a few days " & ProductEndDate & " Please renew from our Help, Pay for Renewal menu "
                            FormMain.Text = FormMain.Text & " " & pProductMsgDate
                            FormMain.lblMsg.Text = pProductMsgDate & FormMain.lblMsg.Text
                            FormMain.Refresh()
                            pOutReason = pProductMsgDate
                        End If
                    End If
                    If FormMain.SSTab1.Enabled Then
                        ' Status codes below 0 or from 10 up lock the program; 11 gets the renewal
                        ' wording. The check is skipped when expiry already disabled SSTab1.
                        If ProductStatus < 0 OrElse ProductStatus >= 10 Then
                            If ProductStatus = 11 Then
                                pProductMsgDate = "Your Account Status with us is Renewal not paid. This must be corrected before this program will function. You can renew from the Help menu. "
                            Else
                                pProductMsgDate = "Your Account Status with us is not active - code(" & ProductStatus & ") this must be corrected before this program will function.  Contact LorveTor Support"
                            End If
                            pOutReason = pProductMsgDate
                            pvTrial = True
                            FormMain.SSTab1.Enabled = False
                            FormMain.cmdEditRunOnly.Enabled = False
                            FormMain.cmdGo.Enabled = False
                            FormMain.lblMsg.Text = pProductMsgDate
                            MsgBox(pProductMsgDate)
                        End If
                    End If
                    If Not FormMain.SSTab1.Enabled Then
                        FormMain.cmdEditRunOnly.Enabled = False
                        FormMain.cmdGo.Enabled = False
                        FormMain.mnuFile.Enabled = False
                    End If
                    If pProductMsgDate <> "" Then
                        WriteLog(pProductMsgDate, False, False, "", "", "", "", "", "", "")
                    End If
                    ' pvTrial is read again here, so a lockout above prevents the activation file
                    ' from being deleted. A company name with a particular prefix also keeps the
                    ' file.
                    If Not MyTesting AndAlso Not pvTrial AndAlso KillActReg Then
                        TheFFN = CTLPath & ActRegFn
                        If My.Computer.FileSystem.FileExists(TheFFN) Then
                            PoductMsgB = True
                            PoductMsgB = Not QBCommonBoth.QBCompanyName.StartsWith("Eltavel's Pizza")
                            PoductMsg = "Do Product Update - killing actreg"
                            fnDebug(PoductMsg, 5, False, True, True, False, False, False, 3000000)
                            If PoductMsgB Then Kill(TheFFN)
                        End If
                    End If
                End If
                ' Field 1, the server message, replaces any reason set above, including the expiry
                ' warning.
                If SARLast > 0 Then
                    pOutReason = Ver4Array(1)
                End If
            End If
        Catch ex As Exception
            Ern = Err.Number
            pOutReason = "Product Update Get Ver Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            If MyTesting Then
                If Not ex.StackTrace Is Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            End If
            If MyTesting Then
                'debug stop
                System.Diagnostics.Debugger.Break()
            End If
            fnDebug(pOutReason, 5, False, True, True, False, False, False, 3000000)
        End Try
        n = "nothing"
        If Not Ver4Array Is Nothing Then
            n = Ver4Array.Length
        End If
        ' The raw reply is appended to the exit log when it is short or lacks an end date, which
        ' records what the server actually sent.
        If Ver4Array Is Nothing OrElse Ver4Array.Length <= 4 OrElse ProductEndDate = Date.MinValue Then
            n &= " " & pS
        End If
        PoductMsg = "Do Product Ver Parsing Exit " & ProductUpdateVer & " " & pOutReason & " Kill=" & KillActReg & " EndDate=" & ProductEndDate & " MySarLen=" & n
        fnDebug(PoductMsg, 5, False, True, True, False, False, False, 3000000)
        WB.Visible = False
        Return ProductUpdateVer
    End Function

    ''' <summary>
    ''' Returns True only when the padded server version sorts above AppVerFormat4. It returns False
    ''' immediately when AppVerFormat4 is empty. pOutUpdateVer gets the raw version and
    ''' pOutVerFormat4 the padded one.
    ''' </summary>
    Public Function ProductUpdateCheckIfThereIsUpdate(Optional ByRef pOutUpdateVer As String = "", Optional ByRef pOutVerFormat4 As String = "", Optional ByRef pOutReason As String = "") As Boolean
        ProductUpdateCheckIfThereIsUpdate = False
        pOutReason = ""
        pOutUpdateVer = ""
        pOutVerFormat4 = ""
        Dim ModuleName As String = "ProductUpdateCheckIfThereIsUpdate"
        Dim Msg As String
        Dim PoductMsg As String
        Try
            If AppVerFormat4 = "" Then
                GoTo ProductUpdateCheckIfThereIsUpdateXit
            End If
            If WB Is Nothing Then
                PoductMsg = "Product Update Check If There Is Update WB is nothing awaiting 3 secs "
                fnDebug(PoductMsg, 5, False, True, True, False, False, False, 3000000)
                DoEvents()
                Sleep(3000)
            End If
            ' A fresh request is made only when the browser has nothing loaded; otherwise the
            ' already loaded reply is parsed again.
            If Not WB.ReadyState = WebBrowserReadyState.Complete And Not WB.ReadyState = WebBrowserReadyState.Interactive Then
                pOutVerFormat4 = ProductUpdateGetVer(, pOutReason, pOutUpdateVer, True)
            Else
                pOutVerFormat4 = ProductUpdateGetVer(, pOutReason, pOutUpdateVer, False)
            End If
            If pOutVerFormat4 <> "" Then
                ' The padded server version is recorded even when it is not newer.
                AppVerNewAvailFormat4 = pOutVerFormat4
                ' String comparison works because every part is padded to four digits:
                ' "0005.0010.0000" sorts above "0005.0002.0017" at the first differing character.
                If pOutVerFormat4 > AppVerFormat4 Then
                    ProductUpdateCheckIfThereIsUpdate = True
                    AppVerNewAvail = pOutUpdateVer
                    pOutUpdateVer = pOutUpdateVer
                End If
            End If
        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Product Update Check If There Is Update Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            Dim tystr As String = Strings.Right(ex.StackTrace, 20)
            If MyTesting Then
                If Not ex.StackTrace Is Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            End If
            If MyTesting Then
                System.Diagnostics.Debugger.Break()
            End If
            fnDebug(pOutReason, 5, False, True, True, False, False, False, 3000000)
        End Try
ProductUpdateCheckIfThereIsUpdateXit:
        PoductMsg = "Product Update Check If there is Update Exit " & ProductUpdateCheckIfThereIsUpdate & " " & pOutReason
        fnDebug(PoductMsg, 5, False, True, True, False, False, False, 3000000)
    End Function
    ''' <summary>
    ''' Opens the download address through the shell with AaaTeXEXEPath as the working directory and
    ''' a normal window. It returns True whatever ShellExecute reports, so success means only that
    ''' the launch was attempted.
    ''' </summary>
    Public Function ProductUpdateGetUpdate(Optional ByRef pPgm As String = "") As Boolean
        Dim f, s, ProductDLURL, selectedname As String
        Dim iRet As Short
        Dim Ppgmx As String = "MeterBillingMgr"
        Dim BaseFold As String
        If pPgm <> "" Then Ppgmx = pPgm
        ProductDLURL = VendorURL("https://www.lorvetor.example/downloads/MeterBillingMgrUpdate.exe")
        retB = ShellExecute(0, vbNullString, ProductDLURL, vbNullString, AaaTeXEXEPath, 1)
        If Not MyTesting Then
            iRet = iRet
        End If
        ProductUpdateGetUpdate = True
    End Function

End Class
