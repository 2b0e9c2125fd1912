Option Explicit On
Imports MeterBillingMgr.QBCommonBoth
Imports MiscSupport.SharedFunctions
Imports <xmlns:if="QBFC16.xsd">
Partial Friend Class frmCustomerClose
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pOutCustType is overwritten for every customer, so on return it holds the last customer's
    ''' type, not an input. Returns True whenever it finishes, even after a caught error, so callers
    ''' must check pOutReason.
    ''' </summary>
    Private Function PopulateLstCustomers(ByRef pOutCustType As String, ByRef pMeterTypesAR() As String, Optional ByRef pOutReason As String = "") As Boolean
        Dim myAcctNoVAL As String
        Dim myFind As String
        Dim myI As Integer
        Dim myJ As Integer
        Dim myN As Integer
        Dim myUB As Integer
        Dim myI1 As Integer
        Dim myLastNum As String
        Dim myLastChar As String
        Dim myCustName As String
        Dim myDelimiterStart As String = ""
        Dim myDelimiterEnd As String = ""
        Dim myExtra As String

        pOutReason = ""
        pOutCustType = ""

        Try
            myFind = "Populate Lst Customers Entered " & FormMain.cboCFCustMeterLink.Text
            fnDebug(myFind, 5, False, True, True, False, False, False, 3000000)
            Me.lstCustomers.Items.Clear()
            myDelimiterStart = FormMain.cboAccntNoCloseSuffixDelimiter.Text.Replace("~", " ")
            ' A multi-character setting is split into its first and last characters, e.g. "[]"
            ' gives start "[" and end "]"; a single character such as "-" leaves the end empty,
            ' and "~" stands for a space, as in the account numbers the close gives.
            If myDelimiterStart.Length > 1 Then
                myDelimiterEnd = Strings.Right(myDelimiterStart, 1)
                myDelimiterStart = Strings.Left(myDelimiterStart, 1)
            End If
            For Each qbCommon.CustomerRet In QBCommonBoth.CustomerCollection
                myCustName = qbCommon.CustomerRet.FullName.GetValue
                ' Reset per customer so a previous customer's link value can't carry over; a
                ' customer without the field counts as unlinked.
                qbCommon.DataExtValue = ""
                qbCommon.QBGetValFN(qbCommon.CustomerRet.CustomerTypeRef, pOutCustType)
                If Not qbCommon.CustomerRet.DataExtRetList Is Nothing Then
                    myI = qbCommon.CustomerRet.DataExtRetList.Count
                    For myI = 0 To qbCommon.CustomerRet.DataExtRetList.Count - 1
                        WhereAT = "frm Customer close 041307 DE=" & CStr(myI)
                        qbCommon.DataExtRet = qbCommon.CustomerRet.DataExtRetList.GetAt(myI)
                        qbCommon.DataExtName = qbCommon.DataExtRet.DataExtName.GetValue
                        ' Exact name match; the first matching extension wins.
                        If qbCommon.DataExtName = FormMain.cboCFCustMeterLink.Text Then
                            qbCommon.DataExtValue = qbCommon.DataExtRet.DataExtValue.GetValue
                            Exit For
                        End If
                    Next
                    WhereAT = "frm Customer close 041307 111111111111 CT=" & pOutCustType
                End If

                'skip this customer if its type is in pMeterTypesAR
                If Len(pOutCustType) > 0 Then
                    ' Scanning stops at the first empty entry, so any types listed after a blank
                    ' slot are never checked.
                    For myN = 0 To UBound(pMeterTypesAR, 1)
                        If Len(pMeterTypesAR(myN)) = 0 Then Exit For
                        If pMeterTypesAR(myN) = pOutCustType Then
                            ' Jumps past the add logic to the loop's tail, skipping this customer.
                            GoTo NextCust
                        End If
                    Next
                End If

                WhereAT = "frm Customer close 041307 222222222222  "
                ' The checkbox lets unlinked customers be listed too.
                If qbCommon.DataExtValue <> "" OrElse FormMain.chks(0).Checked Then
                    If myDelimiterStart = "" Then
                        Me.lstCustomers.Items.Add(qbCommon.CustomerRet.FullName.GetValue)
                    ElseIf CustomerByAccntNo.UsingAccntNoForClosedAccnts = False Then
                        Me.lstCustomers.Items.Add(qbCommon.CustomerRet.FullName.GetValue)
                    Else
                        ' A blank account number means the customer is never listed in this
                        ' branch.
                        qbCommon.QBGetVal(qbCommon.CustomerRet.AccountNumber, myAcctNoVAL, False)
                        If myAcctNoVAL <> "" Then
                            ' Any occurrence of the start character excludes the account, e.g.
                            ' "1234[C]" with "[]".
                            If Not myAcctNoVAL.Contains(myDelimiterStart) Then
                                If myDelimiterEnd = "" Then
                                    Me.lstCustomers.Items.Add(qbCommon.CustomerRet.FullName.GetValue)
                                ElseIf Not myAcctNoVAL.EndsWith(myDelimiterEnd) Then
                                    Me.lstCustomers.Items.Add(qbCommon.CustomerRet.FullName.GetValue)
                                End If
                            End If
                        End If
                    End If
                End If
                ' Skips the label's statement so only skipped customers pass through NextCust.
                Continue For
NextCust:
                WhereAT = "frm Customer close 041307 ITM  "
            Next
        Catch ex As Exception
            pOutReason = "Populate Lst Customers Err=" & CStr(Err.Number) & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If Not ex.StackTrace Is Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & CStr(InCntWorkingOn) & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

        ' Set after the Try block, so it is reached on the error path as well.
        PopulateLstCustomers = True
        myExtra = " none"
        If Not Me.lstCustomers Is Nothing Then
            If Not Me.lstCustomers.Items Is Nothing Then
                myExtra = " " & Me.lstCustomers.Items.Count
            End If
        End If
        If QBCommonBoth.CustomerCollection Is Nothing Then
            myExtra = myExtra & " Customer Col is nothing"
        Else
            myExtra = myExtra & " CustomerCol Count=" & QBCommonBoth.CustomerCollection.Count
        End If

        ' Exit log records the count listed, the collection size, the last WhereAT marker and the
        ' delimiter settings.
        myFind = "Populate Lst Customers exit " & PopulateLstCustomers & " " & pOutReason & " where=" & WhereAT & myExtra & " myDelimiterStart=" & myDelimiterStart & "/" & myDelimiterEnd & " UsingAccntNoForClosedAccnts=" & CustomerByAccntNo.UsingAccntNoForClosedAccnts
        fnDebug(myFind, 5, False, True, True, False, False, False, 3000000)
    End Function

    Private Sub cmdTest_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdTest.Click
        ' Halts here when a debugger is attached.
        Stop
        Dim myI As Integer
        Dim mystr As String

        For Each TXT In Me.txtFinalReading
            D = Val(TXT.Text)
            ' Val gives 0 for blank or non-numeric text, so those boxes are left unchanged.
            If D <> 0 Then
                ' Adds a value built from "10" followed by the box's position, e.g. the third box
                ' (myI = 2) uses "102".
                D = D + (CStr(10) & CStr(myI))
                TXT.Text = CStr(D)
            End If
            ' Counts every box, including unchanged ones, so the added value follows the box's
            ' position in the list.
            myI = myI + 1
        Next
    End Sub
End Class
