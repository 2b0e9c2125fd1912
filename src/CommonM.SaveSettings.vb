Option Strict Off
Option Explicit On

Partial Module CommonM
    ''' <summary>
    ''' Lines of the ini file as it was before SaveSettings rewrote it; sections of forms that are
    ''' not written again are copied from here.
    ''' </summary>
    Private SaveIniOldAR As New List(Of String)
    ''' <summary>The "[FORMNAME]" sections this save has written, so the last call keeps the others.</summary>
    Private SaveIniDoneAR As New List(Of String)
    Private SaveIniOpen As Boolean

    ''' <summary>
    ''' Writes one form's [section] of the settings (ini) file in the layout ReadIni reads back:
    ''' "[FormName]", one "Tag=value" line per control with a Tag ("Tag(n)" for control arrays,
    ''' "Tag[item]=True/False" per item of checked and multi-select lists), then "[]". pFirst (the
    ''' first form) starts a new file with the version line; pLast closes it, refreshes the
    ''' emergency copy (ini path &amp; "~") and makes the next ReadIni read the file again. A form
    ''' that is not loaded, or when iniChanged is not set, keeps its previous section, and pLast
    ''' keeps the sections of forms the save did not name. File #59 stays open between the calls.
    ''' </summary>
    Public Sub SaveSettingsDoIt(ByVal pForm As System.Windows.Forms.Form,
                                Optional ByVal pFirst As Boolean = False,
                                Optional ByVal pLast As Boolean = False)
        Dim FormName As String = ""
        Dim SlotNdx As Short = -1
        Dim KWNdx As Short = 0
        Dim Ctl As Control
        Dim CTLTag As String
        Dim KeyW As String
        Dim i As Integer
        Dim InSection As Boolean
        Try
            If pForm IsNot Nothing Then FormName = pForm.Name
            fnDebug("Save Settings Do It " & FormName & " first=" & pFirst & " last=" & pLast, 5, False, True, True, False, False, False, 3000000)
            If pFirst OrElse Not SaveIniOpen Then
                If pFirst Then
                    SaveIniOldAR.Clear()
                    SaveIniDoneAR.Clear()
                    If My.Computer.FileSystem.FileExists(INIFFn) Then SaveIniOldAR.AddRange(System.IO.File.ReadAllLines(INIFFn))
                End If
                FileClose(59)
                FileOpen(59, INIFFn, If(pFirst, OpenMode.Output, OpenMode.Append))
                SaveIniOpen = True
                If pFirst Then PrintLine(59, iniVerCon & ThisVer)
            End If

            ' The form's slot in the control collections is found as ReadIni finds it.
            If pForm IsNot Nothing AndAlso FormsAR IsNot Nothing Then
                For Each FRM As Form In FormsAR
                    If FRM IsNot Nothing Then
                        If FRM.Name = FormName Then
                            SlotNdx = KWNdx
                            Exit For
                        End If
                        KWNdx += 1
                    End If
                Next
            End If

            If FormName <> "" Then
                SaveIniDoneAR.Add("[" & UCase(FormName) & "]")
                If SlotNdx < 0 OrElse Not iniChanged OrElse CtlCollectionAR(SlotNdx) Is Nothing Then
                    ' Not loaded or unchanged: the previous section is copied as it was.
                    For Each S As String In SaveIniOldAR
                        If InSection Then
                            If Trim(S).StartsWith("[") Then Exit For
                            PrintLine(59, S)
                        ElseIf UCase(Trim(S)) = "[" & UCase(FormName) & "]" Then
                            InSection = True
                            PrintLine(59, "[" & FormName & "]")
                        End If
                    Next
                    If InSection Then PrintLine(59, "[]")
                Else
                    PrintLine(59, "[" & FormName & "]")
                    For i = 1 To CtlCollectionAR(SlotNdx).Count
                        Ctl = CtlCollectionAR(SlotNdx)(i)
                        CTLTag = ""
                        If Ctl.Tag IsNot Nothing Then CTLTag = CStr(Ctl.Tag)
                        If InStr(CTLTag, "\") > 0 Then CTLTag = Left(CTLTag, InStr(CTLTag, "\") - 1)
                        CTLTag = Trim(CTLTag)
                        If CTLTag = "" OrElse TypeOf Ctl Is Form Then Continue For
                        KeyW = CTLTag
                        If GetCTLIndex(Ctl) > -1 Then KeyW = CTLTag & "(" & GetCTLIndex(Ctl) & ")"
                        If TypeOf Ctl Is CheckBox Then
                            PrintLine(59, KeyW & "=" & If(DirectCast(Ctl, CheckBox).Checked, "1", "0"))
                        ElseIf TypeOf Ctl Is RadioButton Then
                            PrintLine(59, KeyW & "=" & If(DirectCast(Ctl, RadioButton).Checked, "True", "False"))
                        ElseIf TypeOf Ctl Is TextBox OrElse TypeOf Ctl Is Label OrElse TypeOf Ctl Is Button OrElse TypeOf Ctl Is ComboBox Then
                            PrintLine(59, KeyW & "=" & Ctl.Text)
                        ElseIf TypeOf Ctl Is NumericUpDown Then
                            PrintLine(59, KeyW & "=" & CStr(DirectCast(Ctl, NumericUpDown).Value))
                        ElseIf TypeOf Ctl Is DateTimePicker Then
                            Dim DTP As DateTimePicker = Ctl
                            PrintLine(59, KeyW & "=" & Format(DTP.Value, If(DTP.Format = DateTimePickerFormat.Time, FormatTime, FormatDate)))
                        ElseIf TypeOf Ctl Is Microsoft.VisualBasic.Compatibility.VB6.DirListBox Then
                            PrintLine(59, KeyW & "=" & DirectCast(Ctl, Microsoft.VisualBasic.Compatibility.VB6.DirListBox).Path)
                        ElseIf TypeOf Ctl Is Microsoft.VisualBasic.Compatibility.VB6.FileListBox Then
                            PrintLine(59, KeyW & "=" & DirectCast(Ctl, Microsoft.VisualBasic.Compatibility.VB6.FileListBox).Path & "\" & Ctl.Text)
                        ElseIf TypeOf Ctl Is CheckedListBox Then
                            Dim CLB As CheckedListBox = Ctl
                            For j As Integer = 0 To CLB.Items.Count - 1
                                PrintLine(59, CTLTag & "[" & Trim(CLB.Items(j).ToString) & "]=" & CStr(CLB.GetItemChecked(j)))
                            Next
                        ElseIf TypeOf Ctl Is ListBox Then
                            Dim LB As ListBox = Ctl
                            If LB.SelectionMode = SelectionMode.MultiExtended Then
                                For j As Integer = 0 To LB.Items.Count - 1
                                    PrintLine(59, CTLTag & "[" & Trim(LB.Items(j).ToString) & "]=" & CStr(LB.GetSelected(j)))
                                Next
                            End If
                        End If
                    Next
                    PrintLine(59, "[]")
                End If
            End If
            iniChanged = False

            If pLast Then
                ' Sections of windows this save does not write are kept as they were.
                InSection = False
                For Each S As String In SaveIniOldAR
                    If Trim(S).StartsWith("[") AndAlso Trim(S) <> "[]" Then InSection = Not SaveIniDoneAR.Contains(UCase(Trim(S)))
                    If InSection Then PrintLine(59, S)
                    If Trim(S) = "[]" Then InSection = False
                Next
                If InSection Then PrintLine(59, "[]")
                FileClose(59)
                SaveIniOpen = False
                If My.Computer.FileSystem.FileExists(INIFFn) Then My.Computer.FileSystem.CopyFile(INIFFn, INIFFn & "~", True)
                iniNdx = 0
            End If
        Catch ex As Exception
            Msg = "Save Settings Do It " & FormName & " Err=" & Err.Number & " " & ex.Message
            fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
            Throw
        End Try
    End Sub
End Module
