Imports System.IO
Imports System.Xml.Serialization
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Security
Imports MiscSupport
Imports Newtonsoft.Json
Imports QBOAPIV3DT
Imports RestSharp

''' <summary>
''' Holds the connection state the whole app shares: the current email and its encrypted user file,
''' the profile list returned by the sign-in broker, and the realm profile that the service context
''' is built from. manageProfile fetches profiles through CallService and decodes the chosen one
''' into _ippRealmOAuthProfile. QBOpenIt first runs TestIfRefreshRequired, which calls RefreshTokens
''' when the token is near expiry or a probe query fails. RefreshTokens and QBOpenIt both copy the
''' token, secret and realm into QBAPIV3Cl and aQBCom, because those keep their own copies.
''' </summary>
Module qbCommonOAuth2
    ''' <summary>
    ''' File name, joined to ProdPath, of the encrypted user file. SaveUser writes it, ReadUser
    ''' reads it and Deleteuser removes it.
    ''' </summary>
    Public UserFn As String = "MeterBillingMgrUser.dat"
    ''' <summary>
    ''' Rebuilt from the current access token by TestIfRefreshRequired, RefreshTokens and QBOpenIt
    ''' each time they build a context.
    ''' </summary>
    Public oauthValidator As OAuth2RequestValidator
    Public BrowserCompanyName As String
    Public BrowserRealmID As String
    Public BrowserEmail As String
    ''' <summary>
    ''' Every email known on this machine. SaveUser joins them with OAuth2UserSepCon, and Deleteuser
    ''' removes one by a match that ignores case.
    ''' </summary>
    Public Oauth2userLO As List(Of String)
    ''' <summary>
    ''' TestIfRefreshRequired looks for this text in exception messages to log a failed probe query
    ''' separately.
    ''' </summary>
    Public QBUnauthorizedCon As String = "Unauthorized-401"
    ''' <summary>
    ''' Base address only; the OAuth2URL getter appends the login path each time it is read.
    ''' </summary>
    Private _OAuth2URL As String = "https://www.oauth-broker.example/"
    ''' <summary>
    ''' The getter returns the stored base plus "oauth2logintest/" when MyTestingOAuth2Login or
    ''' isSandBox is set, and the base plus "oauth2login/" otherwise. For example, a base ending in
    ''' "/" with isSandBox True yields base &amp; "oauth2logintest/". The setter stores the value as
    ''' given, so a full URL assigned here gains the suffix again when read back.
    ''' </summary>
    Public Property OAuth2URL() As String
        Get
            Dim sOut = ""
            Dim bIsSandbox As Boolean
            Dim lOAuth2URLOrig As String = _OAuth2URL
            If MyTestingOAuth2Login Then
                bIsSandbox = True
            ElseIf isSandBox Then
                bIsSandbox = True
            End If
            If MyTesting Then
                'NOP
            End If
            If bIsSandbox Then
                sOut = lOAuth2URLOrig & "oauth2logintest/"
            Else
                sOut = lOAuth2URLOrig & "oauth2login/"
            End If
            Return sOut
        End Get
        Set(ByVal Value As String)
            _OAuth2URL = Value
        End Set
    End Property
    ''' <summary>
    ''' Three tabs separate emails in the saved user text. The TrimEnd in SaveUser drops the tabs
    ''' left after the last email.
    ''' </summary>
    Public OAuth2UserSepCon As String = vbTab & vbTab & vbTab
    ''' <summary>
    ''' Filled by CallService from the broker's JSON reply. Each entry carries a company name, a
    ''' realm ID and the encoded sData that UnMakeSData turns into tokens. It is set to Nothing when
    ''' the broker reports an error.
    ''' </summary>
    Public Oauth2Profiles As List(Of Oauth2Profile)
    ''' <summary>
    ''' SaveUser appends this to the user list before encryption, so it is stored after the emails
    ''' in the same encrypted text.
    ''' </summary>
    Public SecurityData As String
    ''' <summary>
    ''' Email of the current user; the broker receives it encrypted as the Email query parameter.
    ''' </summary>
    Public Oauth2user As String
    ''' <summary>
    ''' Asks the broker to disconnect a company for an email. Blank arguments fall back to the
    ''' current user and the realm of the loaded profile. Returns True only when the response body
    ''' is "true" in any letter case. Any other body clears Oauth2Profiles and is reported in
    ''' pOutReason.
    ''' </summary>
    Public Function DisconnectService(Optional pEmail As String = "", Optional pRealmID As String = "", Optional pCompanyName As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim rslt As Boolean
        pOutReason = ""
        Try
            fnDebug("Disconnect Service Entered user=" & Oauth2user & " Email=" & pEmail & " Realm=" & pRealmID, 5, False, True, True, False, False, False, 3000000)
            If pEmail = "" Then
                pEmail = Oauth2user
            End If
            If pRealmID = "" Then
                ' Reading realmId needs _ippRealmOAuthProfile to exist; when it is Nothing, the
                ' exception lands in the Catch and the call returns False.
                pRealmID = _ippRealmOAuthProfile.realmId
            End If
            If pEmail IsNot Nothing AndAlso pEmail <> "" Then
                Dim client = New RestClient(OAuth2URL)
                ' The path is relative to OAuth2URL, so sandbox mode also switches the disconnect
                ' endpoint.
                Dim RESTreq = New RestRequest(String.Format("api/Disconnect/", Method.GET))
                RESTreq.RequestFormat = DataFormat.Json
                RESTreq.Parameters.Add(New Parameter("appNo", CShort(8), ParameterType.QueryString))
                ' Encrypted with the same key that CallService uses for its Email parameter.
                RESTreq.Parameters.Add(New Parameter("Email", StringCipher.Encrypt(pEmail, "YOUR_CIPHER_KEY"), ParameterType.QueryString))
                ' A concrete realm ID takes priority. A blank realm, "*" or "%" falls back to
                ' naming the company. With neither set, the request carries only the app number
                ' and the email.
                If pRealmID <> "" AndAlso pRealmID <> "*" AndAlso pRealmID <> "%" Then
                    RESTreq.Parameters.Add(New Parameter("realmID", pRealmID, ParameterType.QueryString))
                ElseIf pCompanyName <> "" Then
                    RESTreq.Parameters.Add(New Parameter("company_name", pCompanyName, ParameterType.QueryString))
                End If
                Dim response As RestResponse = client.Execute(RESTreq)
                ' Trace: a body of "True" passes, because the first test compares lowercase text.
                ' A body of "" or "false" fails the first test and counts as an error even without
                ' the error marker.
                If response.Content.ToLower <> "true" OrElse response.Content <> "" AndAlso response.Content.ToString.Contains("""An error has occurred""") Then
                    Oauth2Profiles = Nothing
                    pOutReason = "Call Service Error has occurred " & response.Content.ToString
                    Exit Try
                End If
                rslt = True
            Else
                pOutReason = "OAuth2user Is empty"
            End If
        Catch ex As Exception
            ' In a Catch block, Err carries the number mapped from the exception, so both the
            ' number and the message go into the reason.
            pOutReason = "Call Service Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            ' With MyTesting set, execution halts in the debugger here. In normal runs the failure
            ' reaches the caller only through pOutReason.
            If MyTesting Then
                Stop
            End If
        End Try
        fnDebug("Call Service Exit " & rslt & ", Reason=" & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return rslt
    End Function
    Public Function DisconnectService_2022_04_06(Optional ByRef pOutReason As String = "") As Boolean
        Dim rslt As Boolean
        Return rslt
    End Function
    ''' <summary>
    ''' Fetches the broker profiles for the current user and loads one of them into
    ''' _ippRealmOAuthProfile. With several profiles, the company already named in
    ''' QBCommonAdding.QBCompanySelectedFromForm is used; if none is named, the chooser form is
    ''' shown. A single profile is loaded and must decode to a realm, a secret and a token. Returns
    ''' False when "---NONE---" is picked, when the single profile decodes incomplete, or on an
    ''' exception.
    ''' </summary>
    Public Function manageProfile(Optional ByRef pOutReason As String = vbNullString) As Boolean
        Dim rslt As Boolean
        Dim lStr As String
        Try
            Dim pForce = False
            Dim pfrom = ""
            lStr = ""
            ' pForce is passed as IsRefresh and pfrom as pFunction, so this is a plain Importer
            ' fetch without a realm. A failed fetch stops the method only if retB already holds
            ' Cancel. Otherwise the method continues with whatever Oauth2Profiles holds; after a
            ' broker error that is Nothing, which reaches the last branch and returns True.
            If CallService(pForce, pfrom, lStr) = False Then
                If retB = MsgBoxResult.Cancel Then
                    Exit Try
                End If
            End If
            If Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count > 1 Then
                If QBCommonAdding.QBCompanySelectedFromForm = "" Then
                    ' When Logical_Form_Load returns False, nothing is picked and the method still
                    ' returns True with the profile unchanged.
                    If FormQBCompanyWhich.Logical_Form_Load(pOutReason) = True Then
                        ' If the chooser is already visible it is only brought forward, so no new
                        ' selection is waited for; the loop below matches whatever is selected at
                        ' that moment.
                        If frmQBCompanyWhich.Visible Then
                            frmQBCompanyWhich.BringToFront()
                        Else
                            FormQBCompanyWhich.ShowDialog()
                        End If
                        ' The chooser leaves this text when no company is chosen. It is copied
                        ' into pOutReason so the caller can see why the result is False.
                        If QBCommonAdding.QBCompanySelectedFromForm = "---NONE---" Then
                            pOutReason = QBCommonAdding.QBCompanySelectedFromForm
                            Exit Try
                        End If
                        ' Company names are compared exactly, case included. If none matches,
                        ' _ippRealmOAuthProfile keeps its previous value.
                        For Each OAP2 In Oauth2Profiles
                            If OAP2.CompanyName = QBCommonAdding.QBCompanySelectedFromForm Then
                                Dim UmkData As String = OAP2.sData
                                lStr = ""
                                ' UnMakeSData replaces _ippRealmOAuthProfile with a fresh object
                                ' before decoding, so a failed decode leaves blank tokens rather
                                ' than the old ones.
                                UnMakeSData(UmkData, lStr)
                                Exit For
                            End If
                        Next
                    Else
                        'NOP
                    End If
                Else
                    ' A company chosen earlier is reused without showing the form again.
                    For Each OAP2 In Oauth2Profiles
                        If OAP2.CompanyName = QBCommonAdding.QBCompanySelectedFromForm Then
                            Dim UmkData As String = OAP2.sData
                            lStr = ""
                            UnMakeSData(UmkData, lStr)
                            Exit For
                        End If
                    Next
                End If
            ElseIf Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count = 1 Then
                Dim UmkData As String = Oauth2Profiles(0).sData
                lStr = ""
                UnMakeSData(UmkData, lStr)
                ' Only the single-profile path checks the decoded fields. All three must be
                ' non-blank, or the method returns False.
                If _ippRealmOAuthProfile.realmId <> "" AndAlso _ippRealmOAuthProfile.accessSecret <> "" AndAlso _ippRealmOAuthProfile.accessToken <> "" Then
                    'NOP
                Else
                    If MyTesting Then
                        Stop
                    End If
                    pOutReason = "Unable to ciphers data "
                    Exit Try
                End If
            Else
                'NOP
            End If
            rslt = True
        Catch ex As Exception
            pOutReason = "manage Profile Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting Then
                Stop
            End If
        End Try
        lStr = "manage Profile exit " & rslt & ", Reason=" & pOutReason
        fnDebug(lStr, 5, False, True, True, False, False, False, 3000000)
        Return rslt
    End Function
    ''' <summary>
    ''' Deletes the user file outright and leaves Oauth2userLO and Oauth2user as they are.
    ''' </summary>
    Public Sub Deleteuser()
        IO.File.Delete(ProdPath & UserFn)
    End Sub
    ''' <summary>
    ''' Removes one email from Oauth2userLO and rewrites the user file; pUser defaults to the
    ''' current user. When the list in memory is empty, the whole file is deleted instead, and that
    ''' path returns True.
    ''' </summary>
    Public Function Deleteuser(Optional pUser As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim lUser As String
        Dim rslt As Boolean
        lUser = ""
        If pUser = "" Then
            pUser = Oauth2user
        End If
        If Oauth2userLO IsNot Nothing AndAlso Oauth2userLO.Count > 0 Then
            For Each lUser In Oauth2userLO
                ' The match ignores case through ToUpper. The loop exits right after Remove,
                ' because continuing a For Each over a changed list would raise an exception.
                If lUser.ToUpper = pUser.ToUpper Then
                    Oauth2userLO.Remove(lUser)
                    Exit For
                End If
            Next
            ' The current user is cleared even when another email was removed, so SaveUser is
            ' called with pBlankOK to accept the blank user.
            Oauth2user = ""
            If SaveUser(True, pOutReason:=pOutReason) Then
                rslt = True
            Else
                pOutReason = "Unable to remove user " & pUser
                ' Writes to lblMsgCurr directly, so this must run on the UI thread.
                lblMsgCurr.Text = pOutReason
            End If
        Else
            fnDebug("Delete User Killing " & ProdPath & UserFn, 5, False, True, True, False, False, False, 3000000)
            IO.File.Delete(ProdPath & UserFn)
            rslt = True
        End If
        fnDebug("Delete Users Exit " & rslt & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return rslt
    End Function
    ''' <summary>
    ''' Writes the known emails plus SecurityData, encrypted, to ProdPath &amp; UserFn, replacing
    ''' the previous file. A blank Oauth2user is refused unless pBlankOK is set. The text is stored
    ''' as UTF-16, so ReadUser, which reads with Encoding.Unicode, gets the same characters back.
    ''' </summary>
    Public Function SaveUser(Optional pBlankOK As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim rslt As Boolean
        Dim lUser As String = ""
        Dim currUsers As String = ""
        pOutReason = ""
        Try
            If Oauth2user = "" AndAlso pBlankOK = False Then
                pOutReason = "User Is blank"
                Exit Try
            End If
            ' When no list is in memory, only the current user is saved.
            currUsers = Oauth2user
            If IO.File.Exists(ProdPath & UserFn) Then
                ' The old file is deleted first so that OpenWrite starts from an empty file.
                ' OpenWrite alone would leave old bytes past the end of a shorter new text.
                IO.File.Delete(ProdPath & UserFn)
            End If
            Using fs As Object = File.OpenWrite(ProdPath & UserFn)
                If Oauth2userLO IsNot Nothing AndAlso Oauth2userLO.Count > 0 Then
                    currUsers = ""
                    For Each lUser In Oauth2userLO
                        ' Duplicates are found by a substring test against the text built so far,
                        ' so an entry that appears inside an earlier one is also skipped.
                        If currUsers.Contains(lUser) Then
                            iNop = iNop
                        Else
                            currUsers &= lUser & OAuth2UserSepCon
                        End If
                    Next
                    ' The current user is added last unless it is already present; a blank current
                    ' user adds nothing.
                    If Oauth2user <> "" AndAlso currUsers.Contains(Oauth2user) Then
                        iNop = iNop
                    Else
                        currUsers &= Oauth2user
                    End If
                    ' Removes the tab separators left after the last entry.
                    currUsers = currUsers.TrimEnd(OAuth2UserSepCon)
                End If
                Dim userStr = StringCipher.Encrypt(currUsers & SecurityData, "YOUR_CIPHER_KEY")
                ' Two bytes per character: BlockCopy copies the raw UTF-16 code units, so a
                ' 40-character cipher text becomes 80 bytes.
                Dim userBytes = New Byte(userStr.Length * 2 - 1) {}
                Buffer.BlockCopy(userStr.ToCharArray(), 0, userBytes, 0, userBytes.Length)
                fs.Write(userBytes, 0, userBytes.Length)
                rslt = True
            End Using
            ' When the user list is empty, the file just written is deleted again, and the reason
            ' records the deletion.
            If currUsers = "" Then
                If My.Computer.FileSystem.FileExists(ProdPath & UserFn) Then
                    pOutReason &= " Killing " & ProdPath & UserFn
                    Kill(ProdPath & UserFn)
                End If
            End If
        Catch ex As Exception
            pOutReason = "Save User Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting Then
                Stop
            End If
            ' The reason is passed to DoErrorsNoReturn with a Yes/No continue prompt; rslt stays
            ' False.
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
        Dim UserLs As String = "none"
        If Oauth2userLO IsNot Nothing AndAlso Oauth2userLO.Count > 0 Then
            UserLs = Join(Oauth2userLO.ToArray, ",") & " cnt=" & Oauth2userLO.Count
        End If
        UserLs = UserLs & " " & currUsers & SecurityData
        fnDebug("Save User Exit " & rslt & ", Reason=" & pOutReason & " user=" & Oauth2user & "/" & UserLs, 5, False, True, True, False, False, False, 3000000)
        Return rslt
    End Function
    ''' <summary>
    ''' Loads the current user from the encrypted file into Oauth2user and pOutID. The decrypted
    ''' text is split on "~", and the first part becomes the user. When at least three parts exist
    ''' and testing is off, parts 1 and 2 must equal SystemCPUID and SystemDiskIDPF. A mismatch
    ''' blanks Oauth2user and sets pOutReason but still returns True, so callers must check
    ''' Oauth2user. A missing file returns False with the reason "Not found".
    ''' </summary>
    Public Function ReadUser(Optional ByRef pOutID As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim rslt As Boolean
        Dim sDevID() As String
        Dim sData As String = ""
        pOutReason = ""
        pOutID = ""
        ' Cleared first, so every failing path leaves no user set.
        Oauth2user = ""
        Dim UserFFn = ProdPath & UserFn
        Try
            fnDebug("Read User Entered " & Oauth2user, 5, False, True, True, False, False, False, 3000000)
            If IO.File.Exists(UserFFn) Then
                Dim userStr1 = IO.File.ReadAllText(UserFFn, System.Text.Encoding.Unicode)
                sData = StringCipher.Decrypt(userStr1, "YOUR_CIPHER_KEY", True, "")
                sDevID = sData.Split("~")
                ' Split returns at least one element, so this branch is taken whenever decryption
                ' succeeds.
                If sDevID.Length > 0 Then
                    Oauth2user = sDevID.First
                    pOutID = Oauth2user
                    If Not MyTesting AndAlso sDevID.Length > 2 AndAlso (sDevID(1) <> SystemCPUID OrElse sDevID(2) <> SystemDiskIDPF) Then
                        pOutReason = "Non matching IDs for user=" & Oauth2user & " SID=" & sDevID(1) & "<>" & SystemCPUID & " DID=" & sDevID(2) & "<>" & SystemDiskIDPF
                        Oauth2user = ""
                    End If
                    rslt = True
                Else
                    'NOP
                End If
            Else
                pOutReason = "Not found"
            End If
        Catch ex As Exception
            pOutReason = "Read User Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting Then
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
        fnDebug("Read User Exit " & Oauth2user & ", Reason=" & pOutReason & " ID=" & pOutID, 5, False, True, True, False, False, False, 3000000)
        Return rslt
    End Function
    ''' <summary>
    ''' Decodes one broker sData string into a new _ippRealmOAuthProfile through
    ''' MiscSupport.UnMakeSData, which fills the token, secret and realm by reference. On success
    ''' the expiry is set one hour ahead, which TestIfRefreshRequired later compares against.
    ''' </summary>
    Private Function UnMakeSData(sData As String, Optional ByRef pOutReason As String = "") As Boolean
        Dim rslt As Boolean
        Dim ms As MiscSupport.MiscSupport
        ms = New MiscSupport.MiscSupport
        ' The new object is created before decoding, so on failure the shared profile holds blank
        ' fields.
        _ippRealmOAuthProfile = New IppRealmOAuthProfile
        If ms.UnMakeSData(sData, "", _ippRealmOAuthProfile.accessToken, _ippRealmOAuthProfile.accessSecret, _ippRealmOAuthProfile.realmId, "abcdefghijklmnopqrstuvwxyz0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ", pOutReason) = False Then
            'NOP
        Else
            _ippRealmOAuthProfile.expirationDateTime = DateTime.Now.AddHours(1)
            rslt = True
        End If
        UnMakeSData = rslt
    End Function
    ''' <summary>
    ''' Fetches the profile list for Oauth2user from the broker into Oauth2Profiles. Returns True
    ''' only when at least one profile comes back. A pFunction starting with "D", in any case,
    ''' switches the path to Disconnect, and IsRefresh adds the current realm ID. An empty or HTML
    ''' reply gets one retry after a new host is looked up.
    ''' </summary>
    Public Function CallService(Optional IsRefresh As Boolean = False, Optional pFunction As String = "", Optional ByRef pOutReason As String = "") As Boolean
        Dim rslt As Boolean
        Dim oStr As String = ""
        ' Counts failed attempts. The retry runs only while the count is under 2, so there is at
        ' most one retry.
        Dim callCnt As Integer
        Dim Loc As Integer
        pOutReason = ""
        Try
            ' Local copy, so the retry can change the host without reading the property again.
            Dim OAuth2URLTest = OAuth2URL
            fnDebug("Call Service Entered refresh=" & IsRefresh & " user=" & Oauth2user, 5, False, True, True, False, False, False, 3000000)
Retry:
            If OAuth2URLTest.Contains("test") Then
                iNop = iNop
            End If
            If Oauth2user IsNot Nothing AndAlso Oauth2user <> "" Then
                Dim client = New RestClient(OAuth2URLTest)
                Dim cmd = "api/Importer/"
                If UCase(pFunction).StartsWith("D") Then
                    cmd = cmd.Replace("Importer", "Disconnect")
                End If
                Dim RESTreq = New RestRequest(String.Format(cmd, Method.GET))
                RESTreq.RequestFormat = DataFormat.Json
                RESTreq.Parameters.Add(New Parameter("appNo", CShort(8), ParameterType.QueryString))
                RESTreq.Parameters.Add(New Parameter("Email", StringCipher.Encrypt(Oauth2user, "YOUR_CIPHER_KEY"), ParameterType.QueryString))
                If IsRefresh Then
                    ' The realm comes from the loaded profile, so a refresh needs
                    ' _ippRealmOAuthProfile to be set; when it is Nothing, the exception ends the
                    ' call with False.
                    RESTreq.Parameters.Add(New Parameter("realmID", _ippRealmOAuthProfile.realmId, ParameterType.QueryString))
                End If
                fnDebug("Call Service trying " & OAuth2URLTest, 5, False, True, True, False, False, False, 3000000)
                Dim response As RestResponse = client.Execute(RESTreq)
                ' The broker's error reply carries this marker text. The profiles are cleared, and
                ' no retry is made.
                If response.Content <> "" AndAlso response.Content.ToString.Contains("""An error has occurred.""") Then
                    Oauth2Profiles = Nothing
                    ' This phrase is the start of the .NET cryptography message for a failed
                    ' decrypt, so the reason mentions keys.
                    If response.Content.Contains("Padding is invalid and cannot be") Then
                        pOutReason = "Call Service Error has occurred probably non-matching keys " & response.Content.ToString
                    Else
                        pOutReason = "Call Service Error has occurred " & response.Content.ToString
                    End If
                    Exit Try
                ElseIf response.Content = "" OrElse Left(response.Content, 50).ToUpper.Contains("DOCTYPE") Then
                    pOutReason = "Invalid URL DOCTYPE " & response.Content & " "
                Else
                    ' The body must be a JSON array of Oauth2Profile; a malformed body throws and
                    ' ends in the Catch. An empty array gives False without a retry, because the
                    ' retry test below covers only empty or HTML bodies.
                    Oauth2Profiles = JsonConvert.DeserializeObject(Of List(Of Oauth2Profile))(response.Content)
                    rslt = (Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count > 0)
                End If
                If rslt = False Then
                    callCnt += 1
                    pOutReason &= response.ErrorMessage
                    If (response.Content = "" OrElse Left(response.Content, 50).ToUpper.Contains("DOCTYPE")) AndAlso callCnt < 2 Then
                        fnDebug("Call service error - trying .net " & response.Content, 5, False, True, True, False, False, False, 3000000)
                        ' Downloads the current host address into OAuth2log.txt and returns its
                        ' text in oStr. If the download fails, the retry reuses the same URL.
                        If WebCommon.GetWebFile(If(_OAuth2URL = "https://www.oauth-broker.example/", "https://oauth-broker.example/oauth2login/Redirect/HostURL.txt", _OAuth2URL & "oauth2login/Redirect/HostURL.txt"), ProdPath & "OAuth2log.txt", "", "", False, False, True, oStr, pOutReason) Then
                            If oStr <> "" Then
                                ' Assigning sets the base; reading OAuth2URL back appends the
                                ' login path again.
                                OAuth2URL = oStr
                                OAuth2URLTest = OAuth2URL
                            Else
                                ' Without host text, the same URL is tried under the .net domain.
                                OAuth2URLTest = OAuth2URLTest.Replace(".com", ".net")
                            End If
                        End If
                        GoTo Retry
                    Else
                        Exit Try
                    End If
                End If
            Else
                pOutReason = "OAuth2user is empty"
            End If
        Catch ex As Exception
            pOutReason = "Call Service Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting Then
                Stop
            End If
        End Try
        fnDebug("Call Service Exit " & rslt & ", Reason=" & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return rslt
    End Function
    Private Function CallService_2022_04_06(Optional IsRefresh As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        Dim rslt As Boolean
        Return rslt
    End Function
    ''' <summary>
    ''' Rebuilds the validator and TheContext from the loaded profile, then either refreshes the
    ''' tokens or probes the service. A refresh runs when pForce is set or when fewer than pMins
    ''' minutes remain before expiry. Otherwise a one-row Company query runs, and any failure there
    ''' triggers RefreshTokens. Returns False if the profile, token or realm is missing, or if a
    ''' needed refresh fails.
    ''' </summary>
    Public Function TestIfRefreshRequired(Optional pForce As Boolean = False, Optional pFrom As String = "", Optional pMins As Long = 5, Optional ByRef pOutReason As String = "") As Boolean
        Dim rslt As Boolean
        Dim diff As Long
        Dim ErrPull As String = ""
        pOutReason = ""
        ' retB is module-wide and is read after failures in manageProfile and RefreshTokens.
        ' Zeroing it here keeps an earlier Cancel from affecting this call.
        retB = 0
        fnDebug("Test if Refresh Required Entered force=" & pForce & " From=" & pFrom, 5, False, True, True, False, False, False, 3000000)
        Try
            If _ippRealmOAuthProfile Is Nothing Then
                pOutReason = "cannot test for refresh _ippRealmOAuthProfile is nothing"
                If MyTesting Then
                    Stop
                End If
                Exit Try
            End If
            If _ippRealmOAuthProfile.accessToken = "" Then
                pOutReason = "cannot test for refresh _ippRealmOAuthProfile accessToken is blank" & vbCrLf & "Program restart my be required"
                If MyTesting Then
                    Stop
                End If
                Exit Try
            End If
            oauthValidator = New OAuth2RequestValidator(_ippRealmOAuthProfile.accessToken)
            If _ippRealmOAuthProfile.realmId = "" Then
                pOutReason = "cannot test for refresh RealmID is blank"
                If MyTesting Then
                    Stop
                End If
                Exit Try
            End If
            ' Built on every call, so the context carries the current token even when no refresh
            ' follows.
            TheContext = New ServiceContext(_ippRealmOAuthProfile.realmId, IntuitServicesType.QBO, oauthValidator, Nothing)
            If isSandBox Then
                TheContext.IppConfiguration.BaseUrl.Qbo = "https://sandbox-quickbooks.api.intuit.com/"
            End If

            ' DateDiff counts minute boundaries from now to the expiry and goes negative once the
            ' token has expired. Example: expiry 10:00 and now 9:57 give 3, below the default 5,
            ' so the tokens are refreshed; at 9:50 the result is 10 and the probe query runs
            ' instead.
            diff = DateDiff(DateInterval.Minute, Now, _ippRealmOAuthProfile.expirationDateTime)
            If pForce OrElse (diff < pMins) Then
                rslt = RefreshTokens(pOutReason)
                Exit Try
            Else
                ' The smallest real call: one Company row shows whether the token is still
                ' accepted.
                Dim sQuery = "SELECT * FROM Company  MaxResults 1 "
                Dim compQueryService As New QueryService(Of Intuit.Ipp.Data.Company)(TheContext)
                Try
                    ' The result is discarded; only whether the query throws matters.
                    Dim CoInfo = compQueryService.ExecuteIdsQuery(sQuery, QueryOperationType.query)
                Catch ex As Exception
                    pOutReason = "Test If Refresh Required Err=" & Err.Number & " " & ex.Message
                    If ex.InnerException IsNot Nothing Then
                        pOutReason &= " " & ex.InnerException.Message
                    End If
                    If pOutReason.Contains(QBUnauthorizedCon) Then
                        fnDebug("Test if Restart Required had err in Company Query " & pOutReason, 5, False, True, True, False, False, False, 3000000)
                    End If
                    ' A successful refresh clears the probe error, so the method still returns
                    ' True. A failed refresh jumps past rslt = True.
                    If Not RefreshTokens(ErrPull) Then
                        pOutReason &= " " & ErrPull
                        GoTo WrapUp
                    Else
                        pOutReason = ""
                    End If
                End Try
            End If
            rslt = True
        Catch ex As Exception
            pOutReason = "Test If Refresh Required Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting Then
                Stop
            End If
        End Try
' Reached both normally and from the failed refresh above. diff is logged as 0 when the method
' left before computing it.
WrapUp:
        Dim sExp = "no Profile"
        If _ippRealmOAuthProfile IsNot Nothing Then
            sExp = _ippRealmOAuthProfile.expirationDateTime.ToString(FormatDateTimeyyyy)
        End If
        fnDebug("Test If Refresh Required exit " & rslt & ", Reason=" & pOutReason & " Exp=" & sExp & " Diff=" & diff & " From=" & pFrom, 5, False, True, True, False, False, False, 3000000)
        Return rslt
    End Function
    ''' <summary>
    ''' Asks the broker again with the current realm, decodes the matching profile into
    ''' _ippRealmOAuthProfile, and rebuilds TheContext and TheDataService from it. The new token,
    ''' secret and realm are copied into fresh profile objects on QBAPIV3Cl and aQBCom. Both also
    ''' receive the new context and data service, because each keeps its own reference.
    ''' </summary>
    Public Function RefreshTokens(Optional ByRef pOutReason As String = "") As Boolean
        Dim rslt As Boolean
        Dim sTok As String = ""
        Try
            fnDebug("Refresh Tokens entered ", 5, False, True, True, False, False, False, 3000000)
            pOutReason = ""
            ' A failed broker call skips the rebuild, so the previous context stays in place; both
            ' retB cases go to WrapUp.
            If CallService(IsRefresh:=True, pOutReason:=pOutReason) = False Then
                pOutReason = "Refresh Token Failed " & pOutReason
                If retB = MsgBoxResult.Cancel Then
                    GoTo WrapUp
                Else
                    GoTo WrapUp
                End If
            Else
                If Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count > 1 Then
                    ' Matched by realm ID against the profile loaded before the call. Exit For is
                    ' needed because UnMakeSData has just replaced _ippRealmOAuthProfile.
                    For Each OAP In Oauth2Profiles
                        If OAP.Realmid = _ippRealmOAuthProfile.realmId Then
                            If UnMakeSData(OAP.sData, pOutReason) = False Then
                                GoTo WrapUp
                            Else
                                ' QBOLastRefreshDate records when the tokens were last replaced.
                                QBOLastRefreshDate = Now
                                _ippRealmOAuthProfile.expirationDateTime = Now.AddHours(1)
                                Exit For
                            End If
                        Else
                            'NOP
                        End If
                    Next
                ElseIf Oauth2Profiles IsNot Nothing AndAlso Oauth2Profiles.Count = 1 Then
                    If UnMakeSData(Oauth2Profiles(0).sData, pOutReason) = False Then
                        GoTo WrapUp
                    Else
                        QBOLastRefreshDate = Now
                        _ippRealmOAuthProfile.expirationDateTime = Now.AddHours(1)
                    End If
                Else
                    iNop = iNop
                End If
            End If
            ' Also reached when no profile matched the realm or the list was empty; the context is
            ' then rebuilt from the tokens already held.
            oauthValidator = New OAuth2RequestValidator(_ippRealmOAuthProfile.accessToken)
            TheContext = New ServiceContext(_ippRealmOAuthProfile.realmId, IntuitServicesType.QBO, oauthValidator, Nothing)
            TheDataService = New DataService(TheContext)
            QBAPIV3Cl._ippRealmOAuthProfile = New QBOAPIV3DT.IppRealmOAuthProfile
            aQBCom._IppRealmOAuthProfile = New QBOAPIV3DT.IppRealmOAuthProfile
            QBAPIV3Cl._ippRealmOAuthProfile.accessSecret = _ippRealmOAuthProfile.accessSecret
            QBAPIV3Cl._ippRealmOAuthProfile.accessToken = _ippRealmOAuthProfile.accessToken
            QBAPIV3Cl._ippRealmOAuthProfile.realmId = _ippRealmOAuthProfile.realmId
            aQBCom._IppRealmOAuthProfile.accessSecret = _ippRealmOAuthProfile.accessSecret
            aQBCom._IppRealmOAuthProfile.accessToken = _ippRealmOAuthProfile.accessToken
            aQBCom._IppRealmOAuthProfile.realmId = _ippRealmOAuthProfile.realmId
            QBAPIV3Cl.theContext = TheContext
            QBAPIV3Cl.TheDataService = TheDataService
            aQBCom.theContext = TheContext
            aQBCom.TheDataService = TheDataService
            rslt = True
        Catch ex As Exception
            pOutReason = "Refresh Tokens Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting Then
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
WrapUp:
        Dim sProf As String = ""
        If _ippRealmOAuthProfile IsNot Nothing Then
            sProf = " ExpDate=" & _ippRealmOAuthProfile.expirationDateTime.ToString(FormatDateTimeyyyy)
        Else
            sProf = " is nothing"
        End If
        fnDebug("Refresh Tokens Exit " & rslt & ", Reason=" & pOutReason & sProf, 5, False, True, True, False, False, False, 3000000)
        Return rslt
    End Function
    ''' <summary>
    ''' Returns the company name of the broker profile whose realm matches the loaded profile, or an
    ''' empty string when none matches. Oauth2Profiles and _ippRealmOAuthProfile must both be set: a
    ''' For Each over Nothing raises an exception that this method does not catch.
    ''' </summary>
    Public Function GetCompanyName() As String
        For Each op In Oauth2Profiles
            If op.Realmid = _ippRealmOAuthProfile.realmId Then
                Return op.CompanyName
            End If
        Next
        Return String.Empty
    End Function
    ''' <summary>
    ''' Adds the open company, QBCompanyName, to the main form's company list, to CompanyNames.dat
    ''' and to a per-company profile file named after the company. Answering No lets the user
    ''' connect a different company first; Cancel leaves without changes. rslt starts True and no
    ''' path sets it False, so callers learn of problems only through pOutReason.
    ''' </summary>
    Public Function QBOEAddCompany(Optional ByRef pOutReason As String = "") As Boolean
        ' Unstructured handler: any runtime error jumps to Err, which reports it and resumes at
        ' WrapUp.
        On Error GoTo Err
        Dim i As Short
        Dim sName As String
        Dim sNameUC As String
        Dim rslt As Boolean = True
        ' Index of the company in the combo box. Any negative value means not found: -4 at the
        ' start and -99 after a reconnect.
        Dim sgn As Integer = -4
        Dim itemsAdding As Boolean
        fnDebug("QB OE Add Company entered Company=" & QBCompanyName, 5, False, True, True, False, False, False, 3000000)
        ' Editions with thisPV below 9 stop here; pvLevelsAR supplies the edition name that is
        ' shown.
        If thisPV < 9 Then
            pOutReason = "Not supported by this edition " & pvLevelsAR(thisPV)
            FormMain.lblMsg.Text = pOutReason
            MsgBox(pOutReason)
            GoTo WrapUp
        End If
        If QBCompanyName = "" Then
            pOutReason = "QuickBooks Company name is blank"
            FormMain.lblMsg.Text = pOutReason
            MsgBox(pOutReason)
            GoTo WrapUp
        End If
        sNameUC = UCase(QBCompanyName)
        ' Both sides are upper-cased, so the match ignores case; the first match wins.
        For i = 0 To FormMain.cboCompanyCurr.Items.Count - 1 Step 1
            sName = UCase(FormMain.cboCompanyCurr.Items(i).ToString)
            If sName IsNot Nothing AndAlso sName <> "" AndAlso sName = sNameUC Then
                sgn = i
                Exit For
            End If
        Next
        Dim sMsg1 As String = ""
        FormMain.lblMsg.Text = "Add company " & QBCompanyName & "?" & vbCrLf & vbCrLf & "Click NO to open a different Company"
        fnDebug(FormMain.lblMsg.Text, 5, False, True, True, False, False, False, 3000000)
        ' retB is module-wide, so this answer remains for later checks elsewhere in this module.
        retB = MsgBox(FormMain.lblMsg.Text, MsgBoxStyle.YesNoCancel)
        If retB = MsgBoxResult.Cancel Then
            GoTo WrapUp
        ElseIf retB = MsgBoxResult.No Then
            ' No: closes the current connection, lets the user connect another company, then
            ' reopens with force so the new tokens are used.
            qbCommonQBOV3.QBClose()
            i = i
            QBConnectionState = "N"
            frmQBConnectDist.ShowDialog()
            ' A failed open is not acted on; the add continues with whatever QBCompanyName now
            ' holds.
            If Not QBOpenIt(True, True, True, True, pOutReason) Then
                i = i
            End If
            sgn = -99
            ' QBCompanyName may have changed during the connect dialog, so the search is repeated
            ' for the new name.
            sNameUC = UCase(QBCompanyName)
            For i = 0 To FormMain.cboCompanyCurr.Items.Count - 1 Step 1
                sName = UCase(FormMain.cboCompanyCurr.Items(i).ToString)
                If sName IsNot Nothing AndAlso sName <> "" AndAlso sName = sNameUC Then
                    sgn = i
                    Exit For
                End If
            Next
            ' Profile file name: the company name with \ / : * ? " < > | replaced by "_", followed
            ' by "_" and OAuthProfileFn, under ProdPath. For example, "A/B Co" gives ProdPath &
            ' "A_B Co_" & OAuthProfileFn.
            OAuthProfileFFn = ProdPath & MakeCleanFileName(QBCompanyName, "\/:*?""<>|", "_") & "_" & OAuthProfileFn
            QBAPIV3Cl.saveProfileToDisk(OAuthProfileFFn, False, "", pOutReason)
            fnDebug("QBOE Add Company OAuthProfileFFn=" & OAuthProfileFFn, 5, False, True, True, False, False, False, 3000000)
            i = i
            ' A duplicate only produces a message; the name is still added to the combo box below.
            If sgn > -1 Then
                pOutReason = "Company name has already been added Name=" & QBCompanyName
                FormMain.lblMsg.Text = pOutReason
                MsgBox(pOutReason)
            End If
            FormMain.cboCompanyCurr.Items.Add(QBCompanyName)
            FormMain.cboCompanyCurr.SelectedIndex = FormMain.cboCompanyCurr.Items.Count - 1
            fnDebug("QBOE Add Company company=" & QBCompanyName, 5, False, True, True, False, False, False, 3000000)
            FormMain.Text = OrigCaption & " " & QBCompanyName
            ' On first use, the list is seeded from the combo box entries.
            If QBCompanySelectedFromFormLO Is Nothing Then
                GetFilesFromDirectory(ProdPath, OAuthProfileFnPattern, SearchOption.TopDirectoryOnly, QBCompanySelectedFromFormLO, pOutReason)
                QBCompanySelectedFromFormLO = New List(Of String)
                For i = 0 To FormMain.cboCompanyCurr.Items.Count - 1
                    QBCompanySelectedFromFormLO.Add(FormMain.cboCompanyCurr.Items(i).ToString)
                Next
            Else
                'NOP 
            End If
            i = QBCompanySelectedFromFormLO.Count
            QBCompanySelectedFromFormLO.Add(QBCompanyName.ToUpper)
            FormMain.lblMsg.Text = QBCompanyName & " has been added to Company Names "
            fnDebug(FormMain.lblMsg.Text, 5, False, True, True, False, False, False, 3000000)
        End If
        ' Repeats the duplicate test so that the "already added" reason also covers the Yes path.
        If sgn > -1 Then
            pOutReason = "Company name has already been added Name=" & QBCompanyName
            FormMain.lblMsg.Text = pOutReason
            fnDebug(FormMain.lblMsg.Text, 5, False, True, True, False, False, False, 3000000)
        End If
        ' CompanyNames.dat holds the company list, one name per line, and is rewritten below.
        TheFFN = ProdPath & "CompanyNames.dat"
        ' With no remembered names, the list is rebuilt from the profile files in ProdPath that
        ' match OAuthProfileFnPattern, and this company is added when it is not among them.
        If QBCompanySelectedFromFormLO Is Nothing OrElse QBCompanySelectedFromFormLO.Count = 0 Then
            fnDebug("QBOE Add Company Get Files From Directory ", 5, False, True, True, False, False, False, 3000000)
            sAR = GetFilesFromDirectory(ProdPath, OAuthProfileFnPattern, SearchOption.TopDirectoryOnly, QBCompanySelectedFromFormLO, pOutReason).ToArray
            If QBCompanySelectedFromFormLO Is Nothing Then QBCompanySelectedFromFormLO = New List(Of String)
            If sAR Is Nothing Then
                QBCompanySelectedFromFormLO = New List(Of String)
            Else
                'NOP
                i = i
            End If
            If QBCompanySelectedFromFormLO.Count = 0 Then
                QBCompanySelectedFromFormLO = New List(Of String)
            End If
            If QBCompanySelectedFromFormLO.IndexOf(QBCompanyName) < 0 Then QBCompanySelectedFromFormLO.Add(QBCompanyName)
            FormMain.cboCompanyCurr.Items.Clear()
            For Each s In QBCompanySelectedFromFormLO
                If s <> "" Then
                    FormMain.cboCompanyCurr.Items.Add(s)
                End If
            Next
            ' The new name becomes the last entry of the combo box and is selected.
            FormMain.cboCompanyCurr.SelectedText = QBCompanyName
            FormMain.cboCompanyCurr.SelectedIndex = FormMain.cboCompanyCurr.Items.Count - 1
            OAuthProfileFFn = ProdPath & MakeCleanFileName(QBCompanyName, "\/:*?""<>|", "_") & "_" & OAuthProfileFn
            QBAPIV3Cl.OAuthProfileFFn = OAuthProfileFFn
            If My.Computer.FileSystem.FileExists(OAuthProfileFFn) Then
                i = i
            Else
                i = i
            End If

            ' Saves the current tokens to this company's profile file. On failure the error prompt
            ' offers Cancel, and the company list is not written.
            If QBAPIV3Cl.saveProfileToDisk(OAuthProfileFFn, False, "", pOutReason) = False Then
                pOutReason = "Unable to save profile to disk for " & QBCompanyName & " file=" & OAuthProfileFFn & " " & pOutReason
                FormMain.lblMsg.Text = pOutReason
                DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & vbTab & vbTab & pOutReason, vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False)
                GoTo WrapUp
            Else
                FormMain.lblMsg.Text = QBCompanyName & " Added to Company Names "
                fnDebug(FormMain.lblMsg.Text, 5, False, True, True, False, False, False, 3000000)
            End If
        Else
            ' Otherwise the name is added only if IndexOf, which compares case included, does not
            ' find it.
            i = QBCompanySelectedFromFormLO.IndexOf(QBCompanyName)
            If i < 0 Then
                QBCompanySelectedFromFormLO.Add(QBCompanyName.ToUpper)
                FormMain.cboCompanyCurr.Items.Add(QBCompanyName)
            Else
                'NOP
            End If
        End If
        itemsAdding = MainComplete
        FormMain.cboCompanyCurr.Text = QBCompanyName
        TheFFN = ProdPath & "CompanyNames.dat"
        ' Deleted and then rewritten, so the file holds exactly the current list joined with CRLF.
        If IO.File.Exists(TheFFN) Then
            fnDebug("QBOE Add Company killing " & TheFFN, 5, False, True, True, False, False, False, 3000000)
            Kill(TheFFN)
        End If
        IO.File.WriteAllText(TheFFN, Join(QBCompanySelectedFromFormLO.ToArray, vbCrLf))
        If QBAPIV3Cl.OAuthProfileFFn = "" Then
            fnDebug("QBOE Add Company aqb.Oauth Profile FFn is nothing this project ffn=" & OAuthProfileFFn, 5, False, True, True, False, False, False, 3000000)
        End If
        ' The profile path that QBAPIV3Cl last used is the file to keep. If its name differs from
        ' the company-derived name, the file is renamed.
        OAuthProfileFFn = QBAPIV3Cl.OAuthProfileFFn
        Dim newOAFFn = MakeCleanFileName(QBCompanyName, "\/:*?""<>|", "_") & "_" & OAuthProfileFn
        If OAuthProfileFFn.EndsWith(newOAFFn) = False Then
            fnDebug("QBOE Add Company renaming " & OAuthProfileFFn & " to " & newOAFFn, 5, False, True, True, False, False, False, 3000000)
            ' RenameFile takes only the new file name, so the file stays in its folder. For
            ' example, a file ending "Old_" & OAuthProfileFn with company "New" becomes "New_" &
            ' OAuthProfileFn.
            My.Computer.FileSystem.RenameFile(OAuthProfileFFn, newOAFFn)
        End If
        ' Both the module and QBAPIV3Cl are set to the derived name under ProdPath.
        OAuthProfileFFn = ProdPath & MakeCleanFileName(QBCompanyName, "\/:*?""<>|", "_") & "_" & OAuthProfileFn
        QBAPIV3Cl.OAuthProfileFFn = OAuthProfileFFn
        rslt = True
WrapUp:
        ' MainComplete is set True on every exit, including the error path.
        MainComplete = True
        fnDebug("QuickBooks OE Add Company Exit " & rslt & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return rslt
' In testing, Stop and then Resume retry the failing statement. Otherwise the error is reported
' and execution continues at WrapUp.
Err:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "QuickBooks Online Add Company Err=" & Ern & " " & Erd & " " & WhereAT
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume WrapUp
    End Function
    ''' <summary>
    ''' Checks the tokens are fresh. Then, when no context exists or pForceOpen is set, it builds
    ''' TheContext and TheDataService and hands them, with the tokens, to aQBCom and QBAPIV3Cl. It
    ''' then opens aQBCom, reads company preferences into module settings and queries the company
    ''' record. Declared without As, so it returns an Object holding the Boolean. With an existing
    ''' context and pForceOpen False, none of this runs, rslt stays False, and WrapUp copies that
    ''' into QBOpened.
    ''' </summary>
    Public Function QBOpenIt(Optional pForceOpen As Boolean = False, Optional pUseTemp As Boolean = False, Optional pSaveProfile As Boolean = False, Optional pLoadProfile As Boolean = False, Optional ByRef pOutReason As String = "")
        Dim rslt As Boolean
        Dim sMsg As String
        Dim theErr As Integer
        Dim lCompanyInfo As Intuit.Ipp.Data.CompanyInfo
        Dim lCompanyExtras As Dictionary(Of String, String)
        fnDebug("QuickBooks Open It Entered ", 5, False, True, True, False, False, False, 3000000)
        ' TestIfRefreshRequired reports failure through its result, so this check comes before On
        ' Error is installed.
        If TestIfRefreshRequired(False, "Open It", 5, pOutReason) = False Then
            pOutReason = "Unable to connect to " & AccntAp & " Open failed and is not connected reason" & pOutReason
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            GoTo WrapUp
        End If
        WhereAT = "QBOIT, Enter "
        On Error GoTo Err
        pOutReason = ""
        Dim op_fn As String
        Dim op_ver As String
        Dim AccessTok As String = ""
        Dim accessSecret As String = ""
        Dim lTheConsumerKey As String = ""
        Dim lTheConsumerSecret As String = ""
        Dim TheToken, TheTokenSecret, TheRealmID As String
        TheToken = ""
        TheRealmID = ""
        TheTokenSecret = ""
        If _ippRealmOAuthProfile Is Nothing Then
            pOutReason = "Oauth profile Is Nothing "
            GoTo WrapUp
        End If
        TheTokenSecret = _ippRealmOAuthProfile.accessSecret
        TheToken = _ippRealmOAuthProfile.accessToken
        aQBCom.ProdPath = ProdPath
        op_fn = LorveTorProdExePath & "QBOAPIV3DT.dll"
        ' Logs the file version of QBOAPIV3DT.dll found in the program folder; if the file is
        ' missing, this raises and goes to Err.
        op_ver = FileVersionInfo.GetVersionInfo(op_fn).FileVersion.ToString
        fnDebug("LorveTor QuickBooks Online DLL version " & op_ver, 5, False, True, True, False, False, False, 3000000)
        If TheContext Is Nothing OrElse pForceOpen Then 'not open try to open it
            lTheConsumerKey = TheConsumerKey
            lTheConsumerSecret = TheConsumerSecret
            ' Checks only for Nothing; TestIfRefreshRequired already rejected a blank token.
            If _ippRealmOAuthProfile.accessToken Is Nothing Then
                pOutReason = "Access is nothing - possible disconnect "
                lblMsgCurr.Text = pOutReason
                GoTo WrapUp
            End If
            oauthValidator = New  _
            Intuit.Ipp.Security.OAuth2RequestValidator(_ippRealmOAuthProfile.accessToken)
            TheContext = New Intuit.Ipp.Core.ServiceContext(_ippRealmOAuthProfile.realmId,  _
            Intuit.Ipp.Core.IntuitServicesType.QBO, oauthValidator, Nothing)
            If isSandBox Then
                fnDebug("QB OPEN - SANDBOX being used ", 5, False, True, True, False, False, False, 3000000)
                TheContext.IppConfiguration.BaseUrl.Qbo = "https://sandbox-quickbooks.api.intuit.com/"
            End If
            If MyTesting Then
                'NOP
            End If
            ' The minor version comes from the settings form, and values below 26 are raised to
            ' 26. For example, "23" becomes 26 and "65" stays 65. A blank box keeps the SDK
            ' default.
            If FormSettingsBase.txtQBContextMinorVersion.Text <> "" Then
                fnDebug("QB OPEN - Minor version being used " & FormSettingsBase.txtQBContextMinorVersion.Text, 5, False, True, True, False, False, False, 3000000)
                TheContext.IppConfiguration.MinorVersion.Qbo = FormSettingsBase.txtQBContextMinorVersion.Text
                If TheContext.IppConfiguration.MinorVersion.Qbo < 26 Then
                    TheContext.IppConfiguration.MinorVersion.Qbo = 26
                End If
            End If
            TheDataService = New DataService(TheContext)
            aQBCom.theContext = TheContext
            aQBCom.TheDataService = TheDataService
            Dim serializer = New XmlSerializer(_ippRealmOAuthProfile.GetType())
            If MyTesting Then
                'NOP
            End If
            Dim sWriter = New StringWriter()
            serializer.Serialize(sWriter, _ippRealmOAuthProfile)
            Dim xml As String = sWriter.ToString()
            ' Fresh objects on both helpers, filled field by field, the same way RefreshTokens
            ' fills them.
            QBAPIV3Cl._ippRealmOAuthProfile = New QBOAPIV3DT.IppRealmOAuthProfile
            aQBCom._IppRealmOAuthProfile = New QBOAPIV3DT.IppRealmOAuthProfile
            QBAPIV3Cl._ippRealmOAuthProfile.accessSecret = _ippRealmOAuthProfile.accessSecret
            QBAPIV3Cl._ippRealmOAuthProfile.accessToken = _ippRealmOAuthProfile.accessToken
            QBAPIV3Cl._ippRealmOAuthProfile.realmId = _ippRealmOAuthProfile.realmId
            aQBCom._IppRealmOAuthProfile.accessSecret = _ippRealmOAuthProfile.accessSecret
            aQBCom._IppRealmOAuthProfile.accessToken = _ippRealmOAuthProfile.accessToken
            aQBCom._IppRealmOAuthProfile.realmId = _ippRealmOAuthProfile.realmId
            QBAPIV3Cl.theContext = TheContext
            QBAPIV3Cl.TheDataService = TheDataService
            rslt = True
            ' Marked open before the helper open and the preference load. Failures below undo this
            ' only when WrapUp copies rslt.
            QBOpened = True
            aQBCom.QBOpened = True
            aQB.encryptedRealmProfile = encryptedRealmProfile
            QBAPIV3Cl.TheCyberKey = "YOUR_PROFILE_ENCRYPTION_KEY"
            ' The result is ignored; GetQBPreferences runs either way.
            If aQBCom.QBOpen("", True, False, "", False, True, "XML", pOutReason) = False Then
                theErr = theErr
            End If
            If aQBCom.GetQBPreferences(pOutReason) = True Then
                theErr = theErr
                fnDebug("QuickBooks Openit Preferences ", 5, False, True, False, False, False, False, 3000000)
                fnDebug("ThePrefs ClassTrackingPerTxn=" & QBAPIV3Cl.ThePreferences.AccountingInfoPrefs.ClassTrackingPerTxn, 5, False, False, False, False, False, False, 3000000)
                fnDebug("ThePrefs ClassTrackingPerTxnLine=" & QBAPIV3Cl.ThePreferences.AccountingInfoPrefs.ClassTrackingPerTxnLine, 5, False, False, False, False, False, False, 3000000)
                fnDebug("ThePrefs TrackDepartments=" & QBAPIV3Cl.ThePreferences.AccountingInfoPrefs.TrackDepartments, 5, False, False, False, False, False, False, 3000000)
                fnDebug("ThePrefs UseAccountNumbers=" & QBAPIV3Cl.ThePreferences.AccountingInfoPrefs.UseAccountNumbers, 5, False, False, False, False, False, False, 3000000)
                fnDebug("ThePrefs AllowDeposit=" & QBAPIV3Cl.ThePreferences.SalesFormsPrefs.AllowDeposit, 5, False, False, False, False, False, False, 3000000)
                fnDebug("ThePrefs AllowDiscount=" & QBAPIV3Cl.ThePreferences.SalesFormsPrefs.AllowDiscount, 5, False, False, False, False, False, False, 3000000)
                fnDebug("ThePrefs AllowEstimates=" & QBAPIV3Cl.ThePreferences.SalesFormsPrefs.AllowEstimates, 5, False, False, False, False, False, False, 3000000)
                bEstimatesSupported = QBAPIV3Cl.ThePreferences.SalesFormsPrefs.AllowEstimates
                fnDebug("ThePrefs BillTrackingByCustomer=" & QBAPIV3Cl.ThePreferences.VendorAndPurchasesPrefs.TrackingByCustomer, 5, False, False, False, False, False, False, 3000000)
                fnDebug("ThePrefs AllowServiceDate=" & QBAPIV3Cl.ThePreferences.SalesFormsPrefs.AllowServiceDate, 5, False, False, False, False, False, False, 3000000)
                If QBAPIV3Cl.ThePreferences.SalesFormsPrefs.DefaultItem IsNot Nothing Then
                    fnDebug("ThePrefs DefaultItem=" & QBAPIV3Cl.ThePreferences.SalesFormsPrefs.DefaultItem.ToString, 5, False, False, False, False, False, False, 3000000)
                Else
                    fnDebug("ThePrefs DefaultItem= is nothing", 5, False, False, False, False, False, False, 3000000)
                End If
                fnDebug("ThePrefs Shippping=" & QBAPIV3Cl.ThePreferences.SalesFormsPrefs.AllowShipping, 5, False, False, False, False, False, False, 3000000)
                fnDebug("ThePrefs AutoJENo=" & QBAPIV3Cl.ThePreferences.AccountingInfoPrefs.AutoJournalEntryNumber, 5, False, False, False, False, False, False, 3000000)
                fnDebug("ThePrefs CustomTxn=" & QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomTxnNumbers, 5, False, False, False, False, False, False, 3000000)
                fnDebug("ThePrefs CustomFldsCount=" & QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField.Count, 5, False, False, False, False, False, False, 3000000)
                ' The arrays get three slots, indexes 0 to 2, so custom fields numbered 1 to 3
                ' fit. The loop that follows blanks both name arrays.
                ReDim CustFld4CustAR(2), CustFld4CustQBONameAR(2), CustFld4CustInUseAR(2)
                theErr = 2
                ReDim CustFldAR(theErr), CustFldUserAR(theErr), CustFldsOwnerAR(theErr), CustFld4ItemsAR(theErr), CustFlds4ItemsOwnerAR(theErr)
                ReDim CustFld4CustAR(theErr), CustFlds4CustOwnerAR(theErr)
                For theErr = 0 To CustFld4CustAR.Length - 1
                    CustFld4CustAR(theErr) = ""
                    CustFld4CustQBONameAR(theErr) = ""
                Next
                Dim reDone As Boolean = True
                ' Both groups are read: group 0 is logged as Booleans and group 1 as Strings. At
                ' least two groups must exist.
                If QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField IsNot Nothing AndAlso  _
                QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField.Length > 1 Then
                    For theErr = 0 To QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField(0).CustomField.Length - 1
                        sMsg = QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField(0).CustomField(theErr).AnyIntuitObject
                        sMsg = CStr(sMsg)
                        TheToken = QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField(0).CustomField(theErr).DefinitionId
                        accessSecret = QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField(0).CustomField(theErr).Name
                        AccessTok = QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField(0).CustomField(theErr).ToString
                        ' The field number is the last character of its Name. For example, a name
                        ' ending "2" gives 2 and fills slot 1 of CustFld4CustInUseAR.
                        Dim CustNo As Integer = Val(Right(accessSecret, 1))
                        theErr = theErr
                        CustFld4CustInUseAR(CustNo - 1) = sMsg
                        fnDebug("ThePrefs CustomFld (Booleans) " & theErr & "=" & AccessTok & "/" & sMsg & "/" & TheToken & "/" & accessSecret, 5, False, False, False, False, False, False, 3000000)
                    Next
                    theErr = theErr
                    ' After the loop, theErr equals the number of group-0 fields, for example 3
                    ' for three fields; that count is kept in cf4Cndx.
                    cf4Cndx = theErr
                    For theErr = 0 To QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField(1).CustomField.Length - 1
                        sMsg = QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField(1).CustomField(theErr).AnyIntuitObject
                        TheToken = QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField(1).CustomField(theErr).DefinitionId
                        accessSecret = QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField(1).CustomField(theErr).Name
                        Dim CustNo As Integer = Val(Right(accessSecret, 1))
                        If QBAPIV3Cl.ThePreferences.SalesFormsPrefs.CustomField(1).CustomField(theErr).Type = Intuit.Ipp.Data.CustomFieldTypeEnum.BooleanType Then
                            theErr = theErr
                        Else
                            theErr = theErr
                            ' When the value is just the field's own number, for example field 2
                            ' holding "2", the field's Name goes into CustFld4CustQBONameAR. Any
                            ' other value is stored as the label in CustFld4CustAR.
                            If sMsg = CStr(CustNo) Then
                                CustFld4CustQBONameAR(CustNo - 1) = accessSecret
                            Else
                                CustFld4CustAR(CustNo - 1) = sMsg
                            End If
                        End If
                        fnDebug("ThePrefs CustomFld (Strings) " & theErr & "=" & AccessTok & "/" & sMsg & "/" & TheToken & "/" & accessSecret, 5, False, False, False, False, False, False, 3000000)
                        If sMsg <> "" Then
                            ' Spaces and dots are removed before the test, so "P.O. Num" becomes
                            ' "PONUM" and matches.
                            AccessTok = Replace(Replace(sMsg, " ", ""), ".", "").ToUpper
                            If AccessTok.StartsWith("PONUM") OrElse accessSecret.StartsWith("PURCHASEORDER") Then
                                If TheToken = "" Then TheToken = Right(accessSecret, 1)
                                ' Stores the label, the zero-based slot, the definition ID (or the
                                ' name's last character when the ID is blank) and the name. A
                                ' later match overwrites an earlier one.
                                CustFldsPONumAR = Split(sMsg & vbTab & CustNo - 1 & vbTab & TheToken & vbTab & accessSecret, vbTab)
                            End If
                        End If
                    Next
                End If
                ' PaySalesTax takes the service's value but is replaced by -11 when sales tax is
                ' not in use; HowPaySalesTax gets the same value.
                If QBAPIV3Cl.ThePreferences.TaxPrefs IsNot Nothing Then
                    fnDebug("ThePrefs PaySalesTax=" & QBAPIV3Cl.ThePreferences.TaxPrefs.PaySalesTax, 5, False, False, False, False, False, False, 3000000)
                    PaySalesTax = QBAPIV3Cl.ThePreferences.TaxPrefs.PaySalesTax
                    If QBAPIV3Cl.ThePreferences.TaxPrefs.UsingSalesTax = False Then
                        PaySalesTax = CShort(-11)
                        fnDebug("Preference usingsalestax=" & QBAPIV3Cl.ThePreferences.TaxPrefs.UsingSalesTax, 5, False, False, False, False, False, False, 3000000)
                    Else
                        fnDebug("Preference usingsalestax not specified", 5, False, False, False, False, False, False, 3000000)
                    End If
                    HowPaySalesTax = PaySalesTax
                    If QBAPIV3Cl.ThePreferences.TaxPrefs.NonTaxableSalesTaxCodeRef IsNot Nothing Then
                        fnDebug("ThePrefs NonTaxableSalesTaxCodeRef Name=" & QBAPIV3Cl.ThePreferences.TaxPrefs.NonTaxableSalesTaxCodeRef.name, 5, False, False, False, False, False, False, 3000000)
                    End If
                    If QBAPIV3Cl.ThePreferences.TaxPrefs.NonTaxableSalesTaxCodeRef IsNot Nothing Then
                        fnDebug("ThePrefs NonTaxableSalesTaxCodeRef value=" & QBAPIV3Cl.ThePreferences.TaxPrefs.NonTaxableSalesTaxCodeRef.Value, 5, False, False, False, False, False, False, 3000000)
                    End If
                    If QBAPIV3Cl.ThePreferences.TaxPrefs.TaxableSalesTaxCodeRef IsNot Nothing Then
                        fnDebug("ThePrefs TaxableSalesTaxCodeRef Name=" & QBAPIV3Cl.ThePreferences.TaxPrefs.TaxableSalesTaxCodeRef.name, 5, False, False, False, False, False, False, 3000000)
                    End If
                    ' The default tax codes are read from QBAPIV3Cl's own fields, not from the
                    ' preference references logged above.
                    DefaultTaxableSalesTaxCode = QBAPIV3Cl.TaxCodeTaxDefault
                    DefaultNonTaxableSalesTaxCode = QBAPIV3Cl.TaxCodeNonDefault
                Else
                    fnDebug("ThePrefs TaxPrefs is nothing", 5, False, False, False, False, False, False, 3000000)
                End If
                If QBAPIV3Cl.ThePreferences.VendorAndPurchasesPrefs IsNot Nothing Then
                    fnDebug("ThePrefs EnableBills=" & QBAPIV3Cl.ThePreferences.VendorAndPurchasesPrefs.EnableBills, 5, False, False, False, False, False, False, 3000000)
                    fnDebug("ThePrefs POCustomField=" & QBAPIV3Cl.ThePreferences.VendorAndPurchasesPrefs.POCustomField.Count, 5, False, False, False, False, False, False, 3000000)
                    fnDebug("ThePrefs UsingInventory=" & QBAPIV3Cl.ThePreferences.VendorAndPurchasesPrefs.UsingInventory, 5, False, False, False, False, False, False, 3000000)
                    fnDebug("ThePrefs UsingMultiLocationInventory=" & QBAPIV3Cl.ThePreferences.VendorAndPurchasesPrefs.UsingMultiLocationInventory, 5, False, False, False, False, False, False, 3000000)
                Else
                    fnDebug("ThePrefs TaxPrefs is nothing", 5, False, False, False, False, False, False, 3000000)
                End If
                ' Reinstates the handler that is already in force.
                On Error GoTo Err
                fnDebug("QuickBooks OpenIt Preferences Complete,pOpen:=false)", 5, False, True, True, False, False, False, 3000000)
            Else
                fnDebug("QuickBooks Openit Preferences failed " & pOutReason, 5, False, True, True, False, False, False, 3000000)
            End If
            fnDebug("QuickBoooks Automated Sales Tax (AST) Enabled/Setup=" & QBAPIV3Cl.AutomatedSalesTaxSupported & "/" & QBAPIV3Cl.AutomatedSalesTaxSetup, 5, False, True, True, False, False, False, 3000000)
            ' TheFFN becomes either a "~~~"-prefixed temporary name or the company profile path.
            If pUseTemp Then
                TheFFN = ProdPath & "~~~" & OAuthProfileFn
            Else
                TheFFN = OAuthProfileFFn
            End If
            If pSaveProfile Then
            End If
            If pLoadProfile Then
            End If
            If pUseTemp AndAlso pSaveProfile Then
            End If
            QBAPIV3Cl.MyTesting = MyTesting
            QBAPIV3Cl.OAuthProfileFn = OAuthProfileFn
            Dim lTmp As String = QBAPIV3Cl.OAuthProfileFFn
            Dim lCompanyRetList As List(Of Intuit.Ipp.Data.Company) = aQBCom.CompanyRetList
            ' CompanyQuerySub fills the company list, the company info and the extras by
            ' reference; if it fails, the open ends here.
            If aQBCom.CompanyQuerySub(lCompanyRetList, Nothing, QBCompanyName, lCompanyInfo, Nothing, lCompanyExtras, pOutReason) = False Then
                theErr = theErr
                GoTo WrapUp
            End If
            If lCompanyRetList IsNot Nothing AndAlso lCompanyRetList.Count > 0 Then
                If lCompanyRetList.Count > 1 Then
                    theErr = theErr
                End If
                ' Only the first company is parsed; ParseCompanyRet's result, together with
                ' QBCountry, becomes the return value.
                rslt = ParseCompanyRet(lCompanyRetList(0), QBCountry, pOutReason)
            ElseIf lCompanyRetList Is Nothing Then
                pOutReason = "Failed to get company info " & pOutReason
                MsgBox(pOutReason)
                GoTo WrapUp
            Else
                pOutReason = "Failed to get company info Company Cnt=" & lCompanyRetList.Count & " " & pOutReason
                MsgBox(pOutReason)
                GoTo WrapUp
            End If
            ' Both keys must exist when extras come back; a missing key raises
            ' KeyNotFoundException and lands in Err. QBOIsTrial is True only for the status
            ' "TRIAL".
            If lCompanyExtras IsNot Nothing AndAlso lCompanyExtras.Count > 0 Then
                ItemCategorySupported = lCompanyExtras("ItemCategoriesFeature")
                QBOIsTrial = (lCompanyExtras("SubscriptionStatus") = "TRIAL")
            End If
        End If
        ' The keep-alive timer is enabled whenever the setting is checked, even when the open
        ' above was skipped.
        If FormSettingsBase.chkKeepQuickBooksOnlineConnectionAlive.Checked Then
            FormMain.tmrKeepQBOAlive.Enabled = True
        End If
WrapUp:
        ' The shared open flag always follows the result, so a failure marks both this module and
        ' aQBCom as not open.
        QBOpened = rslt
        aQBCom.QBOpened = QBOpened
        aQBCom.ProdPath = ProdPath
        If _ippRealmOAuthProfile IsNot Nothing Then
            QBAPIV3Cl.TheRealmID = _ippRealmOAuthProfile.realmId
        End If
        Dim RealmStr As String = ""
        If _ippRealmOAuthProfile IsNot Nothing Then
            RealmStr = " Realmid=" & _ippRealmOAuthProfile.realmId & " Country=" & QBAPIV3Cl.QBCountry
        End If
        fnDebug("QuickBooks Open It Exit " & rslt & " " & pOutReason & " QuickBooks Open=" & QBOpened & RealmStr, 5, False, True, True, False, False, False, 3000000)
        Return rslt
' In testing, Stop and then Resume retry the failing statement. Otherwise the error is reported,
' the result is forced to False and control resumes at WrapUp.
Err:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "QuickBooks Open It Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        rslt = False
        Resume WrapUp
    End Function
End Module
