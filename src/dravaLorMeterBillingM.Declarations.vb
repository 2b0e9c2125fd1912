Option Explicit On
Imports Microsoft.Office.Interop
Partial Module dravaLorMeterBillingM

    ''' <summary>
    ''' Declares the program-wide state of a billing run as module fields, so every file in the
    ''' namespace reads and writes them directly instead of passing them along. Reading data sits in
    ''' parallel arrays indexed by reading position, invoice lines in parallel arrays indexed by
    ''' PINdx, and taxes and late fees in their own arrays. Main sizes many of these arrays at
    ''' startup, and HouseKeeper and MultiReadingsSetup fill the name and settings tables, so those
    ''' must run before any per-customer code. Values carry over from one customer to the next
    ''' unless a caller resets them.
    ''' </summary>
    Public CFsAreExternal As Boolean
    Public DoingXLS As Boolean

    Public Fext As String
    Public TheDLM As String          '#000

    ''' <summary>
    ''' Holds one open TextStream per input file when several reading files are read in the same
    ''' run.
    ''' </summary>
    Public TSAR() As Scripting.TextStream                       'now maybe multiple text input files
    Public TheRec As String

    ''' <summary>
    ''' Main sizes TxnIDDoneAR and TxnTypeDoneAR to TxnDoneNdx plus 100, and both share this index,
    ''' so an ID and its sync type stay paired.
    ''' </summary>
    Public TxnDoneNdx As Integer                'counts number of first 25 invoices to hopefully delete if user desires
    Public TxnIDDoneAR() As String              'just first 25 for user to possible delete if error
    Public TxnTypeDoneAR() As qbCommonQBOV3.ENTxnDelType        'type of txn sync

    Public MainCaptionB4Company As String               'calling program's caption
    Public OrigCaption As String

    Public CFLineDataARNotUsed() As String

    Public DoingFinalInvoice As Boolean                         'for final bill when closing customer


    Public Const UseCustIDAsItemInd As String = "--Use ID as Item--"        'if see this use ID as item to shorten invoice


    Public ArchivePath As String

    Public DataExtOwner As String

    Public Const CustomFldRtpFn As String = "LorveTorCustomersMeters"

    ''' <summary>
    ''' Four exclusive option values, 0 to 3, with optCustomFldNoneEn the highest.
    ''' </summary>
    Public Const optCustomFldBothEn As Short = 0
    Public Const optCustomFldStartEn As Short = 1
    Public Const optCustomFldCloseEn As Short = 2
    Public Const optCustomFldNoneEn As Short = 3

    Public MRMeterNotFoundBol As Boolean
    Public MRMaxMetersThisCustRelZERO As Short                         'relative to 0

    Public CustCustomerRet As Interop.QBFC16.ICustomerRet                      'latest call to customer in mr mode includes cust custom flds
    Public MeterCustomerRet As Interop.QBFC16.ICustomerRet                        'in mr meter mode current mtr cust
    ''' <summary>
    ''' Being a Const True, any If on it is settled at compile time and its other branch never runs.
    ''' </summary>
    Public Const DoingUtility As Boolean = True           'customer is a business where service location is on account
    Public TheMeterName1stOf As String
    Public TheMeterNameReal As String               'Actual meter name (as opposed to 1st of set)
    Public CloseProRateDbl As Double
    Public CloseGarbageAmtStr As String

    'added for # reading code expansion beyond 1 water 1 sewer
    Public ReadingTypeNdxAR() As Short         'index to the one below based on index above WaterSewer, Water, Sewer ...
    ''' <summary>
    ''' MultiReadingsSetup recreates this with positions 0 to 10 and sets True only for settings
    ''' slots that have both a reading name and a column chosen.
    ''' </summary>
    Public ReadingsActiveBolAR() As Boolean                  'per reading if no prev date for a reading then that reading is not active, not activated
    ''' <summary>
    ''' Reading positions follow the order of ReadingsNamesAR and ReadingsAbvAR as Main builds them,
    ''' e.g. position 5 is LPG and 6 is Garbage, so these constants must change together with those
    ''' lists.
    ''' </summary>
    Public Const ReadingNmWaterSewEn As Short = 0                     'this was originally called UtilWaterSewerEn
    Public Const ReadingNmWaterEn As Short = 1
    Public Const ReadingNmSewerEn As Short = 2                    'must be each water/sewerv
    Public Const ReadingNmElectricEn As Short = 3
    Public Const ReadingNmGasEn As Short = 4
    Public Const ReadingNmLPEn As Short = 5
    Public Const ReadingNmGarbageEn As Short = 6
    Public Const ReadingNmChilledWaterEn As Short = 7
    Public Const ReadingNmSteamEn As Short = 8
    Public Const ReadingNmOther1En As Short = 9
    Public Const ReadingNmOther2En As Short = 10
    ''' <summary>
    ''' ReadingNmMaxEn, 10, is the top index, matching the 0 to 10 size Main gives ReadingTypeNdxAR
    ''' and the current and previous reading arrays.
    ''' </summary>
    Public Const ReadingNmMaxEn As Short = ReadingNmOther2En

    'added for # reading code that changes from being by type to being by position
    Public ReadingsNamesAR() As String                 'Water/Sewer, Water, Sewer, Electric, Gas, Garbage, Chilled Water, Steam, Other1, Other2
    ''' <summary>
    ''' MultiReadingsSetup fills ReadingsSettingsAR, ReadingsSettingsAbvAR and ReadingsSettingsPtrAR
    ''' at the index of each reading-name combo on the readings form, so their index is the settings
    ''' slot, not the reading type; slots with no name or no column chosen keep their defaults after
    ''' each rebuild.
    ''' </summary>
    Public ReadingsSettingsAR() As String              '     same only they can rename via settings
    Public ReadingsSettingsAbvAR() As String           'WAS, WAT, SEW, ELE, GAS, GBG, CHW, STM, OT1, OT2    '3 char abriviations used in Customer DataExts
    Public ReadingsSettingsPtrAR() As Short            'ptr into above one, indexing into Readings array for this customers readings

    Public DoTheTableRowReturnNo As Short                               'used by SettingTableGet() done this way to return index into AR
    Public UseTaxItem As String                             'uses 1st tax item if blank default
    Public ThisCustTaxItem As String                             'uses 1st tax item if blank default
    Public ThisCustTaxCode As String                             'uses 1st tax item if blank default
    Public UseTaxCode As String                     'the tax code from special settings if any
    Public ThisItemTaxCode As String                     'the tax code from special settings if any

    Public Const WidthMulti As Double = 2.5
    Public ItsType As String
    Public OrigCBOWidth As Short
    Public OrigcboAccntARLeft As Short
    Public OrigCBOItemWidth As Integer
    Public TypesItemsAR() As Interop.QBFC16.ENORItemRet
    ''' <summary>
    ''' LegendKeyAR and LegendValAR are parallel key and value lists, with LegendNdx as their index.
    ''' </summary>
    Public LegendKeyAR() As String
    Public LegendValAR() As String
    Public LegendNdx As Short
    Public BSMax As Short
    ''' <summary>
    ''' DoTabCaptions subtracts this from every tab page number it computes, so raising it shifts
    ''' each customer-type caption to an earlier page.
    ''' </summary>
    Public BSOffSet As Short
    Public BSFirst As Short
    ''' <summary>
    ''' fTmaxEn equals the last fType value, 2, and the three extension constants carry no leading
    ''' dot.
    ''' </summary>
    Public Const fTypePriceEn As Short = 0
    Public Const fTypeWeightEn As Short = 1
    Public Const fTypeTaxTableEn As Short = 2
    Public Const fTmaxEn As Short = 2
    Public Const fTypeXLS As String = "xls"
    Public Const fTypeCSV As String = "csv"
    Public Const ftypeTXT As String = "txt"

    Public NOReadingForThisReading As Boolean                           '"no" meter reading this time
    Public HowManyLinesAddedForThisCust As Short                  'this customer this type of reading how many were added

    Public ReadingsCntForThisCust As Short                                    'how many items added for this utility type as a reading


    Public CurrReadBadBol As Boolean                    'used for remark that says BAD reading
    Public CurrReadNoneBol As Boolean                    '"no" meter reading this time
    Public CurrReadBadNoneBol As Boolean                    '"BAD & no" meter reading this time
    Public CurrReadNotDefinedBol As Boolean                    'type of function like eLS N set

    ''' <summary>
    ''' Main fills this with three-letter upper-case codes in ReadingsNamesAR order;
    ''' GetReadingNdxFromAbv upper-cases its input but not these entries, so a code loaded in lower
    ''' case would never match.
    ''' </summary>
    Public ReadingsAbvAR() As String                                      'valid utility abbreviations W, S, WS, E, G, C, SWR, SKB

    Public ThisReadingPerCustNdx As Short                   '  <-- utility # for this customer             ELS() Current Utility
    Public ThisReadingAsPerSettingsNdx As Short             'utility # 0=water, 1=sewer ... compare to  UtilPrevReadingWithDateAR() ''utility it is used         ELS() Current Utility
    Public ThisReadingInCustFromSettingsNdx As Short        'Utility Ndx Settings for reading from customer data ext custom value Array
    Public ReadingsNoOf As Short                            'this customer # of this utility Readings such as water 2 meters   ELS() Current Utility count for this cust Usage AR
    Public ThisReading4CustInAbvNdx As Short                'the ABV index for this current reading this customer            ELS() Current Utility index into Usage AR of this customers readings
    ''' <summary>
    ''' GetReadingCntForThisCustomer writes its result here, including -33 when the customer has no
    ''' custom fields at all.
    ''' </summary>
    Public ThisCustomerHasThisManyReadings As Short         'tagh count for # reading items this customer has

    Public XTaxAmtDbl As Double                         'tax amt for this meter hmmmm

    Public DataExtsForOurGuidGenDefined As Boolean         'flag set at beginning of each run to know if customer has custom fields
    Public DEShowGuid As String = ""                       'owner GUID (upper case) of our data extensions found in the company

    'Multiple Readings for single meter
    Public DoingMultipleReadings As Boolean                     'if true there is more than 1 reading for a meter
    Public DoMRQBNow As Boolean                                 'pretty much set true near end, used by special settings to force pause at QB update
    Public DaysFromLastReading As Integer                       'default 30 days to put 2 Readings on a single invoice
    Public CombinedStartBol As Boolean                          'if they come in as 1 meter but really 1st reading Readings are combined
    Public CombinedEndBol As Boolean                            'if they come in from the 2nd Readings then the finish of 2nd reading Readings
    Public DoingMasterJobBilling As Boolean                 'do the extra usage item at zero also

    'Multiple Meters for single customer
    Public MultiplePrevReadingsAR() As String               'array of meter detail
    Public MultiplePrevReadingsDblAR() As Double               'array of meter detail
    Public MultiplePrevReadingsCnt As Short                  'count of meter entries
    ''' <summary>
    ''' MetersForThisCustAR is the ~-split form of this string, the same separator the meter ID
    ''' custom field uses in GetUtilsAbvARFromCustRet.
    ''' </summary>
    Public MetersForThisCust As String                  'Multiple meter item here split into ar with ~ delimiter
    Public MetersForThisCustAR() As String                  '"ABC~BCD" as ar

    Public ThisCustomerParentListID As String   'customer Sub job
    Public ThisCustomerParent As String   'customer Sub job
    Public NxtCustomerParent As String     'if has next same customer but diff meter

    Public bStop As Boolean                             'Why was this Last true/false
    Public bStopIgnore As Boolean                             'Why was this Last true/false

    #Region "these rates by type are brought together in this 1 or 2 most used versions. THESE CHANGE WITH EACH CUSTOMER"
    'Temp Per type total amt & usage & the rates combined for single invoice showing rates
    'these are just summory totals used to construct the proper item total string
    Public NoOfLines As Short                                       '# lines to fill invoice

    Public MeterPrefix As String

    ''' <summary>
    ''' UtilsInCustomerAbvAR and ReadingsInCustomerAR are parallel; GetReadingsNdxInCust matches its
    ''' input against either entry at the same index, so both must have the same length.
    ''' </summary>
    Public UtilsInCustomerAbvAR() As String             'Utilities in CUSTOMER   (notice wording)
    Public ReadingsInCustomerAR() As String             'old code had utility in customer Utilities (notice wording)

    Public TotalAmtSoFarDbl As Double                   'amt of running invoice up till now
    Public TotalAmtThisUtilDbl As Double                'amt for this utility so far

    '!!! Starts the before late fee amt list
    'Per invoice array
    Public PINdx As Short                                           'index for per invoice array pointer
    ''' <summary>
    ''' PerInvoiceLineItemAR and the four arrays below are sized together by
    ''' CheckPerInvoiceLineBounds, which resets PINdx to 0 on a fresh start and grows them once
    ''' PINdx reaches the upper bound.
    ''' </summary>
    Public PerInvoiceLineItemAR() As String                         'array for per invoice line items (not utility based)
    Public PerInvoiceLineDescAR() As String                         'most line item have desc as same as item except for tax & msg
    Public PerInvoiceLineAmtDblAR() As Double                       'amt of a line item usually based on AMTSOFARdbl
    Public PerInvoiceLinePriceAR() As String                        'item price for a line item
    Public PerInvoiceLineQtyStrAR() As String                       'qty for line item
    ''' <summary>
    ''' Equal to the default pInitVal of 6 in CheckPerInvoiceLineBounds, so a fresh set of
    ''' per-invoice arrays has positions 0 to 6.
    ''' </summary>
    Public Const PIMax As Short = 6

    Public ItemPrevTaxableBol As Boolean                            'taxable status of 1st taxable item

    Public ItemPrev As String                                       'previous item read in from ini
    Public ItemTaxable As Boolean                                   'current reading ini taxable bol 
    Public ItemIsTaxItem As Boolean                                 'this is a tax item to replace with correct value

    Public Const UtilKeyWordCon As String = "%util%"                    'used in LTFTF, LFTxF, TIF, ppears more than once
    Public Const TypeKeyWordCon As String = "%type%"
    Public LateFeesStrAR() As String
    Public PenaltyValDblAR() As Double                       'if 1st penalty is base used for rest
    Public PenaltyValAmtStrAR() As String                    'common for all all purpose late fee disp
    Public Penalty2bAddedDblAR() As Double
    Public LateFeeChargedDbl As Double
    Public LateAfterNewChargesDbl As Double
    Public AmtAfterLateDateDbl As Double

    Public AmtPerPrevTypeDblAR() As Double                            '  <-- util previous amt totals    TAI()
    Public AmtUsagePerPrevTypeDblAR() As Double                            '  <-- util previous usage amt totals    TAU()
    Public AmtPerNewTypeDblAR() As Double                            '  <-- util current total amts     AIT()
    Public AmtUsagePerNewTypeDblAR() As Double                       '  <-- util current usage amt        ATI()

    'Txn Taxes
    Public TaxesStrAR() As String                           'taxes added to next txn
    ''' <summary>
    ''' TaxesStrAR, TaxesDblAR and TaxesItemsAR line up by index, holding each tax as text, as a
    ''' number and with the tax item to use.
    ''' </summary>
    Public TaxesDblAR() As Double
    Public TaxesItemsAR() As String                         'if multiples use multiple tax items
    Public InvRetTax2Str As String              'for customers with multi taxes this is tax 2 here
    Public InvRetTotalStr As String
    Public InvRetTax1Str As String
    Public InvRetSubTotalStr As String
    Public InvRetTotalDbl As Double


    ''' <summary>
    ''' This numbering differs from the ReadingNm constants: here Water is 0, Sewer 1 and
    ''' Water/Sewer 2, matching the default UtilNamesAR that HouseKeeper builds, while
    ''' ReadingNmWaterSewEn is 0, so mixing the two sets picks the wrong utility.
    ''' </summary>
    Public Const UtilWaterEn As Short = 0                   'water only
    Public Const UtilSewerEn As Short = 1                   'Sewer keyword  
    Public Const UtilWaterSewerEn As Short = 2              'water & sewer both
    Public Const UtilElectricEn As Short = 3                'electric
    Public Const UtilGasEn As Short = 4                 'gas either natural / LP                 
    Public Const UtilLPEn As Short = 5                      'Lp gas
    Public Const UtilChilledWater As Short = 6              'not LP gas
    Public Const UtilSteamEn As Short = 7                   'steam
    Public Const UtilGarbageEn As Short = 8
    Public Const UtilOther As Short = 9                     '"other" a first generic keyword
    Public Const UtilOther2 As Short = 10
    Public Const UtilOther3 As Short = 11                   'another gas keyword
    Public Const UtilGas2En As Short = 12                   'another gas keyword
    Public Const UtilGas3En As Short = 13                   'another gas keyword

    ''' <summary>
    ''' HouseKeeper passes 13 to CheckUtilBounds, giving the utility arrays positions 0 to 13, one
    ''' per constant up to this value.
    ''' </summary>
    Public Const UtilMaxEn As Short = UtilGas3En     '13, num of possible meters in eas
    #End Region

    ''' <summary>
    ''' Unlike the constants around it, this is a writable field, so code can change it at run time.
    ''' </summary>
    Public OptionalAddOnMergeFIlesStrEn As String = "01"
    Public Const ExternalCustomerStatementsEn As Short = 0
    Public Const ExternalWordMailMergEn As Short = 1
    Public MeterPrevReadingOpts As String

    Public CustPrevBalDbl As Double                                  'previous balance from Qb
    Public MainCaption As String
    Public LastReceivePaymentRet As Interop.QBFC16.IReceivePaymentRet
    Public OrigColor As Object
    Public CustomerIsActiveBol As Boolean
    Public DueDateAddFudge As Short

    'trial regions
    Public iTrialDaysLeft As Short

    Public dTaxableAmtSoFar As Double
    Public iLinesSoFar As Short
    Public bCustTaxable As Boolean                      'customer is taxable
    Public bUseNewTax As Boolean                        'new tax item method
    Public mBlankQtyIsOne As Boolean
    ''' <summary>
    ''' Both are 0, so FxCTPxQEn is the only value in this range.
    ''' </summary>
    Public Const FxCTPxQEn As Short = 0
    Public Const FxCTMaxEn As Short = 0
    Public TaxNameAR() As String
    Public TaxRangeAR() As String
    Public taxNdxFor As Short
    Public TaxU1Ndx As Short
    Public TaxNextAR() As String
    Public bUseNewFileCtls As Boolean

    ''' <summary>
    ''' Main sizes these five current-reading arrays to 0 to 10, one slot per reading position; the
    ''' Dbl array holds the number and the Str arrays hold text forms of the same reading at the
    ''' same index.
    ''' </summary>
    Public CurrReadingDblByCustNdxAR() As Double
    Public CurrReadingStrByCustNdxAR() As String
    Public CurrReadingWithDateStrByCustNdxAR() As String
    Public CurrReadingDateStrByCustNdxAR() As String
    Public CurrReadingOrigStrByCustNdxAR() As String

    ''' <summary>
    ''' The previous-reading arrays mirror the current ones, sized 0 to 10 in Main with the same
    ''' index per reading position.
    ''' </summary>
    Public PrevReadingStrAR() As String
    Public PrevReadingWithDateStrAR() As String
    Public PrevReadingDblAR() As Double
    Public PrevReadingOrigStrAR() As String

    Public Const UsageItemsMax As Short = 5
    ''' <summary>
    ''' Equals the literal 4 that CheckUtilBounds uses as the second bound of the two-dimensional
    ''' Util reading arrays, so changing one means changing the other.
    ''' </summary>
    Public Const MaxNoOfReadingColsCon As Short = 4
    Public Const ServiceItemsMaxEn As Short = 5

    'new for service items or tiers
    Public ItemUsageRelReadingNoAR() As Short          'each item column # next to same row as same item col
    Public ItemUsageRelFileNoAR() As Short          'each item column # next to same row as same file #
    Public ThisItemRelNo As Short                   'counters increased as we go for # of item/usage rows in a file

    Public Const MaxReadingsEn As Short = 4                   'not used anywhere may get used

    'new CustomerCustomFldValuesAR() As column load so use utilname keyword for Readings now
    'moved to Global for settings all output fmt code to see set flag if taxes are in Qty col
    'instead of amt col for one weird invoice that already assumes this
    Public iniDefaultNamesAR() As String            'names of inp controls common ini that get auto added
    ''' <summary>
    ''' HouseKeeper fills iniDefaultNamesAR and iniDefaultValAR as pairs by index; this form list is
    ''' sized with them but not filled there.
    ''' </summary>
    Public iniDefaultFormAR() As String             'name of inp Form control that references inp control
    Public iniDefaultValAR() As String              'what to set value of ini control name to  could be "0" or "1" etc

    ''' <summary>
    ''' HouseKeeper cuts all seven Ini keyword arrays to one slot and sets this to 0, so a loop from
    ''' 0 to it visits only that empty slot.
    ''' </summary>
    Public IniIgnKwMax As Short
    Public IniIgnoreKWAR() As String                'ignore any ini keywords that have this
    Public IniIgnoreKWFormAR() As String            'Form Name that has the ini input control name
    Public IniRepKWAR() As String                   'if this is found in value then replace with our other replace value
    Public IniRepKWFormAR() As String               'Form name that has the ini input control name
    Public IniIgnoreKWValAR() As String             '~ delimited values of above IGNOREINIKEYWORD to ignore the entire line if find this  IGNORE IF equals value
    Public IniFndValAR() As String                  '~ delimited values of above IGNOREINIKEYWORD to ignore the entire line if find this
    Public IniRepValAR() As String                  '~ delimited values of above IGNOREINIKEYWORD delim. by comma.  an inputed value is replaced by this value

    Public Const WassThis_ReadingPerCustNdxNow0 As Short = 0                'if here then this is read in cause we are witing a reading for each customer even if blank
    Public sInitDate As String
    Public sServicePrice As String
    Public sSecServicePrice As String
    Public iStart As Object
    Public iReading As Object
    Public mRow As Short
    Public UseReadingDate As Date
    Public UseReadingDateStr As String
    Public Dte As Date
    Public PrevReadingDate As Date

    Public PrevDate As String
    Public PrevString As String
    Public PrevReadingDateStr As String
    Public bMinIsGroup As Boolean
    Public TheAmt As String
    Public TheRefNo As String
    Public TheID As String
    Public TheCust As String
    Public TheItem As String
    Public TheDate As String
    Public TheDateStrOurFormat As String
    Public TheAccntID As String
    Public TheName As String
    Public TheMeter As String
    ''' <summary>
    ''' RemoveTxnIDAR, RemoveRefNoAR and RemoveIDAR are parallel and indexed by RemovedNdx.
    ''' </summary>
    Public RemovedNdx As Short
    Public RemoveTxnIDAR() As String
    Public RemoveRefNoAR() As String
    Public RemoveIDAR() As String
    ''' <summary>
    ''' Document type choice: 0 invoice, 1 estimate, 2 sales order, and 3 meaning no choice made;
    ''' optBaseNotSet sits last rather than first.
    ''' </summary>
    Public Const optBaseNotSet As Short = 3
    Public Const optBaseInvoiceEn As Short = 0
    Public Const optBaseEstimateEn As Short = 1
    Public Const OptBaseSalesOrderEn As Short = 2
    Public sUnits As String            'a lil hack to save values in PREVDATE so don't have to FIX entire prog
    Public ThisFileNdx As Short

    Public bNonReadPrev As Boolean       'found a blank Prev FIELD with other meter fields there
    Public bNonRead As Boolean       'found a blank field with others there
    Public bNonReadPrevWas As Boolean       'found a blank Prev FIELD with other meter fields there

    Public gblV2 As Object

    Public glbV As Object

    Public gblV3 As Object

    ''' <summary>
    ''' Indices 0 to 5 of one option set and 1 to 2 of another; the values are fixed positions, so
    ''' they must follow any reordering of what they index.
    ''' </summary>
    Public Const chksUseMeterCustomerEn As Short = 0
    Public Const chksNonReadingIsMinEn As Short = 1
    Public Const chksNonReadingPrevIsMinEn As Short = 2
    Public Const chksMultipleFilesEn As Short = 3
    Public Const chksMultipleReadingsEn As Short = 4
    Public Const chksPutClosingSuffixOnNameEn As Short = 5
    Public Const cmdsCustomerCloseEn As Short = 1
    Public Const cmdsCustomerOpenEn As Short = 2

    '*****************************************************************
    'Below this line are Globals added before the COMMONGLOBALS class
    '*****************************************************************

    #Region "Customer"
    Public Const TxnFno As Short = 5          'template field no of customer name (or cust we are Reading
    ''' <summary>
    ''' Main sizes MyCustAR, MyCountryAR and MyCustLevelAR to 0 to 24, fills entry 0, then cuts all
    ''' three back to that single entry, so they stay parallel with one element.
    ''' </summary>
    Public MyCustAR() As String                                  'found in main file
    Public MyCustLevelAR() As Short
    Public MyCountryAR() As String
    Public Const CustTestElectricCon As String = "Test Electric"                        'my testing
    Public Const CustTestUtilityCon As String = "Test Utility"                          'my testing
    Public Const CustAaaTeXcon As String = "Test LorveTor"                                'my testing
    Public Const CustLorveTorMultiCon As String = "Test LorveTor Multi"                                'my testing
    Public Const CustTorraZoCon As String = "Maple Hollow"
    Public Const CustTestTownShipCon As String = "Test TownShip"
    Public Const CustAlrerixValleyCon As String = "Birchwood Basin"
    Public Const CustTownCyroRelCon As String = "Pinecrest Borough"
    Public Const CustCityObroLiaCon As String = "Oakridge Heights"
    Public Const CustTorravanGasCon As String = "Northwind Fuel Supply"
    Public Const CustSelteRixCon As String = "Silver Creek"
    Public Const CustCydeRenWaterCon As String = "Seaview Aqua Services"
    Public Const CustBrivoNexCon As String = "Riverbend Utilities Board"
    Public Const CustGarmeVelCon As String = "Harborside Plaza"
    Public Const CustAlviTraCon As String = "SAMPLEVILLE MUNICIPAL"
    ''' <summary>
    ''' Program, TheProgram, Product and TheProduct all hold the same text, so code using any of
    ''' them sees one name.
    ''' </summary>
    Public Const Program As String = "MeterBillingMgr"      '#000
    Public Const TheProgram As String = "MeterBillingMgr"      '#000
    Public Const Product As String = "MeterBillingMgr"      '#000
    Public Const TheProduct As String = "MeterBillingMgr"      '#000
    Public Const CustMaxEn As Short = 24             'does not matter as CFNO used instead of either one
    Public Const Customerc = "Customer"
    Public Const ReadingC As String = "Reading"
    Public CustColNo As Short
    Public UseTrnsDate As String
    Public MyDate As Object
    Public CustCol As String
    Public UseDueDate As String
    Public UnitsCol As String
    Public UnitsColNo As Short

    Public MultiplierStr As String
    Public MultiplierDbl As Double

    #End Region

    'Globals for TC to avoid passing to FnEdit
    Public MeterRetCollection As Collection
    ''' <summary>
    ''' MeterFullNameAR, MeterNameAR, MeterListIDAR and MeterMultiplierDblAR are parallel and read
    ''' through MeterNdx, so one index gives a meter's full name, short name, list ID and
    ''' multiplier.
    ''' </summary>
    Public MeterFullNameAR() As String
    Public MeterNameAR() As String 'meters only "ABC" even though full is "ABC:ABC"
    Public MeterListIDAR() As String
    Public MeterMultiplierDblAR() As Double
    Public MeterNdx As Short            'index to  AR based on meters for this customer
    Public MeterListID As String
    Public MeterEditSequence As String

    Public DoingInitialLoadBol As Boolean       'when initially Reading row from title/header to see if reading data or crap

    Public EditRunBol As Boolean                'we are Editing transactions after initial run

    Public DoingCalcSewerRates As Boolean                   'doing the calculated utility sewer based on water usage calculations

    Public IniFN As String

End Module
