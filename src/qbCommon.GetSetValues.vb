#Region "Imports"

Imports DevDefined.OAuth
Imports EDIBizDLL.PublicVariables
Imports EDIBizLib.EDISupport
Imports Excel = Microsoft.Office.Interop.Excel
Imports Intuit.Ipp.Data
Imports Interop.QBFC16
Imports MeterBillingMgr.CommonM
Imports MeterBillingMgr.ExcelStuffM
Imports MeterBillingMgr.NodaTime
Imports MeterBillingMgr.QBCommonBoth
Imports MeterBillingMgr.VBNetUnique
Imports Microsoft.CSharp
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic.Logging
Imports Newtonsoft.Json
Imports OAuthAppLib.OAuthLib
Imports QBOAPIV3DT
Imports QBOAPIV3DT.QBAPIV3Cl
Imports RestSharp
Imports System.Deployment.Application
Imports System.Security.Cryptography

Imports System.Web

#End Region

Partial Module qbCommon

    ''' <summary>
    ''' Does nothing except clear pOutReason unless DoingQBOE is set. Otherwise it replaces each
    ''' local item array with a copy of the matching array from QBAPIV3Cl. Failures are reported
    ''' through DoErrorsNoReturn and returned in pOutReason, not thrown.
    ''' </summary>
    Public Sub CopyQBOArrays(Optional ByRef pOutReason As String = "")
        Const cSub As String = "CopyQBOArrays"

        pOutReason = ""
        If Not DoingQBOE Then Exit Sub
        Try

            ItemXConfirmedAR = CopyArray(QBAPIV3Cl.ItemXConfirmedAR)

            ItemXCostAR = CopyArray(QBAPIV3Cl.ItemXCostAR)

            ItemXCustomFldNamesAR = CopyArray(QBAPIV3Cl.ItemXCustomFldNamesAR)

            ItemXCustomFldValuesAR = CopyArray(QBAPIV3Cl.ItemXCustomFldValuesAR)

            ItemXDescAR = CopyArray(QBAPIV3Cl.ItemXDescAR)

            ' The online service's sync token fills the edit-sequence slot, so later code that
            ' reads ItemXEditSequenceAR gets the sync token.
            ItemXEditSequenceAR = CopyArray(QBAPIV3Cl.ItemXSyncTokenAR)

            ItemXFNAR = CopyArray(QBAPIV3Cl.ItemXFNAR)

            ItemXIsDupAR = CopyArray(QBAPIV3Cl.ItemXIsDupAR)


            ' ReDim(n) makes n+1 elements, but the loop fills only indexes 0 to n-1 with the same
            ' type value; for example ItemXndx=3 gives 4 elements with indexes 0, 1 and 2 set.
            ReDim ItemXITypeAR(QBAPIV3Cl.ItemXndx)
            ReDim ItemXOrTypeAR(UBound(QBAPIV3Cl.ItemXFNAR)) ' as long as the copied arrays; the kinds the fee lists offer
            For cnt As Integer = 0 To QBAPIV3Cl.ItemXndx - 1
                ItemXITypeAR(cnt) = CType(8, ItemTypeEnum)
                ItemXOrTypeAR(cnt) = If(QBAPIV3Cl.ItemXTypeStrAR(cnt) = "Inventory", QBItemType.QBInventory, If(QBAPIV3Cl.ItemXTypeStrAR(cnt) = "NonInventory", QBItemType.QBNonInventory, -1))
            Next

            ItemXTypeStrAR = CopyArray(QBAPIV3Cl.ItemXTypeStrAR)

            ' Copied from the array filled just above, so this line must stay after the loop.
            ItemXTypeCodeAR = Array.ConvertAll(ItemXITypeAR, Function(t) CStr(t)) ' Object() to the String() codes

            ItemXListIDAR = CopyArray(QBAPIV3Cl.ItemXIDAR)

            ItemXNameAR = CopyArray(QBAPIV3Cl.ItemXNameAR)

            ItemXVendorAR = CopyArray(QBAPIV3Cl.ItemXPrefVendorAR)

            ItemXPriceAR = CopyArray(QBAPIV3Cl.ItemXPriceAR)

            ItemXSalesAndPurchaseAR = CopyArray(QBAPIV3Cl.ItemXSalesAndPurchaseAR)

            ItemXSalesTaxCodeAR = CopyArray(QBAPIV3Cl.ItemXTaxCodeAR) ' the tax code the tier lines read

            ' The count is copied last. If an earlier copy throws, ItemXNdx keeps its old value
            ' while some arrays have already been replaced.
            ItemXNdx = QBAPIV3Cl.ItemXndx

        Catch ex As Exception
            ' Ern and Erd are module-wide error fields that other routines also overwrite.
            Ern = Err.Number

            Erd = ex.Message
            pOutReason = "Copy QBO Arrays Err=" & Err.Number & " " & ex.Message

            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message

            Dim stackTrace As String = Right(ex.StackTrace, 20)
            ' In testing the whole stack trace is added to the reason and the debugger breaks
            ' before the error dialog.
            If MyTesting Then
                pOutReason &= " " & ex.StackTrace.ToString
                Stop
            End If
            DoErrorsNoReturn(pOutReason,
             "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
             "Hit YES to continue, NO to terminate")

        End Try
    End Sub

    ''' <summary>
    ''' Reads a value from pObjIn into pDat and writes that value to pObjOut. If either object is
    ''' Nothing it returns False at once, leaving pDat unchanged. It returns True whenever no
    ''' exception escapes, even if the read itself failed quietly inside QBGetVal.
    ''' </summary>
    Public Function QBGetSetVal(ByRef pObjIn As Object, ByRef pObjOut As Object, Optional ByRef pDat As Object = Nothing, Optional pAsString As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""

        If pObjIn Is Nothing OrElse pObjOut Is Nothing Then
            Exit Function
        End If

        Try


            QBGetVal(pObjIn, pDat, pAsString)
            QBSetVal(pObjOut, pDat, "")
            Return True

        Catch ex As Exception
            pOutReason = "QB Get Set Val Err=" & Err.Number & " " & ex.Message

            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            If Not ex.StackTrace Is Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            If MyTesting Then Stop

            DoErrorsNoReturn(pOutReason,
            "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
            "Hit YES to continue, NO to terminate")
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as QBGetSetVal, but it moves the FullName of one reference object to another
    ''' through QBGetValFN and QBSetValFN.
    ''' </summary>
    Public Function QBGetSetValFN(ByRef pObjIn As Object, ByRef pObjOut As Object, Optional ByRef pDat As Object = Nothing, Optional pAsString As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""

        If pObjIn Is Nothing OrElse pObjOut Is Nothing Then
            Exit Function
        End If

        Try

            Call QBGetValFN(pObjIn, pDat)

            Call QBSetValFN(pObjOut, pDat)

            Return True

        Catch ex As Exception
            pOutReason = "QB Get Set Val NF Err=" & Err.Number & " " & ex.Message

            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            If Not ex.StackTrace Is Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            If MyTesting Then Stop

            DoErrorsNoReturn(pOutReason,
             "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
             "Hit YES to continue, NO to terminate")
        End Try
    End Function

    ''' <summary>
    ''' Returns the FullName value as a string, or "" when pObj is Nothing or has no readable
    ''' FullName.
    ''' </summary>
    Public Function QBGetValFN(ByRef pObj As Object, Optional ByRef pDat As Object = Nothing) As Object
        ' Returns the Full Name field if it exists  Dat will also get it
        Const cSub = NameOf(QBGetValFN)
        On Error GoTo L0

        Dim ret As Object = ""
        Dim s As String = ""

        ret = ""
        ' A DBNull pDat is left as it is. Any other pDat is cleared first, so a failed read leaves
        ' it empty rather than stale.
        If Not IsDBNull(pDat) Then pDat = ""
        On Error Resume Next
        ' Late-bound access under Resume Next: if pObj has no FullName member, s stays "" and no
        ' error dialog is shown.
        If Not pObj Is Nothing Then QBGetVal(pObj.FullName, s, False)
        If Not IsDBNull(pDat) Then pDat = s
        On Error GoTo L0
        ret = s
        Return ret

L0:
        Ern = Err.Number : Erd = Err.Description

        Msg = "QuickBooks Get Val FN err=" & Ern & " " & Erd & " row=" & ExcelStuffM.Row & " data=" & pDat

        If MyTesting Then
            Stop
            ' Resume re-runs the failing line, so in testing execution loops back into the error
            ' until it is fixed in the debugger.
            Resume
        End If
        DoErrorsNoReturn(Msg,
        "ERROR" & vbTab & Msg,
        "Hit YES to continue, NO to terminate")

        Return ret
    End Function

    ''' <summary>
    ''' Reads a QuickBooks field late-bound, as its typed value or, with pAsString, as a string. If
    ''' pObj is Nothing it returns Nothing with pDat cleared.
    ''' </summary>
    Public Function QBGetVal(pObj As Object, Optional ByRef pDat As Object = "", Optional pAsString As Boolean = False) As Object
        On Error GoTo L1

        Dim v As Object = Nothing

        If Not IsDBNull(pDat) Then
            pDat = ""
        End If
        ' Read errors are caught here rather than at L1, so a missing or unset field only leaves v
        ' as Nothing and pDat as "".
        On Error Resume Next

        If Not pObj Is Nothing Then
            If pAsString Then
                v = pObj.GetAsString
            Else
                v = pObj.GetValue
            End If
        Else
            Exit Function
        End If

        ' Captured on every call, so a successful read resets the shared Ern to 0.
        Ern = Err.Number : Erd = Err.Description
        On Error GoTo L1

        If Ern = 0 Then
            If Not IsDBNull(pDat) Then
                pDat = v
            End If
        Else
        End If


        Return v

' Reached only for errors outside the Resume Next region. The Cancel choice lets the user stop the
' whole run.
L1:
        Ern = Err.Number : Erd = Err.Description
        Msg = "QuickBooks Get Val err=" & Ern & " " & Erd & " data=" & pDat

        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturnCancel(Msg,
         "Critical",
         vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ")

        Return v ' Default return
    End Function

    ''' <summary>
    ''' Builds, but does not send, the header of one new invoice in RequestMsgSet: account, dates,
    ''' memo, customer, class, template and print/email flags. It returns True once all fields are
    ''' set, and False only when an exception occurs. An invalid delivery preference still returns
    ''' True, with a warning in pOutReason.
    ''' </summary>
    Public Function InvoiceAddSub(
     Optional ByRef pName As String = "",
            Optional ByRef pListID As String = "",
             Optional ByRef pDate As String = "",
             Optional ByRef pMemo As String = "",
            Optional ByRef pPending As Object = "",
             Optional ByRef pDueDate As String = "",
               Optional ByRef pMsg As String = "",
       Optional ByRef pMsgListID As String = "",
       Optional ByRef pClass As String = "",
       Optional ByRef pClassListID As String = "",
        Optional ByRef pPo As String = "",
       Optional ByRef pTemplate As String = "",
        Optional ByRef pAccntAR As Object = "",
         Optional ByRef pAccntARListID As String = "",
       Optional ByRef pOutReason As String = ""
       ) As Boolean

        Doing = "L"
        Dim useEmail As Short

        Const cSub As String = NameOf(InvoiceAddSub)
        Dim outReason As String

        Dim custPref As String = ""

        Dim isPending As Object = pPending

        InvoiceAddSub = False
        Try

            Call fnDebug("Invoice Add Sub Entered " & pName & " Date=" & pDate & " Due Date=" & pDueDate)

            With frmMain
                ' An empty pPending, which is the default "", falls back to the form's
                ' mark-pending checkbox. Any supplied value is used as given.
                If Len(isPending) = 0 Then isPending = .chkMarkPending.Checked

                QBOpen("", "")

                ' Drops requests left from an earlier call so this message set carries only the
                ' invoice added next.
                RequestMsgSet.ClearRequests()

                ' With roeStop, QuickBooks stops processing the message set at the first request
                ' that fails.
                RequestMsgSet.Attributes.OnError = ENRqOnError.roeStop

                InvoiceAdd = RequestMsgSet.AppendInvoiceAddRq
                ' Both the full name and the ListID of the AR account are passed on, and the same
                ' is done for the customer message and the customer.
                Call QBSetVal(InvoiceAdd.ARAccountRef.FullName, pAccntAR, "")
                QBSetVal(InvoiceAdd.ARAccountRef.ListID, pAccntARListID, "")

                Call QBSetVal(InvoiceAdd.TxnDate, pDate, "")

                Call QBSetVal(InvoiceAdd.DueDate, pDueDate, "")

                Call QBSetVal(InvoiceAdd.Memo, pMemo, "")

                Call QBSetVal(InvoiceAdd.PONumber, pPo, "")

                QBSetValFN(InvoiceAdd.CustomerMsgRef, pMsg)
                QBSetVal(InvoiceAdd.CustomerMsgRef.ListID, pMsgListID, "")

                QBSetVal(InvoiceAdd.CustomerRef.FullName, pName, "")
                QBSetVal(InvoiceAdd.CustomerRef.ListID, pListID, "")

                QBSetVal(InvoiceAdd.IsPending, isPending, "")

                Call QBSetValFN(InvoiceAdd.TemplateRef, pTemplate)

                ' A class ListID takes priority; the class name is used only when no ListID is
                ' given. For example, pClassListID="" and pClass="Meters" sets the FullName.
                If Len(pClassListID) > 0 Then
                    QBSetVal(InvoiceAdd.ClassRef.ListID, pClassListID, "")
                Else
                    QBSetVal(InvoiceAdd.ClassRef.FullName, pClass, "")
                End If

                Dim EncodeNamed As Boolean

                If .chkSetToPrint.Checked Then
                    EncodeNamed = True
                Else
                    EncodeNamed = False
                End If

                custPref = ""
                ' The customer's preference is read only when delivery method is supported and the
                ' preference checkbox is ticked. Otherwise custPref stays "" and the checkboxes
                ' decide.
                If IsDeliveryMethodNOTSupported = False AndAlso .chkSetToPreference.Checked Then

                    QBGetVal(CustomerRet.PreferredDeliveryMethod, custPref, True)

                End If

                If custPref <> "" Then
                    ' Only the first letter is tested. A value starting with M sets print only, E
                    ' sets email only, and N defers to the checkboxes.
                    If custPref.StartsWith("M") Then
                        InvoiceAdd.IsToBePrinted.SetValue(True)
                        InvoiceAdd.IsToBeEmailed.SetValue(False)
                    ElseIf custPref.StartsWith("E") Then
                        InvoiceAdd.IsToBeEmailed.SetValue(True)
                        InvoiceAdd.IsToBePrinted.SetValue(False)
                    ElseIf custPref.StartsWith("N") Then
                        InvoiceAdd.IsToBeEmailed.SetValue(.chkSetToEmail.Checked)
                        InvoiceAdd.IsToBePrinted.SetValue(.chkSetToPrint.Checked)
                    Else

                        ' Neither flag is set for an unknown preference. The user is warned, but
                        ' the function still returns True with this text in pOutReason.
                        pOutReason = "Invalid Customer Send Preference (" & custPref & ")  customer=" & pName & " Record=" & InCntWorkingOn

                        DoErrorsNoReturnCancelStop(pOutReason,
                     "WARNING",
                     vbTab & vbTab, "Hit YES to continue, NO to terminate, Cancel to Stop ")


                    End If
                Else
                    InvoiceAdd.IsToBeEmailed.SetValue(.chkSetToEmail.Checked)
                    InvoiceAdd.IsToBePrinted.SetValue(.chkSetToPrint.Checked)
                End If

                InvoiceAddSub = True

            End With
        Catch ex As Exception
            Ern = Err.Number : Erd = ex.Message
            pOutReason = "Invoice Add Sub Err=" & Err.Number & " " & ex.Message

            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message

            Dim stackTrace As String = Right(ex.StackTrace, 20)
            If MyTesting Then
                pOutReason &= " " & ex.StackTrace.ToString
                Stop
            End If
            DoErrorsNoReturn(pOutReason,
             "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
             "Hit YES to continue, NO to terminate")

        End Try
        ' Logged on both success and failure, with the result and any reason.
        Call fnDebug("Invoice Add Sub Exit " & InvoiceAddSub & " " & pOutReason)

    End Function

End Module
