Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Holds parser state shared across a load (column map, group and assembly flags, custom field
''' labels). BuildListARsFromCache resets it before each load, and DoItemBuildIIF and
''' DoCustomerBuildIIF read it, so those helpers only make sense while a load is running.
''' </summary>
Module QBCache
    ''' <summary>
    ''' Upper bound of IIFCFNamesAR. A CUSTITEMDICT row whose INDEX is past it raises an
    ''' out-of-range error, and the load then ends through the error handler.
    ''' </summary>
    Const IIFCnamesMax As Short = 2000
    ''' <summary>
    ''' Only seeds inWOr in BuildListARsFromCache; that value is replaced before inWOr is ever used
    ''' as an index.
    ''' </summary>
    Const ItemXMaxCon As Short = 2000
    Public Const ItemsCacheFN As String = "ItemsCache.iif"
    ''' <summary>
    ''' Full path of the items cache. BuildListARsFromCache and DoItemsCacheWriteIIF each rebuild it
    ''' from ProdPath, and the locked-file prompts show it.
    ''' </summary>
    Public ItemsCacheFFn As String
    Public Const CustomersCacheFN As String = "CustomersCache.iif"
    Public CustomersCacheFFn As String
    Public QBCachePth As String
    ''' <summary>
    ''' sNdxAR is indexed by field codes such as fNAME and holds that field's column in Flds for the
    ''' current row layout. TheNdxAR receives a copy after each header row and each data row is
    ''' mapped.
    ''' </summary>
    Public TheNdxAR() As Short, sNdxAR() As Short
    ''' <summary>
    ''' InGroupBol is set by a GRP item and cleared by an ENDGRP row. InAssembleBol is set by an
    ''' !ENDASSEMBLY header and cleared by an ENDASSEMBLY row. GrpAsmCntL counts items read while
    ''' either flag is set and is reset only when a load starts.
    ''' </summary>
    Private InGroupBol As Boolean, InAssembleBol As Boolean, GrpAsmCntL As Int32
    ''' <summary>
    ''' Count of lines read in the current load, reset to zero when the load starts.
    ''' </summary>
    Private recRow As Integer
    ''' <summary>
    ''' Flds is padded up to this upper bound so a field lookup on a short row stays in range. It is
    ''' also the default starting size of the item table.
    ''' </summary>
    Public Const NameMax As Short = 200
    ''' <summary>
    ''' Custom field labels stored at the slot given by the INDEX column of CUSTITEMDICT rows.
    ''' DoItemBuildIIF looks up each CUSTFLDn column's label here and finds it by name in
    ''' CustFld4ItemsAR.
    ''' </summary>
    Private IIFCFNamesAR() As String
    ''' <summary>
    ''' Returns True once the whole file has been read, and False when the cache file is missing or
    ''' an error is reported. Items and customers are appended through DoItemBuildIIF and
    ''' DoCustomerBuildIIF as their rows are met, so the header rows that set the column map must
    ''' come before the data rows they describe.
    ''' </summary>
    Public Function BuildListARsFromCache() As Boolean
        Dim rs1 As String
        On Error GoTo L0
        ' Every load starts with fresh label and column-map arrays, so labels from an earlier load
        ' do not carry into this one.
        ReDim IIFCFNamesAR(IIFCnamesMax), sNdxAR(200), tNdxAR(200), IIFNamesAR(200)
        ' The items cache path is the Cache folder under ProdPath followed by ItemsCacheFN, as
        ' DoItemsCacheWriteIIF writes it.
        CommonHeaderHouseKeeperIIF() : recRow = 0 : QBCachePth = ProdPath & "Cache\"
        ItemsCacheFFn = QBCachePth & ItemsCacheFN
        If My.Computer.FileSystem.DirectoryExists(QBCachePth) = False Then MkDir(QBCachePth)
        ' A missing cache returns False before the item and customer tables are touched, so they
        ' keep whatever they already hold.
        If My.Computer.FileSystem.FileExists(ItemsCacheFFn) = False Then Exit Function
        InGroupBol = False : InAssembleBol = False : GrpAsmCntL = 0 : ItemXNdx = 0
        Dim inWOr As Int16 = ItemXMaxCon, inFN As String
        ' Recreates the item table with upper bound ItemXNdx + 1, which is 1 here. DoItemBuildIIF
        ' then grows it by 100 each time it fills, so the bounds run 1, 101, 201 and so on. This
        ' call must come before the customer check below, whose reset test probes ItemXNameAR.
        CheckItemXBounds(True, ItemXNdx + 1)
        ' CustNdx is not reset, so customers read here are added after those already held. The
        ' table grows by 100 only when CustNdx has reached its upper bound.
        CheckCustomerBounds(False, CustNdx + 100)
        Dim iFile As Int16 = FreeFile()
        ' The customers cache (DoCustomersCacheWriteIIF) is read after the items cache, when there is one.
        CustomersCacheFFn = QBCachePth & CustomersCacheFN
        For Each inFFn As String In {ItemsCacheFFn, CustomersCacheFFn}
        If My.Computer.FileSystem.FileExists(inFFn) = False Then Continue For
        FileOpen(iFile, inFFn, OpenMode.Input)
        Do While EOF(iFile) = False
            rs1 = LineInput(iFile) : recRow += 1
            Flds = Split(rs1, vbTab) : iFlds = UBound(Flds)
            ' Short rows are padded with empty entries so a lookup by mapped column never falls
            ' off the end of Flds.
            If iFlds < NameMax Then ReDim Preserve Flds(NameMax)
            ' HDR header lines and their data row carry no list entries and are skipped without
            ' touching the column map.
            If Flds(0) = "!HDR" Then Continue Do
            If Flds(0) = "HDR" Then Continue Do
            ' Other header rows are passed to Resetflds and DoCommonHdr before sNdxAR is copied,
            ' so each header sets the layout for the data rows after it.
            If Left(Flds(0), 1) = "!" Then
                If Flds(0) = "!ENDASSEMBLY" Then InAssembleBol = True
                Resetflds() : DoCommonHdr() : TheNdxAR = VB6.CopyArray(sNdxAR)
            ElseIf Len(rs1) > 5 And Left(rs1, 5) <> New String(Chr(9), 5) Then
                ' A data row must be longer than five characters and must not start with five
                ' tabs, which drops blank and tab-only lines. GetDynaNdxAR is called and sNdxAR
                ' copied before the row is dispatched on its record type in Flds(0).
                GetDynaNdxAR() : TheNdxAR = VB6.CopyArray(sNdxAR)
                If Flds(0) = "ENDASSEMBLY" Then
                    InAssembleBol = False
                ElseIf Flds(0) = "ENDGRP" Then
                    InGroupBol = False
                ElseIf Flds(0) = "INVITEM" Then
                    If sNdxAR(fNAME) < 0 Then inWOr = inWOr
                    DoItemBuildIIF()
                ElseIf Flds(0) = "CUST" Then
                    DoCustomerBuildIIF()
                ElseIf Flds(0) = "CUSTITEMDICT" Then
                    ' A CUSTITEMDICT row whose INUSE is N is ignored. Otherwise its LABEL is
                    ' stored at the slot given by INDEX, so INDEX 3 with LABEL Zone sets
                    ' IIFCFNamesAR(3) to Zone. Val turns a non-numeric INDEX into 0. rs1 is reused
                    ' to hold the flag, and the next LineInput overwrites it.
                    GetFldIfThere(rs1, fINUSE, True, 0)
                    If rs1 <> "N" Then
                        GetFldIfThere(inFN, fINDEX, False, 0)
                        inWOr = Val(inFN)
                        GetFldIfThere(IIFCFNamesAR(inWOr), fLABEL, False, 0)
                    End If
                End If
            End If
        Loop
        FileClose(iFile)
        Next
        BuildListARsFromCache = True : Exit Function
' Error 70 is the runtime's permission-denied error, treated here as a locked file. If retB is 2,
' the value of MsgBoxResult.Cancel, the label shows Items Cache disabled and the function returns
' False.
L0:     Ern = Err.Number() : Erd = Err.Description()
        Msg = "Build ItemX from Cache Err=" & Ern & " " & Erd
        If Ern = 70 Then
            Msg = "File is locked by another process. Click Yes AFTER the file is freed, no to terminate, Cancel to ignore cache" & vbCrLf & ItemsCacheFFn
            DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & Msg, "", MsgBoxStyle.YesNoCancel,
                             7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            If retB = 2 Then
                frmMain.lblMsg.Text = "Items Cache disabled"
                fnDebug("BLAFC, " & frmMain.lblMsg.Text, 5, False, True, True, False, False, False, 3000000)
                Exit Function
            End If
        End If
        ' In testing mode, Stop breaks into the debugger and Resume retries the statement that
        ' failed.
        If MyTesting Then Stop : Resume
        ' Other errors, and a Yes or No answer to the locked-file prompt, fall through to the
        ' critical prompt, after which the function returns False.
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & Msg,
                         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo,
                         7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    ''' <summary>
    ''' Adds the current INVITEM row to the item tables at ItemXNdx and advances ItemXNdx. Rows
    ''' skipped as hidden or by the group and assembly rule return True without using a slot.
    ''' </summary>
    Private Function DoItemBuildIIF() As Boolean
        Dim ss As String, ub As Short, m1 As String, m2 As String
        On Error GoTo L0
        ' GrpAsmCntL is reset only at load start, so the first item read while a group or assembly
        ' flag is set is kept and every later one is skipped, even in a later group. Example: a
        ' GRP item is stored and sets InGroupBol; the next item makes the count 1 and is stored;
        ' the one after makes it 2 and is skipped.
        If (InGroupBol Or InAssembleBol) = True Then
            GrpAsmCntL += 1 : If GrpAsmCntL > 1 Then Return True
        End If
        ' The table already exists here, so only the growth path applies and NameMax just fills
        ' the starting-size argument. The table grows by 100 once ItemXNdx reaches its upper
        ' bound.
        CheckItemXBounds(False, NameMax)
        GetFldIfThere(ss, fHIDDEN, True, 0)
        ' Hidden items are dropped before any slot is written.
        If ss = "Y" Then Return True
        Dim kFn As String = Flds(sNdxAR(fNAME)), thisName As String = kFn, nNdx As Short
        ' The last colon-separated segment of the full name becomes the short name, so
        ' Meters:Water:Small gives Small. A name with no colon is used as is.
        sAR = Split(kFn, ":") : nNdx = UBound(sAR) : If nNdx > 0 Then thisName = sAR(nNdx)
        ItemXFNAR(ItemXNdx) = kFn : ItemXNameAR(ItemXNdx) = thisName
        TheNdxAR = VB6.CopyArray(sNdxAR)
        GetFldIfThere(ItemXListIDAR(ItemXNdx), fListID, False, 0)
        GetFldIfThere(ss, fINVITEMTYPE, False, 0)
        ' A GRP item switches on group mode. Every code is mapped to an ENORItemRet value, with
        ' -9 for codes the mapping does not list.
        If ss = "GRP" Then
            InGroupBol = True
        End If
        ItemXTypeAR(ItemXNdx) = GetOrirFromIIFInvType(ss)
        ItemXTypeStrAR(ItemXNdx) = GetItemTypeStringFromOrir(ItemXTypeAR(ItemXNdx), ItemXTypeCodeAR(ItemXNdx))
        GetFldIfThere(ItemXPriceAR(ItemXNdx), fPRICE, False, 0)
        GetFldIfThere(ItemXCostAR(ItemXNdx), fCOST, False, 0)
        GetFldIfThere(ItemXDescAR(ItemXNdx), fDESC, False, 0)
        ' The pass-through flag is only ever set to True here; a False value comes from the
        ' default of the freshly created table.
        GetFldIfThere(ss, fISPASSEDTHRU, True, 0) : If ss = "Y" Then ItemXSalesAndPurchaseAR(ItemXNdx) = True
        GetFldIfThere(ItemXVendorAR(ItemXNdx), fPREFVEND, False, 0)
        ' UBound fails when CustFld4ItemsAR has not been allocated. The error number is captured
        ' with error handling switched off, so in that case custom fields are skipped rather than
        ' reported.
        On Error Resume Next
        Err.Clear()
        ub = UBound(CustFld4ItemsAR)
        Ern = Err.Number() : Erd = Err.Description()
        On Error GoTo L0
        If Ern = 0 Then
            ' Walks field codes fCUSTFLD1 through fCUSTFLD15 as a consecutive range. CUSTFLDn is
            ' the field of INDEX n - 1, and each non-empty value is stored in the first slot j
            ' where CustFld4ItemsAR(j) equals that field's label, ignoring case. For example, with
            ' CustFld4ItemsAR(2) = Zone and IIFCFNamesAR(0) = ZONE, CUSTFLD1 goes to
            ' ItemXCustomFldValuesAR(2, ItemXNdx).
            For nNdx = fCUSTFLD1 To fCUSTFLD15
                GetFldIfThere(ss, nNdx, False, 0)
                If ss <> "" Then
                    For j As Int16 = 0 To UBound(CustFld4ItemsAR)
                        m1 = UCase(CustFld4ItemsAR(j)) : m2 = UCase(IIFCFNamesAR(nNdx - fCUSTFLD1))
                        If m1 = m2 Then ItemXCustomFldValuesAR(j, ItemXNdx) = ss : Exit For
                    Next
                End If
            Next
        End If
        ' ItemXNdx moves only after the whole row is stored, so it counts fully stored items.
        ItemXNdx += 1 : Return True
' Same locked-file and critical handling as the loader; after either prompt the function returns
' False.
L0:     Ern = Err.Number() : Erd = Err.Description()
        Msg = "Do Item Build IIF Err=" & Ern & " " & Erd
        If Ern = 70 Then
            Msg = "File is locked by another process. Click Yes AFTER the file is freed, no to terminate, Cancel to ignore cache" & vbCrLf & ItemsCacheFFn & vbCrLf & Msg
            DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & Msg, "", MsgBoxStyle.YesNoCancel,
                             7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            If retB = 2 Then
                frmMain.lblMsg.Text = "Customers Cache disabled"
                fnDebug("BLAFC, " & frmMain.lblMsg.Text, 5, False, True, True, False, False, False, 3000000)
                Exit Function
            End If
        End If
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & Msg,
                         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo,
                         7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    ''' <summary>
    ''' Adds the current CUST row's full name, short name and ListID at CustNdx and advances it.
    ''' Unlike items, no hidden flag or custom fields are read.
    ''' </summary>
    Private Function DoCustomerBuildIIF() As Boolean
        On Error GoTo L0
        Dim nNdx As Int16
        ' Passing CustNdx + 100 as pVal keeps spare room ahead. With CustNdx at 450 and an upper
        ' bound of 500, 550 is past the bound, so the arrays grow to 650.
        CheckCustomerBounds(False, 500, 100, CustNdx + 100) ' Add 100 for new customers each time in from QOB CacheCustomers
        Dim kFn As String = Flds(sNdxAR(fNAME)), thisName As String = kFn
        sAR = Split(kFn, ":") : nNdx = UBound(sAR) : If nNdx > 0 Then thisName = sAR(nNdx)
        CustomerFNAR(CustNdx) = kFn : CustomerNameAR(CustNdx) = thisName
        GetFldIfThere(CustomerListIDAR(CustNdx), fListID, False, 0)
        CustNdx += 1 : Return True
L0:     Ern = Err.Number() : Erd = Err.Description()
        Msg = "Do Customer Build IIF Err=" & Ern & " " & Erd
        ' There is no locked-file branch here because this function opens no file.
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & Msg,
                         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo,
                         7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    ''' <summary>
    ''' Writes the customers cache first and then the items cache; each writer reports and handles
    ''' its own errors.
    ''' </summary>
    Public Function DoCacheWriteIIF() As Boolean
        DoCustomersCacheWriteIIF() : DoItemsCacheWriteIIF()
    End Function
    ''' <summary>
    ''' Rewrites the customers cache from entries 0 to CustNdx - 1 and returns True when done. An
    ''' empty table leaves an empty file, because the header line is written only with the first
    ''' entry.
    ''' </summary>
    Public Function DoCustomersCacheWriteIIF() As Boolean
        On Error GoTo L0
        ' The path is the Cache folder under ProdPath followed directly by CustomersCacheFN.
        Dim i As Int16, iFile As Int16, cacthPth As String = ProdPath & "Cache\"
        CustomersCacheFFn = cacthPth & CustomersCacheFN
        If My.Computer.FileSystem.DirectoryExists(cacthPth) = False Then MkDir(cacthPth)
        iFile = FreeFile()
        ' Output mode truncates any existing file before writing.
        FileOpen(iFile, CustomersCacheFFn, OpenMode.Output)
        For i = 0 To CustNdx - 1
            If i = 0 Then PrintLine(iFile, "!CUST" & vbTab & "NAME" & vbTab & "LISTID")
            ' Each row carries only the full name and ListID, the two columns DoCustomerBuildIIF
            ' reads back through the header map.
            PrintLine(iFile, "CUST" & vbTab & CustomerFNAR(i) & vbTab & CustomerListIDAR(i))
        Next
        FileClose(iFile)
        DoCustomersCacheWriteIIF = True : Exit Function
' Same locked-file prompt as the other writers; if retB is 2, the label shows Customers Cache
' disabled and the function returns False.
L0:     Ern = Err.Number() : Erd = Err.Description()
        Msg = "Do Customer Write IIF Err=" & Ern & " " & Erd
        If Ern = 70 Then
            Msg = "File is locked by another process. Click Yes AFTER the file is freed, no to terminate, Cancel to ignore cache" & vbCrLf & CustomersCacheFFn
            DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & Msg, "", MsgBoxStyle.YesNoCancel,
                             7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            If retB = 2 Then
                frmMain.lblMsg.Text = "Customers Cache disabled"
                fnDebug("BLAFC, " & frmMain.lblMsg.Text, 5, False, True, True, False, False, False, 3000000)
                Exit Function
            End If
        End If
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & Msg,
                         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo,
                         7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    ''' <summary>
    ''' Rewrites the items cache from entries 0 to ItemXNdx - 1 with name, ListID, type, price, cost
    ''' and description. Vendor, pass-through and custom field values are not written.
    ''' </summary>
    Public Function DoItemsCacheWriteIIF() As Boolean
        On Error GoTo L0
        Dim nm As String, nNdx As Short, cacthPth As String = ProdPath & "Cache\"
        ' The path is the Cache folder under ProdPath followed directly by ItemsCacheFN.
        ItemsCacheFFn = cacthPth & ItemsCacheFN
        If My.Computer.FileSystem.DirectoryExists(cacthPth) = False Then MkDir(cacthPth)
        Dim iFile As Int16 = FreeFile()
        FileOpen(iFile, ItemsCacheFFn, OpenMode.Output)
        For nNdx = 0 To ItemXNdx - 1
            ' The header line goes out only with the first item, so an empty table leaves an empty
            ' file. Its column names feed the column map when the file is read back.
            If nNdx = 0 Then PrintLine(iFile, "!INVITEM" & vbTab & "NAME" & vbTab & "LISTID" & vbTab & "INVTYPE" & vbTab & "PRICE" & vbTab & "COST" & vbTab & "DESC")
            ' Type values with no IIF code, including -9, are written as an empty INVTYPE, which
            ' GetOrirFromIIFInvType turns back into -9 on reload.
            nm = GetIIFInvTypeFromOrir(ItemXTypeAR(nNdx))
            PrintLine(iFile, "INVITEM" & vbTab & ItemXFNAR(nNdx) & vbTab & ItemXListIDAR(nNdx) & vbTab &
                      nm & vbTab & ItemXPriceAR(nNdx) & vbTab & ItemXCostAR(nNdx) & vbTab & ItemXDescAR(nNdx))
            ' A group is closed at once, so the items after it are not read back as its members.
            If nm = "GRP" Then PrintLine(iFile, "ENDGRP")
        Next
        FileClose(iFile)
        DoItemsCacheWriteIIF = True : Exit Function
' Same locked-file and critical handling as the loader; after either prompt the function returns
' False.
L0:     Ern = Err.Number() : Erd = Err.Description()
        Msg = "Do Items Write IIF Err=" & Ern & " " & Erd
        If Ern = 70 Then
            Msg = "File is locked by another process. Click Yes AFTER the file is freed, no to terminate, Cancel to ignore cache" & vbCrLf & ItemsCacheFFn
            DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & vbTab & vbTab & Msg, "", MsgBoxStyle.YesNoCancel,
                             7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            If retB = 2 Then
                frmMain.lblMsg.Text = "Items Cache disabled"
                fnDebug("BLAFC, " & frmMain.lblMsg.Text, 5, False, True, True, False, False, False, 3000000)
                Exit Function
            End If
        End If
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & Msg,
                         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo,
                         7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    ''' <summary>
    ''' Maps an IIF item type code to a QBFC16 ENORItemRet kind, ignoring case. Any code not listed,
    ''' including an empty one, returns -9. GetIIFInvTypeFromOrir holds the inverse table, so the
    ''' two must be edited together.
    ''' </summary>
    Public Function GetOrirFromIIFInvType(ByRef pType As Object) As Object
        On Error GoTo L1
        GetOrirFromIIFInvType = -9
        Select Case UCase(pType)
            Case "INVENTORY" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemInventoryRet
            Case "PART" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemNonInventoryRet
            Case "SERV" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemServiceRet
            Case "OTHC" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemOtherChargeRet
            Case "DISC" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemDiscountRet
            Case "GRP" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemGroupRet
            Case "COMPTAX" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemSalesTaxRet
            Case "STAX" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemSalesTaxGroupRet
            Case "SUBT" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemSubtotalRet
            Case "PMT" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemPaymentRet
            Case "ASSEMBLY" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemInventoryAssemblyRet
            Case "FIXEDASSET" : GetOrirFromIIFInvType = Interop.QBFC16.ENORItemRet.orirItemFixedAssetRet
            Case Else
        End Select
        Return GetOrirFromIIFInvType : Exit Function
' After the critical prompt the function returns whatever value it holds, which is -9 unless a
' match was already assigned.
L1:     Ern = Err.Number() : Erd = Err.Description()
        Msg = "Do Customer Write IIF Err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & Msg,
                         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo,
                         7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    ''' <summary>
    ''' Inverse of GetOrirFromIIFInvType. Returns an empty string for negative values and for kinds
    ''' not listed.
    ''' </summary>
    Public Function GetIIFInvTypeFromOrir(ByRef pType As Object) As String
        On Error GoTo L1
        GetIIFInvTypeFromOrir = "" : If pType < 0 Then Exit Function
        Select Case pType
            Case Interop.QBFC16.ENORItemRet.orirItemInventoryRet : GetIIFInvTypeFromOrir = "INVENTORY"
            Case Interop.QBFC16.ENORItemRet.orirItemNonInventoryRet : GetIIFInvTypeFromOrir = "PART"
            Case Interop.QBFC16.ENORItemRet.orirItemServiceRet : GetIIFInvTypeFromOrir = "SERV"
            Case Interop.QBFC16.ENORItemRet.orirItemOtherChargeRet : GetIIFInvTypeFromOrir = "OTHC"
            Case Interop.QBFC16.ENORItemRet.orirItemDiscountRet : GetIIFInvTypeFromOrir = "DISC"
            Case Interop.QBFC16.ENORItemRet.orirItemGroupRet : GetIIFInvTypeFromOrir = "GRP"
            Case Interop.QBFC16.ENORItemRet.orirItemSalesTaxRet : GetIIFInvTypeFromOrir = "COMPTAX"
            Case Interop.QBFC16.ENORItemRet.orirItemSalesTaxGroupRet : GetIIFInvTypeFromOrir = "STAX"
            Case Interop.QBFC16.ENORItemRet.orirItemSubtotalRet : GetIIFInvTypeFromOrir = "SUBT"
            Case Interop.QBFC16.ENORItemRet.orirItemPaymentRet : GetIIFInvTypeFromOrir = "PMT"
            Case Interop.QBFC16.ENORItemRet.orirItemInventoryAssemblyRet : GetIIFInvTypeFromOrir = "ASSEMBLY"
            Case Interop.QBFC16.ENORItemRet.orirItemFixedAssetRet : GetIIFInvTypeFromOrir = "FIXEDASSET"
            Case Else
        End Select
        Return GetIIFInvTypeFromOrir : Exit Function
L1:     Ern = Err.Number() : Erd = Err.Description()
        Msg = "Do Customer Write IIF Err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & Msg,
                         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo,
                         7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    ''' <summary>
    ''' Creates or grows every customer array together so they share one upper bound. pVal, when
    ''' given, replaces CustNdx as the index that must fit. pInitVal is the size of a fresh table
    ''' and pIncrVal the growth step. pResize sets the bound to exactly that index, which can also
    ''' shrink the arrays.
    ''' </summary>
    Public Function CheckCustomerBounds(Optional ByRef pNew As Boolean = False,
                                        Optional ByRef pInitVal As Int32 = 500, Optional ByRef pIncrVal As Int32 = 100,
                                        Optional ByRef pVal As Object = Nothing, Optional ByRef pResize As Boolean = False) As Boolean
        On Error GoTo L0
        Dim UB As Int32 = CustNdx, newNdx As Int32
        If IsNothing(pVal) = False Then UB = pVal
        ' The reset test probes ItemXNameAR, not a customer array, so a fresh table is built only
        ' when pNew is set or the item name table has not been allocated.
        Ern = 0 : On Error Resume Next : newNdx = UBound(ItemXNameAR)
        Ern = Err.Number() : Erd = Err.Description()
        On Error GoTo L0
        If pNew Or Ern <> 0 Then ' or new
            ' A reset empties the table by setting CustNdx to 0 and allocating up to pInitVal, 500
            ' by default.
            CustNdx = 0 : newNdx = pInitVal ' Initial value of UB
            ReDim CustIdentifierAR(newNdx), CustomerTypeAR(newNdx), CustomerNameAR(newNdx), CustomerFNAR(newNdx),
                  CustomerBalanceAR(newNdx), CustomerListIDAR(newNdx), CustomerEditSequenceAR(newNdx),
                  CustomerCustomFldValuesAR(CFCustomersMax, newNdx), CustomerCustomFldNamesAR(CFCustomersMax, newNdx),
                  CustomerCustomFldValuesAR(MaxCustomerCFs, newNdx), CustomerPreferredDeliveryStrAR(newNdx),
                  CustomerConfirmedAR(newNdx), CustomerAccntNoAR(newNdx)
            newNdx = newNdx  ' Just a landing spot for break point on new array creation
        Else
            newNdx = UB + pIncrVal
            ' Growth happens only when the index to fit has reached the current bound; for
            ' example, UB 300 with a bound of 300 gives a new bound of 400. Two-dimensional arrays
            ' keep their first dimension and grow only in the last, the only one ReDim Preserve
            ' can change.
            If UB >= UBound(CustomerFNAR) OrElse pResize = True Then
                If pResize = True Then newNdx = UB Else newNdx = UB + pIncrVal
                ReDim Preserve CustIdentifierAR(newNdx), CustIdentifierAR(newNdx), CustomerTypeAR(newNdx), CustomerNameAR(newNdx), CustomerFNAR(newNdx),
                    CustomerBalanceAR(newNdx), CustomerListIDAR(newNdx), CustomerEditSequenceAR(newNdx),
                    CustomerCustomFldValuesAR(CFCustomersMax, newNdx), CustomerCustomFldNamesAR(CFCustomersMax, newNdx),
                    CustomerCustomFldValuesAR(MaxCustomerCFs, newNdx), CustomerPreferredDeliveryStrAR(newNdx),
                    CustomerConfirmedAR(newNdx), CustomerAccntNoAR(newNdx)
                newNdx = newNdx  ' Just a landing spot for break point on new array creation
            End If
        End If
        Exit Function
L0:     Ern = Err.Number() : Erd = Err.Description()
        Msg = "Check Customer Bounds Err=" & Ern & " " & Erd
        ' In testing mode this stops and then leaves the function without retrying.
        If MyTesting Then Stop : Exit Function : Resume
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & Msg,
                         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo,
                         7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    ''' <summary>
    ''' Item counterpart of CheckCustomerBounds; it keeps all ItemX arrays at one upper bound and
    ''' returns True. pVal overrides ItemXNdx only when positive, so the default -4 checks the
    ''' current count.
    ''' </summary>
    Public Function CheckItemXBounds(Optional ByRef pNew As Boolean = False,
                                     Optional ByRef pInitVal As Int16 = NameMax, Optional ByRef pIncrVal As Int16 = 100,
                                     Optional ByRef pVal As Int16 = -4, Optional ByRef pResize As Boolean = False) As Boolean
        On Error GoTo L0
        Dim UB As Int32 = ItemXNdx, newNdx As Int32
        If pVal > 0 Then UB = pVal
        ' A failing UBound means the item table does not exist yet, which forces the reset branch.
        Ern = 0 : On Error Resume Next : newNdx = UBound(ItemXNameAR)
        Ern = Err.Number() : Erd = Err.Description()
        On Error GoTo L0
        If pNew Or Ern <> 0 Then ' or new
            ' A reset sets ItemXNdx to 0, so items loaded earlier are discarded.
            ItemXNdx = 0 : newNdx = pInitVal ' Initial value of UB
            ReDim ItemXNameAR(newNdx), ItemXFNAR(newNdx), ItemXListIDAR(newNdx), ItemXEditSequenceAR(newNdx),
                ItemXParentAR(newNdx), ItemXSalesTaxCodeAR(newNdx), ItemXOrTypeAR(newNdx),
                ItemXTypeStrAR(newNdx), ItemXObjRetAR(newNdx), ItemXTypeAR(newNdx),
                ItemXTypeCodeAR(newNdx), ItemXDescAR(newNdx), ItemXPriceAR(newNdx),
                ItemXCostAR(newNdx), ItemXVendorAR(newNdx), ItemXSalesAndPurchaseAR(newNdx),
                ItemXCFsAR(CFItemsMaxEn, newNdx), ItemXCustomFldValuesAR(CFItemsMaxEn, newNdx),
                ItemXIsDupAR(newNdx), ItemXConfirmedAR(newNdx), ItemXPickQtyDblAR(newNdx)
        ElseIf UB >= UBound(ItemXNameAR) Or pResize = True Then
            ' pResize sets the bound to exactly UB, while the normal path adds pIncrVal; for
            ' example, ItemXNdx 101 with a bound of 101 grows to 201.
            If pResize = True Then newNdx = UB Else newNdx = UB + pIncrVal
            ReDim Preserve ItemXNameAR(newNdx), ItemXFNAR(newNdx), ItemXListIDAR(newNdx), ItemXEditSequenceAR(newNdx),
                ItemXParentAR(newNdx), ItemXSalesTaxCodeAR(newNdx), ItemXOrTypeAR(newNdx),
                ItemXTypeStrAR(newNdx), ItemXObjRetAR(newNdx), ItemXTypeAR(newNdx),
                ItemXTypeCodeAR(newNdx), ItemXDescAR(newNdx), ItemXPriceAR(newNdx),
                ItemXCostAR(newNdx), ItemXVendorAR(newNdx), ItemXSalesAndPurchaseAR(newNdx),
                ItemXCFsAR(CFItemsMaxEn, newNdx), ItemXCustomFldValuesAR(CFItemsMaxEn, newNdx),
                ItemXIsDupAR(newNdx), ItemXConfirmedAR(newNdx), ItemXPickQtyDblAR(newNdx)
        End If
        Return True : Exit Function
L0:     Ern = Err.Number() : Erd = Err.Description()
        Msg = "Check Item X Bounds Err=" & Ern & " " & Erd
        ' On error the function returns False after the prompt, or in testing mode retries the
        ' failing statement.
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & Msg,
                         "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo,
                         7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    ''' <summary>
    ''' Field codes of the IIF cache columns: indexes into sNdxAR, TheNdxAR and IIFNamesAR.
    ''' fCUSTFLD1 to fCUSTFLD15 are 15 consecutive codes, one per CUSTFLDn column.
    ''' </summary>
    Public Const fNAME As Short = 1
    Public Const fListID As Short = 2
    Public Const fINVITEMTYPE As Short = 3
    Public Const fPRICE As Short = 4
    Public Const fCOST As Short = 5
    Public Const fDESC As Short = 6
    Public Const fISPASSEDTHRU As Short = 7
    Public Const fPREFVEND As Short = 8
    Public Const fHIDDEN As Short = 9
    Public Const fINUSE As Short = 10
    Public Const fINDEX As Short = 11
    Public Const fLABEL As Short = 12
    Public Const fCUSTFLD1 As Short = 13
    Public Const fCUSTFLD15 As Short = fCUSTFLD1 + 14
    ''' <summary>
    ''' IIF column name of each field code, filled by CommonHeaderHouseKeeperIIF.
    ''' </summary>
    Private IIFNamesAR() As String
    ''' <summary>
    ''' Column map of the last header row read (-1 = column absent).
    ''' </summary>
    Private tNdxAR() As Short
    ''' <summary>
    ''' Column map per record type (header name without "!"), so data rows of a type read with
    ''' their own header's layout.
    ''' </summary>
    Private HdrNdxD As New Dictionary(Of String, Short())

    ''' <summary>
    ''' Start of a cache load: names every field code's IIF column and marks every column as
    ''' absent (-1) in sNdxAR, tNdxAR and TheNdxAR.
    ''' </summary>
    Private Sub CommonHeaderHouseKeeperIIF()
        Dim i As Short
        IIFNamesAR(fNAME) = "NAME" : IIFNamesAR(fListID) = "LISTID" : IIFNamesAR(fINVITEMTYPE) = "INVITEMTYPE"
        IIFNamesAR(fPRICE) = "PRICE" : IIFNamesAR(fCOST) = "COST" : IIFNamesAR(fDESC) = "DESC"
        IIFNamesAR(fISPASSEDTHRU) = "ISPASSEDTHRU" : IIFNamesAR(fPREFVEND) = "PREFVEND" : IIFNamesAR(fHIDDEN) = "HIDDEN"
        IIFNamesAR(fINUSE) = "INUSE" : IIFNamesAR(fINDEX) = "INDEX" : IIFNamesAR(fLABEL) = "LABEL"
        For i = fCUSTFLD1 To fCUSTFLD15
            IIFNamesAR(i) = "CUSTFLD" & (i - fCUSTFLD1 + 1)
        Next
        ReDim TheNdxAR(UBound(sNdxAR))
        For i = 0 To UBound(sNdxAR)
            sNdxAR(i) = -1 : tNdxAR(i) = -1 : TheNdxAR(i) = -1
        Next
        HdrNdxD.Clear()
    End Sub

    ''' <summary>
    ''' Marks every column as absent before a header row is mapped.
    ''' </summary>
    Private Sub Resetflds()
        For i As Short = 0 To UBound(sNdxAR)
            sNdxAR(i) = -1
        Next
    End Sub

    ''' <summary>
    ''' Maps the header row in Flds: each known column name sets sNdxAR(code) to its column. The
    ''' cache writer's INVTYPE is taken as INVITEMTYPE. The map is kept for the header's record type.
    ''' </summary>
    Private Sub DoCommonHdr()
        Dim i As Short, j As Short, ColNm As String
        For i = 1 To iFlds
            ColNm = UCase(Trim(Flds(i)))
            If ColNm = "INVTYPE" Then ColNm = "INVITEMTYPE"
            If ColNm = "" Then Continue For
            For j = 0 To UBound(IIFNamesAR)
                If IIFNamesAR(j) = ColNm Then sNdxAR(j) = i : Exit For
            Next
        Next
        tNdxAR = VB6.CopyArray(sNdxAR)
        HdrNdxD(UCase(Mid(Flds(0), 2))) = tNdxAR
    End Sub

    ''' <summary>
    ''' Makes sNdxAR the column map of the current data row's record type (Flds(0)) when a header
    ''' of that type was read; otherwise the last header's map stays.
    ''' </summary>
    Private Sub GetDynaNdxAR()
        Dim Map() As Short = Nothing
        If HdrNdxD.TryGetValue(UCase(Flds(0)), Map) Then sNdxAR = VB6.CopyArray(Map)
    End Sub
End Module
