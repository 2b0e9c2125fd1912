Imports Interop

Partial Module qbCommon
    Public DataExtType As Object
    ''' <summary>
    ''' Item return kinds as stored in ItemXTypeAR; each equals the QBFC ENORItemRet value of the same name.
    ''' </summary>
    Public Enum OrderRetTypes As Short
        ItemServiceRet = Interop.QBFC16.ENORItemRet.orirItemServiceRet
        ItemNonInventoryRet = Interop.QBFC16.ENORItemRet.orirItemNonInventoryRet
        ItemOtherChargeRet = Interop.QBFC16.ENORItemRet.orirItemOtherChargeRet
        ItemInventoryRet = Interop.QBFC16.ENORItemRet.orirItemInventoryRet
        ItemInventoryAssemblyRet = Interop.QBFC16.ENORItemRet.orirItemInventoryAssemblyRet
        ItemFixedAssetRet = Interop.QBFC16.ENORItemRet.orirItemFixedAssetRet
        ItemSubtotalRet = Interop.QBFC16.ENORItemRet.orirItemSubtotalRet
        ItemDiscountRet = Interop.QBFC16.ENORItemRet.orirItemDiscountRet
        ItemPaymentRet = Interop.QBFC16.ENORItemRet.orirItemPaymentRet
        ItemSalesTaxRet = Interop.QBFC16.ENORItemRet.orirItemSalesTaxRet
        ItemSalesTaxGroupRet = Interop.QBFC16.ENORItemRet.orirItemSalesTaxGroupRet
        ItemGroupRet = Interop.QBFC16.ENORItemRet.orirItemGroupRet
    End Enum
    ''' <summary>
    ''' ItemXOrTypeAR codes offered as fee items; the same two codes FillCBOsWithCFsBQBD lists (0 and 2).
    ''' </summary>
    Public Enum QBItemType As Short
        QBInventory = 0
        QBNonInventory = 2
    End Enum

    ''' <summary>
    ''' Fills an already created customer-add object and then sends the shared RequestMsgSetC, so
    ''' the caller must have appended pCustomerObj to RequestMsgSetC first. Returns True only on
    ''' status 0, or on 530 under QBOE. The out parameters are blanked at entry and filled only when
    ''' the response carries a customer record.
    ''' </summary>
    Public Function CustomerCommonAddModSub(ByRef pCustomerObj As QBFC16.ICustomerAdd, ByRef pName As String,
                                            Optional ByRef pBAddrAR() As String = Nothing,
                                          Optional ByRef pSAddrAR() As String = Nothing,
                                          Optional ByRef pShipMethod As String = "",
                                          Optional ByRef pTerms As String = "",
                     Optional ByRef pRep As String = "",
                     Optional ByRef pPhone As String = "",
                     Optional ByRef pPhone2 As String = "",
                     Optional ByRef pContact As String = "",
                     Optional ByRef pContact2 As String = "",
                     Optional ByRef pEmail As String = "",
                     Optional ByRef pFax As String = "",
                     Optional ByRef pLimit As String = "",
                     Optional ByRef pCompany As String = "",
                     Optional ByRef pFName As String = "",
                     Optional ByRef pLName As String = "",
                     Optional ByRef pMI As String = "",
                     Optional ByRef pAccntNo As String = "",
                     Optional ByRef pResaleNo As String = "",
                     Optional ByRef pType As String = "",
                     Optional ByRef pMobile As String = "",
                      Optional ByRef pPager As String = "",
                      Optional ByRef pPaymentMethod As String = "",
                      Optional ByRef pListID As String = "",
                      Optional ByRef pEditSequence As String = "",
                      Optional ByRef pOutObjRet As QBFC16.ICustomerRet = Nothing,
                     Optional ByRef pOutListID As String = "",
                     Optional ByRef pOutEditSequence As String = "",
                     Optional ByRef pOutReason As String = "") As Boolean
        pOutReason = ""
        pOutEditSequence = ""
        pOutListID = ""
        pOutObjRet = Nothing

        Try
            Dim pp As Object
            QBSetVal(pCustomerObj.Name, pName)
            ' Mobile and Pager are set only when DoingQBOE is False.
            If QBCommonBoth.DoingQBOE Then
            Else
                QBSetVal(pCustomerObj.Mobile, pMobile)
                QBSetVal(pCustomerObj.Pager, pPager)
            End If
            WhereAT = "CAMSCH - NOT  QuickBooks OE"
            If pBAddrAR Is Nothing Then
                QBSetVal(pCustomerObj.BillAddress.Addr1, pName)
            Else
                Dim ii As Short
                ii = 0
                QBSetVal(pCustomerObj.BillAddress.Addr1, pBAddrAR(ii))
                ii += 1
                QBSetVal(pCustomerObj.BillAddress.Addr2, pBAddrAR(ii))
                ii += 1
                QBSetVal(pCustomerObj.BillAddress.Addr3, pBAddrAR(ii))
                ii += 1
                QBSetVal(pCustomerObj.BillAddress.Addr4, pBAddrAR(ii))
                ii += 1
                QBSetVal(pCustomerObj.BillAddress.Addr5, pBAddrAR(ii))
                ii += 1
                QBSetVal(pCustomerObj.BillAddress.Note, pBAddrAR(10))
                QBSetVal(pCustomerObj.BillAddress.City, pBAddrAR(12))
                QBSetVal(pCustomerObj.BillAddress.State, pBAddrAR(13))
                QBSetVal(pCustomerObj.BillAddress.PostalCode, pBAddrAR(14))
                QBSetVal(pCustomerObj.BillAddress.Country, pBAddrAR(15))
            End If

            ' The ship-to address uses the same array layout and the same name fallback as the
            ' bill-to address.
            If pSAddrAR Is Nothing Then
                QBSetVal(pCustomerObj.ShipAddress.Addr1, pName)
            Else
                Dim ii As Short
                ii = 0
                QBSetVal(pCustomerObj.ShipAddress.Addr1, pSAddrAR(ii))
                ii += 1
                QBSetVal(pCustomerObj.ShipAddress.Addr2, pSAddrAR(ii))
                ii += 1
                QBSetVal(pCustomerObj.ShipAddress.Addr3, pSAddrAR(ii))
                ii += 1
                QBSetVal(pCustomerObj.ShipAddress.Addr4, pSAddrAR(ii))
                ii += 1
                QBSetVal(pCustomerObj.ShipAddress.Addr5, pSAddrAR(ii))
                ii += 1
                QBSetVal(pCustomerObj.ShipAddress.Note, pSAddrAR(10))
                QBSetVal(pCustomerObj.ShipAddress.City, pSAddrAR(12))
                QBSetVal(pCustomerObj.ShipAddress.State, pSAddrAR(13))
                QBSetVal(pCustomerObj.ShipAddress.PostalCode, pSAddrAR(14))
                QBSetVal(pCustomerObj.ShipAddress.Country, pSAddrAR(15))
            End If

            Dim UpdateCust As Boolean
            ' When the first checkbox on the main form is clear, only the name, the addresses and,
            ' outside QBOE, mobile and pager are filled in. Terms, rep, contact and account fields
            ' are left unset.
            UpdateCust = (FormMain.chks(0).Checked)
            If UpdateCust Then
                QBSetVal(pCustomerObj.TermsRef.FullName, pTerms)

                QBSetVal(pCustomerObj.SalesRepRef.FullName, pRep)
                QBSetVal(pCustomerObj.CompanyName, pCompany)
                QBSetVal(pCustomerObj.FirstName, pFName)
                QBSetVal(pCustomerObj.LastName, pLName)
                QBSetVal(pCustomerObj.MiddleName, pMI)
                QBSetVal(pCustomerObj.AccountNumber, pAccntNo)
                QBSetVal(pCustomerObj.ResaleNumber, pResaleNo)
                QBSetVal(pCustomerObj.CreditLimit, pLimit)
                QBSetVal(pCustomerObj.Email, pEmail)
                QBSetVal(pCustomerObj.Fax, pFax)
                QBSetVal(pCustomerObj.Phone, pPhone)
                QBSetVal(pCustomerObj.AltPhone, pPhone2)
                QBSetVal(pCustomerObj.Contact, pContact)
                QBSetVal(pCustomerObj.AltContact, pContact2)
                QBSetVal(pCustomerObj.CustomerTypeRef.FullName, pType)
                QBSetVal(pCustomerObj.PreferredPaymentMethodRef.FullName, pPaymentMethod)

            End If
            WhereAT = "CAMSCH - add it"
            ' Only the first response is read, so the request set is expected to carry this single
            ' customer request.
            ResponseMsgSetC = QBsessionManager.DoRequests(RequestMsgSetC)
            Response = ResponseMsgSetC.ResponseList.GetAt(0)
            StatusCode = Response.StatusCode
            StatusMessage = Response.StatusMessage
            CustomerRet = Nothing
            CustomerRet = Response.Detail
            ' The shared ListID and EditSequence are blanked first, so after a response without a
            ' customer record they never keep the values of the previous customer.
            QBCommonBoth.ListID = ""
            QBCommonBoth.EditSequence = ""
            If CustomerRet IsNot Nothing Then
                pOutObjRet = CustomerRet
                QBCommonBoth.ListID = CustomerRet.ListID.GetValue()
                pOutListID = CustomerRet.ListID.GetValue()
                pOutEditSequence = CustomerRet.EditSequence.GetValue()
                QBCommonBoth.EditSequence = CustomerRet.EditSequence.GetValue()
            End If
            retB = vbYes

            ' A successful add increments counter slot 5. Under QBOE, status 530 is counted as a
            ' success as well.
            If Response.StatusCode = 0 OrElse (QBCommonBoth.DoingQBOE AndAlso Response.StatusCode = 530) Then
                TheCountsAR(5) = CShort(TheCountsAR(5) + 1)
                CustomerCommonAddModSub = True
            ElseIf Response.StatusCode > 1 Then
                ' Rec# is InCnt minus 1. For example, InCnt = 8 reports record 7.
                Msg = Response.Type.GetAsString & " Status: Code = " & Response.StatusCode & ", Message = " & Response.StatusMessage & ", Severity = " & Response.StatusSeverity & vbNewLine & "Rec#=" & (InCnt - 1) & vbNewLine
                ' retB holds the status code until the prompt below. A value of 2 after the prompt
                ' makes the function return at once, which also skips the exit log line.
                retB = Response.StatusCode
                fnDebug(Msg)
                pp = "ResponseXML " & ResponseMsgSetC.ToXMLString()
                fnDebug(pp)
                pp = "RequestXML " & RequestMsgSetC.ToXMLString()
                fnDebug(pp)
                If bClipBoardDisabled = False Then
                End If
                ' Status 3100 gets its own warning. Exit Try then skips the generic error prompt
                ' and goes straight to the exit log, returning False.
                If Response.StatusCode = 3100 Then
                    Msg = "Cucstomer Add failed, Customer Already Defined " & TheName & ", rec#=" & (InCnt - 1) & vbNewLine & Msg
                    fnDebug(Msg)
                    DoErrorsNoReturnCancelStop(Msg, "WARNING" & vbTab & TheName & vbTab & Msg, "" & vbTab & vbTab,
                                      "Hit YES to continue, NO to terminate, Cancel to Stop ", vbYesNoCancel, 7)
                    If retB = 2 Then
                        FormMain.lblMsg.Text = "Operation Aborted (CAS5823)"
                        Exit Function
                    End If
                    Exit Try
                End If
                Msg = Msg & "Customer " & TheName & " in  transaction " & " () not defined in " & AccntAp & ". Please correct and redo(CustAddComHdr)" & vbNewLine & "Continue? "

                DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & Row & vbTab & vbTab,
                                 "Hit YES to continue, NO to terminate, Cancel to Stop ", vbYesNoCancel, 7)
                If retB = 2 Then
                    FormMain.lblMsg.Text = "Operation Canceled (CAS123)"
                    Exit Function
                End If

            Else
            End If
            WhereAT = "CAMSCH - err fnd"

            pp = Response.Detail


        Catch ex As Exception
            ' The reason joins the error number, the message, any inner exception message and the
            ' stack trace. The function result stays False.
            pOutReason = "Customer Common Add Mod Sub Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason += " " & ex.InnerException.Message
            End If
            If ex.StackTrace IsNot Nothing Then
                pOutReason += " " & (ex.StackTrace.ToString())
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason,
                                  "Hit YES to continue, NO to terminate", vbYesNo, 7)
        End Try

        ' Every path except the two early returns on retB = 2 logs the result and the reason here.
        fnDebug("Customer Common Add Mod Sub Exit " & CustomerCommonAddModSub & " " & pOutReason)

    End Function

    ''' <summary>
    ''' Maps an order/item return type number to the name of its QBFC return type. The one- or
    ''' two-letter code goes out through pOutTypeCode. A number that matches no case gives "" for
    ''' both.
    ''' </summary>
    Public Function GetItemTypeStringFromOrir(ByRef pTT As Short, Optional ByRef pOutTypeCode As String = "") As String
        On Error GoTo ErrHnd
        WhereAT = "GITTSFO starting"
        pOutTypeCode = ""
        Dim ItemTypeName As String
        ItemTypeName = ""
        Select Case pTT
            Case OrderRetTypes.ItemInventoryRet
                ItemTypeName = "ItemInventoryRet"
                ' Mid takes the fifth character, the first letter after "Item". For example,
                ' "ItemInventoryRet" gives "I", "ItemServiceRet" gives "S" and
                ' "ItemOtherChargeRet" gives "O".
                pOutTypeCode = Mid(ItemTypeName, 5, 1)
            Case OrderRetTypes.ItemInventoryAssemblyRet
                ItemTypeName = "ItemInventoryAssemblyRet"
                ' A fixed code is needed here, because the fifth character of
                ' "ItemInventoryAssemblyRet" is "I", the same as the plain inventory code.
                pOutTypeCode = "A"
            Case OrderRetTypes.ItemNonInventoryRet
                ItemTypeName = "ItemNonInventoryRet"
                pOutTypeCode = Mid(ItemTypeName, 5, 1)
            Case OrderRetTypes.ItemServiceRet
                ItemTypeName = "ItemServiceRet"
                pOutTypeCode = Mid(ItemTypeName, 5, 1)
            Case OrderRetTypes.ItemSubtotalRet
                ItemTypeName = "ItemSubtotalRet"
                ' "ItemSubtotalRet" would yield "S", the same as Service, so it gets "T".
                pOutTypeCode = "T"
            Case OrderRetTypes.ItemSalesTaxRet
                ItemTypeName = "ItemSalesTaxRet"
                ' Sales tax gets "X" rather than another "S", and the tax group gets the
                ' two-letter "XG".
                pOutTypeCode = "X"
            Case OrderRetTypes.ItemSalesTaxGroupRet
                ItemTypeName = "ItemSalesTaxGroupRet"
                pOutTypeCode = "XG"
            Case OrderRetTypes.ItemPaymentRet
                ItemTypeName = "ItemPaymentRet"
                pOutTypeCode = Mid(ItemTypeName, 5, 1)

            Case OrderRetTypes.ItemGroupRet
                ItemTypeName = "ItemGroupRet"
                pOutTypeCode = Mid(ItemTypeName, 5, 1)
            Case OrderRetTypes.ItemOtherChargeRet
                ItemTypeName = "ItemOtherChargeRet"
                pOutTypeCode = Mid(ItemTypeName, 5, 1)
            Case OrderRetTypes.ItemDiscountRet
                ItemTypeName = "ItemDiscountRet"
                pOutTypeCode = Mid(ItemTypeName, 5, 1)
            Case OrderRetTypes.ItemFixedAssetRet
                ItemTypeName = "ItemFixedAssetRet"
                pOutTypeCode = Mid(ItemTypeName, 5, 1)
        End Select
        ' The explicit Return keeps a normal run from falling into the error handler.
        Return ItemTypeName

ErrHnd:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Item Type String From Orir Err=" & Ern & " " & Erd & " " & WhereAT
        ' In testing, Stop breaks into the debugger and Resume retries the failing line. Otherwise
        ' the error is reported and the function returns Nothing.
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", vbYesNo, 7)

    End Function

    ''' <summary>
    ''' Defines a custom field named pFld, owned by pOwner, for the object type pAssignTo. It
    ''' returns the success flag from qbDoRequest. pOutReason is written only when the trimmed name
    ''' is empty, and in that case the function returns False without contacting QuickBooks.
    ''' </summary>
    Public Function DataExtDefAddSub(ByRef pFld As String,
                                     ByRef pAssignTo As QBFC16.ENAssignToObject,
                                     ByRef pOwner As String,
                                     Optional ByRef pOutReason As String = "") As Boolean
        DataExtDefAddSub = Nothing

        ' pFld is ByRef, so the caller's variable comes back trimmed as well.
        pFld = Trim(pFld)
        If pFld = "" Then
            pOutReason = "Field is nil"

            Exit Function
        End If

        Dim ERD As QBFC16.IDataExtDefAdd
        ' The result of QBOpen is not checked here. Clearing the shared request set makes this
        ' definition the only request that gets sent.
        QBOpen("")
        RequestMsgSet.ClearRequests()
        ERD = RequestMsgSet.AppendDataExtDefAddRq
        ERD.OwnerID.SetValue(pOwner)

        ERD.DataExtName.SetValue(pFld)
        ERD.DataExtType.SetValue(CType(6, QBFC16.ENDataExtType))
        ERD.AssignToObjectList.Add(pAssignTo)
        DataExtDefAddSub = qbDoRequest("Data Ext Def Add", False)


    End Function

    ''' <summary>
    ''' Sends a single list-display add for pType on the shared request set. On Error Resume Next
    ''' ignores any failure inside qbDoRequest, and the set is cleared afterwards so the next caller
    ''' starts empty.
    ''' </summary>
    Public Function ListDisplayAddSub(ByRef pType As QBFC16.ENListDataExtType)
        Dim DA As QBFC16.IListDisplayAdd

        Dim pp As Object
        ' QBOpen must return True; otherwise Stop breaks into the debugger before any request is
        ' built.
        If QBOpen("") Then
        Else
            Stop
        End If
        RequestMsgSet.ClearRequests()
        DA = RequestMsgSet.AppendListDisplayAddRq
        DA.ListDisplayAddType.SetValue(pType)
        On Error Resume Next
        pp = qbDoRequest("Disp Cust Add", False, RequestMsgSet, ResponseMsgSetC)

        RequestMsgSet.ClearRequests()
    End Function
    ''' <summary>
    ''' Sends a list-display modify for the list entry pListID, with a type that defaults to value
    ''' 1. It returns qbDoRequest's result. Under On Error Resume Next, an error inside that call
    ''' leaves the result False.
    ''' </summary>
    Public Function ListDisplayModSub(ByRef pListID As Object, Optional ByRef pType As QBFC16.ENListDataExtType = CType(1, QBFC16.ENListDataExtType)) As Boolean
        Dim ERD As QBFC16.IListDisplayMod
        If QBOpen("") Then
        Else
            Stop
        End If
        RequestMsgSet.ClearRequests()
        ERD = RequestMsgSet.AppendListDisplayModRq
        ERD.ListDisplayModType.SetValue(pType)

        ERD.ListID.SetValue(pListID)
        On Error Resume Next

        ListDisplayModSub = qbDoRequest("Disp Cust Mod", False)

        ' Clearing the set afterwards keeps this request from being sent again by the next routine
        ' that uses RequestMsgSet.
        RequestMsgSet.ClearRequests()

    End Function

End Module
