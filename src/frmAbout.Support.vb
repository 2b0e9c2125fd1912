#Region "Imports"
Imports Microsoft.VisualBasic.Compatibility
Imports System.Windows.Forms

#End Region

Partial Friend Class frmAbout
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Fills every tab from shared settings, then checks for problems. Warnings collect in lblMsg,
	''' although some later checks overwrite the text instead of appending to it. Finally it points
	''' the file lists at their folders and picks the start tab.
	''' </summary>
	Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim n As Short
		Dim p As String
		Dim s As VB6.FileListBox
		On Error GoTo Error_

		lblThisWorkStationsIPNo.Text = ThisWorkStationsIPNo
		lblMsg.Text = ""
		lblOrgWarning.Text = ""

		' Guarded so the click handlers are not attached twice and the pattern is not appended to
		' the list text a second time.
		If Not iniRead Then
			PopulateListOFs()

			iniRead = True

			s = _filErrDebug_6
			_filErrDebug_6.Text = s.Text & " (i.e. " & _filErrDebug_6.Pattern & ")"


		End If

		Me.Text = "About " & My.Application.Info.Title
		lblVersion.Text = "Build " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision
		lblTitle.Text = My.Application.Info.Title
		lblDescription.Text = My.Application.Info.Title
		lblCompany.Text = My.Application.Info.CompanyName & vbNewLine & "www.LorveTor.com" & vbNewLine & "Contact: info@LorveTor.com"
		LblCopyright.Text = My.Application.Info.Copyright

		lblOSCountry.Text = OSCountry


		' Every label in the array shows the same working folder; clicking one opens it in
		' Explorer.
		For Each LBLCtl In lblWorkingFolder

			LBLCtl.Text = ProdPath
		Next LBLCtl

		lblExeFolder.Text = AppPath
		' The comparison ignores case, so a difference only in letter case does not raise the red
		' warning.
		If UCase(SlashAdd(AppPath)) <> UCase(LorveTorProdExePath) Then
			lblExeFolder.ForeColor = System.Drawing.Color.Red
			lblExeFolder.Font = VB6.FontChangeBold(lblExeFolder.Font, True)
			lblExeFolder.Text = lblExeFolder.Text & " WARNING. This is not the normal folder"
		End If

		txtRegisteredOrg.Text = RegisteredOrg
		txtRegisteredOwner.Text = RegisteredOwner
		' Each blank-field message ends with a space, so further messages can be appended after
		' it.
		If txtRegisteredOrg.Text = "" Then
			lblMsg.Text = lblMsg.Text & "Registered Org is blank "
		End If
		If txtRegisteredOwner.Text = "" Then
			lblMsg.Text = lblMsg.Text & "Registered Owner is blank "
		End If
		lblDateFormat.Text = RegistryDateFormat
		If NotUsingQB Then
			fraQBInfo.Visible = False

		Else
			lblQBCompName.Text = QBCompanyName
			' From here to the end of the handler, a failing statement is skipped and the next one
			' runs; the Error_ handler below is no longer reached.
			On Error Resume Next
			lblQBCountry.Text = QBCountry
			lblQBFileName.Text = QBCompanyFileNameCurr
			lblQBWSize.Text = ""
			lblQBTlgSize.Text = ""
			' File sizes are read only for a local company file, and only when its path is set and
			' the file exists.
			If Not DoingQBOE Then
				If QBCompanyFileNameCurr <> "" Then
					If My.Computer.FileSystem.FileExists(QBCompanyFileNameCurr) Then
						' The size is converted to kilobytes. A file of 2,147,483,648 bytes
						' becomes 2,097,152, shows as "2,097,152K", and passes the 1,000,000
						' limit, so it turns red.
						D2 = My.Computer.FileSystem.GetFileInfo(QBCompanyFileNameCurr).Length
						D2 = D2 / 1024
						lblQBWSize.Text = VB6.Format(D2, "#,##0K")
						If D2 > 1000000 Then '1,000,000k=1g
							lblQBWSize.ForeColor = System.Drawing.Color.Red
							lblMsg.Text = lblMsg.Text & "QBW Size is large "
						End If
						' The log file is sized only when the company file itself was found.
						If QBCompanyFileNameCurrTLG <> "" Then
							D = My.Computer.FileSystem.GetFileInfo(QBCompanyFileNameCurrTLG).Length
							D = D / 1024
							lblQBTlgSize.Text = VB6.Format(D, "#,##0K")
							If D > 1000000 Then '1,000,000k=1g
								lblQBTlgSize.ForeColor = System.Drawing.Color.Red
								lblMsg.Text = lblMsg.Text & "TLG Size is large "
							End If
						End If

					Else
						fnDebug("frm About load - QB file not found " & QBCompanyFileNameCurr, 5, False, True, True, False, False, False, 3000000)
					End If
				End If
			End If

			' HostResponse is Nothing when no host reply is held, and the product and version
			' labels then keep their designer text.
			If Not (qbCommon.HostResponse Is Nothing) Then
				lblQBProductName.Text = qbCommon.HostResponse.ProductName.GetValue
				lblQBVer.Text = qbCommon.HostResponse.MajorVersion.GetValue & "." & qbCommon.HostResponse.MinorVersion.GetValue
				If Not (qbCommon.HostResponse.IsAutomaticLogin Is Nothing) Then  'Want the actual value. If unattended setup then true
					lblQBIsUnattended.Text = qbCommon.HostResponse.IsAutomaticLogin.GetValue
				Else
					lblQBIsUnattended.Text = "Not Defined in Host Resp"  'Vista and Qb2005
				End If
			End If
			lblOSCountry.Text = OSCountry

			' Checked only when both countries are known. A mismatch replaces all earlier lblMsg
			' text rather than appending to it.
			If QBCountry <> OSCountry And QBCountry <> "" And OSCountry <> "" Then
				lblQBCountry.ForeColor = System.Drawing.Color.Red
				lblOSCountry.ForeColor = System.Drawing.Color.Red
				lblMsg.Text = "Countries not the same"
			End If
		End If


		' Organization names treated as invalid. The match is exact and ignores case, so "hp" is
		' caught but "HP Inc" is not.
		BadRegisteredOrgAR = Split("Microsoft,Microsoft Corporation,Dell,HP,Hewlett-Packard,Hewlett-Packard Company,Gateway,Toshiba,Rackspace", ",")
		p = UCase(RegisteredOrg)
		' A blank organization also replaces lblMsg. A listed name goes to its own label, and the
		' search stops at the first match.
		If p = "" Then
			lblMsg.Text = "Warning - Invalid Windows Register Organization is blank."
		Else
			For n = 0 To UBound(BadRegisteredOrgAR)
				If p = UCase(BadRegisteredOrgAR(n)) Then
					lblOrgWarning.Text = "Warning - Invalid Organization=" & RegisteredOrg
					Exit For
				End If
			Next n

		End If
		DoShowFiles()

		SSTab1.SelectedIndex = 0
		SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")

		fraBase(1).Enabled = True
		If StartTabPageNo >= 0 AndAlso StartTabPageNo < SSTab1.TabCount Then
			SSTab1.SelectTab(StartTabPageNo)
		Else
			SSTab1.SelectTab(0)
		End If
ExitHere:
		Exit Sub
Error_:
		' In testing mode execution stops and the failing statement is retried. Otherwise the
		' error is reported and the handler exits.
		Ern = Err.Number
		Erd = Err.Description
		Msg = "frm About Load Err=" & Ern & " " & Erd
		If MyTesting Then Stop : Resume
		DoErrorsNoReturn(Msg, "Critical " & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
		Resume ExitHere

	End Sub

	''' <summary>
	''' Narrows the patterns of the first two file lists to names carrying the picked date. Each
	''' call narrows the pattern already in place.
	''' </summary>
	Private Sub cmdTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTest.Click
		B = DoShowFilesByDate(filErrDebug(0), CStr(dtpSelect.Value))
		B = DoShowFilesByDate(filErrDebug(1), CStr(dtpSelect.Value))

	End Sub
	''' <summary>
	''' Rewrites each ";"-separated pattern so that the date text follows the prefix. Example: for
	''' "MBM_*.log", where the date text is "_A_B", the text is cut at its second underscore to
	''' "_A", and the pattern becomes "MBM_A*.log". It returns True if any part was rewritten.
	''' </summary>
	Private Function DoShowFilesByDate(ByRef pFLB As VB6.FileListBox, Optional ByRef pDateStr As String = "", Optional ByRef pOutReason As String = "") As Boolean

		DoShowFilesByDate = False
		Dim p As String
		Dim pNdx As Short
		Dim sAR3 As String
		Dim s3Cnt As Short
		Dim sar2LP As Short
		Dim sAR2Str As String

		'This code assumes that files are being search for in only one folder
		With frmSettings.filFind
			p = pFLB.Pattern
			'Collection of File names
			sAR2 = Split(p, ";") 'each name comes with a wildcard
			sar2Cnt = UBound(sAR2)
			If sar2Cnt > -1 Then
				For sar2LP = 0 To sar2Cnt 'build new string and then assign to the listbox at the end
					sAR2Str = sAR2(sar2LP)

					sAR = Split(sAR2Str, ".")
					sarCnt = UBound(sAR)
					'sar(0)=MBM*_    Wildcard
					'sar(1)=Ext
					pNdx = InStr(sAR(0), "_")
					' A pattern with neither "_" nor "*" is left as it was.
					If pNdx = 0 Then pNdx = InStr(sAR(0), "*")
					If pNdx > 0 Then
						sAR3 = "_" & GetDateTimeString(pDateStr, "") 'This is yyyyMMdd_HH or the millisecond value with preceeding underline
						s3Cnt = InStr(2, sAR3, "_")
						If s3Cnt > 0 Then sAR3 = Trim(Strings.Left(sAR3, s3Cnt - 1))
						' p holds the prefix of the current part, up to its cut point.
						p = Strings.Left(sAR(0), pNdx - 1)
						sAR(0) = p & sAR3 & "*" 'now has name.yyyyMMdd.*.Ext
						sAR2(sar2LP) = Join(sAR, ".")
						DoShowFilesByDate = True
					End If
				Next sar2LP

				p = Join(sAR2, ";")
				' Drops a trailing separator before the pattern is assigned to the list.
				If Strings.Right(p, 1) = ";" Then p = Strings.Left(p, Len(p) - 1)
				pFLB.Pattern = p
			End If
		End With
	End Function
	''' <summary>
	''' Points every debug list at the working folder, then sends lists 2, 4 and 5 to their own
	''' folders. A folder that cannot be set is skipped.
	''' </summary>
	Private Function DoShowFiles(Optional ByRef pDateStr As String = "", Optional ByRef pOutReason As String = "") As Boolean

		Dim lbl As VB6.FileListBox

		On Error Resume Next

		For Each lbl In filErrDebug
			lbl.Path = ProdPath
			' The folder is put in front of the existing tooltip, so each call adds another "Files
			' in" prefix.
			ToolTip1.SetToolTip(lbl, "Files in " & lbl.Path & " " & ToolTip1.GetToolTip(lbl))
		Next

		lbl = filErrDebug(2)
		lbl.Path = MapPath
		ToolTip1.SetToolTip(lbl, "Files in " & lbl.Path & " " & ToolTip1.GetToolTip(lbl))

		lbl = filErrDebug(4)
		lbl.Path = XMLPath
		ToolTip1.SetToolTip(lbl, "Files in " & lbl.Path & " " & ToolTip1.GetToolTip(lbl))

		lbl = filErrDebug(5)
		lbl.Path = SQLPath
		ToolTip1.SetToolTip(lbl, "Files in " & lbl.Path & " " & ToolTip1.GetToolTip(lbl))

		RemoveTabPages(SSTab1, False, False)

		DoShowFiles = True
	End Function


	''' <summary>
	''' Launches the system information program. It first tries the full path value, then the folder
	''' value plus the program name, checking only the second for existence. Any failure, including
	''' in Shell, ends in the message box.
	''' </summary>
	Public Sub StartSysInfo()
		On Error GoTo SysInfoErr

		Dim SysInfoPath As String

		' Try To Get System Info Program Path\Name From Registry...
		If GetKeyValue(HKEY_LOCAL_MACHINE, gREGKEYSYSINFO, gREGVALSYSINFO, SysInfoPath) Then
			' Try To Get System Info Program Path Only From Registry...
		ElseIf GetKeyValue(HKEY_LOCAL_MACHINE, gREGKEYSYSINFOLOC, gREGVALSYSINFOLOC, SysInfoPath) Then
			' Validate Existance Of Known 32 Bit File Version
			If Dir(SysInfoPath & "\MSINFO32.EXE") <> "" Then
				SysInfoPath = SysInfoPath & "\MSINFO32.EXE"

				' Error - File Can Not Be Found...
			Else
				GoTo SysInfoErr
			End If
			' Error - Registry Entry Can Not Be Found...
		Else
			GoTo SysInfoErr
		End If

		Call Shell(SysInfoPath, vbNormalFocus)

		Exit Sub
SysInfoErr:
		MsgBox("System Information Is Unavailable At This Time", vbOKOnly)
	End Sub

	''' <summary>
	''' Reads one value into KeyVal. It returns False with KeyVal blank if the key or value cannot
	''' be read. A type other than string or double word returns True with KeyVal unchanged.
	''' </summary>
	Function GetKeyValue(ByRef KeyRoot As Integer, ByRef KeyName As String, ByRef SubKeyRef As String, ByRef KeyVal As String) As Boolean
		Dim i As Integer, lrv As Integer, hKey As Integer, ValueType As Integer, TmpVal As String, KeyValSize As Integer

		lrv = RegOpenKeyEx(KeyRoot, KeyName, 0, &H20019, hKey)

		If lrv <> 0 Then GoTo GetKeyError

		' Initialize variable-length string to 1024 characters...
		TmpVal = New String(vbNullChar, 1024)
		' Buffer size in characters, passed in. On return it holds the length the query reported,
		' which the trimming below uses.
		KeyValSize = 1024

		lrv = RegQueryValueEx(hKey, SubKeyRef, 0, ValueType, TmpVal, KeyValSize)

		If lrv <> 0 Then GoTo GetKeyError

		If Asc(Mid(TmpVal, KeyValSize, 1)) = 0 Then
			' Win95 Adds Null Terminated String
			TmpVal = Strings.Left(TmpVal, KeyValSize - 1)
		Else
			' WinNT Does NOT Null Terminate String...
			TmpVal = Strings.Left(TmpVal, KeyValSize)
		End If
		' Determine Key Value Type For Conversion...
		Select Case ValueType
			Case 1 ' String registry key data type
				KeyVal = TmpVal
			Case 4 ' Double word registry key data type
				' The characters are read from last to first and their hex codes are appended to
				' KeyVal.
				For i = Len(TmpVal) To 1 Step -1 ' Convert Each Bit
					KeyVal = KeyVal & Hex(Asc(Mid(TmpVal, i, 1))) ' Char By Char
				Next
				KeyVal = VB6.Format("&h" & KeyVal)
		End Select


		GetKeyValue = True
		' The key is closed on both the success and the error path.
		lrv = RegCloseKey(hKey)
		Exit Function

GetKeyError: ' Cleanup After An Error Has Occured...
		KeyVal = "" ' Set Return Val To Empty String
		GetKeyValue = False ' Return Failure
		lrv = RegCloseKey(hKey) ' Close Registry Key

	End Function
	Private Sub lblExeFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblExeFolder.Click
		Dim WRKStr As String
		On Error Resume Next
		' The path is quoted so folders containing spaces open correctly.
		WRKStr = WinDir & "\Explorer.exe /e, """ & AppPath & """"
		retB = Shell(WRKStr, 1)
	End Sub
	Private Sub lblWorkingFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblWorkingFolder.Click
		' The index identifies which array label was clicked, so its own folder is opened.
		Dim index As Short = lblWorkingFolder.GetIndex(eventSender)
		Dim WRKStr As String
		On Error Resume Next
		WRKStr = WinDir & "\Explorer.exe /e, """ & lblWorkingFolder(index).Text & """"
		retB = Shell(WRKStr, 1)
	End Sub

	Private Sub cmdGoToSupportPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoToSupportPage.Click

		' Opens the address with the default handler for links; the return value is not checked.
		retB = ShellExecute(0, vbNullString, "https://www.lorvetor.com/Support.htm", vbNullString, AaaTeXEXEPath, 1)
	End Sub
	Private Sub cmdGoToForum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoToForum.Click

		retB = ShellExecute(0, vbNullString, "http://www.support-board.example/forum3/", vbNullString, AaaTeXEXEPath, 1)
	End Sub
	Private Sub cmdEmailClip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEmailClip.Click

		Clipboard.Clear()
		Clipboard.SetText("support@LorveTor.com")
		lblMsg.Text = "Clipboard now has support@LorveTor.com in it. Paste into your email to address"

		retB = MsgBox("Try to Invoke your email program?", MsgBoxStyle.YesNo)
		If retB = vbYes Then
			retB = ShellExecute(0, vbNullString, "mailto:support@LorveTor.com", vbNullString, AaaTeXEXEPath, 1)
			' A return of 32 or less from ShellExecute means it failed, for example when there is
			' no mail handler.
			If retB <= 32 Then
				lblMsg.Text = "Failed to invoke email program "

			End If
		End If

	End Sub
	Private Sub cmdGoToSupportTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoToSupportTab.Click

		SSTab1.SelectTab(2)
	End Sub
	''' <summary>
	''' Looks for the PDF in the working folder first, then in the program folder. If it is found in
	''' neither, or opening it returns 2, the web copy is opened whatever button is pressed in the
	''' message.
	''' </summary>
	Private Sub cmdGoToOperationsPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGoToOperationsPdf.Click
		Dim WrkF As String
		Dim WrkStr As String
		WrkF = "Operations.pdf"
		WrkStr = ProdPath & WrkF
		B = My.Computer.FileSystem.FileExists(WrkStr)
		If Not B Then
			WrkStr = AaaTeXEXEPath & WrkF
			B = My.Computer.FileSystem.FileExists(WrkStr)
		End If
		If B Then
			retB = ShellExecute(0, vbNullString, WrkStr, vbNullString, AaaTeXEXEPath, 1)
		End If
		If Not B OrElse retB <= 32 Then
			retB = MsgBox(WrkF & " not available. Try downloading from our web site?")
			WrkF = "https://www.lorvetor.com/Doc/MeterBillingMgr/" & WrkF
			retB = ShellExecute(0, vbNullString, WrkF, vbNullString, AaaTeXEXEPath, 1)
		End If
	End Sub
	''' <summary>
	''' Attached in code to both Next buttons; moves to the tab after the current one.
	''' </summary>
	Private Sub cmdOverViewNext_Click(ByVal sender As Object, ByVal e As EventArgs)
		SSTab1.SelectTab(SSTab1.SelectedIndex + 1)
	End Sub
	''' <summary>
	''' Collects the designer buttons into lists and attaches their click handlers. It must run only
	''' once, which the load handler guarantees.
	''' </summary>
	Private Sub PopulateListOFs()
		cmdOverViewNext = New List(Of Button)
		cmdOverViewNext.Add(_cmdOverViewNext_0)
		cmdOverViewNext.Add(_cmdOverViewNext_1)
		AddhandersNext()

		cmdOK = New List(Of Button)
		cmdOK.Add(_cmdOK_0)
		cmdOK.Add(_cmdOK_1)
		cmdOK.Add(_cmdOK_2)
		cmdOK.Add(_cmdOK_3)
		cmdOK.Add(_cmdOK_4)
		AddhandersCmdOK()

	End Sub
	Private Sub AddhandersNext()
		For Each CMD In cmdOverViewNext
			AddHandler CMD.Click, AddressOf cmdOverViewNext_Click

		Next
	End Sub
	Private Sub AddhandersCmdOK()
		For Each CMD In cmdOK
			AddHandler CMD.Click, AddressOf cmdOK_Click

		Next
	End Sub
	''' <summary>
	''' Copies the given text to the clipboard, or the current address if the text is blank or only
	''' spaces. A clipboard failure is shown in the label, written to the debug log and shown in a
	''' message box.
	''' </summary>
	Private Sub DoCopyIP(Optional ByVal pData As String = "")
		Dim WrkStr As String
		WrkStr = Trim(pData)
		If WrkStr = "" Then WrkStr = lblThisWorkStationsIPNo.Text
		Try
			Clipboard.Clear()
			Clipboard.SetText(WrkStr)
			lblMsg.Text = "Data in clipboard " & WrkStr
		Catch excpt As System.Exception
			lblMsg.Text = excpt.Message
			fnDebug(excpt.Message, 5, False, True, True, False, False, False, 3000000)
			MsgBox(excpt.Message)
		End Try

	End Sub

	Private Sub lblThisWorkStationsIPno_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblThisWorkStationsIPNo.DoubleClick
		DoCopyIP()

	End Sub

	''' <summary>
	''' The double-click on labThisWorkStationsIPNo copies the same current address as the value
	''' label.
	''' </summary>
	Private Sub Label7_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labThisWorkStationsIPNo.DoubleClick
		DoCopyIP()

	End Sub

	''' <summary>
	''' Copies the previous address. If that label is blank, DoCopyIP falls back to the current
	''' address.
	''' </summary>
	Private Sub lblThisWorkStationsIPNoPrev_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblThisWorkStationsIPNoPrev.DoubleClick
		DoCopyIP(lblThisWorkStationsIPNoPrev.Text)
	End Sub

	Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
		MeClose()

	End Sub
End Class
