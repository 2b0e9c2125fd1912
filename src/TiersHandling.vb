Partial Module TiersHandling
    ''' <summary>
    ''' Zero-based column positions in the tier table; each value equals the index of that column's
    ''' name in TiersColHdrAR, so both must change together when a column is added, removed or
    ''' moved.
    ''' </summary>
    Public Const TierColLegendEn As Short = 0
    Public Const TierColTiersEn As Short = 1
    Public Const TierColMaxUseEn As Short = 2
    Public Const TierColClassEn As Short = 3
    Public Const TierColTemplateEn As Short = 4
    Public Const TierColIsTaxItemEn As Short = 5
    Public Const TierColQtyInCFEn As Short = 6
    Public Const TierColNotTieredEn As Short = 7
    Public Const TierColAmtEn As Short = 8
    Public Const TierColBaseItemEn As Short = 9
    Public Const TierColCombineEn As Short = 10
    Public Const TierColItemUsageEn As Short = 11
    Public Const TierColBaseEn As Short = 12
    Public Const TierColPlacementEn As Short = 13
    Public Const TierColCapAmtEn As Short = 14
    Public Const TierColIgnoreBaseAllowedEn As Short = 15
    ''' <summary>
    ''' Aliases the last real column (15), so a loop from TierColLegendEn to TierColMaxEn visits all
    ''' 16 columns; a column added after IgnoreBaseAllowed must also move this alias.
    ''' </summary>
    Public Const TierColMaxEn As Short = TierColIgnoreBaseAllowedEn

    ''' <summary>
    ''' Splitting on commas gives 21 entries: the 16 names at indices 0 to 15, then five empty
    ''' strings from the trailing commas, so the upper bound is 20, not TierColMaxEn.
    ''' </summary>
    Public TiersColHdrAR() As String = ("Legend,Tiers," & _
        "MaxUsed,Class,Template,IsTaxItem,QtyInCF,IsNotTiered,Amt,BaseItem," & _
        "Combine,ItemUsage,Base,Placement,CapAmt,IgnoreBaseAllowed,,,,,").Split(",")

    Public trPtrLastFor As Short = -33
    Public trPtr As Short = 0
    Private DBL As Double
    Public TierFFn As String
    Public TierModifiedDate As Date
    ''' <summary>
    ''' These arrays are declared without bounds, so each is Nothing until it is dimensioned, and
    ''' indexing one before that throws a NullReferenceException.
    ''' </summary>
    Public TierUtilAR() As String
    Public TierTypeAR() As String
    Public TierSizeAR() As String
    Public TierCodeAR() As String
    Public TierItemAR(,) As String
    Public TierItemXPtrAR(,) As Integer
    Public TierItemDefaultAR() As String
    Public TierItemDefaultXPtrAR() As Integer
    Public TierBaseItemAR(,) As String
    Public TierBaseItemXPtrAR() As Integer
    Public TierMaxBolAR() As Boolean
    Public TierClassAR() As String
    Public TierBaseAmtDblAR(,) As Double
    Public TierBaseUsageDblAR(,) As Double
    Public TierBaseAmtStrAR(,) As String
    Public TierUsage2DDblAR(,) As Double
    Public TierRates2DDblAR(,) As Double
    Public TierRates2DStrARNotUsed(,) As Double
    Public TierPlacementAR() As String
    Public TierTemplateAR() As String
    Public TierTaxItemBolAR() As Boolean
    Public TierQtyInCFAR() As Boolean
    Public TierIsNOTTieredAR() As Boolean
    Public TierTaxItemCtlStrAR() As String
    Public TierTaxAnyBol As Boolean
    Public TierCombineBolAR() As Boolean
    Public TierCombineUseAboveReadingBolAR() As Boolean
    Public TierCapAmtDblAR() As Double
    Public TierBaseAllowedIgnoredAR() As Boolean
    Public TierQtyBlockDBLAR() As Double
    ''' <summary>
    ''' Public module fields have one program-wide copy, so setting a counter or index such as
    ''' ThisTierNdx changes it for every reader.
    ''' </summary>
    Public TierMax As Integer
    Public ThisTierNdx As Integer
    Public ThisTierBaseTierInRowNdx As Integer
    Public TierBaseTierInRowNdx As Integer
    Public TierBaseNdxMax As Integer
    Public TierNoOfItems As Integer
    Public TierNoOf As Integer
    Public TierColsAR() As Integer
    Public TierUtilPtrAR() As Integer
    Public bUpdateCustCFs As Boolean
    Public bErrPCDone As Boolean
End Module
