Option Strict Off
Option Explicit On
Imports MiscSupport
Imports Interop.QBFC16
Imports System.Windows.Forms
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data

Partial Module qbCommon

    ' ----------------------------------------------------------------------------------------------------
    ' / <summary>
    ' this is common stuff for QB QBFC Classes
    ' </summary>
    ' ----------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' Returns True once at least one invoice passes the local pending and ship-method filters, and
    ''' False otherwise. Because the arguments are ByRef, pToTxnDate and pOutReason can be changed
    ''' for the caller.
    ''' </summary>
    Public Function InvoiceQuerySub(Optional ByRef pName As String = "", Optional ByRef pRefNo As String = "",
     Optional ByRef pGetLines As Boolean = True, Optional ByRef pShipMeth As String = "",
     Optional ByRef pTxnID As String = "", Optional ByRef pGetLinked As Boolean = True,
     Optional ByRef pFromTxnDate As String = "", Optional ByRef pToTxnDate As String = "",
     Optional ByRef pPending As String = "",
     Optional ByRef pColTrns As Collection = Nothing, Optional ByRef pColLines As Collection = Nothing, Optional ByRef pColLinked As Collection = Nothing,
     Optional ByRef pOutReason As String = "") As Boolean
        '=============================================================================Invoice================
        'Invoice=Quick Book Invoice (Parent, holds item lines in Detail record(s)
        ' Invoice.dtl.item.Ln = item list ln to be pulled from Item Master via Item code
        '=============================================================================Invoice================


        On Error GoTo Err_
        retB = 0
        pOutReason = ""
        Dim zTNdx, zLineNdx, zProgressX, zItCou As Short
        Dim zOwnerID, zDataExtName, zDataExtValue As String
        Dim zDataExtType As ENDataExtType
        Dim zTxnNdx As Short
        Dim zLinkedTxn As ILinkedTxn
        Dim zNdx As Object

        InvoiceQuerySub = False

        fnDebug("Invoice Query Sub " & pName & ", " & pRefNo & ", " _
            & pFromTxnDate & "-" & pToTxnDate & ", " & CStr(MyTesting))

        CollectionClear(pColTrns)
        CollectionClear(pColLines)
        CollectionClear(pColLinked)

        Msg = ""
        QBOpen("", Msg)

        ' The request set is module-level and reused across calls, so earlier requests are cleared
        ' first. With roeStop, QuickBooks stops processing at the first failing request.
        RequestMsgSetQ.ClearRequests()
        RequestMsgSetQ.Attributes.OnError = ENRqOnError.roeStop

        InvoiceQuery = RequestMsgSetQ.AppendInvoiceQueryRq

        InvoiceFilter = InvoiceQuery.ORInvoiceQuery.InvoiceFilter

        ' Asks for the data-extension values with owner id 0, so that DataExtRetList is filled for
        ' the lines read near the end of the invoice loop.
        InvoiceQuery.OwnerIDList.Add(0)

        ' The selectors are exclusive, checked in this order: a TxnID wins, then a RefNo, and only
        ' when both are empty is the date range applied. The customer name filter below is added
        ' in every case.
        If Len(pTxnID) > 0 Then
            InvoiceQuery.ORInvoiceQuery.TxnIDList.Add(pTxnID)
        Else

            If Len(pRefNo) = 0 And Len(pTxnID) = 0 Then

                If (Len(pFromTxnDate) > 0) And (Len(pToTxnDate) > 0) Then
                    ' CDate raises an error on text it cannot parse, which sends control to Err_.
                    If CDate(pFromTxnDate) > CDate(pToTxnDate) Then
                        Msg = "From Date (" & pFromTxnDate & ")> To Date (" & pToTxnDate & "), only From Date used. Click YES to Continue NO to terminate. "
                        fnDebug(Msg)
                        ' MsgBox returns 7 (vbNo) for NO, which calls CloseEnd. For YES the range
                        ' is narrowed to the single From date, and because pToTxnDate is ByRef the
                        ' caller sees that change.
                        retB = MsgBox(Msg & "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, "MeterBillingMgr")
                        If retB = 7 Then
                            CloseEnd()
                        End If
                        pToTxnDate = pFromTxnDate
                        If retB = vbNo Then
                            Exit Function
                        End If
                    End If
                End If

                ' Either end of the range may be given alone; a missing end leaves that side of
                ' the date filter open.
                If pFromTxnDate <> "" Or pToTxnDate <> "" Then

                    If pFromTxnDate <> "" Then
                        InvoiceFilter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.FromTxnDate.SetValue(CDate(pFromTxnDate))
                    End If

                    If pToTxnDate <> "" Then
                        InvoiceFilter.ORDateRangeFilter.TxnDateRangeFilter.ORTxnDateRangeFilter.TxnDateFilter.ToTxnDate.SetValue(CDate(pToTxnDate))
                    End If

                End If


            Else
                '----------------------------------------------------- RefNo Add
                InvoiceQuery.ORInvoiceQuery.RefNumberList.Add(pRefNo)

            End If

        End If

        ' Without IncludeLineItems, ORInvoiceLineRetList comes back empty and no lines reach
        ' pColLines.
        If pGetLines Then
            InvoiceQuery.IncludeLineItems.SetValue(True)
        End If


        If Len(pName) > 0 Then
            InvoiceQuery.ORInvoiceQuery.InvoiceFilter.EntityFilter.OREntityFilter.FullNameList.Add(pName)
        End If

        '20160831
        Dim xRequest = RequestMsgSetQ.ToXMLString()

        'Do the request and get the response message set object
        ResponseMsgSetQ = QBsessionManager.DoRequests(RequestMsgSetQ)

        rsList = ResponseMsgSetQ.ResponseList

        ' Only one request was appended, so only the first response is read.
        Response = rsList.GetAt(0)
        With frmMain
            ' Every non-zero status returns False. Status 1 (no match) is only logged, and so are
            ' 530 while DoingQBOE and warning severities. All other statuses show a message box.
            If Response.StatusCode <> 0 Then
                Msg = "Error occured.  Status Code = " & CStr(Response.StatusCode) & ", Status Message = " & Response.StatusMessage & ", Status Severity = " & Response.StatusSeverity

                If Response.StatusCode = 1 Then
                    'No error, but no data found

                    On Error GoTo 0

                    Msg = "No invoices were found within  range"
                    fnDebug("Invoice Query Sub " & Msg)
                ElseIf Response.StatusCode = 530 And DoingQBOE Then
                    'Nop, most likely part of AP data bit 20160107
                ElseIf Left(LCase(Response.StatusSeverity), 4) = "warn" Then
                Else
                    '&H80000578
                    MsgBox(Msg, MsgBoxStyle.Exclamation, "Message from QuickBooks")
                End If
                InvoiceQuerySub = False
                Exit Function
            Else
                ' With Option Strict Off, Detail is assigned to the IInvoiceRetList field without
                ' a cast.
                invoiceList = Response.Detail
            End If
        End With

        If Response.StatusCode = 530 And DoingQBOE Then
            Exit Function
        End If

        fnDebug("Invoice Query Sub count=" & invoiceList.Count)

        zItCou = 0

        ' zTNdx is a Short, so an index beyond 32767 raises an overflow that goes to Err_.
        For zTNdx = 0 To invoiceList.Count - 1 Step 1

            fnDebug("invndx=" & zTNdx)
            zNdx = zTNdx

            'Access a InvoiceRet object on a index location in InvoiceRetList
            InvoiceRet = invoiceList.GetAt(zTNdx)

            ' zNdx is reused to hold the value QBGetVal reads from IsPending. An invoice whose
            ' value differs from a non-empty pPending is skipped, together with its lines and
            ' links.
            QBGetVal(InvoiceRet.IsPending, zNdx)

            If Len(pPending) > 0 And zNdx <> pPending Then
                GoTo NextTxnRet
            End If

            If Len(pShipMeth) > 0 Then

                ' The ship-method name is compared with pShipMeth case-insensitively, so "ups"
                ' matches "UPS".
                QBGetValFN(InvoiceRet.ShipMethodRef, zNdx)

                If UCase(zNdx) <> UCase(pShipMeth) Then
                    GoTo NextTxnRet
                End If


            End If

            ' Invoices are added to pColTrns only for range or name queries. A lookup by RefNo or
            ' TxnID still fills pColLinked and pColLines, but leaves pColTrns empty. TxnID and
            ' EditSequence keep the values of the last invoice added.
            If Len(pRefNo) = 0 And Len(pTxnID) = 0 Then
                TxnID = InvoiceRet.TxnID.GetValue()
                EditSequence = InvoiceRet.EditSequence.GetValue()
                pColTrns.Add(InvoiceRet)
            End If

            InvoiceQuerySub = True
            On Error GoTo Err_
            fnDebug("After on error stopit")


            ' Only linked transactions whose type is invoice are kept; payments and other linked
            ' types are ignored.
            If InvoiceRet.LinkedTxnList IsNot Nothing Then

                For zTxnNdx = 0 To InvoiceRet.LinkedTxnList.Count - 1 Step 1

                    zLinkedTxn = InvoiceRet.LinkedTxnList.GetAt(zTxnNdx)

                    If zLinkedTxn.TxnType.GetValue = ENTxnType.ttInvoice Then
                        pColLinked.Add(zLinkedTxn)
                    End If

                Next

            End If

            If InvoiceRet.ORInvoiceLineRetList IsNot Nothing Then

                zProgressX = 0

                For zLineNdx = 0 To InvoiceRet.ORInvoiceLineRetList.Count - 1 Step 1

                    If InvoiceRet.ORInvoiceLineRetList.Count <= 0 Or zLineNdx < 0 Then
                        Msg = "Invoice Query Sub Line Count <=0"
                        fnDebug(Msg)
                        retB = MsgBox(Msg, vbCritical, "MeterBillingMgr")
                        End
                    End If

                    ' Item is reset for every line, so a line without an ItemRef (such as a
                    ' subtotal) leaves it empty instead of carrying the previous line's code.
                    Item = ""
                    'INl really get ORInvoiceLineRet only, since that has ListID and TxnLineID
                    OrInvoiceLineRet = InvoiceRet.ORInvoiceLineRetList.GetAt(zLineNdx)

                    'Item comes out as Nothing if it is a no ItemRef (meaninful) | SubTotal
                    'overriding any from TRN which muct be the last line, (reset below for TRN
                    'Access Ln  (ListID or FullName

                    InvoiceLineRet = OrInvoiceLineRet.InvoiceLineRet
                    'Item code only comes thru with txnID when QB is
                    If InvoiceLineRet Is Nothing Then
                        ' Entries that are not plain invoice lines (InvoiceLineRet is Nothing, as
                        ' for group lines) are skipped and not counted.
                        GoTo NextLine
                    Else
                        If Len(TxnLineID) = 0 Then
                            ' TxnLineID is filled only while it is empty, so once set it keeps the
                            ' first line id seen across all later lines and invoices in this call.
                            TxnLineID = InvoiceLineRet.TxnLineID.GetValue
                        End If
                        If OrInvoiceLineRet.InvoiceLineRet.ItemRef IsNot Nothing Then
                            Item = OrInvoiceLineRet.InvoiceLineRet.ItemRef.FullName.GetValue()
                        End If

                        'below is for the dummy (subtotal only), 
                        'In that case OrInvoiceLineRet.InvoiceLineRet.ItemRef Is nothing so we don't want to match prod code

                        pColLines.Add(OrInvoiceLineRet)
                    End If

                    zItCou = zItCou + 1

                    ' zItCou counts lines over all invoices together. The limit of 30000 stops the
                    ' loop before the Short counter could overflow at 32767.
                    If zItCou > 30000 Then
                        Msg = "Invoice Query Sub Next Line Loop encountered"
                        fnDebug(Msg)
                        retB = MsgBox(Msg, MsgBoxStyle.Critical, "MeterBillingMgr")
                        CloseEnd()
                    End If

NextLine:
                Next

            End If

            ' Only the line left in OrInvoiceLineRet and InvoiceLineRet after the line loop is
            ' examined, which is the invoice's last line entry.
            If InvoiceRet.ORInvoiceLineRetList Is Nothing Then GoTo SkipDataExt
            If OrInvoiceLineRet.InvoiceLineRet Is Nothing Then GoTo SkipDataExt

            If InvoiceLineRet.DataExtRetList IsNot Nothing Then

                For zProgressX = 0 To OrInvoiceLineRet.InvoiceLineRet.DataExtRetList.Count - 1 Step 1

                    ' Each data-extension entry's owner, name, type and value are read into locals
                    ' that are overwritten on every pass.
                    DataExtRet = InvoiceLineRet.DataExtRetList.GetAt(zProgressX)

                    If DataExtRet.OwnerID IsNot Nothing Then
                        zOwnerID = DataExtRet.OwnerID.GetValue()
                    End If
                    zDataExtName = DataExtRet.DataExtName.GetValue()
                    zDataExtType = DataExtRet.DataExtType.GetValue()
                    zDataExtValue = DataExtRet.DataExtValue.GetValue()

                Next
            Else
                GoTo SkipDataExt
            End If

' Both labels sit at the end of the invoice loop body, so filtered-out invoices and invoices
' without data extensions both continue with the next invoice.
NextTxnRet:
SkipDataExt:

        Next

        fnDebug("Invoice Query Sub Exit OK")
        Exit Function
' On error the number and description are kept in Ern and Erd. In testing, execution stops and
' resumes the failing statement; otherwise the error is reported and the function returns whatever
' result it had already set.
Err_:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Invoice Query sub Err=" & Ern & " " & Erd

        If MyTesting Then
            Stop : Resume
        End If

        DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        Exit Function
assert:
        If MyTesting Then
            Stop : Resume
        End If

        Exit Function


    End Function


End Module
