Option Strict Off
Option Explicit On
Partial Friend Class frmReprint
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These four lists are parallel: cmdGo_Click and the event handlers take one index from one
    ''' list and use it in the others. So for any row, the same index must address that row's name
    ''' box, field combo, date picker and date text box.
    ''' </summary>
    Public dtpReprint As List(Of DateTimePicker)
    Public txtReprintDate As List(Of TextBox)
    Public cboReprintNameIs As List(Of ComboBox)

    Public txtReprintName As List(Of TextBox)

    ''' <summary>
    ''' Guards the list setup so it runs once, whether Logical_Forms_load or the Load event comes
    ''' first.
    ''' </summary>
    Private iniRead As Boolean

	Private Sub DesignerExtension()
        Call PopulateListOFs()
        Call AddHandlers()
    End Sub
    Private Sub AddHandlers()
        ' Every row's picker and date box share one handler each; the handler finds the row from the control's name.
        For Each DTP In dtpReprint
            AddHandler DTP.ValueChanged, AddressOf dtpReprint_Change
        Next
        For Each TXT In txtReprintDate
            AddHandler TXT.Validating, AddressOf txtReprintDate_Validating
        Next
    End Sub
    Private Sub PopulateListOFs()

        'each list must be of same time
        Call MakeCtlArray(Me._cboReprintNameIs_0, cboReprintNameIs, 100, Me, False)

        Call MakeCtlArray(Me._dtpReprint_0, dtpReprint, 100, Me, False)
        Call MakeCtlArray(Me._txtReprintDate_0, txtReprintDate, 100, Me, False)
        Call MakeCtlArray(Me._txtReprintName_0, txtReprintName, 100, Me, False)

    End Sub
	
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
		 
	End Sub
    ''' <summary>
    ''' Attached to every picker's ValueChanged by AddHandlers. txtReprintDate_Validating writes in the other direction,
    ''' so the two controls of a row stay in step both ways.
    ''' </summary>
    Private Sub dtpReprint_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        'SEEMS THIS CAN BE SHARED
        Dim Indx As Short
        Indx = GetIndexFromEventSender(eventSender, "")

        'ensure the text field always reflects the dtp
        txtReprintDate(Indx).Text = dtpReprint(Indx).Value
          
    End Sub

    ''' <summary>
    ''' Lets a caller build the control lists before the form is shown, with the same once-only
    ''' guard as the Load event.
    ''' </summary>
    Public Function Logical_Forms_load(Optional ByRef pOutReason As String = "") As Boolean
        If Not iniRead Then
            Call DesignerExtension()
            iniRead = True
        End If

    End Function
    Private Sub frmReprint_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        If Not iniRead Then
            Call DesignerExtension()
            iniRead = True
        End If
        Me.lblCopyright.Text = My.Application.Info.Copyright

        Dim Indx As Short
        For Indx = 0 To CShort(Me.SSTab1.TabPages.Count - 1)
            ' This exact comparison matches only a caption that is "Tab " itself. The prefix check
            ' further down is what catches captions such as "Tab 1" and "Tab 2".
            If Me.SSTab1.TabPages(Indx).Text = "Tab " Then
                Me.SSTab1.TabPages(Indx).Visible = False
            End If
        Next Indx

        For Each DTP In dtpReprint
            ' Subtracts 30 from today's OLE date number, giving midnight thirty days back. For
            ' example, 45000 becomes 44970.
            DTP.Value = System.DateTime.FromOADate(Today.ToOADate - 30)
        Next

        For Each CBO In cboReprintNameIs
            ' Index 0 is "Meter", so every row defaults to searching field 4.
            If CBO.Items.Count > 0 Then CBO.SelectedIndex = 0
        Next

        If MyTesting = False Then
            For Indx = 0 To CShort(Me.SSTab1.TabPages.Count - 1)
                If Microsoft.VisualBasic.Left(Me.SSTab1.TabPages(Indx).Text, 4) = "Tab " Then
                    Me.SSTab1.TabPages(Indx).Visible = False
                End If
            Next Indx
        End If

    End Sub
    ''' <summary>
    ''' Opens file number 5 for output, which empties the file named in frmMain.lblTxnFFn. Each
    ''' non-blank name row is then searched. At most one record is collected per row, and the whole
    ''' list is written only after every row has been searched.
    ''' </summary>
    Private Sub cmdGo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGo.Click
        On Error GoTo ErrorHandler
        'Archive Mgr/extractor
        Dim Indx As Short
        Dim IndxMM As Short
        ' The array has 101 slots (0 to 100). When IndxMM reaches 101, it grows to 201 slots.
        ' Sixteen rows never get that far.
        Dim ReprintRecList(100) As String
        FileClose(5) ' a customer close's ProcessInit leaves the next run's mail-merge file open on 5
        FileOpen(5, frmMain.lblTxnFFn.Text, OpenMode.Output)
        MailMergeHouseKeeper("")

        Dim MMName As String
        Dim MMFld As Short
        Dim Nm As String

        For Each TXT In txtReprintName
            If TXT.Text <> "" Then
                Indx = GetCTLIndex(TXT, "")
                MMName = cboReprintNameIs(Indx).Text
                ' The combos are drop-down lists holding these four items, so a selected item
                ' always hits a case. The value -2 stays only when no item is selected. Indexing
                ' Flds with -2 raises an error, which is handled inside FindTSVFfileRec.
                MMFld = -2

                Select Case MMName
                    Case "Meter"
                        MMFld = 4
                    Case "Customer Full Name"
                        MMFld = 0
                    Case "Customer Addr Line 1"
                        MMFld = 5
                    Case "Lot #"
                        MMFld = 1
                    Case Else
                        'do nothing
                End Select

                Nm = FindTSVFfileRec(TXT.Text, dtpReprint(Indx).Value, MMFld)
                If Nm <> "" Then
                    If IndxMM > UBound(ReprintRecList) Then
                        ReDim Preserve ReprintRecList(IndxMM + 100)
                    End If
                    ReprintRecList(IndxMM) = Nm
                    IndxMM = IndxMM + 1
                End If

            End If
        Next
        ' With no matches, the output file is closed empty.
        If IndxMM = 0 Then
            Me.lblMsg.Text = "No records found"
            MsgBox(Me.lblMsg.Text)
            FileClose(5)
            Exit Sub
        End If

        Dim TheFFN As String
        For Indx = 0 To IndxMM - 1
            PrintLine(5, ReprintRecList(Indx))
        Next

        FileClose(5)
        Me.lblMsg.Text = "File Ready for printing"
        ' ShellExecute with a null verb opens Template.doc with its default handler, with ProdPath
        ' as the working folder and show mode 1.
        If frmMain.chkInvokeCustomStatements(1).Checked Then

            TheFFN = ProdPath & "Template.doc"
            Call fnDebug("Reprint Shell Ex " & TheFFN, 5, False, True, True, False, False, False, 3000000)
            retB = ShellExecute(&O0, vbNullString, TheFFN & " ", vbNullString, ProdPath, 1)
        End If

        Exit Sub
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Cmd Go Reprint Err=" & Ern & " " & Erd
        ' While testing, this stops in the debugger and then retries the failing line.
        If MyTesting Then Stop : Resume
        FileClose(5)
        Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Sub
    ''' <summary>
    ''' Walks every *.tsv file in the archive folder and returns the first line whose chosen column
    ''' matches pName. Files are taken in the order the file list gives them. If nothing matches, it
    ''' returns an empty string.
    ''' </summary>
    Private Function FindTSVFfileRec(ByRef pName As String, ByRef pDate As Date, ByRef pMMNdx As Short) As String
        On Error GoTo ErrorHandler
        FindTSVFfileRec = ""
        Dim SearchDateString As String
        Dim FileName As String
        Dim FileDate As Date
        Dim FV As String
        Dim iFile As Short
        Dim FN As Short
        Dim MyInputLn As String

        Dim iLinesRead As Integer
        If MailMergeArchivePath = "" Then
            Call MailMergeHouseKeeper("")
        End If
        frmSettings.filFind.Pattern = "*.tsv"
        frmSettings.filFind.Path = MailMergeArchivePath
        frmSettings.filFind.Refresh()
        If frmSettings.filFind.Items.Count = 0 Then
            MsgBox("There are no Mail Merge files in the archive" & vbCrLf & MailMergeArchivePath)
            Exit Function
        End If

        SearchDateString = GetDateTimeString(pDate, "")
        ' The upper-cased value is used as a Like pattern against the upper-cased column, so
        ' matching ignores case and accepts wildcards. For example, "SMITH*" matches "Smith John".
        FV = UCase(pName)

        iLinesRead = 0
        For iFile = 0 To frmSettings.filFind.Items.Count - 1
            TheFN = frmSettings.filFind.Items(iFile)
            TheFFN = frmSettings.filFind.Path
            TheFFN = AddSlash(TheFFN)
            TheFFN = TheFFN & TheFN
            FN = FreeFile()
            ' Files whose name yields no date keep 1989-01-01. That is not after 1990-01-01, so
            ' these files can only be found by an undated search.
            FileDate = #01/01/1989#
            sAr = Split(TheFN, "_")
            sarCnt = UBound(sAr)
            If sarCnt > 0 Then
                ' Reads the second underscore segment as yyyymmdd, and that segment must be
                ' exactly eight characters. For example, A_20070315_B.tsv gives 2007-03-15.
                FileName = Microsoft.VisualBasic.Left(sAr(1), 4) & "-" & Mid(sAr(1), 5, 2) & "-" & Microsoft.VisualBasic.Right(sAr(1), 2)
                If IsDate(FileName) Then FileDate = CDate(FileName)
            End If
            FileOpen(FN, TheFFN, OpenMode.Input)
            ' Reads the first line and discards it, so only the lines after it are matched.
            MyInputLn = LineInput(FN)
            iLinesRead = iLinesRead + 1
            Do While Not EOF(FN)
                MyInputLn = LineInput(FN)
                iLinesRead = iLinesRead + 1
                Flds = Split(MyInputLn, vbTab)
                iFlds = UBound(Flds)
                ' A date on or before 1990-01-01 searches every file. Any later date matches only
                ' files whose name date equals pDate exactly, including the time part.
                If iFlds < pMMNdx Then
                    'too few columns on this line, skip it
                ElseIf pDate > #01/01/1990# Then
                    If pDate = FileDate Then
                        If UCase(Flds(pMMNdx)) Like FV Then
                            FindTSVFfileRec = MyInputLn
                            FileClose(FN)
                            Exit Function
                        End If
                    End If
                Else
                    If UCase(Flds(pMMNdx)) Like FV Then
                        FindTSVFfileRec = MyInputLn
                        FileClose(FN)
                        Exit Function
                    End If
                End If
            Loop
            FileClose(FN)
        Next iFile

ExitHere:
        Exit Function
ErrorHandler:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Find TSV file Err Rec=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        ' FN is still 0 if the error came before FreeFile, and then no file is closed.
        If FN > 0 Then FileClose(FN)
        Call DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        GoTo ExitHere
    End Function
    ''' <summary>
    ''' Trims the text and accepts a blank. An invalid date shows a message and cancels, which keeps
    ''' focus in the box. A valid date is copied into the row's date picker.
    ''' </summary>
    Private Sub txtReprintDate_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        Dim Cancel As Boolean = eventArgs.Cancel

        Dim Indx As Short
        Indx = GetCTLIndex(eventSender, "")

        txtReprintDate(Indx).Text = Trim(txtReprintDate(Indx).Text)
        If txtReprintDate(Indx).Text = "" Then
            'nada
        Else
            ' check for a valid Date
            If IsDate(txtReprintDate(Indx).Text) = False Then
                MsgBox("Not a valid date")
                Cancel = True
            Else
                'keep them in sync
                dtpReprint(Indx).Value = CDate(txtReprintDate(Indx).Text)
            End If
        End If

        eventArgs.Cancel = Cancel
    End Sub

End Class
