Option Explicit On
Imports MeterBillingMgr.Globals

Partial Module dravaLorMeterBillingM

    ''' <summary>
    ''' Declares product identifiers, marker strings and the tab-page numbering used by the settings
    ''' forms. The tab values are fields chained from TabMainEn, each one more than the last: Main 0
    ''' through Settings 6, first customer type 7, last customer type 14 and Internal 17. Because
    ''' they are set once when the module starts, changing one at run time does not move the others.
    ''' </summary>
    Public Const ListIDInd As String = "{"
    Public Const ProdID As String = "MBMR01"
    Public Const TheProdID As String = "MBMR01"            'was      "0102"
    Public Const ItGroupIdent As String = " (Group)"
    Public Const GuidGenOld As String = "{E6F18B80-AE3D-486b-80BA-0C249921F6EC}"
    Public Const GuidGenNew As String = "{4FD451FB-ACF6-406f-8CA0-4881FBB2D61A}"

    Public ProductDBEndDate As Date
    Public ProductDBPhoneEndDate As Date
    Public ProductDBUpdatesEndDate As Date
    Public ProductDBAddtlLicences As Short
    Public ProductDBMaxCompanies As Short

    ''' <summary>
    ''' Starts at -23, outside any valid position in ReadingsNamesAR, until the reading-name lookup
    ''' sets it.
    ''' </summary>
    Public ThisReadingInAbvNdx As Short = -23                   'the ndx to this Reading's name that is being taken   in ReadingsNamesAR()
    'is set in main by calling the reading name function before each data entry is to be taken which is actually before each Reading
    'is done since multiple readings type of items are done together for each 1 per run or read type

    #Region "locked controls"
    Public TabMainEn As Short = 0
    Public TabCustomFldsEn As Short = TabMainEn + 1
    Public TabMeterEn As Short = TabCustomFldsEn + 1
    Public TabMultipliersEn As Short = TabMeterEn + 1
    Public TabInputOutputEn As Short = TabMultipliersEn + 1
    Public TabControl As Short = TabInputOutputEn + 1            'this is beginning of special billings
    Public TabSettingsEn As Short = TabControl + 1
    Public TabCustType1En As Short = TabSettingsEn + 1
    Public TabCustTypeLastEn As Short = TabCustType1En + 7
    Public TabInternalEn As Short = TabCustType1En + 10
    #End Region

    #Region "Special Billing tabs"
    ''' <summary>
    ''' Special-billing tab numbers count from 0 on their own, separate from the main tab chain
    ''' above.
    ''' </summary>
    Public TabSpecialBillingEn As Short = -1          'is not used anymore
    Public TabSPFootageEn As Short = 0
    Public TabSPAddtlBillingEn As Short = 1
#End Region

End Module
