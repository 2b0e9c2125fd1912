Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.FileIO

Imports Interop.QBFC16

Imports System.Runtime.InteropServices

Partial Friend Class frmCustomerClose
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when it reaches the end; on any error the handler reports it and the
    ''' function returns False by default. pOutReason can be filled by MultiReadingsSetup.
    ''' </summary>
    Function Logical_Form_Load(Optional ByRef pOutReason As String = "") As Boolean
        Dim ii As Integer
        On Error GoTo Err_Renamed

        Call fnDebug("Logical Load Customer close entered ")

        lblCustomerViewing.Text = "" 'as we traverse the meters - display what meter
        pOutReason = ""

        'this should always be first thing in a subroutine so that the size of the form is known
        If iniRead = False Then
            Call DesignerExtension()

            Call CreateCtlCollection(Me)

            ReadIni(Me)

            iniRead = True

            Call SetPVEnables(Me, Me.ToolTip1, "for testing", True)
        End If

        ' Shows the wait cursor while the form is prepared; the default cursor is put back just
        ' before the successful return.
        Call SetCtls(False)

        WhereAT = "frm Customer close entered  041307  "

        ' Slot 0 is labelled with the configured reading name; in multiple-reading mode the loop
        ' below relabels it from ReadingsSettingsAR.
        lblReading.Item(0).Text = ReadingsNamesAR(ThisReadingAsPerSettingsNdx)

        WhereAT = "frm Customer Close check Doing Mult Readings "

        If DoingMultipleReadings = True Then
            'MultiReadingsSetup - puts the reading names on the form and returns of readings (PER SETTING), returns false if any problems
            'If we have already been into MultiReadingsSetup then skip
            If ReadingsSettingsAR Is Nothing Then
                'in case we already did it earlier
                If MultiReadingsSetup(pOutReason) = False Then
                    ii = ii
                End If
            End If

            ' Expects lblReading and txtFinalReading to hold at least ReadingsNoOf entries,
            ' because each slot up to that count is indexed directly.
            For ii = 0 To ReadingsNoOf - 1 Step 1
                WhereAT = "frm Customer Close check Doing Mult Readings iiii=" & ii
                lblReading(ii).Visible = True
                lblReading(ii).Text = ReadingsSettingsAR(ii)
                txtFinalReading(ii).Visible = True
            Next ii
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Logical_Form_Load = True

        Exit Function
' With MyTesting set, execution stops in the debugger and Resume retries the failing line;
' otherwise the error is reported with a YES/NO continue prompt.
Err_Renamed:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "frm Custromer Close Err=" & Ern & " " & Erd
        If MyTesting = True Then Stop : Resume
        Msg = "This function had a problem" & vbNewLine & Msg
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7)

    End Function

    ''' <summary>
    ''' A non-empty returned reason is copied into the label when the call fails; on success the
    ''' label is cleared.
    ''' </summary>
    Private Sub lstCustomers_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstCustomers.SelectedIndexChanged
        Dim sReason As String = ""
        If DoPopulateScreen(sReason) = False Then
            If sReason <> "" Then lblMsg.Text = sReason
            Exit Sub
        End If

        Me.lblMsg.Text = ""

    End Sub

    ''' <summary>
    ''' Looks up pName in QuickBooks, copies the found record into the shared CustomerAdd request,
    ''' adds a new customer named from pNewName, copies the custom data extensions onto it and then
    ''' opens the new record for display. Each step exits with False as soon as one fails, so later
    ''' steps only run on a customer that was actually created.
    ''' </summary>
    Private Function CloseOpenAccntCreateNewCust(ByVal pName As String, Optional ByVal pNewName As String = "-- New Customer --", Optional ByRef pOutReason As String = "") As Boolean
        Dim CustFullName As String

        Dim RetCust As ICustomerRet
        Dim ResultsRet As ICustomerRet

        CustFullName = pName

        Dim FullNameEntry As String
        Dim Company As String
        Dim Time As String
        Dim ActiveStatus As qbCommonQBOV3.ENActiveStatus
        Dim ModDateFilter As Boolean
        Dim _IncludeRetElementList As Boolean
        Dim OwnerIDList As Collection
        Dim MetaData As String

        Dim ArLoc As String
        Dim LocOpen As String
        Dim BillAddrIn As String
        Dim ShipAddrIn As String
        Dim AcctNumIn As String

        Try
            FullNameEntry = ""
            Company = ""
            Time = "0"
            ' asAll makes the query return inactive customers as well as active ones, so the
            ' account can be found whatever its active status.
            ActiveStatus = qbCommonQBOV3.ENActiveStatus.asAll
            ModDateFilter = False
            _IncludeRetElementList = True
            ' Lists the customer fields to return, including DataExtRet, which CopyDataExtents
            ' needs later to carry the custom fields over.
            MetaData = "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet"
            OwnerIDList = Nothing

            If qbCommon.CustomerQuerySub(pName, FullNameEntry, Company, Time, ActiveStatus, ModDateFilter, _IncludeRetElementList, 50,
                                  MetaData, OwnerIDList, ResultsRet, pOutReason) = False Then Exit Function

            ' Fills qbCommon.CustomerAdd from the retrieved record before CustomerAddSub sends the
            ' add request.
            If CustomerCopyRetToAdd(ResultsRet, qbCommon.CustomerAdd, CustFullName, False, "", "", pOutReason) = False Then Exit Function

            Call qbCommon.QBGetVal(ResultsRet.AccountNumber, AcctNumIn, False)
            ArLoc = pNewName
            LocOpen = ""

            ' For example, account number 1042 with the default name gives "1042 -- New Customer
            ' --"; with no account number the name is just pNewName.
            If AcctNumIn <> "" Then ArLoc = AcctNumIn & " " & ArLoc

            ' RetCust receives the newly created customer, and the next two steps rely on it and
            ' its ListID.
            If qbCommon.CustomerAddSub(ArLoc, RetCust, BillAddrIn, ShipAddrIn, BAddrAR, SAddrAR,
                                "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "",
                                AcctNumIn, "", "", "", "", "", False,
                                pOutReason) = False Then Exit Function

            ' Carries the custom field values from the old record onto the new customer.
            If qbCommon.CopyDataExtents(ResultsRet, RetCust, pOutReason) = False Then Exit Function

            ' Asks QuickBooks to display the new customer's record by its ListID.
            If qbCommon.ListDisplayModSub(RetCust.ListID.GetValue, ENListDataExtType.ldetCustomer) = False Then Exit Function

            CloseOpenAccntCreateNewCust = True

            Exit Function

        Catch ex As Exception
            pOutReason = "Close Open Accnt Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            If MyTesting = True Then Stop

            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
                             "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

    End Function

    ''' <summary>
    ''' Finds the selected name in the shared customer collection and reads two custom fields from
    ''' it. The previous-readings field, named by cboCFCustPrevious(0), is split on "~" into AR, and
    ''' the meter-link field, named by cboCFCustMeterLink, is split on "~" into FinalRdgs. From
    ''' these it fills the previous reading and date labels and, when chkPopulateReadings is
    ''' checked, the final reading boxes.
    ''' </summary>
    Private Function DoPopulateScreen(Optional ByRef pOutReason As String = "") As Boolean
        Dim ii As Short
        Dim ll As Short
        Dim s As Short
        Dim ss As Short
        Dim kk As Short

        Dim AR() As String

        Dim A As String
        Dim c As String
        Dim Vx As String

        Dim aaa As Short
        Dim Meter As String
        Dim SpecificCust As String

        Dim jj As Short
        Dim FinalReadings As String
        Dim FinalRdgs() As String
        Dim sDate As String

        Dim ch As String

        retB = 0
        pOutReason = ""

        Try
            ' A nested call made during DoEvents, or a call made before the main form has finished
            ' loading, returns True without doing anything. It jumps past MoveOn so the outer
            ' call's guard is not cleared.
            If DoPopulateScreen_InHere = True OrElse MainComplete = False Then
                DoPopulateScreen = True
                GoTo DoExit
            End If

            Call fnDebug("Do Populate Screen Entered " & DoPopulateScreen_InHere & "/" & MainComplete, 5, False, True, True, False, False, False, 3000000)
            DoPopulateScreen_InHere = True

            ' Clears every final reading first so values from the previously selected customer
            ' never remain.
            For Each TXT In txtFinalReading
                TXT.Text = ""
            Next

            WhereAT = "Lst Customers Click"

            ' Stays "Invalid" unless a previous reading is parsed below.
            lblReadingPrev.Text = "Invalid"
            lblReadingPrevDate.Text = ""

            ThisCustomerFreeNdx = -91 'set to bogos and will be changed to customer number later

            ' With nothing selected the function leaves its result False.
            If lstCustomers.SelectedItems.Count = 0 Then
                lblMsg.Text = "Nothing selected"
                GoTo MoveOn
            End If

            ss = lstCustomers.SelectedIndex
            A = lstCustomers.SelectedItem 'this is the name of the customer
            ' When the first option on the main form is unchecked, the lookup is skipped and the
            ' cleared screen is reported as a success.
            If FormMain.chks.Item(0).Checked = False Then
                DoPopulateScreen = True
                GoTo MoveOn
            End If

            ss = 0 'use this for the number of customers
            If QBCommonBoth.CustomerCollection Is Nothing Then
                pOutReason = "Do Populate Screen - Customer collection is nothing - no customers to process"

                DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

                GoTo MoveOn
            End If

            SpecificCust = A

            ' For Each writes each item into the shared qbCommon.CustomerRet, so after the loop
            ' that field holds whichever customer the loop reached last, not necessarily the
            ' selected one.
            For Each qbCommon.CustomerRet In QBCommonBoth.CustomerCollection

                WhereAT = "DPS, " & A & ss
                ss = ss + 1
                Meter = ""

                c = qbCommon.CustomerRet.FullName.GetValue

                'now check if the customer is the one that we are looking for 

                If A = c Then

                    WhereAT = "DPS, customer=" & c & " cnt=" & ss
                    lblCustomerViewing.Text = c
                    lblCustomerViewing.Refresh()

                    ' For example, a match on the third customer in the collection sets this to 3.
                    ThisCustomerFreeNdx = ss ' this one doesnt get added in

                    ' A customer with no data extensions is passed over without a message, so the
                    ' previous reading label stays "Invalid".
                    If qbCommon.CustomerRet.DataExtRetList IsNot Nothing Then

                        aaa = qbCommon.CustomerRet.DataExtRetList.Count

                        For kk = 0 To qbCommon.CustomerRet.DataExtRetList.Count - 1 'so we can get the dataext
                            qbCommon.DataExtRet = qbCommon.CustomerRet.DataExtRetList.GetAt(kk)

                            qbCommon.DataExtName = qbCommon.DataExtRet.DataExtName.GetValue
                            qbCommon.DataExtValue = qbCommon.DataExtRet.DataExtValue.GetValue

                            ' Extension names are compared with the combo texts exactly; if a name
                            ' occurs twice, the later value wins.
                            If qbCommon.DataExtName = FormMain.cboCFCustPrevious(0).Text Then
                                ch = qbCommon.DataExtValue
                                AR = Split(ch, "~")
                            ElseIf qbCommon.DataExtName = FormMain.cboCFCustMeterLink.Text Then
                                Vx = qbCommon.DataExtValue
                                FinalRdgs = Split(Vx, "~")  'will contain an array with each meter in it
                            End If

                        Next kk

                        ll = ll
                        s = 0

                        'test to be sure there is a meter for a customer

                        If FinalRdgs Is Nothing Then
                            pOutReason = "No Meters (Meters is nothing) for " & c
                            LabelUpdate(Me.lblMsg, pOutReason, True, False, 5)

                            GoTo MoveOn
                        End If

                        WhereAT = "DPS, Reading C=" & SpecificCust & " cnt=" & ss

                        For s = 0 To FinalRdgs.Length - 1

                            WhereAT = "DPS, Reading C=" & SpecificCust & " cnt=" & ss & " Ptr=" & s

                            ' The meter code is the three characters straight after MeterPrefix;
                            ' with a two-character prefix and the entry "XXABC9", Meter becomes
                            ' "ABC".
                            Meter = Mid(FinalRdgs(s), Len(MeterPrefix) + 1, 3)

                            ' The position of the code in ReadingsSettingsAbvAR is the text box
                            ' slot; an unknown code (-1) is skipped.
                            jj = Array.IndexOf(ReadingsSettingsAbvAR, Meter)

                            If jj > -1 Then
                                If AR IsNot Nothing AndAlso jj < AR.Length Then
                                    sAR = Split(AR(jj), "~")
                                    sarCnt = UBound(sAR)

                                    ll = ll

                                    If sarCnt > -1 Then
                                        ' The first space-separated token is taken as the reading,
                                        ' but only when at least two tokens exist; for example
                                        ' "1234 010224" puts 1234 in slot jj.
                                        sAR2 = Split(sAR(0), " ")
                                        sar2Cnt = UBound(sAR2)
                                        If sar2Cnt > 0 Then
                                            A = sAR2(0)
                                            If chkPopulateReadings.Checked = True Then
                                                txtFinalReading.Item(jj).Text = A
                                            End If
                                        Else
                                            ll = ll
                                        End If
                                    Else
                                        ll = ll
                                    End If
                                End If
                            End If

                        Next s

                        ll = Array.IndexOf(ReadingsAbvAR, Meter)
                        ll = ll
                        If ll > -1 Then jj = jj

                        ' A second pass walks the reading slots and parses AR(jj) into the
                        ' previous reading and date labels; each slot overwrites the labels, so
                        ' they end up showing the last slot processed.
                        For jj = 0 To ReadingsNoOf - 1

                            WhereAT = "DPS, MeterPtr C=" & SpecificCust & " cnt=" & ss & " Ptr=" & s & " MeterPtr=" & jj

                            ' Stops when the customer has fewer linked meters than configured
                            ' reading slots, or has no previous readings.
                            If jj > FinalRdgs.Length - 1 OrElse AR Is Nothing Then
                                ll = ll
                                Exit For
                            End If

                            Meter = Mid(FinalRdgs(jj), Len(MeterPrefix) + 1, 3)
                            ' Double spaces are collapsed so that splitting on a single space
                            ' yields the reading, the date and an optional third token.
                            FinalReadings = Replace(AR(jj), "  ", " ")

                            A = FinalReadings

                            sAR = Split(FinalReadings, " ")
                            ii = UBound(sAR)
                            MeterPrevReadingOpts = ""
                            ' One token is kept as it is. Two tokens become the reading plus the
                            ' date with slashes removed, for example "1234 01/02/24" becomes "1234
                            ' 010224". With three or more tokens, the first two are kept and the
                            ' third goes to MeterPrevReadingOpts.
                            If ii = 0 Then
                                ll = ll
                            ElseIf ii < 0 Then
                                A = ""
                            ElseIf ii < 2 Then
                                A = sAR(0) & " " & Replace(sAR(1), "/", "")
                            Else
                                A = sAR(0) & " " & sAR(1)
                                MeterPrevReadingOpts = sAR(2)
                            End If
                            lblReadingPrev.Text = A

                            ' Only text longer than six characters is split, so a lone reading
                            ' such as "1234" stays whole in the label and no date is shown. For
                            ' "1234 010224", the space is at 5, sDate is "010224" and the reading
                            ' is "1234".
                            If Len(A) > 6 Then
                                ll = InStr(A, " ")  'separates the date from the reading

                                If ll > 0 Then
                                    sDate = Trim(Mid(A, ll + 1))  'this is the last reading date
                                    A = Trim(VB.Left(A, ll - 1))  'this is the last reading
                                    lblReadingPrev.Text = A

                                    ' A six-character non-zero numeric date is shown with slashes,
                                    ' so "010224" becomes "01/02/24"; otherwise the date is shown
                                    ' only if IsDate accepts it, and left blank if not.
                                    If VB.Len(sDate) = 6 AndAlso Val(sDate) <> 0 Then
                                        lblReadingPrevDate.Text = VB.Left(sDate, 2) & "/" & Mid(sDate, 3, 2) & "/" & VB.Right(sDate, 2) 'this is the last reading date
                                    ElseIf IsDate(sDate) = True Then
                                        lblReadingPrevDate.Text = sDate 'this is the last reading date
                                    End If

                                    If chkPopulateReadings.Checked = True Then
                                        ' Maps the meter code to its text box slot, falling back
                                        ' to the current slot jj when the code is not in the
                                        ' settings list.
                                        ll = Array.IndexOf(ReadingsSettingsAbvAR, Meter)  'abv dont include the MR part
                                        If ll < 0 Then ll = jj
                                        txtFinalReading.Item(ll).Text = A
                                    End If

                                End If
                            End If

                            ' Keeps the UI responsive and lets a stop request arrive; list events
                            ' raised here are absorbed by the InHere guard.
                            Application.DoEvents()

                            ' A stop request clears bStopIgnore and leaves the function with a
                            ' False result.
                            If bStop = True Then
                                bStopIgnore = False
                                GoTo MoveOn
                            End If

                            ' In single-reading mode only slot 0 is parsed; in multiple mode the
                            ' loop ends at the last element of AR.
                            If DoingMultipleReadings = False Then
                                Exit For
                            Else
                                If jj >= UBound(AR) Then Exit For
                            End If

                        Next jj 'ReadingNoOf (they can have 1,2,3 readings)

                    End If

                End If

            Next 'Next in the colection loop

            DoPopulateScreen = True
        Catch ex As Exception
            ' After reporting the error, the function returns False; the code still goes on to
            ' MoveOn, which clears the guard.
            pOutReason = "Do Populate Screen Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString
            If MyTesting = True Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
                       "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

' Reached by normal completion and by the early exits, so the guard never stays set after the
' outer call.
MoveOn:
        DoPopulateScreen_InHere = False
DoExit:
        Call fnDebug("Do Populate Screen Exit " & DoPopulateScreen & " " & pOutReason & " InHere=" & DoPopulateScreen_InHere, 5, False, True, True, False, False, False, 3000000)

    End Function
    ''' <summary>
    ''' The slot comes from GetCTLIndex on the sender. A blank value is allowed, and an invalid
    ''' value cancels the event so focus stays in the box.
    ''' </summary>
    Private Sub txtFinalReading_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs)
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim index As Short = VBNetUnique.GetCTLIndex(eventSender, "")

        If MainComplete = False Then Exit Sub
        txtFinalReading.Item(index).Text = Trim(txtFinalReading.Item(index).Text)
        If txtFinalReading.Item(index).Text = "" Then Exit Sub
        If FinalReadingVal(index) = False Then Cancel = True

        eventArgs.Cancel = Cancel

    End Sub

    ''' <summary>
    ''' Normalises the text through FixAmt and then requires a numeric value above zero; for example
    ''' "abc" is rejected as invalid and "0" as zero. Errors are shown with the given MsgBox style,
    ''' with the answer stored in the shared retB. Returns True only for a valid reading.
    ''' </summary>
    Private Function FinalReadingVal(ByRef pIndex As Short, Optional ByRef pReportErr As Boolean = True, Optional ByRef pVBYesNo As MsgBoxStyle = MsgBoxStyle.OkOnly) As Boolean
        With txtFinalReading.Item(pIndex)
            .Text = CommonM.FixAmt(Trim(txtFinalReading.Item(pIndex).Text), False, True)

            Msg = ""
            retB = 0
            If IsNumeric(txtFinalReading.Item(pIndex).Text) = False OrElse Len(txtFinalReading.Item(pIndex).Text) = 0 Then
                Msg = "Final Reading is invalid"
            ElseIf Val(txtFinalReading.Item(pIndex).Text) <= 0 Then
                Msg = "Final Reading cannot be negative or 0"
            End If

            If Len(Msg) > 0 Then
                If pReportErr = True Then
                    retB = MsgBox(Msg, pVBYesNo)
                End If
            Else
                FinalReadingVal = True
            End If
        End With

    End Function

    ''' <summary>
    ''' Only switches the cursor: True gives the default cursor and False the wait cursor. pTF is an
    ''' Object compared late-bound under Option Strict Off.
    ''' </summary>
    Private Sub SetCtls(ByRef pTF As Object)
        If pTF = True Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        End If


    End Sub

    ''' <summary>
    ''' Blank is allowed; any other text must pass IsNumeric, and no range check is made.
    ''' </summary>
    Private Sub txtGarbageAmt_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtGarbageAmt.Validating
        Dim Cancel As Boolean = eventArgs.Cancel

        With txtGarbageAmt
            .Text = Trim(.Text)
            Select Case .Text
                Case ""
                Case Else
                    If IsNumeric(.Text) = False Then
                        Cancel = True
                        MsgBox("Not Numeric")
                    End If
            End Select

        End With

        eventArgs.Cancel = Cancel

    End Sub
    Private Sub txtProRatePC_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtProRatePC.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim StartVal As Integer = 0
        Dim EndVal As Integer = 100 '100% is max

        With txtProRatePC
            .Text = Trim(.Text)
            Dim ErrMsg As String
            ' CheckNumerics enforces the 0 to 100 range, and its ErrMsg is appended to the message
            ' shown.
            If CheckNumerics((txtProRatePC.Text), StartVal, EndVal, False, False, True, ErrMsg) = False Then
                Cancel = True
                MsgBox("Invalid Percentage - must be between " & 0 & " and " & 100 & " " & ErrMsg)
            End If
        End With

        eventArgs.Cancel = Cancel

    End Sub

    Private Sub frmCustomerClose_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason


        ' Cancel is written back unchanged, so the form closes for every close reason.
        eventArgs.Cancel = Cancel

    End Sub

End Class
