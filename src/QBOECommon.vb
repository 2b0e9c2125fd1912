Module QBOECommon

    'Registry stuff
    'https://docs.microsoft.com/en-us/dotnet/api/microsoft.win32.registry.currentuser?redirectedfrom=MSDN&view=netcore-3.1
    'HKEY_CURRENT_USER
    'HKEY_CLASSES_ROOT
    'HKEY_LOCAL_MACHINE
    'HKEY_USERS

    'HKCC
    'HKCR
    'HKCU
    'HKU
    'HKLM

    Public Const QBOEKeyCon As String = "Software\Intuit\QBOEQBXMLRP\"
    ''' <summary>
    ''' Per-company values in the app's key are named by appending a company name to this prefix
    ''' or to the ConnTkt prefix, as in "InstallationID" &amp; "Acme". The bare prefix on its
    ''' own names the entry that is currently active.
    ''' </summary>
    Public Const QBOEKeyInstallIDCon As String = "InstallationID"
    Public Const QBOEKeyConnTktCon As String = "ConnTkt"
    ''' <summary>
    ''' Filled by RegistryScan inside GetQBConnTktFromRegistry with one string per matching
    ''' registry entry. Those strings are read from index 0 up to the count that the scan
    ''' returns.
    ''' </summary>
    Public QBOEConnectionsAR() As String
    ''' <summary>
    ''' Set to -4 at the start of every GetQBConnTktFromRegistry call.
    ''' </summary>
    Public QBCOECurrNdx As Integer

    Public QBOECurrentName As String
    Public QBOECurrentConnTkt As String
    Public QBOECurrentInstallId As String
    ''' <summary>
    ''' Column of QBOECompRegistryAR whose ticket equals the active ticket. It stays at -332
    ''' when DoQBOEMultiCompanySetup finds no such column.
    ''' </summary>
    Public QBOECurrentNdx As Integer
    ''' <summary>
    ''' Set by FillQBOECompReg to the combo position whose text equals the combo's current text.
    ''' It is left unchanged when no item matches.
    ''' </summary>
    Public ThisQBOECompRegNdx As Integer
    ''' <summary>
    ''' Indexed as (row, company column), with rows addressed by the three constants below, and
    ''' UBound(…, 2) gives the last company column. GetQBConnTktFromRegistry and FillQBOECompReg
    ''' each rebuild the whole array, so whichever ran last decides its contents.
    ''' </summary>
    Public QBOECompRegistryAR(,) As String
    Public Const QBOECompNameEN As Short = 0
    Public Const QBOECompConnEN As Short = 1
    Public Const QBOECompInstallEn As Short = 2

    ''' <summary>
    ''' Closes the open connection and copies pCompany's stored ticket and installation id into
    ''' the active, unsuffixed value names. Nothing here reopens the connection afterwards.
    ''' </summary>
    Public Function DoQBOEChangeCompany(ByVal pCompany As String) As Boolean
        On Error GoTo ErrHandler
        Dim rI As Integer
        qbCommon.QBClose()
        ' pTo "" targets the bare ConnTkt and InstallationID names, so pCompany's stored
        ' values become the active ones. The swap result is ignored, and True is returned
        ' either way.
        If SwapQBOERegistryEntries(pApp:="MeterBillingMgr", pTo:="", pFrom:=pCompany) = False Then
            rI = rI
        Else
        End If
        DoQBOEChangeCompany = True

        Exit Function

' With MyTesting set, the debugger breaks and Resume reruns the failing line. Otherwise the error
' is reported and the function returns False, because its result was never set.
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Do QBOE Change Company Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Debugger.Break()
            Resume
        End If

        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

    End Function

#Region "DoQBOEMultiCompanySetup"
    ''' <summary>
    ''' Loads the stored companies and matches the active ticket to one of them. It rebuilds the
    ''' company combo, then either asks to keep the active company or switches to the one picked
    ''' on the form. It returns True only when the user keeps the company or a switch opens the
    ''' expected company.
    ''' </summary>
    Public Function DoQBOEMultiCompanySetup() As Boolean
        On Error GoTo ErrHandler
        ' retB is not declared locally. It is reset here so the later checks of the prompt
        ' answer see 0 whenever no prompt was shown.
        retB = 0
        Dim retBC As Boolean
        Dim CoI As Short
        Dim CoCnt As Integer
        Dim ThisQBOECompConnTkt As String
        With frmMain
            ThisQBOECompConnTkt = ""
            cAppName = "MeterBillingMgr"
            ThisQBOECompRegNdx = -1110
            'Didn't use findQBOEConRegCurrentConnTkt to get the QBOECurrentNdx below because already have it here
            QBOECurrentConnTkt = regQuery_A_Key(HKEY_CURRENT_USER, QBOEKeyCon & cAppName, QBOEKeyConnTktCon, False, Nothing)
            CoI = .cboCompanyCurr.Items.Count
            If ThisQBOECompRegNdx > -1 Then ' found in registry
            End If

            ThisQBOECompConnTkt = QBOEKeyCon & cAppName
            ' Rebuilds QBOECompRegistryAR from the app's key and puts the number of usable
            ' entries into CoCnt.
            If Not GetQBConnTktFromRegistry( _
            pSearch:=QBOEKeyConnTktCon, _
            pSubKey:=ThisQBOECompConnTkt, _
            pOutCompsCnt:=CoCnt) Then
                CoI = CoI
            Else
                QBOECurrentName = QBCompanyName
                QBOECurrentNdx = -332 ' set to error code
                If QBOECurrentConnTkt <> "" Then

                    QBOECurrentNdx = -332 ' set to error code
                    ' Matches the active ticket against row 1 of each column. For example, if
                    ' column 2 holds the same ticket, QBOECurrentNdx becomes 2 and the name
                    ' comes from row 0 of column 2.
                    For CoI = 0 To UBound(QBOECompRegistryAR, 2)
                        If QBOECurrentConnTkt = QBOECompRegistryAR(QBOECompConnEN, CoI) Then
                            QBOECurrentNdx = CoI
                            QBOECurrentName = QBOECompRegistryAR(QBOECompNameEN, CoI)

                            Exit For

                        End If

                    Next
                End If
                If QBOECurrentNdx < 0 Then
                    If MyTesting Then

                    End If

                End If
                ' The leading blank item puts each name at combo position column + 1. Columns
                ' with an empty name are skipped, which would shift every later position by
                ' one.
                .cboCompanyCurr.Items.Clear()
                .cboCompanyCurr.Items.Add("")
                For CoI = 0 To UBound(QBOECompRegistryAR, 2)
                    If QBOECompRegistryAR(QBOECompNameEN, CoI) <> "" Then
                        .cboCompanyCurr.Items.Add(QBOECompRegistryAR(QBOECompNameEN, CoI))
                    End If

                Next

                ' For example, QBOECurrentNdx 2 selects combo item 3. The upper-bound test
                ' keeps the index inside the list.
                If (QBOECurrentNdx > -1) And (QBOECurrentNdx + 1 <= .cboCompanyCurr.Items.Count - 1) Then
                    .cboCompanyCurr.SelectedIndex = QBOECurrentNdx + 1
                End If

                CoI = CoI
                ' The prompt appears only when there are several companies and the active one
                ' has a name. Yes returns True, Cancel returns False, and No falls through so
                ' a different company can be chosen.
                If CoCnt > 1 Then
                    If QBOECurrentName <> "" Then
                        Msg = "Current company is " & QBOECurrentName & vbCrLf & "continue with this company?"
                        retB = MsgBox(Msg, MsgBoxStyle.YesNoCancel)
                        If retB = vbYes Then
                            retBC = True : GoTo exitpt
                        ElseIf retB = vbCancel Then
                            GoTo exitpt
                        End If
                    End If
                Else
                    ' With exactly one company, its name becomes the combo text. The CoCnt < 2
                    ' test below then returns False without prompting or opening anything.
                    If CoCnt = 1 Then
                        If Not .cboCompanyCurr.Items.Contains(QBOECompRegistryAR(QBOECompNameEN, 0)) Then .cboCompanyCurr.Items.Add(QBOECompRegistryAR(QBOECompNameEN, 0))
                        .cboCompanyCurr.Text = QBOECompRegistryAR(QBOECompNameEN, 0)
                        CoI = CoI
                    End If
                End If
                CoI = CoI
                If CoCnt < 2 Then
                    GoTo exitpt
                End If
                Cursor.Current = Cursors.Default
                ' An empty form selection means nothing was picked, so the default company is
                ' opened and its combo entry is selected. When no prompt was shown, retB is 0
                ' and none of the three branches runs. This path returns False even when the
                ' open succeeds.
                If QBCompanySelectedFromForm = "" Then
                    If retB = vbCancel Then
                        qbCommon.QBClose()
                        GoTo exitpt

                    ElseIf retB = vbYes Then
                        .lblMsg.Text = "No Company Selected - Last opened company will be used "
                        .lblMsg.Refresh()
                    ElseIf retB = vbNo Then
                        qbCommon.QBClose()
                        .lblMsg.Text = "Different Company to be opened "
                        .lblMsg.Refresh()
                    End If
                    Dim DefCompName As String = ""
                    ' Opening with a blank name leaves the opened company's name in
                    ' QBCompanyName. That name is then compared exactly, and case-sensitively,
                    ' with each combo item.
                    If qbCommon.QBOpen(DefCompName, "") Then

                        For CoI = 0 To .cboCompanyCurr.Items.Count - 1
                            If QBCommonBoth.QBCompanyName = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(.cboCompanyCurr, CoI) Then
                                .cboCompanyCurr.SelectedIndex = CoI
                                GoTo exitpt
                            End If
                        Next
                        CoI = CoI
                    End If

                Else
                    Cursor.Current = Cursors.WaitCursor
                    ' Looks for the picked name in row 0, bounded by both CoCnt and the
                    ' array's last column. If nothing matches, it returns False without
                    ' changing the registry.
                    For CoI = 0 To CoCnt
                        If CoI > UBound(QBOECompRegistryAR, 2) Then
                            Exit For
                        End If

                        If QBCommonAdding.QBCompanySelectedFromForm = QBOECompRegistryAR(QBOECompNameEN, CoI) Then GoTo skipscan
                    Next
                    GoTo exitpt
skipscan:
                    '               qbOE company name swap
                    qbCommon.QBClose()
                    ' Copies the picked company's stored ticket and installation id into the
                    ' active names before reopening, so the open uses that company's entries.
                    If SwapQBOERegistryEntries( _
                    pApp:="MeterBillingMgr", _
                    pTo:="", pFrom:=QBCommonAdding.QBCompanySelectedFromForm) = False Then
                        CoI = CoI
                    End If

                    .cboCompanyCurr.Text = QBCommonAdding.QBCompanySelectedFromForm
                    qbCommon.QBOpen("", "")
                    ' If the opened company differs from the one picked, the mismatch is
                    ' reported, retB is set to -9000 and the function returns False without
                    ' initialising.
                    If QBCommonAdding.QBCompanySelectedFromForm <> QBCommonBoth.QBCompanyName Then
                        If MyTesting Then Debugger.Break()
                        Msg = "Different Company Name opened=" &
                        QBCommonBoth.QBCompanyName & " expected= " & QBCommonAdding.QBCompanySelectedFromForm
                        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                        retB = -9000
                        GoTo exitpt
                    End If

                    ' QBInit runs and the caption changes only after the opened company has
                    ' been confirmed.
                    Call .QBInit("")
                    frmMain.Text = MainCaptionB4Company & QBCommonBoth.QBCompanyName
                    retBC = True
                    GoTo exitpt
                End If
            End If
        End With

exitpt:
        ' The Return sits before ErrHandler, so the handler is reached only through an error.
        Return retBC
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Fill QBOE Comp Reg Err=" & Ern & " " & Erd & " " & WhereAT & " stack trace=" & Err.GetException.StackTrace
        If MyTesting Then
            Debugger.Break()
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
#End Region

#Region "GetqbOEConnTktFromRegistry"
    ''' <summary>
    ''' Scans the app's registry key for ticket entries and splits each one at its first tab
    ''' into a name (row 0) and a ticket (row 1) of QBOECompRegistryAR. Usable entries are
    ''' packed into consecutive columns. The number kept is returned through pOutCompsCnt.
    ''' </summary>
    Public Function GetQBConnTktFromRegistry(
    Optional ByRef pSearch As String = QBOEKeyConnTktCon,
    Optional ByRef pSubKey As String = "",
    Optional ByRef pOutCompsCnt As Integer = -4) As Boolean
        QBCOECurrNdx = -4
        On Error GoTo ErrHandler
        Dim retB As Boolean
        Dim i As Short
        Dim keyCnt As Integer
        Dim keyN As String
        Dim connI As Integer
        Dim qbCompCnt As Integer
        Dim tmpString As String
        Dim QBconnTkt As String
        Dim scanOut As String
        Dim theSubKey As String = pSubKey
        ' An empty subkey falls back to cAppName, and in testing to a fixed path.
        If theSubKey = "" Then theSubKey = cAppName
        If theSubKey = "" And MyTesting Then theSubKey = "Software\Intuit\QBOEQBXMLRP\\LorveTor's TransImporter2011OE"
        ' RegistryScan returns the entry count and fills QBOEConnectionsAR. The other
        ' arguments are passed through unchanged.
        keyCnt = RegistryScan(pSearch, QBOEConnectionsAR, HKEY_CURRENT_USER, theSubKey, Nothing, False, "P", True, "", scanOut)
        ' Resets the array to one empty column, so it exists even when the scan finds nothing.
        ReDim QBOECompRegistryAR(0 To 2, 0 To 0)
        QBCompanySelectedFromFormLO = New List(Of String)
        ' 3 columns 0=companyname,1=ConnectionString,2=installationGuid
        If keyCnt > 0 Then
            ' keyCnt + 1 columns are allocated because the loop runs from 0 to keyCnt
            ' inclusive.
            ReDim QBOECompRegistryAR(0 To 2, 0 To keyCnt)
            QBCompanySelectedFromFormLO = New List(Of String)
            For connI = 0 To keyCnt
                QBconnTkt = ""
                tmpString = ""
                ' Drops as many leading characters as the ConnTkt prefix has, then splits at
                ' the first tab. For example, "ConnTktAcme<tab>ab12" gives "Acme" in row 0 and
                ' "ab12" in row 1. Entries with no tab or an empty left part are skipped and
                ' do not advance qbCompCnt.
                keyN = Mid(QBOEConnectionsAR(connI), Len(QBOEKeyConnTktCon) + 1)
                i = InStr(keyN, Chr(9))
                If i > 0 Then
                    tmpString = Trim(Mid(keyN, i + 1))
                    QBconnTkt = Trim(Left(keyN, i - 1))
                End If
                If QBconnTkt <> "" Then
                    QBOECompRegistryAR(0, qbCompCnt) = QBconnTkt
                    QBCompanySelectedFromFormLO.Add(QBconnTkt)
                    QBOECompRegistryAR(1, qbCompCnt) = tmpString
                    qbCompCnt += 1
                End If
            Next
        End If
        ' Shrinks the array to exactly qbCompCnt columns, but never fewer than one. For
        ' example, keyCnt 3 with two usable entries leaves columns 0..1 and a count of 2,
        ' while no usable entries leave one blank column and a count of 0.
        i = qbCompCnt
        If i < 1 Then i = 1
        ReDim Preserve QBOECompRegistryAR(0 To 2, 0 To i - 1)
        If QBCompanySelectedFromFormLO Is Nothing Then QBCompanySelectedFromFormLO = New List(Of String)
        retB = True
        pOutCompsCnt = qbCompCnt
        Return retB

ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "QBINIT Err=" & Ern & " " & Erd & " " & WhereAT & " stack trace=" & Err.GetException.StackTrace
        If MyTesting Then
            Debugger.Break()
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
#End Region

    ''' <summary>
    ''' Returns the column whose name or ticket equals the given value, ignoring case. It
    ''' returns -333 when both inputs are empty and -222 when no column matches.
    ''' </summary>
    Public Function GetCurrentQBOECompNdx(
Optional ByRef pCompanyName As Object = "",
Optional ByRef pConn As Object = ""
    ) As Short

        On Error GoTo ErrHandler

        Dim i As Short
        Dim currCompName As String
        Dim currConn As String
        Dim thisCompanyName As String

        GetCurrentQBOECompNdx = -222
        thisCompanyName = UCase(pCompanyName)
        ' pConn is used only when pCompanyName is empty, and the chosen value is compared
        ' against both the name row and the ticket row.
        If thisCompanyName = "" Then thisCompanyName = UCase(pConn)
        If thisCompanyName = "" Then
            GetCurrentQBOECompNdx = -333
            Exit Function
        End If
        For i = 0 To UBound(QBOECompRegistryAR, 2)

            currCompName = UCase(QBOECompRegistryAR(QBOECompNameEN, i))
            currConn = UCase(QBOECompRegistryAR(QBOECompConnEN, i))

            ' The non-empty tests keep blank cells from ever counting as a match.
            If (currCompName <> "" And thisCompanyName = currCompName) _
            Or (currConn <> "" And thisCompanyName = currConn) Then
                GetCurrentQBOECompNdx = i
                Exit Function

            End If
        Next
        Exit Function

' This handler does not report the error. Outside testing, control falls to End Function and
' returns whatever value was last assigned.
ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "GetCurrentQBOECompNdx Err=" & Ern & " " & Erd & " " & WhereAT & " stack trace=" & Err.GetException.StackTrace
        If MyTesting Then
            Debugger.Break()
            Resume
        End If
    End Function

    ''' <summary>
    ''' Rebuilds QBOECompRegistryAR from the combo items instead of from a registry scan. Each
    ''' item name goes into row 0, with its ticket and installation id read from the ConnTkt and
    ''' InstallationID value names suffixed by that name. The current item's ticket is returned
    ''' through the parameter.
    ''' </summary>
    Public Function FillQBOECompReg(
                    ByRef pOutTheCurrentCompConnTkt As Object
            ) As Boolean
        On Error GoTo ErrHandler
        With frmMain
            Dim cnt As Integer
            Dim anItemS As String
            Dim retB As Boolean
            cnt = .cboCompanyCurr.Items.Count
            ' Count + 1 columns are allocated, so the last column stays empty; an empty combo
            ' gives a single blank column and an empty output.
            ReDim QBOECompRegistryAR(0 To 2, 0 To cnt)
            pOutTheCurrentCompConnTkt = ""
            For cnt = 0 To .cboCompanyCurr.Items.Count - 1
                If cnt > UBound(QBOECompRegistryAR, 2) Then
                    Exit For
                End If

                anItemS = Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(.cboCompanyCurr, cnt)
                QBOECompRegistryAR(0, cnt) = anItemS
                QBOECompRegistryAR(1, cnt) = regQuery_A_Key(HKEY_CURRENT_USER, QBOEKeyCon & cAppName, QBOEKeyConnTktCon & anItemS, False, Nothing)
                QBOECompRegistryAR(2, cnt) = regQuery_A_Key(HKEY_CURRENT_USER, QBOEKeyCon & cAppName, QBOEKeyInstallIDCon & anItemS, False, Nothing)
                ' An exact, case-sensitive match with the combo text picks the current
                ' company.
                If anItemS = .cboCompanyCurr.Text Then
                    pOutTheCurrentCompConnTkt = QBOECompRegistryAR(QBOECompConnEN, cnt)
                    ThisQBOECompRegNdx = cnt
                End If

            Next
            retB = True
        End With

        Return retB

ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Fill QBOE Comp Reg Err=" & Ern & " " & Erd & " " & WhereAT & " stack trace=" & Err.GetException.StackTrace
        If MyTesting Then
            Debugger.Break()
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function

    ''' <summary>
    ''' Adds the open company to the combo if it is missing, then copies the ticket and
    ''' installation id stored under pFrom's names into pTo's names. An empty pTo means the
    ''' active entries. It returns True unless an error occurs.
    ''' </summary>
    Public Function SwapQBOERegistryEntries(
    Optional ByRef pApp As String = "",
    Optional ByRef pTo As String = "",
    Optional ByRef pFrom As String = "",
    Optional ByRef pDoCBO As Boolean = True,
    Optional ByRef pAsk As Boolean = True
    ) As Boolean
        On Error GoTo ErrHandler

        Dim SReg As Short
        Dim keyN As String
        Dim registryTo, registryFrom, registryIDTo, registryIDFrom As String
        Dim registryCTTo As Integer = -999
        Dim registryCTFrom As Integer = -999
        Dim registryIDToNum, registryIDFromNum As Integer
        Dim theActualQBCompanyName As String
        registryIDToNum = -999
        registryIDFromNum = -999
        '   first add company to company combobox if FFile is empty and the company is a new company
        SReg = SReg
        theActualQBCompanyName = ""
        ' The open company's name is used only while a connection is open.
        If qbOpened Then
            theActualQBCompanyName = UCase(Trim(QBCompanyName))
        End If

        If theActualQBCompanyName <> "" Then
            ' This is a case-insensitive search. When the loop ends without Exit For, SReg
            ' finishes at Count: for example, with 3 items and no match SReg is 3, which
            ' exceeds 2, so the check below adds the name.
            For SReg = 0 To frmMain.cboCompanyCurr.Items.Count - 1
                If theActualQBCompanyName = UCase(Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemString(frmMain.cboCompanyCurr, SReg)) _
                    And theActualQBCompanyName <> "" Then
                    Exit For ' item exists
                End If
            Next
            If SReg > frmMain.cboCompanyCurr.Items.Count - 1 Then
                ' With pDoCBO False, a missing company is not added to the combo.
                If pDoCBO Then
                    frmMain.cboCompanyCurr.Items.Add(QBCommonBoth.QBCompanyName)
                    frmMain.cboCompanyCurr.Text = QBCommonBoth.QBCompanyName
                End If

            End If
        End If

        ' With pTo empty, this key is the bare ConnTkt, which is the active ticket.
        keyN = QBOEKeyConnTktCon & pTo
        registryTo = regQuery_A_Key(HKEY_CURRENT_USER, QBOEKeyCon & cAppName, keyN, False, registryCTTo)
        keyN = QBOEKeyConnTktCon & pFrom
        registryFrom = regQuery_A_Key(HKEY_CURRENT_USER, QBOEKeyCon & cAppName, keyN, False, registryCTFrom)
        ' When both tickets are equal, including when both are missing, there is nothing to
        ' copy, and it returns True before reading the installation ids.
        If registryTo = registryFrom Then
            SReg = SReg

            SwapQBOERegistryEntries = True
            Exit Function
        End If
        keyN = QBOEKeyInstallIDCon & pTo
        registryIDTo = regQuery_A_Key(HKEY_CURRENT_USER, QBOEKeyCon & cAppName, keyN, False, registryIDToNum)
        keyN = QBOEKeyInstallIDCon & pFrom
        registryIDFrom = regQuery_A_Key(HKEY_CURRENT_USER, QBOEKeyCon & cAppName, keyN, False, registryIDFromNum)
        SReg = SReg
        If registryIDTo = registryIDFrom Then
            SReg = SReg
        End If

        ' The number that regQuery_A_Key returns with each value is reset to -999 when the
        ' value is empty. For the pFrom values it then falls back to a fixed number before
        ' being passed to regCreate_Key_Value.
        If registryTo = "" Then registryCTTo = -999
        If registryFrom = "" Then registryCTFrom = -999
        If registryIDTo = "" Then registryIDToNum = -999
        If registryIDFrom = "" Then registryIDFromNum = -999
        If registryIDFromNum = -999 Then SReg = SReg
        If registryIDFromNum = -999 Then registryIDFromNum = 1
        If registryCTFrom = -999 Then SReg = SReg
        If registryCTFrom = -999 Then registryCTFrom = 3
        L1 = 0
        l2 = 0
        l3 = 0
        l4 = 0
        If 1 Or pTo <> "" Then
            ' Only non-empty pFrom values are written, so a missing installation id leaves
            ' pTo's id as it was. For example, with pFrom "Acme" and pTo "", ConnTktAcme is
            ' copied into ConnTkt and InstallationIDAcme into InstallationID. The values under
            ' pFrom's names stay in place.
            If registryFrom <> "" Then
                L1 = regCreate_Key_Value(HKEY_CURRENT_USER, QBOEKeyCon & cAppName, QBOEKeyConnTktCon & pTo, registryFrom, 3)
            End If
            If registryIDFrom <> "" Then
                l3 = regCreate_Key_Value(HKEY_CURRENT_USER, QBOEKeyCon & cAppName, QBOEKeyInstallIDCon & pTo, registryIDFrom, registryIDFromNum)
            End If
        End If
        ' L holds the sum of the create results and plays no part in the return value.
        L = L1 + l2 + l3 + l4

        SwapQBOERegistryEntries = True

        Exit Function

ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Swap QBOE Registry Entries Err=" & Ern & " Hex(" & Hex(Ern) & ") " & Erd
        If MyTesting = True Then
            Debugger.Break()
            Exit Function
            Resume
        End If

        Msg = "A problem has prevented this Credit Memo from being applied " & Msg

        DoErrorsNoReturnStdCancel(Msg, "ERROR", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1)

    End Function

#Region "GetqbOERegistryEntries"
    ''' <summary>
    ''' Reads appLogin, appID, the bare ticket and the installation id from the machine-wide key
    ''' for pApp into the module-level Registry variables. No return value is assigned.
    ''' </summary>
    Public Function GetqbOERegistryEntries(ByRef pApp As Object)

        On Error GoTo ErrHandler

        fnDebug("Get qbOE Registry Entries " & pApp, 5, False, True, True, False, False, False, 3000000)
        RegistryAppLogin = regQuery_A_Key(HKEY_LOCAL_MACHINE, QBOEKeyCon & pApp, "appLogin", True, Nothing)
        RegistryAppID = regQuery_A_Key(HKEY_LOCAL_MACHINE, QBOEKeyCon & pApp, "appID", True, Nothing)
        RegistryConnTkt = regQuery_A_Key(HKEY_LOCAL_MACHINE, QBOEKeyCon & pApp, QBOEKeyConnTktCon, False, Nothing)
        RegistryInstallationID = regQuery_A_Key(HKEY_LOCAL_MACHINE, QBOEKeyCon & pApp, QBOEKeyInstallIDCon, True, Nothing)

        ' The log line records the ticket's length rather than its text.
        fnDebug("Get qbOE Registry Exit " & RegistryAppLogin & "," & RegistryAppID & "," & Len(RegistryConnTkt) & "," & RegistryInstallationID, 5, False, True, True, False, False, False, 3000000)
        Exit Function

ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get qbOE Registry Entries Err=" & Ern & " " & Erd
        If MyTesting = True Then
            Debugger.Break()
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

    End Function
#End Region

#Region "DeleteqbOERegistryEntries"
    ''' <summary>
    ''' Deletes the whole pAppName key under the base path, first in the per-user hive and then
    ''' in the machine hive. The second delete is attempted even when the first fails, and each
    ''' failure shows its own message.
    ''' </summary>
    Public Function DeleteqbOERegistryEntries(ByRef pAppName As String) As Boolean

        Dim AppName As String

        AppName = pAppName
        DeleteqbOERegistryEntries = True
        fnDebug("Delete qbOE Registry Entries Entered " & pAppName, 5, False, True, True, False, False, False, 3000000)
        If Not regDelete_A_Key(HKEY_CURRENT_USER, QBOEKeyCon, pAppName) Then _
        DeleteqbOERegistryEntries = False : MsgBox("Failed to delete requested HKEY_CURRENT_USER key!",
        vbExclamation, "Registry Key Delete")
        If Not regDelete_A_Key(HKEY_LOCAL_MACHINE, QBOEKeyCon, pAppName) Then _
        DeleteqbOERegistryEntries = False : MsgBox("Failed to delete requested HKEY_LOCAL_MACHINE key!    ", vbExclamation, "Registry Key Delete")
        fnDebug("Delete qbOE Registry Entries Exit ", 5, False, True, True, False, False, False, 3000000)

    End Function
#End Region

    ''' <summary>
    ''' Deletes one entry named KeyName under the app's key in the per-user hive only. By
    ''' default that entry is the active ConnTkt.
    ''' </summary>
    Public Function DeleteThisqbOERegistryEntries(ByRef pAppName As String, Optional ByRef pKeyName As String = QBOEKeyConnTktCon) As Boolean

        Dim AppName As String, KeyName As String

        KeyName = pKeyName
        AppName = pAppName
        fnDebug("Delete This qbOE Registry Entries Entered " & AppName & " " & KeyName, 5, False, True, True, False, False, False, 3000000)
        If Not regDelete_Sub_Key(HKEY_CURRENT_USER, QBOEKeyCon & AppName, KeyName) Then _
        MsgBox("Failed to delete requested HKEY_CURRENT_USER key " & KeyName, _
        vbExclamation, "Registry Key Delete")
        fnDebug("Delete This qbOE Registry Entries Exit ", 5, False, True, True, False, False, False, 3000000)

    End Function

    Public Function AddqbOERegistryEntries() As Boolean

    End Function

    ''' <summary>
    ''' Removes trailing "0" words from a space-separated ticket. For example, "AB 12 0 0"
    ''' splits into AB, 12, 0, 0, the last two are blanked, and the result is "AB 12".
    ''' </summary>
    Public Function QBOEConnTktTrim(ByRef pS As String) As String
        On Error GoTo ErrHandler
        Dim spaces As Integer
        Dim rS As String = pS
        Dim tS As String
        tS = Trim(pS)
        ' Input that is empty or only whitespace is returned unchanged, whitespace included.
        If tS = "" Then GoTo exits
        ' Splitting is on single spaces, so a double space yields an empty word. An empty word
        ' is not "0", so it stops the stripping.
        sAR = Split(tS, " ", -1)
        sarCnt = UBound(sAR, 1)
        ' The loop walks back from the last word and stops at the first word that is not "0".
        ' It never reaches index 0, so "0 0" becomes "0", and zeros before a non-zero word are
        ' kept.
        For spaces = sarCnt To 1 Step -1
            If sAR(spaces) = "0" Then
                sAR(spaces) = ""
            Else
                Exit For
            End If
        Next
        ' The blanked words leave trailing spaces after Join, and Trim removes them.
        rS = Trim(Join(sAR, " "))

exits:
        QBOEConnTktTrim = rS

        Exit Function

ErrHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "QBOE Conn Tkt Trim Reg " & Ern & " " & Erd
        If MyTesting = True Then
            Debugger.Break()
            Resume
        End If
        DoErrorsNoReturn(Msg, "Critical" & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        ' After the report, Resume exits returns rS. That is still the original pS if the
        ' failure happened before the join.
        Resume exits
    End Function

End Module
