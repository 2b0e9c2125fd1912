Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Interop.QBFC16

''' <summary>
''' Windows form that generates a batch of meter codes and adds each one as a customer record of the
''' meter type currently chosen on frmMain.
''' </summary>
Friend Class frmAddMeter
	Inherits System.Windows.Forms.Form
	'Adds Missing Controls (Pan/Pic) for (skewed) Graphic Arrays (/w Backcolor)
	Private iniRead As Boolean
	Private Sub DesignerExtension()
		PopulateListOFs()
	End Sub

	'Fakes Lists that need Data (.AddItem) to initialize
	Private Sub PopulateListOFs()
		'.AddItem (..to run at designer time..)
	End Sub

	''' <summary>
	''' Setup runs only once per form instance, because iniRead is shared with frmAddMeter_Load and
	''' whichever runs first sets it. The prefix and digit width are reloaded from MeterPrefix and
	''' frmSettings on every call, so edits made here last only until the next call.
	''' </summary>
	Public Function Logical_Form_Load() As Boolean
		If Not iniRead Then
			CreateCtlCollection(Me, -3, "")
			ReadIni(Me, True, True, Nothing, False, -32, -32, "")
			iniRead = True
			SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
		End If
		SetCtls(False, Nothing)

        txtMeterPrefix.Text = MeterPrefix
		txtMeterNoOfDigitsDefault.Text = frmSettings.txtMeterNoOfDigitsDefault.Text

		Logical_Form_Load = True
	End Function

	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
		Dim strReadName As String
		Dim idxRead As Integer
        Dim sMeterID As String
        Dim sMeterCode As String

        Dim strCustomerType As String = frmMain.cboCustomerTypeMeter.Text
		Dim strMeterPrefix As String = txtMeterPrefix.Text
		Dim nLoop As Integer
		Dim blnOneOnly As Boolean
		Dim nMeterStart As Integer
		Dim nMeterCount As Integer
        Dim MeterSeqNo As Short
        Dim Mask As String
        Dim strReadingAbv As String
        Dim v As ICustomerRet
        Dim nAdded As Integer

		If strCustomerType = "" Then
			MsgBox("Meter Type Not Specified")
			Exit Sub
		End If

		txtMeterStart.Text = Trim(txtMeterStart.Text)
		txtMeterCount.Text = Trim(txtMeterCount.Text)

		' An empty count becomes "1" before the checks below, so a numeric start with no count
		' adds a single meter.
		nMeterCount = 1
		sMeterCode = txtMeterStart.Text
		nMeterStart = Val(txtMeterStart.Text)
		If txtMeterCount.Text = "" Then
			txtMeterCount.Text = "1"
		End If

		' A start that is not numeric (for example "A12") is used as typed, and one meter per
		' reading is added no matter what the count says.
		If IsNumeric(txtMeterStart.Text) Then
			If txtMeterStart.Text = "" And txtMeterCount.Text = "" Then
				blnOneOnly = True
			ElseIf txtMeterStart.Text <> "" And txtMeterCount.Text = "" Then
				'validate meter count is numeric
				If Not IsNumeric(txtMeterCount.Text) Then
					MsgBox("Count not numeric")
					Exit Sub
				End If
			ElseIf txtMeterStart.Text <> "" And txtMeterCount.Text <> "" Then
				'validate meter count is numeric
				If Not IsNumeric(txtMeterCount.Text) Then
					MsgBox("Count Meter ID not numeric")
					Exit Sub
				End If

				nMeterCount = Val(txtMeterCount.Text)
                ' The confirmation result goes into retB, which the failure check inside the loop
                ' reads again.
                If nMeterCount > 100 Then
                    retB = MsgBox("Are you you want to create over 100 different meter ids?", MsgBoxStyle.YesNo)
					If retB = MsgBoxResult.No Then
						Exit Sub
					End If
				End If
			End If
		Else
			blnOneOnly = True
		End If

		' The digit width becomes a zero mask that pads the number, so width "4" and number 7 give
		' "0007". An empty width leaves the default "#0", which adds no padding.
		Mask = "#0"
		txtMeterNoOfDigitsDefault.Text = Trim(txtMeterNoOfDigitsDefault.Text)
		If txtMeterNoOfDigitsDefault.Text <> "" Then
			Mask = New String("0"c, CType(Val(txtMeterNoOfDigitsDefault.Text), Integer))
		End If

		strReadingAbv = ""
		' Each meter number gets one record per reading, so the inner loop runs ReadingsNoOf times
		' for each pass of the outer loop.
		For nLoop = 0 To nMeterCount - 1
			For MeterSeqNo = 0 To ReadingsNoOf - 1
                ' With more than one reading, the reading name picked in frmReadings at this
                ' position is matched to its abbreviation. If no name matches, the abbreviation
                ' stays empty for that code.
                If ReadingsNoOf > 1 Then
                    strReadName = frmReadings.cboReadingName(MeterSeqNo).Text
					strReadingAbv = ""
					For idxRead = 0 To UBound(ReadingsAbvAR)
						If strReadName = ReadingsNamesAR(idxRead) Then
							strReadingAbv = ReadingsAbvAR(idxRead)
							Exit For
						End If
					Next 
                End If
                Dim blnRet As Boolean
                If Not blnOneOnly Then
                    sMeterID = VB6.Format(nMeterStart + nLoop, Mask)
                Else
                    sMeterID = txtMeterStart.Text
                End If

				' Prefix "M", abbreviation "W" and number "0007" combine into "MW0007". With a
				' single reading the abbreviation is always empty.
				sMeterCode = strMeterPrefix & strReadingAbv & sMeterID

                blnRet = CustomerAddSub(sMeterCode, v, sJ1, sJ2, Nothing, Nothing, _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        strCustomerType, _
                        "", _
                        "", _
                        "", _
                        "", _
                        "", _
                        True, _
                        "" _
                        )
                ' A failed add stops the batch only when retB holds 2. Otherwise that code is
                ' skipped and the loops go on.
                If Not blnRet Then
                    If retB = 2 Then
                        lblMsg.Text = "Failed"
                        Exit Sub
                    End If
                Else
                    ' Successful codes are listed as free meters on frmCustomersNew, and their
                    ' returned records are kept in CustomerCollection.
                    frmCustomersNew.lstMetersFree.Items.Add(sMeterCode)
                    CustomerCollection.Add(v)
                    nAdded = nAdded + 1
                End If
            Next
        Next
		' nAdded counts only successful adds, so 5 meters with 2 readings each, all added, report
		' "Added 10 Meters".
		lblMsg.Text = "Added " & VB6.Format(nAdded, "#,##0") & " Meters"
	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Runs the same one-time setup as Logical_Form_Load, plus DesignerExtension, and is guarded by
	''' the same iniRead flag.
	''' </summary>
	Private Sub frmAddMeter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		If Not iniRead Then
			DesignerExtension()
            'Adds Missing Controls (Pan/Pic) for (skewed) Graphic Arrays (/w Backcolor)
            CreateCtlCollection(Me, -3, "")
            ReadIni(Me, True, True, Nothing, False, -32, -32, "")
            iniRead = True
            SetPVEnables(Me, ToolTip1, "for testing", True, False, False, "internal use", "")
        End If
	End Sub
End Class
