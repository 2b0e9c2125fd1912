Option Explicit On 
Partial Module dravaLorMeterBillingM

    ''' <summary>
    ''' Holds the shared constants and flags for tiered-rate billing. The TierBreak constants are
    ''' positions 0 to 9, declared out of numeric order, and TimerBreakMaxEn names the top one.
    ''' TiersColsEn numbers the columns of a tier settings row.
    ''' </summary>
    Public Const TierBreakPrevAmtEn As Short = 0
    Public Const TierBreakAmtEn As Short = 2
    Public Const TierBreakAmtThisEn As Short = 3
    Public Const TierBreakRunningQtyEn As Short = 1
    Public Const TierBreakRateEn As Short = 6
    Public Const TierBreakBaseUsageEn As Short = 4
    Public Const TierBreakLessTierEn As Short = 5
    Public Const TierBreakRunningUsageEn As Short = 7
    Public Const TierBreakQtyThisEn As Short = 8
    Public Const TierBreakQtyLessBaseEn As Short = 9
    Public Const TimerBreakMaxEn As Short = 9

    Public DoingTieredItems As Boolean      'we have tiers
    Public DoingTieredDesc As Boolean       'put tier code at end of description

    Public Enum TrnsTypeEn
        JE
        max = JE
    End Enum

    ''' <summary>
    ''' Legend is 0 and IgnoreBaseAllowed is 13, so Max is 13, and a column added after
    ''' IgnoreBaseAllowed means moving Max too.
    ''' </summary>
    Public Enum TiersColsEn
        Legend
        Tiers
        MaxUsed
        ClassEn
        Template
        IsTaxItem
        Amt
        BaseItem
        Combine
        ItemUsage
        Base
        Placement
        CapAmt
        IgnoreBaseAllowed
        Max = IgnoreBaseAllowed
    End Enum

End Module
