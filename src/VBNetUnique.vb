Imports System.Drawing.Text
Imports Microsoft.Office.Interop
Imports System.Drawing
Imports System.ComponentModel
Imports Microsoft.Win32

Module VBNetUnique     '2.00

    '2.00 begin

#Region "Migration Support"

    ''' <summary>
    ''' ANSI entry points of advapi32 for reading and writing registry values; they are private to
    ''' this module, so any registry access that goes through them must stay inside this module.
    ''' </summary>
    Private Declare Function RegQueryValueEx Lib "advapi32.dll" Alias "RegQueryValueExA" (ByVal lngRootKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByVal lpType As Integer, ByVal lpData As Object, ByVal lpcbData As Integer) As Integer

    Private Declare Function RegSetValueEx Lib "advapi32.dll" Alias "RegSetValueExA" (ByVal lngRootKey As Integer, ByVal lpValueName As String, ByVal Reserved As Integer, ByVal dwType As Integer, ByVal lpData As Object, ByVal cbData As Integer) As Integer


#End Region
    ''' <summary>
    ''' Shared index into IniAR/iniNdxAR; as a Short it starts at zero when the module loads.
    ''' </summary>
    Public iniNdx As Short = 0


    'CTL Control variables
    '`````CTLidx  (frmCT1)

    'Control variables used to access form objects
    Public CTLcboCustTypeEn As Integer
    Public CTLTemplateEn As Integer
    Public CTLClassEn As Integer
    Public CTLARAccntEn As Integer

'Control selection list
    'frm Base & Item association
    Public CTLItemBase As Integer
    ''' <summary>
    ''' CTLItemSize is the item slot count: one past the last item slot plus an extra step (16 after
    ''' CTLHouseKeeper).
    ''' </summary>
    Public CTLItemSize As Integer               'F:TestM
    Public CTLItemThisBase As Integer           'F:TestM
    Public CTLItemEn As Integer
    Public CTLItemMnEn As Integer
    Public CTLItemFTEn As Integer
    Public CTLItemPriceEn As Integer
    Public CTLItemFxEn As Integer
    Public CTLItemREn As Integer
    Public CTLItemFNoEn As Integer
    Public CTLItemOpt1En As Integer
    Public CTLItemOpt2En As Integer
    Public CTLItemClassEn As Integer
    Public CTLItemMinReadingEn As Integer        '6.78
    Public CTLItemMinItemEn As Integer        '6.78
    Public CTLItemMinLessEn As Integer        '6.78
    Public CTLItemMinFlatEn As Integer        '6.78
    Public CTLItemMinPriceEn As Integer        '6.78
    ''' <summary>
    ''' CTLNdx and CTLFFN are shared working values alongside the numbered slots; CTLHouseKeeper
    ''' does not set them.
    ''' </summary>
    Public CTLNdx As Integer
    Public CTLFFN As String 'Form Fragment name

    '`````Control Array AR
    Public CTLAR(,) As String            'CTL control array
    Public CTLItemsAR() As String        'Item list AR
    ''' <summary>
    ''' Boolean grid kept with the item slot settings; declared without bounds, so it must be
    ''' ReDim'd before use.
    ''' </summary>
    Public bItemFixedUseIsCheckedAR(,) As Boolean       '8.77

    '`````Initialization item
    Public IniAR() As String        'Initialization array
    ''' <summary>
    ''' Integer companion to IniAR, with the same dynamic sizing rule.
    ''' </summary>
    Public iniNdxAR() As Integer

    ''' <summary>
    ''' Holds a single control reference shared across the module; it is Nothing until something
    ''' assigns it.
    ''' </summary>
    Public saveCtl As Control

    '`````FxCTFNAR  This array is the user selected column names for the Fx parameters
    Public FxCTFNAR(,) As String            'For each of six possible FX's there may have up to 7 colNames    

    ''' <summary>
    ''' Reading column names are kept as text here, and their column numbers go in ReadingColNoAR in
    ''' the parallel array below.
    ''' </summary>
    Public ReadingColAR(,) As String        '8.76 Collects the names of all the reading colnames selected
    Public ReadingColNoAR(,) As Integer        '8.76 Collects the names of all the reading colnames selected

    'Common data line parsed string
    '`````Common Spreadsheet data array
    Public CFDataAR(,) As String            'This array holds the extracted fields as loaded
    ''' <summary>
    ''' Row and column cursors into CFDataAR, with CFLineData as the raw line they come from; all
    ''' three are shared module state.
    ''' </summary>
    Public cfLineNdx As Integer             'cf: Common data Field 
    Public cfColNdx As Integer              'Co: Common data Field column pointer
    Public CFLineData As String


    '2.0 Replace
    Public bUsageIsFlatAR(,) As Boolean
    Public bServiceIsFlatAR(,) As Boolean
    Public ServiceItemAR(,) As String
    Public UsageItemAR(,) As String
    Public ServicePriceStrAR(,) As String
    Public sItemPriceAR(,) As String
    Public bServiceItemIsGroupAR(,) As Boolean
    Public bUsageItemIsGroupAR(,) As Boolean
    Public ItemUsageClassAR(,) As String
    Public ItemServiceClassAR(,) As String
    Public TrnsClassAR() As String
    Public MinUsageStrAR(,) As String
    ''' <summary>
    ''' MinUsageDblAR is the numeric form of MinUsageStrAR; MinUsageStr and MinUsageDbl below are
    ''' the single-value working copies.
    ''' </summary>
    Public MinUsageDblAR(,) As Double
    Public TotalServiceDbl As Double
    Public sMinPrice As String
    Public MinPriceStrAR(,) As String
    Public MinItemAR(,) As String
    Public MinReadingAR(,) As String
    Public MinUsageStr As String
    Public MinUsageDbl As Double
    Public bMinItemLessAR(,) As Boolean
    Public bMinItemFlatAR(,) As Boolean
    Public bServiceIsMinAR(,) As Boolean
    Public UsageQBPriceStrAR(,) As String       '2.093
    Public ServiceQBPriceStrAR(,) As String       '2.093

    'QB vars

    '2.094 Start
    '`````CustomerTypeListAR
    'Collection arrays that gather QB info
    'Customer Type charecteristics
    Public cTypeListIDAR() As String
    Public cTypeNameAR() As String
    Public custTypeNdx As Short

    '`````CustomerListAR
    'Customer charecteristics
    Public CustIdentifierAR() As String     '5.02
    ''' <summary>
    ''' Customer arrays are parallel, one entry per customer at the same index, with CustNdx as the
    ''' shared position; the two-dimensional custom field arrays pair names with values.
    ''' </summary>
    Public CustomerNameAR() As String
    Public CustomerFNAR() As String
    Public CustomerListIDAR() As String
    Public CustomerEditSequenceAR() As String
    Public CustomerCustomFldValuesAR(,) As String
    Public CustomerCustomFldNamesAR(,) As String
    Public CustomerBalanceAR() As String
    Public CustomerTypeAR() As String
    Public CustomerPreferredDeliveryStrAR() As String
    Public CustomerAccntNoAR() As String    'F:8.12
    Public CustomerConfirmedAR() As Boolean   'F:8.12
    Public ThisCustType As String  'FA:8.83
    Public CustNdx As Integer
    '2.094
    'QB customer invoice
    '`````QBListxAR
    '5.32 begin
    '2.094
    'QB Info
    'Item List QBInfoAR ITemx lists
    Public ItemXNameAR() As String
    Public ItemXFNAR() As String
    Public ItemXListIDAR() As String
    Public ItemXParentAR() As String
    Public ItemXSalesTaxCodeAR() As String    '6.754
    Public ItemXOrTypeAR() As Short
    Public ItemXTypeStrAR() As String
    Public ItemXObjRetAR() As Object
    Public ItemXTypeAR() As Short
    Public ItemXTypeCodeAR() As String   'F:8.10
    Public ItemXDescAR() As String
    Public ItemXPriceAR() As String
    Public ItemXEditSequenceAR() As String
    Public ItemXSalesAndPurchaseAR() As Boolean
    Public ItemXVendorAR() As String
    Public ItemXCFsAR(,) As String
    Public ItemXCustomFldValuesAR(,) As String
    Public ItemXCostAR() As String
    Public ItemXIsDupAR() As Boolean
    Public ItemXConfirmedAR() As Boolean  '8.83
    Public ItemXPickQtyDblAR() As Double

    ''' <summary>
    ''' ItemXNdx and ThisItemNdx are separate cursors, so one can walk the item lists while the
    ''' other keeps a chosen item.
    ''' </summary>
    Public ItemXNdx As Integer
    Public ThePrecisionCFNdx As Short   '5.12
    Public ThisItemNdx As Integer

    Public ItemXCustomFldNamesAR(,) As String   'F:8.74
    '2.094
    Public ItemXITypeAR() As Object 'QB Item Type obj
    '`````CReadIOAR
    Public ItemXTaxCodeAR() As String   '6.752
    ''`````MLAR [Mailing list array]   'F:7.88
    ''2.094
    ''Quickbooks Environment
    ''  Customer List Notes:
    ''           Default curUsageNdx = 0
    ''
    ''Find the last billing and let the user know
    ''Available to let the user know and could be helpful
    ''if a bill needs to be redone
    Public Const ThisUtilNdxNone As Short = -31997
    Public SaveUtilNdx As Short
    Public ThisUtilName As String
    Public SaveUtilName As String
    Public ThisUtilNdx As Short

    Public UtilNamesAR() As String

    ''' <summary>
    ''' Utility arrays are parallel per utility name in UtilNamesAR; the readings grids keep current
    ''' and previous values with and without dates.
    ''' </summary>
    Public UtilActualAddtlUsageDBLAR() As Double
    Public UtilBaseAmtDBLAR() As Double
    Public UtilUsageAmtDBLAR() As Double
    Public UtilBaseUsageDBLAR() As Double
    Public UtilRateStrAR() As String
    Public UtilDescAR() As String
    Public UtilItemAR() As String
    Public UtilCurReadingAR(,) As String
    Public UtilPrevReadingAR(,) As String
    Public UtilPrevReadingWithDateAR(,) As String
    Public UtilCurReadingWithDateAR(,) As String

    Public UtilNdx As Short

    '2.0 End

    ''`````UxBillDtlAR   End of each customers detail bill
    ''       This Store the YYYYMM Loaded to get this reading
    ''Not used here but could be. Useful when 
    ''Available to let the user know and could be helpful
    ''if a bill needs to be redone

    'Finally SG: Service Group meaning the Customer QB Report/Item Listing
    ''2.094
    '2.0
    Public ItemsPxQAR(,) As String
    ''' <summary>
    ''' Each three-dimensional table comes with an Ndx array and a U1 array of the same length, one
    ''' entry per first index, so the three must be sized together.
    ''' </summary>
    Public PxQAR(,,) As String
    Public PxQNdxAR() As Integer
    Public PxQU1AR() As Integer
    Public ItemsPxWAR(,) As String
    Public PxWAR(,,) As String
    Public PxWNdxAR() As Integer
    Public PxWU1AR() As Integer

    ''' <summary>
    ''' Weight tables follow the same pattern of a 2-D list, a 3-D table and Ndx/U1 companion
    ''' arrays.
    ''' </summary>
    Public ItemsWeightAR(,) As String
    Public WeightNewAR(,,) As String
    Public WeightNewNdxAR() As Integer
    Public WeightNewU1AR() As Integer
    ' 8.87  Testing the additiojn of a Tax array
    Public ItemsTaxAR(,) As String  '8.87
    ''' <summary>
    ''' Tax tables follow the same pattern as the PxQ, PxW and weight tables, with TaxNdxAR and
    ''' TaxU1AR as companions.
    ''' </summary>
    Public TaxAR(,,) As String
    '   TaxAR(i,Currncy,ndxFldName)
    '   TaxAR(i,1,0) = OffSet
    '   TaxAR(i,1,1) = Rate
    Public TaxNdxAR() As Integer    '8.87
    Public TaxU1AR() As Integer     '8.87
    ''' <summary>
    ''' Bound to the default frmMain instance from My.Forms when the module is first used; SetCtls
    ''' falls back to it when no form is passed.
    ''' </summary>
    Public FormBS As frmMain = My.Forms.frmMain

    ''' <summary>
    ''' For a VB6 ComboBoxArray the index is whatever the array itself reports for the control;
    ''' pOutReason is left untouched.
    ''' </summary>
    Public Function GetCTLIndex(pCTLAR As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray,
                               pObj As Control, Optional ByRef pOutReason As String = "") As Short

        Return pCTLAR.GetIndex(pObj)

    End Function

    ''' <summary>
    ''' For a plain List(Of ComboBox) the index comes from GetIndexFromCtlName, which works from the
    ''' control and the reason string, not from the list.
    ''' </summary>
    Public Function GetCTLIndex(pCTLAR As List(Of ComboBox),
                           pObj As Control, Optional ByRef pOutReason As String = "") As Short

        Return GetIndexFromCtlName(pObj, pOutReason)               'GetIndexFromCtlName

    End Function

    ''' <summary>
    ''' Derives the index from the control name, so controls must be named with a leading underscore
    ''' and end in "_&lt;number&gt;" to be found.
    ''' </summary>
    Public Function GetCTLIndex(ByVal pCTL As Control, Optional ByRef pOutReason As String = "") As Short

        'T:7.70 short GetCTLIndex(ByVal pCTL As Control) As Short
        'Purpose: To return the numeric extended index CTL
        'Arguments: Control
        'Results:   Number after full name after Fragment name and leading 0's removed
        'Dependents: None
        'Calls: 
        'NOTE: This should be called with  the event caller was chosen  
        Dim ctlNdx As Short
        Dim ctlName As String = pCTL.Name
        Dim i As Short      'Junk ctr
        Dim ndxW As String

        ' Names without a leading underscore never hold an index and fall straight through to -1.
        If Left(ctlName, 1) = "_" Then
            ' InStr starts at 2 to skip the leading underscore and finds the next one; for
            ' "_cboItem_3" it returns 9.
            ctlNdx = InStr(2, ctlName, "_")     'FF:
            ndxW = Mid(ctlName, ctlNdx + 1)     'Pull off the number following the _
            ' With no second underscore InStr gives 0, Mid takes the whole name from position 1,
            ' and the leading "_" fails IsNumeric, giving -1.
            If IsNumeric(ndxW) Then
                ' Val drops leading zeros, so "_cbo_07" yields 7; the Double from Val is narrowed
                ' to Short on return.
                Return Val(ndxW)
            End If
        Else
            'Nothing. No Action
        End If
        ' -1 is the only "no index" result, so callers test for it rather than for zero, since
        ' zero is a valid index.
        Return (-1)

    End Function

    ''' <summary>
    ''' Clears the reason first so a caller never sees an old message, then passes the argument on
    ''' to GetCTLIndex; since it arrives as Object, the overload is chosen at run time.
    ''' </summary>
    Public Function GetIndex(ByVal pCtl As Object,                  '7.43
                             Optional ByRef pOutReason As String = "") As Short     'F:7.87
        pOutReason = ""
        Return (GetCTLIndex(pCtl, pOutReason))          '7.43

    End Function
    ''' <summary>
    ''' Same name parsing as GetCTLIndex(Control), with the same -1 result, but with no reason
    ''' argument.
    ''' </summary>
    Public Function GetCTLIndexCopied(ByVal pCTL As Control) As Short

        'T:7.70 short GetCTLIndex(ByVal pCTL As Control) As Short
        'Purpose: To return the numeric extended index CTL
        'Arguments: Control
        'Results:   Number after full name after Fragment name and leading 0's removed
        'Dependents: None
        'Calls: 
        'NOTE: This should be called with  the event caller was chosen  
        Dim ctlNdx As Short
        Dim ctlName As String = pCTL.Name
        Dim i As Short      'Junk ctr
        Dim ndxW As String

        If Left(ctlName, 1) = "_" Then
            ctlNdx = InStr(2, ctlName, "_")     'FF:
            ndxW = Mid(ctlName, ctlNdx + 1)     'Pull off the number following the _
            If IsNumeric(ndxW) Then
                Return Val(ndxW)
            End If
        Else
            'Nothing. No Action
        End If
        Return (-1)

    End Function

    'F:7.99
    Public Function GetItemData(ByVal pCtl As Control,
                                Optional ByVal pNdx As Integer = 0) As Integer
        '2.1
        Return (Microsoft.VisualBasic.Compatibility.VB6.Support.GetItemData(pCtl, pNdx))

    End Function
    '2.1
    Public Sub SetItemData(ByVal pCtl As Control, ByVal pData As Integer,
                             Optional ByVal pNdx As Integer = 0)

        ' The wrapper takes (control, data, index), but the compatibility call takes (control,
        ' index, data), so the order is swapped here on purpose.
        Microsoft.VisualBasic.Compatibility.VB6.Support.SetItemData(pCtl, pNdx, pData)

    End Sub
    '2.1
    Public Function SetCtls(ByRef pTF As Boolean,
                            Optional pForm As Windows.Forms.Form = Nothing) As Boolean
        'F:7.89 Set certain central control signals
        '   rnMode is used to allow certain form control changes to support full adds
        '   based upon adds/updates/deletes
        '   i.e Adds, Through Mailing List Tab, allows update of Mailing List Description
        'F:7.90a  Changed tfSave = to pTF = 
        'F:7.92 Stop the GoButton cursor Beep

        Dim thisForm As frmMain = FormBS
        thisForm = FormBS
        ' A passed form replaces the default; it is stored in a frmMain variable, so it must be a
        ' frmMain.
        If pForm IsNot Nothing Then
            thisForm = pForm
        End If
        ' Only the form named frmMain has its run buttons and file list switched; any other name
        ' changes just the cursor.
        If thisForm.Name = "frmMain" Then
            ' Errors from the button updates are skipped, so a missing or disposed control does
            ' not stop the rest of the switch.
            On Error Resume Next
            thisForm.cmdGo.Enabled = pTF
            thisForm.cmdEditRunOnly.Enabled = pTF                       'F:8.65
            thisForm.cmdLoadInitialReadings.Enabled = pTF
            thisForm.cmdSaveSettings.Enabled = pTF
            thisForm.filXLS.Enabled = pTF             '6.99 F:7.02
        End If
        ' Resets error handling so failures after the button block are raised as usual.
        On Error GoTo 0
        ' True means the run is idle, so controls are enabled and the normal cursor shown; False
        ' disables them and shows the wait cursor.
        If pTF = True Then
            Cursor.Current = Cursors.Default     'Standard cursor
        Else
            Cursor.Current = Cursors.WaitCursor     'GoWatch cursor
        End If

        ' Nothing turns into False for a Boolean result, so this function always returns False.
        Return (Nothing)


    End Function

    ''' <summary>
    ''' Has no body beyond its declaration and always returns False.
    ''' </summary>
    Public Function CTLLoadTable() As Boolean
        'T:7.31 .vb
        ' Purpose: CTLHouseKeeper:  Load Tables used to access into the CTL array
        ' CTL arrays are used to gather and save setting that need to be saved
        ' and restored in order to support running the app on sublets of the data
        ' for multiple sets of customer listings.
        ' Notes:   Tested Both for no-entry and false entry
        ' Modified: 5/30/04
        Dim i As Short
        '`1 frmcbt
        'Control variables as to the form control items
        Return (False)

    End Function
    '```End CTL functions

    Public Sub CTLHouseKeeper()

        'T:7.70,5.* .vb
        ' Purpose: CTLHouseKeeper:  Load Tables used to access into the CTL array
        ' CTL arrays are used to gather and save setting that need to be saved
        ' and restored in order to support running the app on sublets of the data
        ' for multiple sets of customer listings.
        ' Notes:   Tested Both for no-entry and false entry
        ' Modified: 5/30/04
        ' 8.77 Changed &H- to CTLItemOpt; changed x to CTLItemMnEn
        '  5.36 renamed CTLCnctItemBase to CTLFlexDgItemBase
        ' 5.35 Removed Checkboxes from CTL files
        ' 5.30 Completely rewritten to eliminate recording button settings 
        ' 5.21 added CTLMLNtfyCntctOnly
        ' 5.0 added mailing list selection capability
        ' 5.12 made all control items related to the ItemSelection List EnableCmbSelections
        Dim i As Short
        'F:7.43 '`1 frmcbt
        'F:8.77
        Dim x As Short 'Tag Junk

        'T:math
        'Control variables as to the form control items
        'User Selection Collection Number AR
        'Util is the base utility UtilReading, UtilUsage, UtilBase, etc.

        ''Basic EnableCmbSelections
        'm ,,,, Button Names MainCTL
        'ct,,,, - cmdCustType
        'po,,, - cmdPrinterOptions

        'Data Input buttons as to Customer, Readings, PreviousBillData,
        '       BaseInfo, ItemBaseInfo, OtherItemInfo
        'Customer: cu,,, - cmdCustomerData
        'Readings: Re,,, - cmdReadings
        'PrevBill: Pb,,, - cmdPrevBill
        'BaseInfo: Ba,,, - cmdBaseInfo
        'ItemBase: ItBs, - cmdItemBase
        'OthItem:  OtIt, - cmdOtItems
        '  cmdItemBase, cmdOtItems, cmdBaseInfo, cmdPrevBill, cmdReadings, cmdCustomerData
        'Check Box Tracks
        'Convert Cell reading to Numeric check - chkConvNumeric
        'Show Data File Picking Capability - chkSGFile
        'Show Data String Picks - chkSGStrings
        'Selecting fields for record
        '   chkAllowCFAccess
        'Process month's bill - chkPrintMsg

        '`1 frmcbt
        'Control variables as to the form control items

        CTLcboCustTypeEn = x          'cInc(CTLcboCustTypeEn)
        ' x starts at zero as a new Short, so the customer slots come out as 0, 1, 2 and 3.
        x += 1
        CTLTemplateEn = x          'cInc(CTLTemplateEn)
        x += 1
        CTLClassEn = x 'cInc(CTLClassEn)
        x += 1
        CTLARAccntEn = x 'cInc(CTLARAccntEn)
        x += 1

        ' Two more steps take x from 4 to 6, so CTLItemBase is 6.
        x += 2
        CTLItemBase = x                 'Fragment name: Item
        'Note: CTLItemsCur changes globally with the base being selected
        x = 0
        CTLItemEn = x 'CInc(x)
        x += 1
        CTLItemMnEn = x 'CInc(x)
        x += 1
        CTLItemFTEn = x 'CInc(x)
        x += 1
        CTLItemPriceEn = x 'CInc(x)
        x += 1
        CTLItemFxEn = x 'CInc(x)
        x += 1
        CTLItemREn = x 'CInc(x)
        x += 1
        CTLItemFNoEn = x 'CInc(x)
        x += 1
        CTLItemOpt1En = x 'CInc(x)
        x += 1
        CTLItemOpt2En = x 'CInc(x)
        x += 1
        CTLItemClassEn = x 'CInc(x)
        x += 1
        CTLItemMinReadingEn = x 'CInc(x)                  '6.902
        x += 1
        CTLItemMinItemEn = x 'CInc(x)                  '6.902
        x += 1
        CTLItemMinLessEn = x 'CInc(x)                  '6.902
        x += 1
        CTLItemMinFlatEn = x 'CInc(x)                  '6.902
        x += 1
        CTLItemMinPriceEn = x 'CInc(x)                  '6.902
        ' After CTLItemMinPriceEn takes 14, two steps move x to 16, so CTLItemSize is 16 and
        ' number 15 is given to no slot.
        x += 1
        x += 1
        CTLItemSize = x    'F:TestM
    End Sub

End Module
