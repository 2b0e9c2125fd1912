Partial Module TiersHandling

    Public Function FileReadAndLoadTiers(ByVal pFFN As String, ByVal pOutCodesAR As String(,), ByVal pValAR As String(,,), ByVal pEntityNdx As Integer, ByVal pU1ValNdx As Integer,
                                         ByVal pFileTypeEn As String, ByVal pDim1Max As Int16, ByVal pCustTypeNotUsed As Object, ByVal pRangeStart As Integer, Optional ByVal pVal2ARNotUsed As Integer = 0,
                                         Optional ByVal RangeStart2NotUsed As Integer = 0, Optional ByVal pVal3ARNotUsed As Integer = 0, Optional ByVal pRangeStart3NotUsed As Integer = 0,
                                         Optional ByVal pPricedPerUnit2 As Boolean = True, Optional ByVal pRedim As Boolean = False, Optional ByVal pRowOnTop As Boolean = True, Optional ByVal pLblCols As Integer = 10, Optional ByVal pExtraDims As Integer = 0,
                                         Optional ByRef pOutReason As String = "") _
            As Boolean

        Dim ReturnBol As Boolean
        Dim n, o As Integer
        Dim TheFN, sT, TheFType, sX As String
        Dim iGrv As Integer
        Dim Lfile As Long
        Dim Z As Integer
        Dim s As String
        Dim LegendFound, LegendFoundBefore, TierFound, X As Boolean
        Dim TiersHdrAR As String() = Nothing
        Dim I, J, t, TierEnd, tNdx As Integer
        Dim TierUtilLastFound As String
        Dim sItem As String
        Dim MaxNdx, tInc, tInc2, TierBaseNdx, V As Integer
        Dim ts, fLast As String
        Dim s1 As String

        pOutReason = ""
        TierNoOfItems = 0
        TierTaxAnyBol = False
        Try
            TierFFn = TheFFN

            sAR = Split(pFFN, "\")
            n = UBound(sAR)
            sAR2 = Split(sAR(n), ".")
            o = UBound(sAR2)
            TheFType = LCase(sAR2(o))

            If My.Computer.FileSystem.FileExists(pFFN) = False Then
                Msg = "Price file could not be found " & vbCrLf & pFFN
                pOutReason = Msg
                retB = MsgBox(Msg, MsgBoxStyle.Information, "MeterBillingMgr")
                Exit Function
            End If
            Call GetPathData(pFFN, TheFN, sT, TheFType, sX, "")
            TheFType = LCase(TheFType)
            CommonM.TheFN = TheFN
            CommonM.TheFType = TheFType
            iGrv = Val(frmSettings.txtPricesCols.Text)
            Row = 1
            InCnt = 0
            Lfile = 30000

            TierItemPrefix = ""
            ' The "xls" prefix test accepts xls, xlsx and xlsm, and csv files go through the same
            ' workbook path. Text files are read as tab-separated lines, and any other extension
            ' ends the load with an error dialog.
            If Left$(TheFType, Len("xls")) = "xls" OrElse TheFType = "csv" Then
                Try
                    frmSplash.lblMsg.Text = "Opening file " & pFFN

                Catch ex As Exception
                End Try
                ' The sheet to open comes from the main form's tier sheet box. When that box is
                ' blank, "1" is passed to openSS instead.
                s = Trim(FormMain.txtTierSheet.Text)
                If s = "" Then
                    s = "1"
                End If

                openSS(pFFN, WB, WS, s, False, "O", True, "", "")

                Try
                    frmSplash.lblMsg.Text = "Getting Cell Names "
                Catch ex As Exception
                    'ignore
                End Try

                Z = 0
                ' For workbooks, the used-range row and column counts replace the defaults of
                ' 30000 rows and the settings column count.
                Lfile = WS.UsedRange.Rows.Count
                iGrv = WS.UsedRange.Columns.Count
                ' The column count is clamped so that ColNames(iGrv) stays a valid index. For
                ' example, 40 used columns with a ColNames upper bound of 26 reads only columns A
                ' through ColNames(26).
                If iGrv > UBound(ColNames) Then iGrv = UBound(ColNames)

            ElseIf TheFType = "txt" Then
                FileOpen(1, pFFN, OpenMode.Input, OpenAccess.Read, OpenShare.Shared, -1)

            Else
                pOutReason = "Tier File Type not supported " & TheFType
                DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                GoTo ExitTag1
            End If

            ' The legend key and value arrays start with five slots of room and grow five at a
            ' time when LegendNdx passes their bound.
            LegendNdx = 0
            ReDim LegendKeyAR(LegendNdx + 5)
            ReDim LegendValAR(LegendNdx + 5)

            LegendFound = False
            LegendFoundBefore = False
            ' TierColsAR maps each heading meaning to its column number, and 0 means the heading
            ' was not seen. Slots: 0 Legend, 1 first Excess, 2 Max, 3 Class, 4 Template, 5 Is Tax
            ' Item, 6 Qty In CF, 7 Is Not Tiered, 8 first Amt, 9 Item Base, 10 Combine, 11 Default
            ' Usage Item, 12 Base column of the "item based on" legend row, 13 Placement, 14
            ' CapAmt, 15 Ignore Base Allowed.
            ReDim TierColsAR(15)
            TierFound = False
            TierMax = 0

            ' Each row is handled in one of four ways. A blank row is skipped. A row in the legend
            ' section is stored as a legend pair. A heading row builds the column map at label 99.
            ' Any later row is stored as one tier entry at label 100. Label 102 then looks for a
            ' Legend keyword, which starts legend mode for the rows that follow.
            For Row = 1 To Lfile
                If Left$(TheFType, Len("xls")) = "xls" OrElse TheFType = "csv" Then
                    If iGrv >= UBound(ColNames) Then iGrv = UBound(ColNames)
                    ' One range read per row returns a 1-based two-dimensional array. Flds(0) is
                    ' left empty, so field numbers equal spreadsheet column numbers (A=1).
                    s = "A" & Row & ":" & ColNames(iGrv) & Row
                    War = WS.Range(s).Value
                    iFlds = UBound(War, 2)
                    ReDim Flds(iFlds)
                    For I = 1 To iFlds
                        Flds(I) = Trim(War(1, I))
                    Next I
                    I = I
                    TierNoOfItems = WS.UsedRange.Rows.Count

                ElseIf TheFType = "txt" Then
                    ' Text rows are split on tabs into NxtFlds and shifted up by one. This gives
                    ' them the same 1-based numbering as spreadsheet rows; the file's end ends the rows.
                    If EOF(1) Then Exit For
                    s = LineInput(1)
                    InCnt = 1
                    ParseIt(s, NxtFlds, vbTab, True, 30, True, 0)
                    iFlds = iFlds + 1 ' ParseIt from index 0 leaves the last index; rows count their fields
                    ReDim Flds(iFlds)
                    For I = 0 To iFlds - 1
                        Flds(I + 1) = Trim(NxtFlds(I))
                    Next I
                    TierNoOfItems = 100

                Else
                    pOutReason = "Tiers File Type not supported  (2)" & TheFFN
                    DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0,
                                     Nothing, False, Nothing, 1, False, False)
                    GoTo ExitTag1
                End If

                ' A row whose fields are all empty joins to "". Continue For then skips it
                ' completely, including the Legend keyword check at 102.
                s = Join(Flds, "")
                If s = "" Then Continue For
                ' Inside the legend section, a row containing "item based on" records the column
                ' whose text contains BASE into slot 12.
                If LegendFound Then
                    If InStr(LCase(s), "item based on") > 0 Then
                        For I = 0 To UBound(Flds)
                            If InStr(UCase(Flds(I)), "BASE") > 0 Then
                                TierColsAR(12) = I
                            End If
                        Next I
                    End If

                    LegendFoundBefore = True
                    ' A cell reading "TierItemPrefix=", in any case, sets TierItemPrefix from the
                    ' cell just to its right.
                    For I = 1 To UBound(Flds)
                        If UCase(Flds(I)) = UCase("TierItemPrefix=") Then
                            If I < UBound(Flds) Then TierItemPrefix = Flds(I + 1)
                            Exit For
                        End If
                    Next I

                    ' This test ends the legend section and sends the row straight to heading
                    ' processing. It applies while the Item Base column is still unmapped and
                    ' either the legend key cell is empty or the first cell is Water or Util
                    ' Name:.
                    If (Flds(TierColsAR(0)) = "" Or UCase(Flds(1)) = "WATER" Or UCase(Flds(1)) = "UTIL NAME:") And TierColsAR(9) = 0 Then
                        LegendFound = False
                        GoTo 99
                    End If

                    ' A legend pair is the cell in the Legend column and the cell to its right.
                    ' For example, with Legend in column 2, the key comes from column 2 and the
                    ' value from column 3. When both cells are empty, the legend section ends.
                    If Flds(TierColsAR(0)) = "" And Flds(TierColsAR(0) + 1) = "" Then
                        LegendFound = False
                    Else
                        If LegendNdx > UBound(LegendKeyAR) Then
                            ReDim Preserve LegendKeyAR(LegendNdx + 5)
                            ReDim Preserve LegendValAR(LegendNdx + 5)
                        End If

                        LegendKeyAR(LegendNdx) = Flds(TierColsAR(0))
                        LegendValAR(LegendNdx) = Flds(TierColsAR(0) + 1)

                        LegendNdx = LegendNdx + 1
                    End If
                    ' Jumping to 102 lets a Legend keyword on this same row reset the legend
                    ' column.
                    GoTo 102
                End If

                ' A heading row is recognized by Water, Sewer or Util Name: in the first cell, but
                ' only while TierColsAR(9) is still 0. Once Item Base has been mapped, a row
                ' starting with Water is read as tier data.
                If Not ((UCase(Flds(1)) = "WATER" Or UCase(Flds(1)) = "SEWER" Or UCase(Flds(1)) = "UTIL NAME:") And TierColsAR(9) = 0) Then GoTo 100
99:

                ' X records that a heading row was seen, and it is checked after the loop.
                ' TiersHdrAR keeps the heading texts so that the base-amount loop can tell what
                ' kind of column it is reading.
                LegendFound = False
                TierFound = True
                X = True
                TiersHdrAR = Flds.Clone
                Msg = ""
                For I = 1 To iFlds
                    ' For Excess and Amt, the first matching column wins because they are only set
                    ' while still below 1. For every other heading, the last match wins. Max and
                    ' Class are matched by prefix; the rest must match the whole cell.
                    If UCase(Microsoft.VisualBasic.Left(Flds(I), 6)) = "EXCESS" Then
                        If TierColsAR(1) < 1 Then
                            TierColsAR(1) = I
                        End If
                        LegendFound = False
                    ElseIf UCase(Left$(Flds(I), 3)) = "MAX" Then
                        TierColsAR(2) = I
                    ElseIf UCase(Flds(I)) = "AMT" Then
                        If TierColsAR(8) < 1 Then
                            TierColsAR(8) = I
                        End If
                    ElseIf UCase(Flds(I)) = "ITEM BASE" Then
                        TierColsAR(9) = I
                    ElseIf UCase(Left$(Flds(I), 5)) = "CLASS" Then
                        TierColsAR(3) = I
                    ElseIf UCase(Flds(I)) = "IS TAX ITEM" Then
                        TierColsAR(5) = I
                    ElseIf UCase(Flds(I)) = "TEMPLATE" Then
                        TierColsAR(4) = I
                    ElseIf UCase(Flds(I)) = "COMBINE" Then
                        TierColsAR(10) = I
                    ElseIf UCase(Flds(I)) = "PLACEMENT" Then
                        TierColsAR(13) = I
                    ElseIf UCase(Flds(I)) = UCase("Default Usage Item") Then
                        TierColsAR(11) = I
                    ElseIf UCase(Flds(I)) = "CAPAMT" Then
                        TierColsAR(14) = I
                    ElseIf UCase(Flds(I)) = "xxxxxxxxxxx" Then
                        TierColsAR(10) = I
                    ElseIf UCase(Flds(I)) = "IGNORE BASE ALLOWED" OrElse
                            UCase(Flds(I)) = "BASE ALLOWED IGNORED" Then
                        TierColsAR(15) = I
                    ElseIf UCase(Flds(I)) = "QTY IN CF" Then
                        TierColsAR(6) = I
                    ElseIf UCase(Flds(I)) = "IS NOT TIERED" Then
                        TierColsAR(7) = I
                    End If
                Next


                Msg = ""
                For J = 0 To UBound(TierColsAR)
                    If TierColsAR(J) = 0 Then
                        If LegendFoundBefore OrElse J <> TierColsAR(0) Then
                            I = I
                            s = J & " " & TiersColHdrAR(J) & ","
                        End If
                    End If
                Next J
                If Msg <> "" Then
                    Msg = "At least one Tiers file heading is missing Col Nos.=" & Msg & vbCrLf & pFFN & Msg

                    DoErrorsNoReturnCancel(Msg, "ERROR" & vbTab & Msg & vbTab & Row & vbTab & vbTab & Msg, vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0,
                                           Nothing, False, Nothing, 1, False)
                    If retB = vbCancel Then
                        GoTo ExitTag1
                    End If
                End If

                ' TierEnd becomes the last column of the first run of filled cells starting at
                ' column 4, and t becomes the first blank column after it. For example, with
                ' columns 1–7 filled, column 8 blank, 9–12 filled and 13 blank: TierEnd=7, t=8,
                ' the second loop exits at 13, and TierNoOf=13-8=5.
                If Flds(3) <> "" Then
                    t = 4
                    For I = 4 To iFlds
                        If Flds(I) = "" Then
                            Exit For
                        End If
                    Next I
                    TierEnd = I - 1
                    t = I
                    For I = t + 1 To iFlds
                        If Flds(I) = "" Then
                            Exit For
                        End If
                    Next I
                    TierNoOf = I - t
                End If

                ' CheckTiersBounds is called with True only while no tier rows have been stored
                ' yet.
                If TierMax = 0 Then
                    CheckTiersBounds(True, TierMax + 20, 20, -5, False, "")
                End If
                GoTo 102

100:

                ' Data rows are stored only after a heading row has set TierFound. A row whose
                ' tab-joined text starts with six tabs has Flds(0) through Flds(5) empty. Such a
                ' row is skipped and does not advance TierMax.
                If TierFound Then
                    CheckTiersBounds(False, 50, 10, -5, False, "")

                    s = Join(Flds, vbTab)
                    If Microsoft.VisualBasic.Left(s, 6) <> vbTab & vbTab & vbTab & vbTab & vbTab & vbTab Then
                        ' A blank utility cell inherits the last non-blank utility name. This
                        ' means a name only needs to appear on the first row of its group.
                        If Flds(1) = "" Then
                            Flds(1) = TierUtilLastFound
                        End If
                        TierUtilAR(TierMax) = Trim(Flds(1))

                        TierTypeAR(TierMax) = Trim(Flds(2))
                        TierSizeAR(TierMax) = Trim(Flds(3))
                        TierCodeAR(TierMax) = Trim(Flds(4))
                        o = I

                        If Flds(1) <> "" Then
                            TierUtilLastFound = Flds(1)
                        End If

                        ' Columns 5 through TierEnd hold billing item names, stored at first index
                        ' I-5. Each name is matched without regard to case against ItemXFNAR(0 to
                        ' ItemXNdx-1). For example, column 6 "Water Usage" matching ItemXFNAR(3)
                        ' sets TierItemXPtrAR(1, TierMax)=3. A pointer with no match is left as it
                        ' was.
                        For I = 5 To TierEnd
                            TierItemAR(I - 5, TierMax) = Flds(I)
                            sItem = UCase(TierItemAR(I - 5, TierMax))
                            If sItem <> "" Then
                                For N = 0 To ItemXNdx - 1
                                    If sItem = UCase(ItemXFNAR(N)) Then
                                        TierItemXPtrAR(I - 5, TierMax) = N
                                        Exit For
                                    End If
                                Next
                                If TierItemXPtrAR(I - 5, TierMax) < 0 Then I = I
                            End If
                        Next

                        ' The cell in column TierEnd also serves as the row's default item, and it
                        ' gets its own pointer lookup in the same way.
                        TierItemDefaultAR(TierMax) = Flds(TierEnd)
                        sItem = UCase(TierItemDefaultAR(TierMax))
                        If sItem <> "" Then
                            For N = 0 To ItemXNdx - 1
                                If sItem = UCase(ItemXFNAR(N)) Then
                                    TierItemDefaultXPtrAR(TierMax) = N
                                    Exit For
                                End If
                            Next
                            If TierItemDefaultXPtrAR(TierMax) < 0 Then I = I
                        End If

                        If TierColsAR(9) > -1 Then
                            ' The Item Base cell is stored in the ThisTierBaseTierInRowNdx slot of
                            ' TierBaseItemAR. It is then matched to an item pointer in the same
                            ' way as the item columns.
                            TierBaseItemAR(ThisTierBaseTierInRowNdx, TierMax) = Flds(TierColsAR(9))
                            sItem = UCase(TierBaseItemAR(ThisTierBaseTierInRowNdx, TierMax))
                            If sItem <> "" Then
                                For N = 0 To ItemXNdx - 1
                                    If sItem = UCase(ItemXFNAR(N)) Then
                                        TierBaseItemXPtrAR(TierMax) = N
                                        Exit For
                                    End If
                                Next
                                If TierBaseItemXPtrAR(TierMax) < 0 Then I = I
                            End If
                        Else
                            I = I
                        End If

                        If TierColsAR(15) > -1 Then
                            s = UCase(Microsoft.VisualBasic.Left(Flds(TierColsAR(15)), 1))
                            ' Base allowed is treated as ignored when the cell's first character
                            ' is Y, 1 or T, in any case.
                            TierBaseAllowedIgnoredAR(TierMax) = s = "Y" OrElse s = "1" OrElse s = "T"
                        End If

                        I = TierColsAR(2)
                        ' The Max flag is set by Y or X in the Max column.
                        TierMaxBolAR(TierMax) = UCase(Flds(TierColsAR(2))) = "Y" OrElse UCase(Flds(TierColsAR(2))) = "X"
                        MaxNdx = 0
                        tInc = 3

                        If TierMax = 0 Then
                            TierBaseNdxMax = 0
                        End If

                        I = t
                        ' Base amounts are read in groups of three columns (amount, usage, item),
                        ' starting at the first Amt column. The group number is TierBaseNdx = (V -
                        ' TierColsAR(8)) / 3. For example, with Amt at column 20, group 0 uses
                        ' columns 20–22 and group 1 uses 23–25. Reading stops at an empty cell, at
                        ' an Excess heading, or at any heading other than Amt, Allowed or Item
                        ' Base.
                        For V = TierColsAR(8) To iFlds Step tInc
                            TierBaseNdx = (V - TierColsAR(8)) / tInc
                            sT = UCase(TiersHdrAR(V))
                            If Not (Flds(V) <> "" AndAlso TierBaseNdx < TierBaseAmtDblAR.GetLength(0) AndAlso (sT = "AMT" OrElse sT = "ALLOWED" OrElse sT = "ITEM BASE")) OrElse sT.StartsWith("EXCESS") Then
                                Exit For
                            End If

                            D = FixVal(Flds(V), False, True)
                            ' Each amount is stored both as a Double and as a string formatted
                            ' with FormatAmt.
                            TierBaseAmtDblAR(TierBaseNdx, TierMax) = D
                            TierBaseAmtStrAR(TierBaseNdx, TierMax) = D.ToString(FormatAmt)
                            I = V + 1
                            D = FixVal(Flds(I), False, True)
                            TierBaseUsageDblAR(TierBaseNdx, TierMax) = D
                            I = I + 1
                            TierBaseItemAR(TierBaseNdx, TierMax) = Flds(I)

                            ' Only the first tier row counts groups into TierBaseNdxMax, so that
                            ' row sets the number of base groups for the whole table.
                            If TierMax = 0 Then
                                TierBaseNdxMax = TierBaseNdxMax + 1
                            End If
                        Next V

                        If TierBaseNdxMax = 0 Then I = I

                        If TierColsAR(13) > 0 Then
                            TierPlacementAR(TierMax) = Flds(TierColsAR(13))
                        End If

                        t = 0
                        ' In the Combine column, a first character of Y or T sets combine, and A
                        ' sets use-above-reading. Any text after "/" becomes the quantity block.
                        ' For example, "Y/1000" sets combine and TierQtyBlockDBLAR to 1000.
                        TierCombineBolAR(TierMax) = Left(UCase(Flds(TierColsAR(10))), 1) = "Y" OrElse Left(UCase(Flds(TierColsAR(10))), 1) = "T"
                        TierCombineUseAboveReadingBolAR(TierMax) = Left(UCase(Flds(TierColsAR(10))), 1) = "A"
                        If TierColsAR(14) > 0 Then
                            TierCapAmtDblAR(TierMax) = FixVal(Flds(TierColsAR(14)), False, True)
                        End If
                        sAR = Split(UCase(Flds(TierColsAR(10))), "/")
                        sarCnt = UBound(sAR)
                        If sarCnt > 0 Then
                            TierQtyBlockDBLAR(TierMax) = Val(sAR(1))
                        End If

                        '=== Tier Rates for each TierCode per Section (Hdr Label Like "Excess 0-999") ============
                        tInc2 = 2
                        ' Excess tiers are read as column pairs, a rate followed by a usage limit,
                        ' starting at the first Excess column. With Excess at column 30, tier 0
                        ' uses columns 30–31 and tier 1 uses 32–33. t counts tiers and stops at
                        ' the first empty rate cell or at the first dimension of TierRates2DDblAR.
                        For MaxNdx = TierColsAR(1) To iFlds Step tInc2
                            If Flds(MaxNdx) = "" OrElse t >= TierRates2DDblAR.GetLength(0) Then
                                Exit For
                            End If

                            D = FixVal(Flds(MaxNdx + tNdx), False, True)
                            TierRates2DDblAR(t, TierMax) = D

                            D = FixVal(Flds(MaxNdx + tNdx + 1), False, True)
                            TierUsage2DDblAR(t, TierMax) = D

                            ' Usage limits within a row must not fall. Each nonzero limit is
                            ' compared with the previous tier's limit held in D2; for example,
                            ' limits 1000 then 500 raise the dialog. A zero limit is exempt.
                            ' Cancel shows the message, re-enables the controls through SetCtls
                            ' and returns False.
                            If t > 0 Then
                                If D < D2 AndAlso D <> 0 Then
                                    Msg = "Tier usage < previous Row=" & Row & ", Usage=" & Flds(MaxNdx + tNdx + 1) & vbCrLf & "in file " & pFFN
                                    DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & Row & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0,
                                                     Nothing, False, Nothing,
                                                     1, False, False)
                                    If retB = vbCancel Then
                                        lblMsgCurr.Text = Msg
                                        SetCtls(True, Nothing)
                                        GoTo ExitTag1
                                    End If
                                End If
                            End If
                            D2 = D
                            t = t + 1
                        Next MaxNdx


                        MaxNdx = MaxNdx + 1
                        TierClassAR(TierMax) = Flds(TierColsAR(3))
                        ts = ""
                        ' A template name must match an active invoice template in
                        ' TemplateCollection, without regard to case. A match jumps to 101 and
                        ' skips the warning. A name with no match is added to ts (unless it
                        ' repeats the previous unmatched name) and is cleared from the row, so
                        ' that row carries no template.
                        If TierColsAR(4) > -1 Then
                            TierTemplateAR(TierMax) = Flds(TierColsAR(4))
                            s = UCase(TierTemplateAR(TierMax))
                            If TierTemplateAR(TierMax) <> "" Then
                                For Each TemplateRet In TemplateCollection
                                    If TemplateRet.IsActive.GetValue = True Then
                                        If TemplateRet.TemplateType.GetValue = Interop.QBFC16.ENTemplateType.ttInvoice Then
                                            If s = UCase(TemplateRet.Name.GetValue) Then
                                                GoTo 101
                                            End If
                                        End If
                                    End If
                                Next
                                If fLast <> s Then
                                    ts = ts & TierTemplateAR(TierMax) & " "
                                End If
                                fLast = s

                                TierTemplateAR(TierMax) = ""
                            End If
                        End If

                        ' Because ts is reset on every row, the warning covers only the current
                        ' row. Cancel stops the load and returns False.
                        If ts <> "" Then
                            Msg = "The following templates in the Tiers table where not found in " & AccntAp & vbCrLf & ts
                            DoErrorsNoReturnCancel(Msg, "WARNING", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", MsgBoxStyle.YesNoCancel, 7, False, False, 0, 0,
                                                   Nothing, False, Nothing, 1, False)
                            If retB = vbCancel Then
                                lblMsgCurr.Text = "Canceled (FRALT07584)"
                                GoTo ExitTag1
                            End If
                        End If
101:

                        ' The upper-cased text of the tax cell is kept as it is. The flag is true
                        ' for Y, T or 1. TierTaxAnyBol latches to True once any row is a tax item,
                        ' and it stays True for the rest of the load.
                        s = Trim(UCase(Flds(TierColsAR(5))))
                        TierTaxItemCtlStrAR(TierMax) = s
                        TierTaxItemBolAR(TierMax) = s = "Y" OrElse s = "T" OrElse s = "T" OrElse s = "1"
                        If TierTaxAnyBol = False Then TierTaxAnyBol = TierTaxItemBolAR(TierMax)

                        ' The Qty In CF and Is Not Tiered flags are read only when their headings
                        ' were found. Y, T or 1 sets them.
                        If TierColsAR(6) > 0 Then
                            s = Trim(UCase(Flds(TierColsAR(6))))
                            TierQtyInCFAR(TierMax) = s = "Y" OrElse s = "T" OrElse s = "1"
                        End If
                        If TierColsAR(7) > 0 Then
                            s = Trim(UCase(Flds(TierColsAR(7))))
                            TierIsNOTTieredAR(TierMax) = s = "Y" OrElse s = "T" OrElse s = "T" OrElse s = "1"
                        End If

                        ' TierMax counts the stored tier rows and is also the slot index for the
                        ' next row.
                        TierMax = TierMax + 1
                    End If
                End If

102:
                ' A cell starting with "LEGEND", in any case, records the legend column and turns
                ' on legend mode from the next row. This check runs after heading rows, legend
                ' rows and data rows.
                For I = 1 To iFlds
                    If UCase(Microsoft.VisualBasic.Left(Flds(I), 6)) = "LEGEND" Then
                        TierColsAR(0) = I
                        LegendFound = True
                    End If
                Next I
            Next Row
            ' If no heading row was ever seen, the load reports that the table is incorrect and
            ' returns False.
            If X = False Then
                Msg = "The Tiers table seems to be incorrect. Required fields not found"
                pOutReason = Msg

                DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                GoTo ExitTag1
            End If

            ' The legend checks apply only when a legend section was entered during the scan.
            If TierColsAR(0) < 1 And LegendFoundBefore = True Then
                Msg = "Legend keyword not found in file " & vbCrLf & pFFN
                pOutReason = Msg
                DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                GoTo ExitTag1
            End If

            If LegendNdx < 1 AndAlso LegendFoundBefore = True Then
                Msg = "Legends not found in file " & vbCrLf & pFFN
                pOutReason = Msg
                DoErrorsNoReturn(Msg, "INFO" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                GoTo ExitTag1
            End If

            ' This is the only place that sets success. Every error path leaves ReturnBol False.
            ReturnBol = True

        Catch ex As Exception
            ' The error number and message are recorded, and the inner exception's message is
            ' added when there is one. In MyTesting mode, the stack trace is also added and
            ' execution breaks into the debugger.
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "File Read and load Tiers Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If
            s1 = Microsoft.VisualBasic.Right(ex.StackTrace, 20)

            If MyTesting Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString
                Debugger.Break()
            End If

            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0,
                             Nothing, False, Nothing, 1, False, False)
        End Try
' ExitTag1 is reached after success, after the GoTo error exits and after the Catch block. It logs
' the result and closes any workbook that was opened.
ExitTag1:
        fnDebug("File Read and load Tiers Exit " & ReturnBol & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        If WB IsNot Nothing Then
            CloseSSBook(WB, False, "")
        End If
        If TheFType = "txt" Then FileClose(1)

        ' After a successful load, the last write time of TierFFn is saved in TierModifiedDate.
        If ReturnBol Then
            If TierFFn <> "" Then
                If My.Computer.FileSystem.FileExists(TierFFn) Then
                    TierModifiedDate = My.Computer.FileSystem.GetFileInfo(TierFFn).LastWriteTime
                    I = I
                End If
            End If
        End If

        Return ReturnBol
    End Function

End Module
