Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports QBFC16Lib
Imports Interop.QBFC16
Imports System.Math
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.DataService
Imports QBOAPIV3DT.QBOV3DT
Imports System.Net.Http
Imports System.Web
Imports Newtonsoft.Json
Imports Intuit.Ipp.Exception
Imports OAuthAppLib.CallAppM
Imports Intuit.Ipp.QueryFilter
Imports System.Reflection
Imports System.Data.OleDb
Imports System.Data.SqlClient

Module SewerCalculationsMod
    ''' <summary>
    ''' The invoice line builders (DoTheTableRow, CreateUsageLinesFromTable) fill BSBaseNo and
    ''' BSUsageNo through SewerFindBSes before they apply the stored sewer rates.
    ''' </summary>
    Public BSBaseNo As Integer
    ''' <summary>
    ''' DoSpecialSewerRates2 reads this module-level value to build the minimum-reading control
    ''' name, while the rest of this module works with the ByRef pBSUsageNo arguments.
    ''' </summary>
    Public BSUsageNo As Integer

    ''' <summary>
    ''' Runs three steps in order for one customer row. SewerFindBSes locates the base and usage
    ''' item indexes for ThisCustTypeNdx, then CalcSewerUsage turns the worksheet readings into a
    ''' space-separated rate string, and then a date stamp is appended and the whole string is
    ''' written to the customer's sewer-rate custom field. It returns True only when the
    ''' custom-field write succeeds, and the item indexes found are handed back to the caller
    ''' through the ByRef arguments.
    ''' </summary>
    Public Function UpdateSewerUsageForCust(ByRef pCustomer As ICustomerRet, ByRef pWS As Excel.Worksheet, pRow As Integer, ByRef pBSBaseNo As Integer, ByRef pBSUsageNo As Integer,
                                            Optional ByRef pOutReason As String = "") As Boolean
        Dim AmtToUse As Double
        Dim DueDateStr As String = ""
        Dim SvcDateStr As String = ""
        pOutReason = ""
        ' retB is shared status that DoSpecialSewerRates2 compares to 2 after its calls, so each
        ' entry point clears it before starting.
        retB = 0

        UpdateSewerUsageForCust = False

        Try
            Dim sewerRate As String
            Dim x As Integer
            Dim sewerRatesAR() As String
            Dim sewerCustomerStartDate As Date
            Dim workCustomerSewerRateDate As String
            Dim sewerProperStartDate As Date
            Dim workDateMonth As Integer
            Dim workDateColName As String
            Dim SPanelNo As Integer
            Dim startDateMonthValue As Integer

            sewerRate = ""

            ' Fails when either the base (checked) or the usage (unchecked) sewer item is missing
            ' from the list for ThisCustTypeNdx; pOutReason then holds both indexes, with -3 for
            ' whichever one was not found.
            If Not SewerFindBSes(ThisCustTypeNdx, pBSBaseNo, pBSUsageNo, pOutReason) Then
                GoTo GetOut
            End If

            ' A missing reading is not a failure here: CalcSewerUsage returns True with the two
            ' fallback fees in sewerRate, so that customer still gets a rate stored. Only invalid
            ' readings or setup errors skip the write.
            If Not CalcSewerUsage(pWS, pRow, pBSBaseNo, pBSUsageNo, sewerRate, pOutReason) Then
                If pOutReason.Contains("missing") Then
                End If
                GoTo GetOut
            End If

            ' The stamp is today's date as MMddyy with no separators. For a normal calculation it
            ' becomes the fourth token (the third after the two fallback fees), which
            ' DoSpecialSewerRates2 reads as the last token and compares against its cutoff month.
            sewerRate = sewerRate & " " & Today.ToString("MMddyy")

            Dim NewCFStr As String = ""
            Dim DataExtTypeClass As Object = False
            Dim DeleteExistingChkBol As Boolean = True
            Dim DETypeClass As ENListDataExtType = ENListDataExtType.ldetCustomer
            Dim IDStr As String = pCustomer.ListID.GetValue()
            Dim myTranId As Object = Nothing
            Dim ReCheckInactiveBol As Boolean = True
            Dim OKToCreateBol As Boolean = True
            Dim MsgInNoteBol As Boolean = False
            Dim ClearFormYesNoBol As Boolean = False

            ' The field name comes from cboCFCustSewerRate, and DoSpecialRatesSewer1 and
            ' DoSpecialSewerRates2 read the value back by the same name. Stored rates are found at
            ' invoice time only while that combo keeps the same text.
            If Not qbCommon.DataExtModListSub(FormMain.cboCFCustSewerRate.Text, sewerRate, IDStr, NewCFStr, DETypeClass, "0",
                                     DeleteExistingChkBol, myTranId, ReCheckInactiveBol, OKToCreateBol,
                                     DataExtTypeClass, MsgInNoteBol, ClearFormYesNoBol, pOutReason) Then
                GoTo GetOut
            End If

            UpdateSewerUsageForCust = True

        Catch ex As Exception
            ' Every catch block in this module follows the same pattern: it joins the message, the
            ' inner message and the stack trace into pOutReason and shows a Yes/No dialog through
            ' DoErrorsNoReturn. The function's return value stays False.
            pOutReason = "Update Sewer Usage For Cust Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If Not ex.StackTrace Is Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason,
                             "Critical" & vbTab _
                           & InCntWorkingOn & vbTab _
                           & TheName & vbTab _
                           & pOutReason,
                             "Hit YES to continue, NO to terminate",
                             MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        End Try

' This label is reached both by the failure jumps and by normal fall-through, so the exit log
' always records the final result and reason.
GetOut:

        fnDebug("Update Sewer Usage For Cust Exit " & UpdateSewerUsageForCust & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)

        Exit Function

    End Function

    ''' <summary>
    ''' Builds the rate string "&lt;base fee&gt; &lt;usage amount&gt; &lt;total readings&gt;" from
    ''' one worksheet row. Total readings are the latest month's meter value minus the value
    ''' nudSewerRateMonths columns to its left. The minimum allowance for the item is subtracted,
    ''' the rest is divided by the usage units and rounded as that item's rounding combo says, and
    ''' the result is multiplied by the item's usage price. Months run right to left, with the
    ''' newest month in the highest column.
    ''' </summary>
    Public Function CalcSewerUsage(ByRef pWS As Excel.Worksheet, pRow As Integer, ByRef pBSBaseNo As Integer, ByRef pBSUsageNo As Integer, ByRef pOutUsage As String,
                                   Optional ByRef pOutReason As String = "") As Boolean
        Dim CBO As ComboBox
        Dim workPrice As Decimal
        Dim workPriceBase As Decimal
        Dim workUsage As Decimal
        Dim startCol As Integer
        Dim endCol As Integer
        Dim startMonthColNo As Integer
        Dim colName As String
        Dim cellValue As String
        Dim cellStartValue As Decimal
        Dim cellEndValue As Decimal
        Dim bsStr As String
        Dim usageStr As String
        Dim minReadingStr As String
        Dim minReadingBox As String
        Dim minReading As Integer
        Dim minReadingMultiplier As Integer
        Dim totalReadings As Integer
        Dim usage As Double
        Dim usageRounding As String
        Dim usageQty As Double
        Dim usagePrice As Double
        Dim usageAmt As Double
        Dim basePrice As Double
        Dim baseQty As Double
        Dim baseQtyTxt As String
        Dim basePriceClass As ComboBox
        Dim workLoopAnz As Object
        Dim workLoopsAnz() As Object
        Dim workLoopsOKAnz() As Boolean
        Dim workLoopValue As Object
        Dim workLoopsValue() As Object
        Dim workLoopsValueOK() As Boolean
        Dim loopCnt As Double
        Dim LocalDictionary2 As Collections.Generic.Dictionary(Of String, String)

        pOutReason = ""
        retB = 0
        Dim saved_color As Drawing.Color
        Dim saved_name As Drawing.Font
        Dim saved_size As Single
        Dim saved_style As Drawing.FontStyle

        CalcSewerUsage = False

        pOutUsage = ""

        Try

            ' Both fallback fees are trimmed first, so a box holding only spaces counts as empty
            ' and the fees join cleanly into the space-separated rate string.
            FormMain.txtSewerMissingFee.Text = FormMain.txtSewerMissingFee.Text.Trim
            FormMain.txtSewerMissingUsageFee.Text = FormMain.txtSewerMissingUsageFee.Text.Trim

            If thisPV < 7 Then
                pOutReason = "Not in Edition "
                GoTo GetOut
            End If

            ' Both fallback fees must be set before any reading is examined, because a missing
            ' reading makes them the customer's stored rate.
            If FormMain.txtSewerMissingFee.Text = "" Then
                pOutReason = "Missing is missing"
                FormMain.txtSewerMissingFee.Focus()
                GoTo GetOut
            End If

            If FormMain.txtSewerMissingUsageFee.Text = "" Then
                pOutReason = "Missing Usage Free is missing"
                FormMain.txtSewerMissingUsageFee.Focus()
                GoTo GetOut
            End If

            'First find start month and then month needed, and find the needed readings

            startMonthColNo = GetStartSewerMonthColNo(WS,, pOutReason)
            ' GetStartSewerMonthColNo returns -3 or -4 when it finds no column, so any value of
            ' zero or below stops the calculation here.
            If startMonthColNo <= 0 Then
                pOutReason = "Unable to find Sewer starting month column " & pOutReason
                GoTo GetOut
            End If
            startCol = startMonthColNo
            ' The loop counts backwards from the newest month. With a start column of 14 and 3
            ' rate months, endCol is 12, so cells in columns 14, 13 and 12 of this row must all be
            ' filled.
            endCol = startMonthColNo - (FormMain.nudSewerRateMonths.Value - 1)
            For m = startCol To endCol Step -1

                colName = ColNames(m)
                cellValue = WS.Range(colName & pRow).Value

                ' The first empty cell ends the loop. The rate becomes "<missing fee> <missing
                ' usage fee>", and the call reports success so that fallback is stored.
                If cellValue = "" Then
                    pOutUsage = FormMain.txtSewerMissingFee.Text & " " & FormMain.txtSewerMissingUsageFee.Text
                    pOutReason = pOutReason & "Missing reading in cell " & colName & pRow & " "
                    CalcSewerUsage = True
                    GoTo GetOut
                End If

            Next m

            ' cellEndValue comes from the newest month's column, and cellStartValue comes from the
            ' column nudSewerRateMonths to its left. With start 14 and 3 months, that is column
            ' 11. Column 11 is outside the presence loop above, so an empty cell there fails
            ' TryParse and ends the call with False rather than using the fallback fees.
            colName = ColNames(startMonthColNo)
            cellValue = WS.Range(colName & pRow).Value

            If Not Decimal.TryParse(cellValue, cellEndValue) Then
                pOutReason = "Invalid Start Reading in cell " & colName & pRow
                GoTo GetOut
            End If


            colName = ColNames(startMonthColNo - FormMain.nudSewerRateMonths.Value)
            cellValue = WS.Range(colName & pRow).Value

            If Not Decimal.TryParse(cellValue, cellStartValue) Then
                pOutReason = "Invalid End Reading in cell " & colName & pRow
                GoTo GetOut
            End If

            cellValue = FormMain.txtItemForService2Price(pBSBaseNo).Text
            colName = FormMain.txtItemForService2Price(pBSUsageNo).Text

            ' txtSewerFee supplies the base fee as the first token. Readers split the stored value
            ' on spaces, so the fee text must not contain spaces.
            bsStr = FormMain.txtSewerFee.Text
            usageStr = FormMain.txtSewerUsageFee.Text

            ' CInt rounds halves to even, so a difference of 1200.5 becomes 1200. For example,
            ' 5400 minus 4200 gives 1200 readings.
            totalReadings = CInt(cellEndValue - cellStartValue)


            'Get cust total readings excess.
            minReadingBox = "_txtMinReading" & (pBSUsageNo + 1) & "_" & ThisCustTypeNdx
            ' The control name pairs usage index + 1 with the customer type's list. Val returns 0
            ' for blank or non-numeric text, which means no allowance. If no control has that name,
            ' indexing (0) throws and the catch block handles it.
            minReading = Val(FormMain.Controls.Find(minReadingBox, True)(0).Text)
            ' Readings below the allowance use up only what they have, so the usage is 0.
            If totalReadings < minReading Then
                minReading = totalReadings
            End If

            ' A blank or non-numeric units box gives 0 from Val. It is replaced by 1 so the
            ' division below never divides by zero.
            minReadingMultiplier = Val(FormMain.cboUsageUnits.Text)
            If minReadingMultiplier = 0 Then
                minReadingMultiplier = 1
            End If

            usageRounding = "_cboUsageRounding" & (pBSUsageNo + 1) & "_" & ThisCustTypeNdx
            usageRounding = FormMain.Controls.Find(usageRounding, True)(0).Text

            ' Example: 1250 readings, a 200 minimum and 100 units give 10.5. "Ceiling" makes that
            ' 11 and "Floor" makes it 10. Any other rounding text leaves 10.5 unrounded.
            workUsage = (totalReadings - minReading) / minReadingMultiplier
            If usageRounding = "Ceiling" Then
                usage = CInt(Math.Ceiling(workUsage))
            ElseIf usageRounding = "Floor" Then
                usage = CInt(Math.Floor(workUsage))
            Else
                usage = workUsage
            End If

            minReadingBox = "_txtItemForUsage" & (pBSUsageNo + 1) & "Price_" & ThisCustTypeNdx
            ' D is read from the per-item usage price box; Val turns non-numeric text into 0.
            ' Example: 11 units at 2.50 gives 27.50.
            D = Val(FormMain.Controls.Find(minReadingBox, True)(0).Text)

            workPrice = CDec(usage * D)
            usageStr = ""

            ' With a base fee of 25.00 the result is "25.00 27.50 1250". DoSpecialRatesSewer1
            ' later reads token 0 as the base price and token 1 as the usage amount.
            pOutUsage = bsStr & " " & workPrice.ToString("0.00") & " " & CStr(totalReadings)

            CalcSewerUsage = True

        Catch ex As Exception
            pOutReason = "Calc Sewer Usage Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If Not ex.StackTrace Is Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason,
                             "Critical" & vbTab _
                           & InCntWorkingOn & vbTab _
                           & TheName & vbTab _
                           & pOutReason,
                             "Hit YES to continue, NO to terminate",
                             MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        End Try

GetOut:

        fnDebug("Calc Sewer Usage Exit " & CalcSewerUsage & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)

    End Function

    ''' <summary>
    ''' Returns the worksheet column of the newest sewer month. If txtSewerStartMonthInd parses as
    ''' an integer, that number is used as the column directly and the sheet is never read.
    ''' Otherwise the text is treated as a Like pattern and matched, ignoring case, against row pRow
    ''' (row 1 by default) across UsedRange's column count, and the first match wins. The result is
    ''' -3 when a pattern matches nothing and -4 when the edition check stops the call first.
    ''' </summary>
    Public Function GetStartSewerMonthColNo(ByRef pWS As Excel.Worksheet, Optional pRow As Integer = 1, Optional ByRef pOutReason As String = "") As Integer
        Dim colCnt As Integer
        Dim colName As String
        Dim cellValue As String
        Dim startColNo As Integer

        GetStartSewerMonthColNo = 0
        startColNo = -4
        pOutReason = ""
        Dim tempInt As Decimal

        Try

            If thisPV < 7 Then
                pOutReason = "Not in Edition "
                GoTo GetOut
            End If

            ' Entering "14" selects column 14 without looking at the headers, so any text that
            ' parses as an integer bypasses the pattern search.
            If Integer.TryParse(FormMain.txtSewerStartMonthInd.Text, tempInt) Then
                startColNo = tempInt
            Else
                startColNo = -3

                If pWS Is Nothing Then
                    pOutReason = "Work Sheet is nothing "
                    GoTo GetOut
                End If
                colCnt = pWS.UsedRange.Columns.Count
                For colNo = 1 To colCnt
                    colName = ColNames(colNo) & pRow
                    cellValue = pWS.Range(colName).Value
                    ' Both sides are upper-cased, so a pattern such as "MAR*" matches a header
                    ' "March". Like's wildcards ?, *, # and [...] also apply.
                    If UCase(cellValue) Like FormMain.txtSewerStartMonthInd.Text.ToUpper Then
                        startColNo = colNo
                        Exit For
                    End If
                Next
            End If

' The label sits inside the Try block, so the early GoTo jumps stay within it and then fall
' through to the final assignment.
GetOut:
        Catch ex As Exception
            pOutReason = "Get Start Sewer Month Col No Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If Not ex.StackTrace Is Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop

            ' Errors from Excel interop carry HRESULT text. Those messages are replaced with a
            ' restart prompt, so the original detail no longer appears in the reason or the
            ' dialog.
            If pOutReason.Contains("HRESULT") Then
                pOutReason = "Excel Error - Please restart this app"
            End If

            DoErrorsNoReturn(pOutReason,
                             "Critical" & vbTab _
                           & InCntWorkingOn & vbTab _
                           & TheName & vbTab _
                           & pOutReason,
                             "Hit YES to continue, NO to terminate",
                             MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

        GetStartSewerMonthColNo = startColNo

        fnDebug("Get Start Sewer Month Col No Exit " & GetStartSewerMonthColNo & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)

    End Function


    ''' <summary>
    ''' Walks the item combos for list pBSNo, and its paired minimum/flat checkboxes, by position.
    ''' For each combo whose text contains the sewer keyword, a checked box marks that index as the
    ''' base item and an unchecked box marks it as the usage item. A later match overwrites an
    ''' earlier one, so the last match of each kind wins. It returns True only when both indexes are
    ''' found.
    ''' </summary>
    Public Function SewerFindBSes(ByVal pBSNo As Integer, ByRef pBSBaseNo As Integer, ByRef pBSUsageNo As Integer, Optional ByRef pOutReason As String = "") As Boolean
        Dim CBO2List As Collections.Generic.List(Of ComboBox)
        Dim CHKLIst As Collections.Generic.List(Of CheckBox)
        Dim CarverLage As ComboBox.ObjectCollection
        Dim CarCnt As Integer
        Dim ItemAR As String
        Dim ItemName As String = ""
        Dim tempStr As String = ""

        pOutReason = ""
        retB = 0

        'default values, so can tell if the variable changed.
        pBSBaseNo = -3
        ' -3 is a sentinel that is never a valid list index, so a negative value after the loop
        ' means no matching item was seen.
        pBSUsageNo = -3
        pBSBaseNo = -3
        pBSUsageNo = -3

        SewerFindBSes = False

        Try

            'get the fee item and usage item no for selected BS number.
            CBO2List = FormMain.cboItems4AllBSAR(pBSNo)
            CHKLIst = FormMain.chkItemMinFlatAllBSAR(pBSNo)
            CarCnt = 0

            For Each CBO In CBO2List

                ' An empty sewer keyword is contained in every string, so every combo matches. The
                ' base then becomes the last checked index and the usage the last unchecked one.
                If CBO.Text.ToUpper.Contains(FormMain.txtSewerItemKeyWord.Text.ToUpper) Then
                    ' The checkbox list is indexed by the same counter as the combos, so both
                    ' lists must share the same order. A shorter checkbox list throws, and the
                    ' catch block handles it.
                    CHK = CHKLIst(CarCnt)
                    If CHK.Checked Then
                        pBSBaseNo = CarCnt
                    Else
                        pBSUsageNo = CarCnt
                    End If
                End If
                CarCnt += 1
            Next

            If pBSBaseNo < 0 OrElse pBSUsageNo < 0 Then
                pOutReason = "Base No(" + pBSBaseNo.ToString + ") < 0 orelse UsageNo(" + pBSUsageNo.ToString + ") < 0 "
            End If

            ' Example: base found at 2 but no unchecked match gives 2 / -3 and returns False.
            SewerFindBSes = If(pBSBaseNo > -1 AndAlso pBSUsageNo > -1, True, False)

        Catch ex As Exception
            pOutReason = "Sewer Find BSes Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If Not ex.StackTrace Is Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason,
                             "Critical" & vbTab _
                           & InCntWorkingOn & vbTab _
                           & TheName & vbTab _
                           & pOutReason,
                             "Hit YES to continue, NO to terminate",
                             MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        End Try

GetOutFunction:

        fnDebug("Sewer Find BSes Exit " & SewerFindBSes & " " & pOutReason + " Out=" & pBSBaseNo & "/" & pBSUsageNo, 5, False, True, True, False, False, False, 3000000)


    End Function

    ''' <summary>
    ''' At invoice time, when the current Item name contains the sewer keyword, this reads the
    ''' customer's sewer-rate custom field from qbCommon.CustomerRet. An item that also contains the
    ''' base keyword gets token 0 as its price and token 1 as pOutUsageAmtDbl. Any other sewer item
    ''' gets token 1 as its quantity, both before and after the multiplier, with no allowance. It is
    ''' skipped during the initial load, and it returns True even when no matching field exists.
    ''' </summary>
    Public Function DoSpecialRatesSewer1(ByRef myPriceStr As String, ByRef myQtyLessAllowedDBL As Double, ByRef QtyAfterMultDbl As Double, ByRef myAllowedDbl As Double, ByRef pOutUsageAmtDbl As Double,
                                         Optional ByRef pOutReason As String = "")
        Dim x As Integer
        Dim TempStr As String = ""

        pOutReason = ""
        retB = 0

        DoSpecialRatesSewer1 = False

        Try
            ' An item name that contains both keywords is treated as the base line, because the
            ' base-keyword test below is checked first.
            If Not DoingInitialLoadBol AndAlso Item.ToUpper.Contains(FormMain.txtSewerItemKeyWord.Text.ToUpper) _
                AndAlso FormMain.cboCFCustSewerRate.Text <> "" _
                AndAlso FormMain.txtBaseItemKeyWord.Text <> "" Then

                For x = 0 To qbCommon.CustomerRet.DataExtRetList.Count - 1
                    Dim myDataListData As IDataExtRet = qbCommon.CustomerRet.DataExtRetList.GetAt(x)

                    ' The field name is compared ignoring case, and the first matching field ends
                    ' the search.
                    If (myDataListData.DataExtName.GetValue.ToUpper = FormMain.cboCFCustSewerRate.Text.ToUpper) Then
                        Dim arrValueSplitStr() As String

                        ' A stored value with fewer than two space-separated tokens makes index 1
                        ' throw, and the catch block handles it.
                        arrValueSplitStr = Split(myDataListData.DataExtValue.GetValue, " ")

                        ' With "25.00 27.50 1250 <stamp>", the base line gets price "25.00" and
                        ' usage amount 27.5, while a usage line gets quantity 27.5.
                        If Item.ToUpper.Contains(FormMain.txtBaseItemKeyWord.Text.ToUpper) Then
                            AmtStr = arrValueSplitStr(0)
                            pOutUsageAmtDbl = Val(arrValueSplitStr(1))
                            myPriceStr = AmtStr
                            QtyStr = ""
                        Else
                            AmtStr = ""
                            QtyStr = arrValueSplitStr(1)
                            myQtyLessAllowedDBL = Val(QtyStr)
                            QtyAfterMultDbl = myQtyLessAllowedDBL
                        End If
                        ' On the base line QtyStr is blank, so the shared QtyDbl becomes 0 through
                        ' Val.
                        QtyDbl = Val(QtyStr)
                        myAllowedDbl = 0
                        Exit For

                    End If
                Next

            End If

            DoSpecialRatesSewer1 = True

        Catch ex As Exception
            pOutReason = "Do Special Sewer Rates 1 Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If Not ex.StackTrace Is Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason,
                             "Critical" & vbTab _
                           & InCntWorkingOn & vbTab _
                           & TheName & vbTab _
                           & pOutReason,
                             "Hit YES to continue, NO to terminate",
                             MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        End Try

GetOutFunction:

        fnDebug("Do Special Sewer Rates 2 Exit " & DoSpecialRatesSewer1 & " " & pOutReason & " Base=" & AmtStr & " UsageAmt=" & pOutUsageAmtDbl, 5, False, True, True, False, False, False, 3000000)

    End Function

    ''' <summary>
    ''' For a sewer usage item when DoingCalcSewerRates is off, this fetches the customer's stored
    ''' sewer rate and checks its date stamp against a cutoff month. A stale stamp raises a
    ''' Yes/No/Cancel warning. A minimum/flat item takes token 0 as its price; otherwise token 1
    ''' becomes the quantity, with the allowance and minimum cleared. Finally the shared AmtStr is
    ''' recorded as the QuickBooks price for this item and customer type.
    ''' </summary>
    Public Function DoSpecialSewerRates2(ByVal iUItemCnt As Integer,
                                         ByRef myAllowedDbl As Double, ByRef myAllowedStr As String,
                                         ByRef pCustomerID As String,
                                         ByRef myQtyLessAllowedDBL As Double, ByRef myQtyLessAllowedStr As String,
                                         ByRef QtyAfterMultDbl As Double,
                                         Optional ByRef pOutReason As String = "") As Boolean
        Dim ListWorkAR() As String
        Dim ListWorkLine As String = ""
        Dim SewerRateStartDate As Date
        Dim SewerStartDateStr As String = ""
        Dim SewerRateStartDateOK As Date
        Dim myStr As String
        Dim newDate As Date
        Dim newDateMonth As Integer
        Dim LocalDictionary2 As Collections.Generic.Dictionary(Of String, String)
        Dim CBO As ComboBox
        Dim CHK As CheckBox

        pOutReason = ""
        retB = 0

        DoSpecialSewerRates2 = False

        Try

            If Not DoingCalcSewerRates AndAlso UsageItemAR(iUItemCnt, ThisCustTypeNdx).ToUpper.Contains(FormMain.txtSewerItemKeyWord.Text.ToUpper) _
                AndAlso FormMain.cboCFCustSewerRate.Text <> "" _
            Then

                ' If the lookup fails and retB reads 2, the function leaves with False. A customer
                ' without a stored rate leaves with True, and the line keeps its own price.
                If Not qbCommon.GetCustomFieldsForObject(qbCommon.CustomerRet, ListWorkLine, FormMain.cboCFCustSewerRate.Text, pOutReason) Then
                    If retB = 2 Then
                        GoTo GetOutFunction
                    End If
                    pOutReason = ""
                    DoSpecialSewerRates2 = True
                    GoTo GetOutFunction
                End If
                pOutReason = "" ' the lookup leaves "Fld not found" also when it finds the field

                ListWorkAR = Split(ListWorkLine, " ")

                ' The last token is the MMddyy stamp (token 3, or token 2 when a missing reading
                ' stored the two fallback fees), rebuilt as MM/dd/yy by taking two characters at a
                ' time. CDate then parses it using the current culture's date order.
                SewerStartDateStr = Left(ListWorkAR(UBound(ListWorkAR)), 2) & "/" & Mid(ListWorkAR(UBound(ListWorkAR)), 3, 2) & "/" & Right(ListWorkAR(UBound(ListWorkAR)), 2)
                SewerRateStartDate = CDate(SewerStartDateStr)
                ' The cutoff is day 1 of month (rate start month + rate months) in the current
                ' year. For example, 3 + 3 gives month 6, and 11 + 3 gives February of next year.
                SewerRateStartDateOK = DateSerial(Today.Year, FormMain.nudSewerRateMonthStart.Value + FormMain.nudSewerRateMonths.Value, 1)

                newDateMonth = SewerRateStartDate.Month

                ' A stamp earlier than the cutoff means the rate was calculated before the current
                ' period. Cancel sets retB to 2 and leaves with False; Yes continues with the
                ' older values.
                If SewerRateStartDate < SewerRateStartDateOK Then
                    pOutReason = "Does not have current sewer rates name=" & pCustomerID & " Rates=" & ListWorkLine
                    DoErrorsNoReturnCancel(pOutReason, "ERROR", vbTab & vbTab,
                                           "Hit YES to continue, NO to terminate, Cancel to Stop ",
                                           MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
                    If retB = 2 Then
                        GoTo GetOutFunction
                    End If

                End If

                ' This flag mirrors the checked minimum/flat box that SewerFindBSes uses to pick
                ' the base item, so this line is billed at token 0 with no quantity.
                If bMinItemFlatAR(iUItemCnt, ThisCustTypeNdx) Then
                    QtyStr = ""
                    AmtStr = ListWorkAR(0)

                Else
                    myStr = "_txtMinReading" & (BSUsageNo + 1) & "_" & ThisCustTypeNdx
                    Dim temp As Control() = FormMain.Controls.Find(myStr, True)
                    If temp Is Nothing OrElse temp.Length <> 1 Then
                        newDateMonth = newDateMonth
                    End If

                    ' The stored usage amount becomes the quantity, and the allowance is zeroed.
                    ' The quantity less allowance therefore equals the QtyAfterMultDbl passed in.
                    QtyDbl = Val(ListWorkAR(1))
                    QtyStr = QtyDbl
                    myAllowedDbl = 0
                    MinUsageDbl = 0

                    MinUsageStrAR(iUItemCnt, ThisCustTypeNdx) = ""
                    MinUsageDblAR(iUItemCnt, ThisCustTypeNdx) = MinUsageDbl

                    myAllowedStr = myAllowedDbl
                    myQtyLessAllowedDBL = QtyAfterMultDbl - myAllowedDbl
                    myQtyLessAllowedStr = myQtyLessAllowedDBL

                End If

                ' In the usage branch AmtStr is not assigned here, so it keeps whatever value it
                ' already holds.
                UsageQBPriceStrAR(iUItemCnt, ThisCustTypeNdx) = AmtStr

            End If

            DoSpecialSewerRates2 = True

        Catch ex As Exception
            pOutReason = "Do Special Sewer Rates 2 Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            If Not ex.StackTrace Is Nothing Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason,
                             "Critical" & vbTab _
                           & InCntWorkingOn & vbTab _
                           & TheName & vbTab _
                           & pOutReason,
                             "Hit YES to continue, NO to terminate",
                             MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        End Try

GetOutFunction:

        fnDebug("Do Special Sewer Rates 2 Exit " & DoSpecialSewerRates2 & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)

    End Function


End Module
