Imports MeterBillingMgr.ExcelStuffM
Imports MeterBillingMgr.qbCommon
Imports System.IO
''' <summary>
''' Copies a customer query result into a new customer add request, and scales usage quantities and
''' prices before invoice lines are built. CustomerCopyRetToAdd has CustomerLoadAddrIntoArrays
''' unpack the bill and ship addresses and custom fields into shared arrays. It then appends an add
''' request to the shared RequestMsgSetC and copies the account, class, credit, currency, type, tax
''' and terms fields into it. DoRoundings and DoPrecision both work on shared quantity and price
''' state (QtyDbl, QtyStr, AmtStr, UsageQBPriceStrAR) driven by FormMain controls. Every method logs
''' its entry and exit through fnDebug and reports exceptions through DoErrorsNoReturn.
''' </summary>
Module _000Working_On
    ''' <summary>
    ''' Returns True once the add request is built, or also created when pDoAdd is set. It returns
    ''' False on a blank name, on a failed array load or on any exception, because the function
    ''' value is set to True only as the last step of the Try. pOutCustomerAdd is Nothing unless the
    ''' request was appended.
    ''' </summary>
    Public Function CustomerCopyRetToAdd(ByVal pCustomerRet As Interop.QBFC16.ICustomerRet, ByRef pOutCustomerAdd As Interop.QBFC16.ICustomerAdd _
        , Optional ByVal pName As String = "", Optional ByVal pDoAdd As Boolean = False, Optional ByVal pParentName As String = "", Optional ByVal pParentListID As String = "" _
        , Optional ByRef pOutReason As String = "") As Boolean

        ' take rendered custRet, fill in all of our stuff, and if named and dfoadd, do it

        ' Merge the 2 by only taking from new if the old does not exist and only take the values not in IGNORE

        ' problems with loading bill address order ...
        ' cust clients not bringing back from QB that I can see
        ' cust incorrect flag on custt
        ' cust bill and ship addr 1-6 fixed sequence

        pOutReason = ""
        ' Outputs are cleared first, so an early exit never hands back a request left over from an
        ' earlier call.
        pOutCustomerAdd = Nothing

        Dim rtnval As Boolean
        Dim i As Integer
        Dim iAD As Integer
        Dim iM As Integer
        Dim cnt As Integer

        Dim myOLDAddStr As String
        Dim myNEWAddStr As String
        Dim myAddStr As String
        Dim myLineStr As String
        Dim myNoteStr As String

        Dim o As String
        Dim myAccount As String
        Dim myAddress As String
        Dim ArrayAccessible As Interop.QBFC16.ICustomerRet
        Try

            o = "Customer Load Into Arrays Entered " & pName & " Add=" & pDoAdd & " Parent=" & pParentName & "/" & pParentListID
            fnDebug(o)

            ' A blank name exits early with a reason, leaving pOutCustomerAdd as Nothing.
            If pName = "" Then
                pOutReason = "Name is blank"
                GoTo get0
            End If ' not getting it here is OK for use on find out if exists
            ' pDoAdd is omitted here, so the loader always runs with its default of False. Its
            ' only effect is to refill BAddrAR, SAddrAR and DataExtsStrAR from pCustomerRet.
            rtnval = CustomerLoadAddrIntoArrays(pCustomerRet, pName, , pParentName, pParentListID, pOutReason)
            If Not rtnval Then GoTo get0

            ' now recurse a bit, make the add and copy the arrays to it
            RequestMsgSetC.ClearRequests()

            ' The request set is cleared before appending, so it holds only this one customer add
            ' request.
            pOutCustomerAdd = RequestMsgSetC.AppendCustomerAddRq()

            ' Each call pairs a field on the query result with the same field on the add request.
            ' The Ref fields go through QBGetSetValFN and the plain values through QBGetSetVal.
            QBGetSetVal(pCustomerRet.AccountNumber, pOutCustomerAdd.AccountNumber)
            QBGetSetValFN(pCustomerRet.ClassRef, pOutCustomerAdd.ClassRef)

            QBGetSetVal(pCustomerRet.CreditLimit, pOutCustomerAdd.CreditLimit)
            QBGetSetValFN(pCustomerRet.CurrencyRef, pOutCustomerAdd.CurrencyRef)
            QBGetSetValFN(pCustomerRet.CustomerTypeRef, pOutCustomerAdd.CustomerTypeRef)

            QBGetSetValFN(pCustomerRet.SalesTaxCodeRef, pOutCustomerAdd.SalesTaxCodeRef)

            QBGetSetValFN(pCustomerRet.TermsRef, pOutCustomerAdd.TermsRef)

            ' extent exists in my globals issue

            If pDoAdd Then
                ' do a of all of it
                Dim pParentCustoomerRet As Interop.QBFC16.ICustomerRet = Nothing

                ' like add sub without the y
                ' should i check EVERY field every time?????
                Dim yPass As Integer

                Dim pListIDStr As String = ""
                Dim pOutListIDStr As String = ""

                Dim pDataExtsStrAR() As String
                Dim pOutDataExtsStrAR() As String

                Dim pAccountNumberAdd As String = ""
                Dim pClassRef_FullNameAdd As String = ""
                Dim pClassRef_ListIDAdd As String = ""
                Dim pNoteAdd As String = ""
                Dim pPhoneAdd As String = ""
                Dim pAltPhoneAdd As String = ""
                Dim pFaxAdd As String = ""
                Dim pEmailAdd As String = ""
                Dim pContactAdd As String = ""
                Dim pAltContactAdd As String = ""
                Dim pParent_FullNameAdd As String = ""
                Dim pParent_ListIDAdd As String = ""
                Dim pCreditLimitAdd As String = ""
                Dim pCurrencyRef_FullNameAdd As String = ""
                Dim pCurrencyRef_ListIDAdd As String = ""
                Dim pCustomerTypeRef_FullNameAdd As String = ""
                Dim pCustomerTypeRef_ListIDAdd As String = ""
                Dim pJobStatusAdd As String = ""
                Dim pSalesTaxCodeRef_FullNameAdd As String = ""
                Dim pSalesTaxCodeRef_ListIDAdd As String = ""
                Dim pTermsRef_FullNameAdd As String = ""
                Dim pTermsRef_ListIDAdd As String = ""


                ' Only the name, the False flag and pOutReason carry data into CustomerAddSub;
                ' every other field string, the list IDs and the data-extension arrays are passed
                ' empty or unset.
                rtnval = CustomerAddSub(pName, pParentCustoomerRet, pListIDStr, pOutListIDStr, pDataExtsStrAR, pOutDataExtsStrAR, _
                    pAccountNumberAdd, pClassRef_FullNameAdd, pClassRef_ListIDAdd, _
                    pNoteAdd, pPhoneAdd, pAltPhoneAdd, pFaxAdd, pEmailAdd, pContactAdd, _
                    pAltContactAdd, pParent_FullNameAdd, pParent_ListIDAdd, pCreditLimitAdd, _
                    pCurrencyRef_FullNameAdd, pCurrencyRef_ListIDAdd, pCustomerTypeRef_FullNameAdd, _
                    pCustomerTypeRef_ListIDAdd, pJobStatusAdd, pSalesTaxCodeRef_FullNameAdd, _
                    pSalesTaxCodeRef_ListIDAdd, pTermsRef_FullNameAdd, pTermsRef_ListIDAdd, False, pOutReason)

                If Not rtnval Then GoTo get0
                ' CustomerAddSub hands back the customer it added in pParentCustoomerRet, and the
                ' custom fields are copied onto that customer.
                rtnval = CopyDataExtents(pCustomerRet, pParentCustoomerRet, pOutReason)
                ' A failed data-extension copy does not change the outcome; the function still
                ' returns True, with the failure text left in pOutReason.
                If Not rtnval Then i = i

            End If

            CustomerCopyRetToAdd = True

        Catch ex As Exception
            ' The reason combines Err.Number, the message, any inner exception message and the
            ' stack trace, so the log shows where the failure started.
            pOutReason = "Customer Copy Ret To Add  Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString

            ' When MyTesting is set, execution halts in the debugger before the error dialog.
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
        End Try
' The blank-name and failed-load exits jump here, skipping the True assignment, so the exit log
' records False with the reason.
get0:
        o = "Customer Copy Ret To Add Exit " & CustomerCopyRetToAdd & " " & pOutReason
        fnDebug(o)
    End Function
    ''' <summary>
    ''' Fills the shared address and custom-field arrays from pCustomerRet and returns True unless
    ''' an exception occurs. pDoAdd and the parent values are only written to the log.
    ''' </summary>
    Public Function CustomerLoadAddrIntoArrays(ByRef pCustomerRet As Interop.QBFC16.ICustomerRet, Optional ByVal pName As String = "" _
        , Optional ByVal pDoAdd As Boolean = False, Optional ByVal pParentName As String = "", Optional ByVal pParentListID As String = "" _
        , Optional ByRef pOutReason As String = "") As Boolean
        Dim func As String = "Customer Load Addr Into Arrays"

        ' added multiple reasons as early exits so they would not print every time

        ' sneaky. 1) check functions and call later attached to anything not clearly isolated
        ' 2) check add and all adds for new fields and add those 
        ' 3) check sync tables

        pOutReason = ""

        Dim rtnval As Boolean
        Dim cnt As Integer
        Dim cPtr As Integer
        Dim i As Integer

        Dim myDataXtraStr As String
        Dim myOLDAddStr As String
        Dim myNEWAddStr As String
        Dim myAddStr As String
        Dim myLineStr As String
        Dim myNoteStr As String
        Dim myName As String
        Dim o As String
        Dim myreason As String = ""
        Dim myAccount As String

        Dim ArrayAccessible As Interop.QBFC16.ICustomerRet
        Try

            o = "Customer Load Addr Into Arrays Entered " & pName & " Add=" & pDoAdd & " Parent=" & pParentName & "/" & pParentListID
            fnDebug(o)

            ' ReDim without Preserve gives 17 fresh slots (0 to 16), so no value from the previous
            ' customer survives. Slots the code does not fill stay at their default.
            ReDim BAddrAR(16)
            ReDim SAddrAR(16)

            If pCustomerRet.BillAddress IsNot Nothing Then ' are some null?
                ' iAD is not declared in this function, so it is the variable shared outside it.
                ' It steps through slots 0 to 4 for Addr1 to Addr5.
                iAD = 0
                QBGetVal(pCustomerRet.BillAddress.Addr1, BAddrAR(iAD))
                iAD += 1
                QBGetVal(pCustomerRet.BillAddress.Addr2, BAddrAR(iAD))
                iAD += 1
                QBGetVal(pCustomerRet.BillAddress.Addr3, BAddrAR(iAD))
                iAD += 1
                QBGetVal(pCustomerRet.BillAddress.Addr4, BAddrAR(iAD))
                iAD += 1
                QBGetVal(pCustomerRet.BillAddress.Addr5, BAddrAR(iAD))
                iAD += 1

                ' The note and city, state, postal code and country go into fixed slots 10, 12,
                ' 13, 14 and 15, so their place does not depend on how many address lines exist.
                QBGetVal(pCustomerRet.BillAddress.Note, BAddrAR(10))

                QBGetVal(pCustomerRet.BillAddress.City, BAddrAR(12))
                QBGetVal(pCustomerRet.BillAddress.State, BAddrAR(13))
                QBGetVal(pCustomerRet.BillAddress.Country, BAddrAR(15))
                QBGetVal(pCustomerRet.BillAddress.PostalCode, BAddrAR(14))

            End If

            ' The counter is reset outside the If, so the ship lines always start at slot 0, even
            ' when the bill address was missing and the bill block never set it.
            iAD = 0
            If pCustomerRet.ShipAddress IsNot Nothing Then ' are some null?

                QBGetVal(pCustomerRet.ShipAddress.Addr1, SAddrAR(iAD))
                iAD += 1

                QBGetVal(pCustomerRet.ShipAddress.Addr2, SAddrAR(iAD))
                iAD += 1

                QBGetVal(pCustomerRet.ShipAddress.Addr3, SAddrAR(iAD))
                iAD += 1
                QBGetVal(pCustomerRet.ShipAddress.Addr4, SAddrAR(iAD))
                iAD += 1
                QBGetVal(pCustomerRet.ShipAddress.Addr5, SAddrAR(iAD))
                iAD += 1

                QBGetVal(pCustomerRet.ShipAddress.Note, SAddrAR(10))

                QBGetVal(pCustomerRet.ShipAddress.City, SAddrAR(12))
                QBGetVal(pCustomerRet.ShipAddress.State, SAddrAR(13))
                QBGetVal(pCustomerRet.ShipAddress.Country, SAddrAR(15))
                QBGetVal(pCustomerRet.ShipAddress.PostalCode, SAddrAR(14))

            End If

            ' cnt is never assigned in this function, so DataExt is always resized to a single
            ' slot.
            ReDim qbCommonQBOV3.DataExt(cnt)

            ' With no data extensions the array keeps one empty slot, so callers can still index
            ' element 0.
            ReDim DataExtsStrAR(0)

            If pCustomerRet.DataExtRetList IsNot Nothing Then
                i = pCustomerRet.DataExtRetList.Count
                ' ReDim to Count gives Count+1 slots, so the last slot stays empty. For example,
                ' two extensions fill slots 0 and 1 and leave slot 2 blank.
                ReDim DataExtsStrAR(i)
                cPtr = i - 1
                For i = 0 To cPtr
                    DataExtRet = pCustomerRet.DataExtRetList.GetAt(i)
                    ' Each entry is the extension name and value joined by a tab, so a reader can
                    ' split it back into a name-value pair.
                    myDataXtraStr = DataExtRet.DataExtName.GetValue _
                        & vbTab & DataExtRet.DataExtValue.GetValue
                    DataExtsStrAR(i) = myDataXtraStr
                Next i
            End If

            CustomerLoadAddrIntoArrays = True

        Catch ex As Exception
            pOutReason = "Customer Load Addr Into Arrays Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString

            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
        End Try
        o = "Customer Load Addr Into Arrays Exit " & CustomerLoadAddrIntoArrays & " " & pOutReason
        fnDebug(o)
    End Function
    ''' <summary>
    ''' Clears pOutCustomerRet and pOutReason and logs entry and exit. The function value is never
    ''' set here, so it returns False.
    ''' </summary>
    Public Function CopyCustomerToNew(ByRef pCustomerRet As Interop.QBFC16.ICustomerRet, ByVal pNewName As String, Optional ByVal pDoNames As Boolean = True, Optional ByRef pOutCustomerRet As Interop.QBFC16.ICustomerRet = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        Dim func As String = ""

        pOutReason = ""
        pOutCustomerRet = Nothing

        Dim rtnval As Boolean

        Try
            ' Customer exists, changed, create a new version note it and get it to return
            '   write new version
            ' 
            Dim o As String

            o = "Copy Customer To New Entered " & pNewName
            fnDebug(o)

            ' the array is the vehicle form browse to write
            '       will not work due to locations in there somewhere

        Catch ex As Exception
            pOutReason = "Copy Customer To New Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString

            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
        End Try
        Dim o1 As String = "Copy Customer To New Exit " & rtnval & " " & pOutReason
        fnDebug(o1)
    End Function
    Public Sub DoRoundings(ByRef QtyAfterMultDbl As Double, ByRef myQtyLessAllowedDBL As Double, ByRef QtyAfterMultStr As String, ByVal iUItemCnt As Integer, Optional ByRef pOutReason As String = "")
        'calc pandoras box to see how may u's g_ext_price has
        Dim rtnval As Boolean
        Dim OutStr As String = ""
        pOutReason = ""

        Try

            ' Val reads the leading number of the usage-units text; for "100 gal" it gives 100.
            ' Empty or non-numeric text gives 0, which skips the division.
            Dim udivisor As Integer = Val(FormMain.cboUsageUnits.Text)
            If udivisor > 0 Then
                ' The three quantities are divided together so they stay in the same units. With a
                ' divisor of 100, a quantity of 2550 becomes 25.5.
                QtyDbl = QtyDbl / udivisor
                QtyAfterMultDbl = QtyAfterMultDbl / udivisor
                myQtyLessAllowedDBL = myQtyLessAllowedDBL / udivisor
            End If

            ' A negative item index skips the per-item rounding lookup entirely.
            If iUItemCnt > -1 Then ' do not force rounding if admin file spreadsheet
                ' The + is evaluated before the &, so item index 0 with customer type 2 looks for
                ' "_cboUsageRounding1_2" anywhere among FormMain's nested controls.
                OutStr = "_cboUsageRounding" & iUItemCnt + 1 & "_" & ThisCustTypeNdx
                Dim pControlAR() As Control
                pControlAR = FormMain.Controls.Find(OutStr, True)
                ' If there is not exactly one match, Exit Try skips the string updates and leaves
                ' rtnval False. The unit division has already been applied by then.
                If pControlAR Is Nothing OrElse pControlAR.Length <> 1 Then
                    pOutReason = "Invalid Control " & OutStr
                    Exit Try
                End If

                ' CType throws if the match is not a ComboBox, and the Catch block reports it.
                Dim pMyRoundingComboBox As ComboBox = CType(pControlAR(0), ComboBox)

                If pMyRoundingComboBox IsNot Nothing Then
                    ' Ceiling turns 25.5 into 26 and Floor turns it into 25. Empty text or any
                    ' other value leaves the quantities unrounded.
                    Select Case pMyRoundingComboBox.Text ' goofy
                        Case "" ' exit
                        Case "Ceiling"
                            QtyDbl = Math.Ceiling(QtyDbl)
                            QtyAfterMultDbl = Math.Ceiling(QtyAfterMultDbl)
                            myQtyLessAllowedDBL = Math.Ceiling(myQtyLessAllowedDBL)
                            ' qty string built later on
                        Case "Floor"
                            QtyDbl = Math.Floor(QtyDbl)
                            QtyAfterMultDbl = Math.Floor(QtyAfterMultDbl)
                            myQtyLessAllowedDBL = Math.Floor(myQtyLessAllowedDBL)
                            ' qty string built later on
                    End Select
                End If
            End If ' not admin file usage record from spreadsheet

            ' Both strings are rebuilt only after division and rounding, so they match the final
            ' numbers.
            QtyStr = CStr(QtyDbl)
            QtyAfterMultStr = QtyAfterMultDbl

            rtnval = True

        Catch ex As Exception

            pOutReason = "Do Roundings Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then pOutReason = pOutReason & " " & ex.StackTrace.ToString

            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate")
        End Try
        Dim o As String = "Do Roundings Exit " & rtnval & " " & pOutReason
        fnDebug(o)
    End Sub

    ''' <summary>
    ''' Chooses a precision mode from the FormMain radio buttons and rewrites the shared QtyDbl,
    ''' QtyStr, AmtStr and price array, plus Dbl and lUnits passed by reference. When no option is
    ''' checked, nothing changes.
    ''' </summary>
    Public Sub DoPrecision(ByRef lUnits As Integer, ByRef Dbl As Double, ByVal iUItemCnt As Integer, ByRef myPriceDbl As Double, ByRef myPriceStr As String, Optional ByRef pOutReason As String = "")
        Dim j As Integer
        Dim l As Integer
        Dim Factor As Integer
        Dim FoundNdx As Integer

        Dim OutStr As String = ""
        pOutReason = ""

        If FormMain.optPrecisionNone.Checked Then
            j = j
        ElseIf FormMain.optPrecisionQty1000.Checked Then
            ' A zero or negative quantity is left untouched in the thousands mode.
            If QtyDbl > 0 Then ' there were multiple entries
                ' With rounding set to "Up", any remainder adds 1 before the division. For 2500
                ' this gives 2501, then 2.501, which rounds to 3.
                D = QtyDbl Mod 1000
                If FormMain.cboRoundTechnique.Text = "Up" Then
                    If D > 0 Then
                        QtyDbl += 1
                    End If
                End If
                ' Math.Round rounds halves to even by default, so without "Up" 2500 gives 2.5,
                ' which becomes 2. An exact 2000 gives 2.
                Dbl = Math.Round(QtyDbl / 1000, 0)
                QtyDbl = Dbl
                QtyStr = QtyDbl.ToString("0")
            Else
            End If

        ElseIf FormMain.optPrecisionRate1000.Checked Then

            lUnits = 1000
            ' The price is treated as a rate per thousand. A quantity of 2500 at price "4" gives
            ' 2500 × 0.004 = 10, formatted as "10.00".
            Dbl = QtyDbl * (Val(UsageQBPriceStrAR(iUItemCnt, ThisCustTypeNdx)) / 1000)
            AmtStr = Format(Dbl, "0.00")
            ' The stored price keeps its value and is only rewritten as Val of itself, unlike the
            ' next mode, which divides it by 1000.
            UsageQBPriceStrAR(iUItemCnt, ThisCustTypeNdx) = Val(UsageQBPriceStrAR(iUItemCnt, ThisCustTypeNdx))

        ElseIf FormMain.optPrecision1000.Checked Then
            ' ExtraStuffUsageSP = "1000" quantity which is in the thousands, and price per thousand

            Dbl = QtyDbl * (Val(UsageQBPriceStrAR(iUItemCnt, ThisCustTypeNdx)) / 1000)
            ' The amount is the same as in the per-thousand rate mode. lUnits is not set in this
            ' branch.
            AmtStr = Format(Dbl, "0.00")
            ' The stored price is divided by 1000 here, so "4" becomes 0.004.
            UsageQBPriceStrAR(iUItemCnt, ThisCustTypeNdx) = (Val(UsageQBPriceStrAR(iUItemCnt, ThisCustTypeNdx))) / 1000
            j = j

        ElseIf FormMain.optPrecisionUseCF.Checked Then
            ' ExtraStuffUsageSP = "UseCF"
            ' basically, if there is a CF than use it to read the important data in the price file, multiply and such
            ' 10 means 2 decimal places ie 1000

            lUnits = 1000 ' for some goofy reason right here right now, will change this to the scale later on if necessary

            ' The -4 flag stays in place if a linear search of ItemXFNAR finds no entry matching
            ' the usage item's name.
            FoundNdx = -4 ' not found flag
            For j = 0 To ItemXNdx - 1
                If UsageItemAR(iUItemCnt, ThisCustTypeNdx) = ItemXFNAR(j) Then
                    FoundNdx = j
                    Exit For
                End If
            Next j
            If FoundNdx < 0 Then CloseWmsg("item " & UsageItemAR(iUItemCnt, ThisCustTypeNdx) & " not found in table ") ' item not found
            ' An empty precision field gives a factor of 1. The field's number of digits l gives a
            ' factor of 10^l, so "2" means 100.
            If Len(ItemXCFsAR(ThePrecisionCFNdx, FoundNdx)) > 0 Then
                l = Val(ItemXCFsAR(ThePrecisionCFNdx, FoundNdx))
                ' Values outside 1 to 6 are reported but processing goes on. Only 0 is then
                ' replaced by 1; the other values are used as they are.
                If l <= 0 Or l > 6 Then ' would cause pandora and not really used anyway 1,000,000
                    Msg = "Invalid value for Precision Custom Field=" & ItemXCFsAR(ThePrecisionCFNdx, FoundNdx) & " " & UsageItemAR(iUItemCnt, ThisCustTypeNdx)
                    DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & Row & vbTab & Msg, "Hit YES to continue, NO to terminate")
                End If
                If l = 0 Then l = 1 ' force to 10 which is 100th
                Factor = 10 ^ l
            Else
                Factor = 1 ' no custom field, so just use the number
            End If

            ' The amount uses the myPriceStr passed in, while the stored price comes from
            ' UsageQBPriceStrAR. With quantity 12, price 350 and factor 100, the amount is 42.
            myPriceDbl = Val(myPriceStr)
            Dbl = QtyDbl * myPriceDbl / Factor

            ' The stored price is scaled by the same factor, so 350 becomes 3.5.
            UsageQBPriceStrAR(iUItemCnt, ThisCustTypeNdx) = Val(UsageQBPriceStrAR(iUItemCnt, ThisCustTypeNdx)) / Factor
            ' A price that scales to zero is reported as an error, and AmtStr is then left as it
            ' was.
            If Val(UsageQBPriceStrAR(iUItemCnt, ThisCustTypeNdx)) = 0 Then
                Msg = "Item " & UsageItemAR(iUItemCnt, ThisCustTypeNdx) & " has no price to be used for precision calculations row=" & Row
                DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & Row & vbTab & Msg, "Hit YES to continue, NO to terminate")
            Else
                AmtStr = Format(Dbl, "0.00")
            End If
        End If

    End Sub


End Module
