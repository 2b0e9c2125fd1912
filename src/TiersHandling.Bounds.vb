Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop

Partial Module TiersHandling

    '********* tier change - tier array

    '************TIERS ARRAYS**********************TIERS ARRAYS

    'V3.0.E DynamicArrayOfQuestVars

    '************TIERS ARRAYS**********************TIERS ARRAYS

    ''' <summary>
    ''' Builds the tier tables fresh, or grows them, then has CheckTiersBaseBounds do the same for
    ''' the base tables. pInitVal is the upper bound for a fresh build, so 50 gives 51 slots.
    ''' pIncrVal is the number of slots added on growth. pVal above zero replaces TierMax as the
    ''' size base, and pResize makes that base the exact new bound. The result is always True, so
    ''' callers must read Ern or pOutReason to detect failure.
    ''' </summary>
    Public Function CheckTiersBounds(Optional ByRef pNew As Boolean = False, Optional ByRef pInitVal As Short = 50, Optional ByRef pIncrVal As Short = 20, Optional ByRef pVal As Short = -5, Optional ByRef pResize As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean

        pOutReason = ""
        Ern = 0

        Try

            'ADJUST FOR ZERO BASED ARRAY
            Dim LintMaxNew As Integer = TierMax  'CUSTYPE=?
            ' The default pVal of -5 keeps TierMax as the base.
            If pVal > 0 Then LintMaxNew = pVal

            Dim IntEnd As Integer
            Dim x As Integer
            Dim z As Integer

            'V3.0.C CHECKBOUNDS

            If pNew OrElse TierUtilAR Is Nothing Then

                ' TierMax=0 here !!
                TierMax = 0

                ' A fresh build discards any existing contents.
                IntEnd = pInitVal
                ReDim TierUtilAR(IntEnd)
                ReDim TierTypeAR(IntEnd)
                ReDim TierSizeAR(IntEnd)
                ReDim TierCodeAR(IntEnd)
                ReDim TierItemAR(TierNoOfItems, IntEnd)
                ReDim TierItemDefaultAR(IntEnd)
                ReDim TierMaxBolAR(IntEnd)
                ReDim TierClassAR(IntEnd)
                ReDim TierTemplateAR(IntEnd)
                ReDim TierTaxItemBolAR(IntEnd)
                ReDim TierUsage2DDblAR(TierNoOf, IntEnd)
                ReDim TierRates2DDblAR(TierNoOf, IntEnd)
                ReDim TierRates2DStrARNotUsed(TierNoOf, IntEnd)

                ReDim TierCombineBolAR(IntEnd)
                ReDim TierItemXPtrAR(TierNoOfItems, IntEnd)

                ReDim TierItemDefaultXPtrAR(IntEnd)
                ReDim TierBaseItemXPtrAR(IntEnd)

                ReDim TierTaxItemCtlStrAR(IntEnd)
                ReDim TierCombineUseAboveReadingBolAR(IntEnd)
                ReDim TierUtilPtrAR(IntEnd)
                ReDim TierPlacementAR(IntEnd)

                ReDim TierCapAmtDblAR(IntEnd)
                ReDim TierQtyBlockDBLAR(IntEnd)
                ReDim TierBaseAllowedIgnoredAR(IntEnd)
                ReDim TierQtyInCFAR(IntEnd)
                ReDim TierIsNOTTieredAR(IntEnd)

                ' Every slot of a fresh table starts with -33 in all three pointer tables, so an
                ' unset pointer is never confused with index 0.
                For x = 0 To UBound(TierItemDefaultXPtrAR)
                    For z = 0 To TierNoOfItems
                        TierItemXPtrAR(z, x) = -33
                    Next
                    TierItemDefaultXPtrAR(x) = -33
                    TierBaseItemXPtrAR(x) = -33
                Next

                IntEnd = IntEnd

            Else

                ' For example, TierMax = 51 and pIncrVal = 20 give IntEnd = 71.
                IntEnd = LintMaxNew + pIncrVal

                ' The outer test lets pResize through even when the table is not full.
                If (LintMaxNew >= UBound(TierUtilAR) OrElse pResize) Then

                    If pResize Then
                        IntEnd = LintMaxNew
                    Else
                        IntEnd = LintMaxNew + pIncrVal
                    End If

                    ' Arrays are only rebuilt once TierMax has passed the current top slot. With
                    ' UBound 50, TierMax = 50 leaves the tables alone, while TierMax = 51 grows
                    ' them to 71.
                    If TierMax > UBound(TierUtilAR) Then

                        ReDim Preserve TierUtilAR(IntEnd)
                        ReDim Preserve TierTypeAR(IntEnd)
                        ReDim Preserve TierSizeAR(IntEnd)
                        ReDim Preserve TierCodeAR(IntEnd)
                        ReDim Preserve TierItemAR(TierNoOfItems, IntEnd)
                        ReDim Preserve TierItemDefaultAR(IntEnd)
                        ReDim Preserve TierMaxBolAR(IntEnd)
                        ReDim Preserve TierClassAR(IntEnd)
                        ReDim Preserve TierTemplateAR(IntEnd)
                        ReDim Preserve TierTaxItemBolAR(IntEnd)
                        ReDim Preserve TierUsage2DDblAR(TierNoOf, IntEnd)
                        ReDim Preserve TierRates2DDblAR(TierNoOf, IntEnd)
                        ReDim Preserve TierRates2DStrARNotUsed(TierNoOf, IntEnd)

                        ReDim Preserve TierCombineBolAR(IntEnd)
                        ReDim Preserve TierItemXPtrAR(TierNoOfItems, IntEnd)

                        ReDim Preserve TierItemDefaultXPtrAR(IntEnd)
                        ReDim Preserve TierBaseItemXPtrAR(IntEnd)

                        ReDim Preserve TierTaxItemCtlStrAR(IntEnd)
                        ReDim Preserve TierCombineUseAboveReadingBolAR(IntEnd)
                        ReDim Preserve TierUtilPtrAR(IntEnd)
                        ReDim Preserve TierPlacementAR(IntEnd)

                        ReDim Preserve TierCapAmtDblAR(IntEnd)
                        ReDim Preserve TierQtyBlockDBLAR(IntEnd)
                        ReDim Preserve TierBaseAllowedIgnoredAR(IntEnd)
                        ReDim Preserve TierQtyInCFAR(IntEnd)
                        ReDim Preserve TierIsNOTTieredAR(IntEnd)

                        ' The marker loops start at TierMax, so entries below it keep their values
                        ' and the slot at TierMax is overwritten too.
                        For x = TierMax To UBound(TierItemXPtrAR, 2)
                            TierItemDefaultXPtrAR(x) = -36
                            TierBaseItemXPtrAR(x) = -33
                        Next x

                        ' This loop covers the same range as the one above, so its values are the
                        ' ones left: item and base pointers -37, default pointer -33.
                        For x = TierMax To UBound(TierItemDefaultXPtrAR)
                            For z = 0 To TierNoOfItems
                                TierItemXPtrAR(z, x) = -37
                            Next
                            TierItemDefaultXPtrAR(x) = -33
                            TierBaseItemXPtrAR(x) = -37
                        Next x

                    End If

                End If

            End If

            'MUST BE SAME COUNT AS regR_clsT & clsT & regRndxT! - 0 based

            CheckTiersBaseBounds(pNew, pInitVal, pIncrVal, 3, pVal, pResize)

        Catch ex As Exception
            ' Ern and Erd carry the failure to code outside this function, since the return value
            ' does not.
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Check Tiers Bounds Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            Dim stackTrace = Right(ex.StackTrace, 20)
            ' When MyTesting is set, the full stack trace is added to the reason and execution
            ' halts at Stop.
            If MyTesting Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString()
                Stop
            End If
            ' The report goes through the shared handler with a Yes/No prompt to continue or
            ' terminate.
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        End Try

        ' This is reached after the Catch as well, so True does not mean the tables were resized.
        Return True

    End Function

    ''' <summary>
    ''' Sizes the four base tables by (base index, tier). It takes the tier sizing rules of
    ''' CheckTiersBounds but works out its own first-dimension bound. When called from
    ''' CheckTiersBounds, it receives that function's pInitVal, so a fresh build uses 50 and not the
    ''' default 20.
    ''' </summary>
    Public Function CheckTiersBaseBounds(Optional ByRef pNew As Boolean = False, Optional ByRef pInitVal As Short = 20, Optional ByRef pIncrVal As Short = 10, Optional ByVal pInitVal2 As Short = 3, Optional ByRef pVal As Short = -5, Optional ByRef pResize As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean

        pOutReason = ""

        Try

            'ADJUST FOR ZERO BASED ARRAY
            Dim LintMaxNew As Integer = TierBaseNdxMax  'CUSTYPE=?
            ' pVal above zero replaces TierBaseNdxMax as the size base.
            If pVal > 0 Then LintMaxNew = pVal

            '2DIM

            Dim IntEnd As Integer

            Ern = 0

            ' The bound is TierBaseNdxMax, 3 if that is zero, and pInitVal2 whenever that is -1 or
            ' more. With the 3 passed by CheckTiersBounds, the result is always 3.
            Dim ArrNdxMax As Integer = TierBaseNdxMax

            If ArrNdxMax = 0 Then
                ArrNdxMax = 3 '0 based
            End If

            If pInitVal2 > -1 Then
                ArrNdxMax = pInitVal2
            End If

            '2DIM

            If pNew OrElse TierBaseAmtDblAR Is Nothing Then

                ' A fresh build here resets TierMax again, matching the reset in CheckTiersBounds.
                TierMax = 0

                IntEnd = pInitVal
                ReDim TierBaseAmtDblAR(ArrNdxMax, IntEnd)
                ReDim TierBaseAmtStrAR(ArrNdxMax, IntEnd)

                ReDim TierBaseUsageDblAR(ArrNdxMax, IntEnd)

                ReDim TierBaseItemAR(ArrNdxMax, IntEnd)

            Else

                IntEnd = LintMaxNew + pIncrVal

                ' Growth is tested against these base tables' own tier bound and TierMax.
                If (LintMaxNew >= UBound(TierBaseAmtDblAR, 2) OrElse pResize) Then

                    If pResize Then
                        IntEnd = LintMaxNew
                    Else
                        IntEnd = LintMaxNew + pIncrVal
                    End If

                    If TierMax > UBound(TierBaseAmtDblAR, 2) Then

                        ' ReDim Preserve keeps the first dimension at ArrNdxMax. If that differs
                        ' from the existing first bound, the call fails and is handled in the
                        ' Catch below.
                        ReDim Preserve TierBaseAmtDblAR(ArrNdxMax, IntEnd)
                        ReDim Preserve TierBaseAmtStrAR(ArrNdxMax, IntEnd)
                        ReDim Preserve TierBaseUsageDblAR(ArrNdxMax, IntEnd)
                        ReDim Preserve TierBaseItemAR(ArrNdxMax, IntEnd)

                    End If

                End If

            End If

        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Check Tiers Base Bounds Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
            Dim stackTrace = Right(ex.StackTrace, 20)
            If MyTesting Then
                pOutReason = pOutReason & " " & ex.StackTrace.ToString()
                Stop
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        End Try

        ' This always returns True. Failures show in Ern, Erd and pOutReason, but the caller
        ' CheckTiersBounds does not pass pOutReason in, so it does not see this reason text.
        Return True

    End Function

End Module
