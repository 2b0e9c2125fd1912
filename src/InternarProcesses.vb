Imports MeterBillingMgr.CommonM
Imports Intuit.Ipp.Data
Imports System.Math
Module InternarProcesses

    ''' <summary>
    ''' Reads the tab-separated IIF export line by line and learns column positions from header rows
    ''' that start with "!". It copies customer and dictionary rows to the output file. Top-level
    ''' customer rows close off the count of active jobs for the previous customer. Customer or job
    ''' rows whose status is not "3", or that are hidden, have their meter column cleared.
    ''' </summary>
    Public Sub IIFProcessing()
        If System.Diagnostics.Debugger.IsAttached Then Stop
        Dim curCust As String, ValStr As String, i As Integer _
        , fld As String, ar As String, aRStr As String, jobst As String, HID As String _
        , Fcol(0 To 17) As Short, meters As Short, actA As Short _
        , FileName As String, NewInFile As String, InLine As String

        ' Every column index starts at -3, so a column missing from a header stays negative; the
        ' status and hidden lookups test for > -1 before reading.
        For i = 0 To 17
            Fcol(i) = -3
        Next

        FileName = "z:\Customers.IIF"

        NewInFile = "z:\CustomersOut.IIF"
        If My.Computer.FileSystem.FileExists(FileName) Then

            TheFFN = FileName
            FileOpen(1, TheFFN, OpenMode.Input)
            FileOpen(4, NewInFile, OpenMode.Output)
            Do While Not EOF(1)
                InLine = LineInput(1)
                InCnt += 1
                Flds = Split(InLine, vbTab)
                iFlds = UBound(Flds)
                ' The meter column is named "CUSTFLD" plus the number set from a CUSTNAMEDICT row,
                ' so that row must come before this header; for example, INDEX 4 gives CUSTFLD5.
                If Flds(0) = "!CUST" Then
                    For i = 0 To iFlds
                        If Flds(i) = ("CUSTFLD" & meters) Then
                            Fcol(0) = i
                        ElseIf Flds(i) = "JOBSTATUS" Then
                            Fcol(4) = i
                        ElseIf Flds(i) = "JOBTYPE" Then
                            Fcol(3) = i
                        ElseIf Flds(i) = "HIDDEN" Then
                            Fcol(5) = i
                        ElseIf Flds(i) = "CTYPE" Then
                            Fcol(7) = i
                        ElseIf Flds(i) = "NOTE" Then
                            Fcol(6) = i
                        End If
                    Next
                    i = i
                ElseIf Flds(0) = "CUST" Then
                    aRStr = Flds(1)
                    ' The name field splits on ":"; no colon (sarCnt 0) marks a customer, and one
                    ' or more mark a job under it, so "Smith:Job1" gives sarCnt 1.
                    sAR = Split(aRStr, ":")
                    sarCnt = UBound(sAR)
                    ar$ = Flds(Fcol(0))

                    jobst = ""
                    If Fcol(4) > -1 Then jobst = Flds(Fcol(4))
                    HID = ""
                    If Fcol(5) > -1 Then HID = Flds(Fcol(5))

                    If sarCnt = 0 Then
                        ' When a new customer row arrives, the count gathered from the previous
                        ' customer's jobs is checked; any answer but Yes (6) ends the loop,
                        ' leaving the output with the rows written so far.
                        If actA <> 1 And curCust <> "" Then
                            retB = WarnActiveJobs(curCust, actA, MsgBoxStyle.YesNo)
                            If retB <> vbYes Then curCust = "" : Exit Do
                        End If

                        ' The count restarts and curCust takes this customer's name, so the next
                        ' warning names it.
                        actA = 0 : curCust = aRStr

                    ElseIf sarCnt > 0 Then


                        ' Only jobs with status "3" whose hidden flag is not "Y" count as active.
                        If jobst = "3" And HID <> "Y" Then actA += 1

                    End If
                    ' Any row that is not status 3, or is hidden, goes to nextline to have its
                    ' meter field cleared before it is written.
                    If jobst <> "3" Or HID = "Y" Then GoTo nextline


                    If ar$ <> "" Then
                        If sarCnt = 0 Then
                            GoTo nextline

                        ElseIf sarCnt = 1 Then
                            i = i

                        Else
                            'ok, more than one job for a customer marked as active
                            'check other jobs too see if they have an active meter
                            i = i

                        End If
                    End If
                ElseIf Flds(0) = "CUSTNAMEDICT" Then
                    ' The "Meter ID" entry turns its INDEX into meters by adding one, which names
                    ' the meter column in the !CUST header.
                    fld = Flds(Fcol(1))
                    If fld = "Meter ID" Then
                        ValStr = Flds(Fcol(2))
                        meters = Val(ValStr) + 1
                    ElseIf fld = "Meter ID" Then
                        ValStr = Flds(Fcol(2))
                        meters = Val(ValStr) + 1
                    End If
                ElseIf Flds(0) = "!CUSTNAMEDICT" Then
                    ' The loop starts at 1 because column 0 holds the row type.
                    For i = 1 To iFlds
                        If Flds(i) = "LABEL" Then
                            Fcol(1) = i
                        ElseIf Flds(i) = "INDEX" Then
                            Fcol(2) = i
                        End If
                    Next
                Else
                    i = i
                    ' Rows of any other type skip PrintLine, so they are dropped from the output
                    ' file.
                    Continue Do
                End If
                ' Rows that keep their meter value jump past the clearing step straight to the
                ' write.
                GoTo NewXXline
nextline:
                Flds(Fcol(0)) = ""
                ' Clearing the field in place and rejoining with tabs keeps the row's column count
                ' unchanged.
                InLine = Join(Flds, vbTab)

NewXXline:
                PrintLine(4, InLine)
            Loop
            ' The last customer's count has no later customer row to check it.
            If actA <> 1 And curCust <> "" Then retB = WarnActiveJobs(curCust, actA)
        End If

        FileClose(1, 4)

    End Sub

    ''' <summary>
    ''' Logs and shows that pCust has pActA active jobs (or none), with the buttons of pStyle, and
    ''' returns the answer.
    ''' </summary>
    Private Function WarnActiveJobs(ByVal pCust As String, ByVal pActA As Short, Optional ByVal pStyle As MsgBoxStyle = MsgBoxStyle.OkOnly) As MsgBoxResult
        Dim s As String = If(pActA > 1, "Customer has " & pActA & " active jobs Cust=", "Customer has no active jobs Cust=") & pCust
        WriteLog("WARNING" & vbTab & InCnt & vbTab & pCust & vbTab & s, False, False, "", "", "", "", "", "", "")
        Return MsgBox(s, pStyle)
    End Function

End Module
