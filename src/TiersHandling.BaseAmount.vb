Imports MeterBillingMgr.dravaLorMeterBillingM

Partial Module TiersHandling

    Public Function GetTierBaseAmtStr(ByVal pRow As Integer, ByVal pCustomerID As String, Optional ByRef pOutAmtDbl As Double = 0, Optional ByRef pOutBaseTierNdx As Integer = 0, Optional pIsBase As Boolean = False, Optional ByRef pOutReason As String = "") As String
    '--- Return Rate as String from Rate Chart, portion that contains Tier value
    Dim aMsgStr As String = ""
    Dim aTierBaseRateStr As String = ""

        pOutReason = ""
        pOutAmtDbl = 0
        pOutBaseTierNdx = 0

        If TierBaseNdxMax = 0 Then
            '--- Regular Rate
            aTierBaseRateStr = TierBaseAmtStrAR(0, pRow)
        Else
            '--- Multiple (Tier) Rate(s)
            DoQuantity(pCustomerID, pOutAmtDbl, True, -3, pOutReason) 'report current km in pOutAmtDbl

            ' Example: usage 1200 with thresholds 1000, 5000 skips tier 0 and picks tier 1; a zero
            ' threshold always qualifies.
            For i = 0 To TierBaseNdxMax
                '--- Fixed rates look for rate that associated with higher KM, base rates for minimums
                If pIsBase OrElse pOutAmtDbl < TierBaseUsageDblAR(i, pRow) OrElse TierBaseUsageDblAR(i, pRow) = 0 Then
                    '--- Eligible "Tier":
                    '---   for FixedRate, we want the first Tier whose KM is higher than the current KM
                    '---   for Base rate, we want the first Tier in the Chart
                    aTierBaseRateStr = TierBaseAmtStrAR(i, pRow)
                    pOutBaseTierNdx = i
                    Exit For
                End If
            Next i
        End If

        ' This overwrites the usage reading with the rate; if no tier qualified, the text stays
        ' empty and Val returns 0.
        pOutAmtDbl = Val(aTierBaseRateStr)
        GetTierBaseAmtStr = aTierBaseRateStr

    End Function

End Module
