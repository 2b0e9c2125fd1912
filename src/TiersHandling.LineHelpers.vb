Option Strict Off
Option Explicit On

''' <summary>
''' Per-customer billing state that the tier routines read while the invoice lines of one reading
''' are built, and the small helpers they share. The billing loop sets the customer fields before
''' it calls DoTheTableRow / CreateUsageLinesFromTable; DoQuantity sets the quantity fields.
''' </summary>
Partial Module TiersHandling
    ''' <summary>
    ''' Full name of the customer being billed; the invoice's customer with qbCommon.ListID.
    ''' </summary>
    Public CustomerNm As String = ""
    ''' <summary>
    ''' Service date put on each invoice line (usually the reading date); "" sets none.
    ''' </summary>
    Public sServiceDate As String = ""
    ''' <summary>
    ''' Text put in place of "%type%" in the tier item names, e.g. "Res" makes "Water-%type%" into
    ''' "Water-Res".
    ''' </summary>
    Public ThisTypePart1 As String = ""
    ''' <summary>
    ''' Units a tier rate is quoted per (1, 1000, or 10 ^ precision field); CalcTiered divides the
    ''' rates by it.
    ''' </summary>
    Public lUnits As Integer = 1
    ''' <summary>
    ''' Usage after the meter multiplier and the usage-units division, set by DoQuantity.
    ''' </summary>
    Public QtyAfterMultDbl As Double
    Public QtyAfterMultStr As String = ""
    ''' <summary>
    ''' Usage less the tier minimum, as billed on the usage line.
    ''' </summary>
    Public QtyLessMinDbl As Double
    Public QtyLessMinStr As String = ""
    ''' <summary>
    ''' The current reading as it was read, before any conversion; shown in reading warnings.
    ''' </summary>
    Public sQtyOrig As String = ""
    ''' <summary>
    ''' The last reading-history text ("reading date") CreateUsageLinesFromTable built, kept
    ''' across calls.
    ''' </summary>
    Private CreateUsageLinesFromTable_LastRead As String = ""

    ''' <summary>
    ''' Index of pItem in the item tables (ItemXFNAR, full names): exact match first, then ignoring
    ''' case; -1 when pItem is "" or not found.
    ''' </summary>
    Public Function GetThisItemXNdxFun(ByVal pItem As String) As Integer
        Dim Ndx As Integer
        If pItem = "" OrElse ItemXFNAR Is Nothing Then Return -1
        For Ndx = 0 To Math.Min(ItemXNdx, ItemXFNAR.Length) - 1
            If ItemXFNAR(Ndx) = pItem Then Return Ndx
        Next
        For Ndx = 0 To Math.Min(ItemXNdx, ItemXFNAR.Length) - 1
            If UCase(ItemXFNAR(Ndx)) = UCase(pItem) Then Return Ndx
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Value of cell pCellRef (column letters &amp; pRow, e.g. "F12") of the current input row:
    ''' from the open worksheet for a spreadsheet run, else from the row's fields in Flds (1 = A).
    ''' "" when the cell is empty or absent.
    ''' </summary>
    Public Function GetFromWSOrFixPos(ByVal pCellRef As String, ByVal pRow As Integer, Optional ByVal pTrim As Boolean = True) As String
        Dim S As String = ""
        Dim ColL As String = pCellRef
        Dim n As Short
        Try
            If ColL.EndsWith(CStr(pRow)) Then ColL = Left(ColL, Len(ColL) - Len(CStr(pRow)))
            ColL = UCase(Trim(ColL))
            If ColL = "" Then Return ""
            If DoingXLS AndAlso wsAR IsNot Nothing AndAlso ThisFileNdx <= UBound(wsAR) AndAlso wsAR(ThisFileNdx) IsNot Nothing Then
                Dim V As Object = wsAR(ThisFileNdx).Range(ColL & pRow).Value
                If V IsNot Nothing Then S = CStr(V)
            Else
                n = Col2Int(ColL)
                If Flds IsNot Nothing AndAlso n > 0 AndAlso n <= UBound(Flds) Then S = Flds(n)
            End If
        Catch ex As Exception
            fnDebug("Get From WS Or Fix Pos " & pCellRef & " Err=" & ex.Message, 5)
            S = ""
        End Try
        If S Is Nothing Then S = ""
        If pTrim Then S = Trim(S)
        Return S
    End Function

    ''' <summary>
    ''' Prepares CFLineData (the line custom fields) for the next invoice line; pLineKind "B" is a
    ''' base or service line, "" a usage line. Entries already there are kept and closed with "|" so
    ''' that the next entry starts cleanly. Nothing is needed when line data extensions are not
    ''' supported.
    ''' </summary>
    Public Sub SetCFs(ByVal pLineKind As String)
        If Not qbCommon.bQBsupportLineDEs Then Exit Sub
        If CFLineData Is Nothing Then CFLineData = ""
        If CFLineData <> "" AndAlso Not CFLineData.EndsWith("|") Then CFLineData &= "|"
    End Sub

    ''' <summary>
    ''' Puts the item's own description into the line description (qbCommon.Desc) when that is
    ''' still empty. True when a description is in place; False, with pOutReason, for an index out
    ''' of range or an item without description.
    ''' </summary>
    Public Function SetItemBaseDesc(ByVal pItemNdx As Integer, Optional ByRef pOutReason As String = "") As Boolean
        If Desc <> "" Then Return True
        If ItemXDescAR Is Nothing OrElse pItemNdx < 0 OrElse pItemNdx > UBound(ItemXDescAR) OrElse pItemNdx >= ItemXNdx Then
            fnDebug("Set Item Base Desc, item index out of range " & pItemNdx, 5)
            Return False
        End If
        Desc = ItemXDescAR(pItemNdx)
        If Desc Is Nothing Then Desc = ""
        If Desc = "" Then
            fnDebug("Set Item Base Desc, no description for " & ItemXFNAR(pItemNdx), 5)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Usage of the current customer's reading (pReadingNdx, or ThisReadingPerCustNdx when
    ''' negative): current less previous reading, carried over the meter's maximum digits when the
    ''' meter rolled over, times the meter multiplier. pReportOnly only returns it in pOutQtyDbl.
    ''' Otherwise it also sets QtyDbl/QtyStr, sQtyOrig and QtyAfterMultDbl/Str (through DoRoundings,
    ''' which applies the usage units and the Rounding of the reading's usage row). A non-reading
    ''' bills the minimum (usage 0) when the main window's "non-reading is minimum" option is on,
    ''' else returns False so the reading is skipped.
    ''' </summary>
    Public Function DoQuantity(ByRef pCustomerID As String, Optional ByRef pOutQtyDbl As Double = -9, Optional ByVal pReportOnly As Boolean = False, Optional ByVal pReadingNdx As Short = -3, Optional ByRef pOutReason As String = "") As Boolean
        Dim n As Short
        Dim CurrStr As String = ""
        Dim UsageDbl As Double
        Dim Digits As Integer
        Dim LessAllowedDbl As Double
        pOutReason = ""
        Try
            n = If(pReadingNdx < 0, ThisReadingPerCustNdx, pReadingNdx)
            If n < 0 Then n = 0
            If CurrReadingDblByCustNdxAR Is Nothing OrElse PrevReadingDblAR Is Nothing OrElse
                    n > UBound(CurrReadingDblByCustNdxAR) OrElse n > UBound(PrevReadingDblAR) Then
                pOutReason = "No reading " & n & " for " & pCustomerID
                Return False
            End If
            If CurrReadingStrByCustNdxAR IsNot Nothing AndAlso n <= UBound(CurrReadingStrByCustNdxAR) Then CurrStr = Trim(CurrReadingStrByCustNdxAR(n))
            If CurrStr Is Nothing Then CurrStr = ""

            bNonRead = (CurrStr = "" OrElse CurrStr = NoReadingInd)
            If bNonRead Then
                If Not FormMain.chks(chksNonReadingIsMinEn).Checked Then
                    pOutReason = "No reading for " & pCustomerID
                    Return False
                End If
                UsageDbl = 0
            Else
                UsageDbl = CurrReadingDblByCustNdxAR(n) - PrevReadingDblAR(n)
                ' A meter that passed its maximum reading starts again at zero.
                If UsageDbl < 0 AndAlso ThisReadingAsPerSettingsNdx > -1 AndAlso FormReadings.txtReadingMaxDigits IsNot Nothing AndAlso
                        ThisReadingAsPerSettingsNdx < FormReadings.txtReadingMaxDigits.Count Then
                    Digits = Val(FormReadings.txtReadingMaxDigits(ThisReadingAsPerSettingsNdx).Text)
                    If Digits > 0 AndAlso PrevReadingDblAR(n) < 10 ^ Digits Then
                        UsageDbl = 10 ^ Digits - PrevReadingDblAR(n) + CurrReadingDblByCustNdxAR(n)
                    End If
                End If
                If MultiplierDbl > 0 Then UsageDbl *= MultiplierDbl
            End If
            pOutQtyDbl = UsageDbl
            If pReportOnly Then Return True

            sQtyOrig = CurrStr
            If CurrReadingOrigStrByCustNdxAR IsNot Nothing AndAlso n <= UBound(CurrReadingOrigStrByCustNdxAR) Then
                If CurrReadingOrigStrByCustNdxAR(n) <> "" Then sQtyOrig = CurrReadingOrigStrByCustNdxAR(n)
            End If
            QtyDbl = UsageDbl
            QtyStr = CStr(QtyDbl)
            QtyAfterMultDbl = UsageDbl
            QtyAfterMultStr = CStr(QtyAfterMultDbl)
            DoRoundings(QtyAfterMultDbl, LessAllowedDbl, QtyAfterMultStr, ThisReadingAsPerSettingsNdx, pOutReason) ' the reading's usage row of the customer type (its Rounding)
            pOutQtyDbl = QtyAfterMultDbl
            Return True
        Catch ex As Exception
            pOutReason = "Do Quantity Err=" & Err.Number & " " & ex.Message
            fnDebug(pOutReason, 5, False, True, True, False, False, False, 3000000)
            Return False
        End Try
    End Function
End Module
