Imports Microsoft.VisualBasic.Compatibility

Imports MeterBillingMgr.CommonM
Imports MeterBillingMgr.ModuleM
Imports MeterBillingMgr.MeterBillingM
Imports MeterBillingMgrAPI.PublicM
Imports MiscSupport.FileUtilities
Imports MiscSupport.CodeSupport
Imports MiscSupport.SupportFuns


Partial Friend Class frmAbout
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	
	
#End Region

#Region "Data+Initialization"


#End Region

    ''' <summary>
    ''' Opens every selected file in every log list. Several files can be selected across several
    ''' lists, and each one starts in its own program, so one click can launch many windows.
    ''' </summary>
    Private Sub cmdOpen_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdOpen.Click
        Dim FN1 As String
        Dim I1 As Short

        For Each f1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox In filErrDebug
            For I1 = 0 To f1.Items.Count - 1
                If f1.GetSelected(I1) Then
                    ' Builds the full path from the list's folder and the item text. Only file
                    ' names are listed, so the folder has to be joined back on.
                    FN1 = SlashAdd(f1.Path) & f1.Items.Item(I1)
                    ' A null verb makes the shell use the file type's default action.
                    ' AaaTeXEXEPath is passed as the working directory for the started program.
                    retB = ShellExecute(0, vbNullString, FN1, vbNullString, AaaTeXEXEPath, SW_SHOWNORMAL)
                End If
            Next
        Next

        Return

    End Sub

    Private Sub cmdHelpSupport_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdHelpSupport.Click

        ' The query string carries the product name, the version text taken from pvLevelsAR at
        ' index thisPV, and an extra value built around thisPV.
        Dim UrL As String = "?prod=MeterBillingMgr&ver=" & pvLevelsAR(thisPV) & "&extra=" & "39A" & thisPV & "203BE"
        retB = ShellExecute(0, vbNullString, "https://www.vendor.example/Support.php/" & UrL, vbNullString, AaaTeXEXEPath, SW_SHOWNORMAL)

    End Sub

    ''' <summary>
    ''' Toggling the date filter applies to lists 0 and 1 only. DoCheckDates also covers list 6.
    ''' </summary>
    Private Sub cmdShowDate_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles cmdShowDate.CheckStateChanged

        Dim OutReason As String

        If cmdShowDate.Checked Then
            ' The picker's date is passed as text through CStr, so its format follows the current
            ' culture settings.
            B = DoShowFilesByDate(filErrDebug(0), CStr(dtpSelect.Value), OutReason)
            B = DoShowFilesByDate(filErrDebug(1), CStr(dtpSelect.Value), OutReason)

        Else
            ' Unchecking restores the wildcard patterns and drops the date filter. Each pattern is
            ' a semicolon-separated set of wildcards.
            filErrDebug(0).Pattern = "Debug*.log"
            filErrDebug(1).Pattern = "Err*.log;Tr*.Log"
        End If

    End Sub

    Private Sub cmdSysInfo_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSysInfo.Click


        StartSysInfo()

    End Sub
    ''' <summary>
    ''' Closing goes through this one routine, so any close button or handler can share it.
    ''' </summary>
    Private Sub MeClose()

        Me.Close()

    End Sub

    Private Sub cmdOK_Click(eventSender As Object, eventArgs As EventArgs)

        MeClose()

    End Sub

    ''' <summary>
    ''' The buttons come in pairs per list: an even index selects all and the next odd index clears
    ''' all. For example, index 3 gives File1 = 1 and BL1 = False, so list 1 is cleared; index 4
    ''' selects all of list 2.
    ''' </summary>
    Private Sub cmdSelClear_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSelClear.Click
        Dim L1 As Short
        Dim File1 As Short
        Dim BL1 As Boolean

        Dim Index As Short = cmdSelClear.GetIndex(eventSender)

        BL1 = (Index Mod 2 = 0)
        File1 = CShort(Index \ 2)

        ' SetSelected is called for each item, so every item is selected or cleared one at a time.
        ' An empty list makes no calls.
        For L1 = 0 To filErrDebug(File1).Items.Count - 1
            filErrDebug(File1).SetSelected(L1, BL1)
        Next

    End Sub

    Private Sub cmdTest2_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdTest2.Click

        B = cmdTest.Enabled
        B2 = fraBase(1).Enabled
        Stop

    End Sub

    ''' <summary>
    ''' Same filter logic as the checkbox handler, but it also covers list 6. When the box is
    ''' unchecked it resets all three patterns.
    ''' </summary>
    Private Sub DoCheckDates()

        Dim OutReason As String

        If cmdShowDate.Checked Then
            B = DoShowFilesByDate(filErrDebug(0), CStr(dtpSelect.Value), OutReason)
            B = DoShowFilesByDate(filErrDebug(1), CStr(dtpSelect.Value), OutReason)
            B = DoShowFilesByDate(filErrDebug(6), CStr(dtpSelect.Value), OutReason)

        Else
            filErrDebug(0).Pattern = "Debug*.log"
            filErrDebug(1).Pattern = "Err*.log;Tr*.Log"
            filErrDebug(6).Pattern = "LorveTorDownload*.txt*.log;LorveTorDownload*.tdt"
        End If

    End Sub

    ''' <summary>
    ''' Any selection change in any list enables Open and turns it green. The button does not go
    ''' back to its old state when the selection is cleared.
    ''' </summary>
    Private Sub filErrDebug_SelectedIndexChanged(eventSender As Object, eventArgs As EventArgs) Handles filErrDebug.SelectedIndexChanged

        Dim Index As Short = filErrDebug.GetIndex(eventSender)

        With cmdOpen
            .Enabled = True
            .BackColor = System.Drawing.ColorTranslator.FromOle(vbGreen)
        End With

    End Sub

    ''' <summary>
    ''' Prepares the form before it is shown. With no tab number, or any negative one such as the
    ''' default -4, the form starts on tab 0.
    ''' </summary>
    Public Function Logical_Form_Load(Optional pTabNo As Integer = -4, Optional ByRef pOutReason As String = "") As Boolean

        ' PopulateListOFs runs only once per form instance. Later calls only reset the start tab.
        If Not iniRead Then
            PopulateListOFs()

            iniRead = True
        End If

        ' Only tab numbers from 0 to TabCount - 1 are accepted. With 4 tabs, 0 to 3 pass and 4 is
        ' rejected.
        If pTabNo >= 0 Then
            If pTabNo < SSTab1.TabCount Then
                StartTabPageNo = pTabNo
            Else
                ' On rejection the reason goes back to the caller and is written through fnDebug.
                ' StartTabPageNo keeps its previous value, and the function returns False.
                pOutReason = "Tab no invalid " & pTabNo
                Dim OutStr As String = "frm About " & pOutReason
                fnDebug(OutStr, 5, False, True, True, False, False, False, 3000000)
                Return False
            End If
        Else
            StartTabPageNo = 0
        End If


        Return True

    End Function


End Class
