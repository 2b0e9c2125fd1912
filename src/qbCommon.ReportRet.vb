Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Exception
Imports Intuit.Ipp.Data
Imports System.Web
Imports System.Web.HttpUtility
Imports System.Reflection
Imports System.Security.Cryptography
Imports OAuthApp001.InvoiceApp
Imports OAuthApp001.OAUtil
Imports OAuthApp001.Customer
Imports Microsoft.Vbe.Interop
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Math
Partial Module qbCommon

   ''' <summary>
   ''' Walks one report returned by the SDK and copies each data row's column cells into the local
   ''' grid rTrans, keyed by column ID. It sets the module's column index fields rColName, rColDate,
   ''' rColType, rColTransNo and rColListID as it reads the column titles. It returns False when
   ''' ReportRet is Nothing or an error is handled, and True after every row is read.
   ''' </summary>
   Private Function ParseCustomDetailReportRet(ByRef ReportRet As Interop.QBFC16.IReportRet,
            Optional ByRef pName As Object = "",
            Optional ByRef pTxnNo As Object = "",
            Optional ByRef pFromModDate As Object = "",
            Optional ByRef pToModDate As Object = "",
            Optional ByRef pFromRepDate As Object = "",
            Optional ByRef pToRepDate As Object = "",
            Optional ByRef pJob As Object = "",
            Optional ByRef pMaxNum As Object = "",
            Optional ByRef pGetLineItems As Object = "",
            Optional ByRef pGetLinkedTxns As Object = "",
            Optional ByRef pTypeBefore As Object = "",
            Optional ByRef pTypeAfter As Object = "",
            Optional ByRef pDoTypeAfter As Object = True,
            Optional ByRef pDetailLevel As Object = 0,
            Optional ByRef pDim2 As Object = 13) As Boolean

      ' this module receives a Custom Report (Cust Det list) from Issue InvReportQuery262656
      ' returns True on good  False on error

      Dim iRowCount As Object
      Dim lRowCount As Object
      Dim rRow As Object
      Dim rCol As Object
      Dim iRowNum As Object
      Dim nRow As Object
      Dim nCol As Object
      Dim nCol1 As Object
      Dim currTN As String
      Dim currType As String
      Dim iCol As Object
      Dim iId As Object
      Dim trowType As Interop.QBFC16.ENrowType
      Dim tData As Object
      Dim tDataType As Interop.QBFC16.ENdataType

      Dim GroupData As Object
      Dim rrowType As Interop.QBFC16.ENrowType
      Dim rData As Object
      Dim rRowNum As Integer
      Dim rColID As Short
      Dim rColValue As Object
      Dim rData2 As String
      Dim rDataType As Interop.QBFC16.ENdataType

      Dim srowType As Interop.QBFC16.ENrowType
      Dim sRowNum As Integer
      Dim sColID As Short
      Dim ttrowType As Interop.QBFC16.ENrowType
      Dim ttData As String
      Dim tColID As Short
      Dim ttColValue As Object

      Dim tr As Object
      Dim ErrorFound As Boolean = False
      On Error GoTo ErrorHandler

      ' The column index fields below are module state, so this routine overwrites whatever an
      ' earlier report left in them.
      fnDebug("Parse Custom Report Ret entered", 5, False, True, True, False, False, False, 3000000)

      ' ErrorFound is still False here, so a missing report reads to callers the same as a failed
      ' one.
      If ReportRet Is Nothing Then
         Return ErrorFound
      End If
      ' rColListID is reset so the loop below records the largest column ID of this report alone.
      rColListID = 0
      rColName = 0 : rColDate = 0 : rColType = 0 : rColTransNo = 0
      Dim rg As String
      Dim rs As String
      Dim rb As Interop.QBFC16.ENReportBasis
      Dim nR As Integer
      Dim nC As Integer
      Dim nCT As Integer
      Dim rdatao() As Object
      Dim ctl As Interop.QBFC16.IColDesc
      Dim iCol1 As Short
      Dim coldt As Interop.QBFC16.ENColType
      Dim colid As Integer
      Dim reportDT As Interop.QBFC16.ENdataType
      Dim nrt As Interop.QBFC16.IColTitle
      Dim rowTitleRow As Integer
      Dim rod As Interop.QBFC16.IORReportData

      rg = ReportRet.ReportTitle.GetValue()
      rs = ReportRet.ReportSubtitle.GetValue()
      ' ReportBasis is optional in the response and is read only when present.
      If Not ReportRet.ReportBasis Is Nothing Then rb = ReportRet.ReportBasis.GetValue()
      nR = ReportRet.NumRows.GetValue()
      nC = ReportRet.NumColumns.GetValue()
      nCT = ReportRet.NumColTitleRows.GetValue()
      ' rdatao is indexed by column ID and holds that column's title text; its upper bound is nC +
      ' 2, so it relies on IDs not exceeding that.
      ReDim rdatao(nC + 1 + 1)

      Dim I As Integer
      For I = 0 To ReportRet.ColDescList.Count - 1
         'These lines of code retrieve the data
         ctl = ReportRet.ColDescList.GetAt(I)

         coldt = ctl.ColType.GetValue()
         colid = ctl.colID.GetValue()
         reportDT = ctl.dataType.GetValue()
         ' A column may have several title rows; each later non-empty title overwrites
         ' rdatao(colid), so the last one wins for matching.
         For iCol1 = 0 To ctl.ColTitleList.Count - 1
            nrt = ctl.ColTitleList.GetAt(iCol1)
            rowTitleRow = nrt.titleRow.GetValue()
            If Not nrt.value Is Nothing Then
               rData = nrt.value.GetValue()
               rdatao(colid) = rData
               rData2 = UCase(rData)
               ' Titles are matched in upper case, so a title "Trans #" sets rColTransNo to that
               ' column's ID; titles with empty Case branches are recognised but set nothing.
               Select Case rData2
                  Case "NAME" : rColName = colid
                  Case "QTY"
                  Case "DESCRIPTION"
                  Case "AMOUNT"
                  Case "DATE" : rColDate = colid
                  Case "ITEM"
                  Case "SOURCE NAME"
                  Case "TYPE" : rColType = colid
                  Case "TRANS #" : rColTransNo = colid
                  Case "NUM"

               End Select
               If colid > rColListID Then rColListID = colid
            End If
         Next
      Next
      ' rColListID ends one past the highest titled column ID, for example 9 when the largest ID
      ' is 8.
      rColListID = rColListID + 1
      ' These lines of code retrieve the data from each row
      If Not ReportRet.ReportData Is Nothing Then
         iRowCount = ReportRet.ReportData.ORReportDataList.Count
         fnDebug("Doing Parse Customer Detail Report for " & iRowCount & " rows", 5, False, True, True, False, False, False, 3000000)

         lRowCount = 0
         ' Upper bounds are inclusive, so with 50 report entries and the default pDim2 of 13 the
         ' grid has 1001 rows and 14 columns, 0 to 13.
         Dim rTrans(iRowCount * 20, pDim2) As String
         For I = 0 To ReportRet.ReportData.ORReportDataList.Count - 1
            For iCol = 0 To UBound(rTrans, 2)
               rTrans(lRowCount, iCol) = ""
            Next
            rod = ReportRet.ReportData.ORReportDataList.GetAt(I)
            ' Each list entry may hold a data, text, subtotal or total row, and each kind is
            ' checked in turn below.
            nRow = rod.DataRow
            If Not nRow Is Nothing Then
               If Not nRow.RowData Is Nothing Then
                  If Not nRow.RowData.rowType Is Nothing Then trowType = nRow.RowData.rowType.GetValue()
                  If Not nRow.RowData.value Is Nothing Then tData = nRow.RowData.value.GetValue()
               End If
               If Not nRow.ColDataList Is Nothing Then
                  rRowNum = nRow.rowNumber.GetValue()
                  For iCol = 0 To nRow.ColDataList.Count - 1
                     nCol = nRow.ColDataList.GetAt(iCol)
                     iId = nCol.colID.GetValue()
                     If Not nCol.value Is Nothing Then
                        rData = nCol.value.GetValue()
                        ' ReDim Preserve can grow only the last dimension, so a cell with column
                        ' ID 15 in a 14-column grid widens every row to 17 columns.
                        If iId > UBound(rTrans, 2) Then
                           ReDim Preserve rTrans(UBound(rTrans, 1), iId + 1)
                        End If
                        ' Columns are filtered by type only when pDoTypeAfter is True and
                        ' pTypeAfter is an array, and only the cell whose title in rdatao is TYPE.
                        ' That cell is compared without regard to case against the list until the
                        ' first empty entry. With the list ("Invoice","Payment",""), a cell
                        ' "INVOICE" is stored, while "Bill" jumps to nextDataJ, which leaves that
                        ' cell empty while the row's other cells are kept.
                        If pDoTypeAfter And IsArray(pTypeAfter) Then
                           If UCase(rdatao(iId)) = "TYPE" Then
                              For iRowNum = 0 To UBound(pTypeAfter)
                                 If Len(pTypeAfter(iRowNum)) = 0 Then Exit For
                                 If UCase(rData) = UCase(pTypeAfter(iRowNum)) Then GoTo DoneDataProcess
                              Next
                              GoTo nextDataJ
                           End If
                        End If
DoneDataProcess:
                        ' Only the date column is converted, and only when non-empty; text CDate
                        ' cannot parse raises an error that goes to ErrorHandler.
                        If iId = rColDate And Len(rData) > 0 Then
                           rData = CDate(rData)
                        End If
                        rTrans(lRowCount, iId) = rData
                     End If
                     If Not nCol.dataType Is Nothing Then rDataType = nCol.dataType.GetValue()
nextDataJ:
                  Next
                  ' The Name cell of the next row is blanked ahead of time, which the
                  ' 20-rows-per-entry sizing leaves room for.
                  rTrans(lRowCount + 1, rColName) = ""
                  ' lRowCount now counts stored rows and tr points at the row just written.
                  lRowCount = lRowCount + 1
                  tr = lRowCount - 1
                  If tr < 0 Then
                     'nothing to do
                  ElseIf Len(currTN) = 0 Or
                  Len(rTrans(tr, rColTransNo)) = 0 Then
                     'nothing to do
                  ElseIf rTrans(tr, rColTransNo) <> currTN Then
                  ElseIf rTrans(tr, rColType) <> currType Then
                  Else
                     ' if one is empty only because the totalreport on the last row of the Item detail was > the
                     ' columns available
                     If pDetailLevel = Interop.QBFC16.ENReportDetailLevelFilter.rdlfSummaryOnly Then
                        If lRowCount > 0 Then
                           For nCol1 = 0 To UBound(rTrans, 2)
                              rTrans(lRowCount - 1, nCol1) = ""
                           Next
                           lRowCount = lRowCount - 1
                        End If
                     End If
                     ' Repeats always skip the rest of this entry and keep currTN and currType
                     ' unchanged, so a run of repeats is compared against its first row.
                     GoTo nextRow
                  End If
                  ' The key is taken from the row just kept, and the next data row is compared
                  ' against it.
                  currType = rTrans(tr, rColType)
                  currTN = rTrans(tr, rColTransNo)
               End If
            End If
            ' This section reads text, if any
            If Not rod.TextRow Is Nothing Then
               rowTitleRow = rod.TextRow.rowNumber.GetValue()
               If Not rod.TextRow.value Is Nothing Then
                  rData = rod.TextRow.value.GetValue()
                  iRowNum = iRowNum
                  iRowNum = iRowNum
               End If
            End If
            ' This section reads subtotal row
            If Not rod.SubtotalRow Is Nothing Then
               If Not rod.SubtotalRow.RowData Is Nothing Then
                  If Not rod.SubtotalRow.RowData.rowType Is Nothing Then srowType = rod.SubtotalRow.RowData.rowType.GetValue()
                  If Not rod.SubtotalRow.RowData.value Is Nothing Then
                     rData = rod.SubtotalRow.RowData.value.GetValue()
                     iRowNum = iRowNum
                     iRowNum = iRowNum
                  End If
               End If
               If Not rod.SubtotalRow.ColDataList Is Nothing Then
                  ' Read each column of data in this row
                  For iCol1 = 0 To rod.SubtotalRow.ColDataList.Count - 1
                     nCol1 = rod.SubtotalRow.ColDataList.GetAt(iCol1)
                     iCol = nCol1.colID.GetValue()
                     If Not nCol1.value Is Nothing Then
                        iId = nCol1.value.GetValue()
                        iRowNum = iRowNum
                        iRowNum = iRowNum
                     End If
                     If Not nCol1.dataType Is Nothing Then
                        rDataType = nCol1.dataType.GetValue()
                        iRowNum = iRowNum
                        iRowNum = iRowNum
                     End If
                  Next
               End If
               sRowNum = rod.SubtotalRow.rowNumber.GetValue()
            End If

            ' This section reads total data
            If Not rod.TotalRow Is Nothing Then
               If Not rod.TotalRow.RowData Is Nothing Then
                  If Not rod.TotalRow.RowData.rowType Is Nothing Then ttrowType = rod.TotalRow.RowData.rowType.GetValue()
                  If Not rod.TotalRow.RowData.value Is Nothing Then ttData = rod.TotalRow.RowData.value.GetValue()
               End If
               If Not rod.TotalRow.ColDataList Is Nothing Then
                  For iCol1 = 0 To rod.TotalRow.ColDataList.Count - 1
                     nCol1 = rod.TotalRow.ColDataList.GetAt(iCol1)
                     iId = nCol1.colID.GetValue()
                     If Not nCol1.value Is Nothing Then
                        ttData = nCol1.value.GetValue()
                        iRowNum = iRowNum
                        iRowNum = iRowNum
                     End If
                     If Not nCol1.dataType Is Nothing Then
                        ttColValue = nCol1.dataType.GetValue()
                     End If
                  Next
               End If
               iId = rod.TotalRow.rowNumber.GetValue()
               iRowNum = iRowNum
               iRowNum = iRowNum
            End If
' The repeat-row jump lands here, which bypasses the text, subtotal and total sections of that
' entry.
nextRow:
         Next
      End If
      iRowNum = iRowNum
      ' True is set only on this path, after every entry has been visited.
      ParseCustomDetailReportRet = True
      fnDebug("Parse Custom ReportRet exit", 5, False, True, True, False, False, False, 3000000)
      Exit Function

ErrorHandler:
      ' Error number and text are kept in the module fields Ern and Erd before the message is
      ' built.
      Ern = Err.Number : Erd = Err.Description
      Msg = "BCDRRET - err=" & Err.Number & " " & Erd
      ' When MyTesting is set, execution halts in the debugger and Resume retries the statement
      ' that failed.
      If MyTesting Then Stop : Resume
      DoErrorsNoReturnCancel(Msg, "Critical", vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ", vbYesNoCancel, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False)
      ' retB is compared with 2, the value of vbCancel, and a cancel is prefixed to the status
      ' label on frmMain.
      If retB = 2 Then
         frmMain.lblMsg.Text = "Canceled (PCDRR004950) " & frmMain.lblMsg.Text
      End If
      ' The function result is never assigned on this path, so the Boolean default False is
      ' returned.
      Exit Function
   End Function
End Module
