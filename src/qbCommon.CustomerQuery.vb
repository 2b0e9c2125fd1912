Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data
Imports System.Linq
Imports MiscSupport

Partial Module qbCommon

    ''' <summary>
    ''' Builds one customer query and sends it in pages until done. The query selects by name
    ''' filter, by exact full-name list, or by ListID. Returns True once any customer comes back.
    ''' Only when both pName and pListID are blank are the results added to pCol, or to
    ''' CustomerCollection if pCol is Nothing. pOutCustomerRet ends as the last customer of the last
    ''' page read.
    ''' </summary>
    Public Function CustomerQuerySub(Optional ByRef pName As String = "", Optional ByRef pMatchCriterion As String = "", Optional ByRef pListID As String = "", Optional ByRef pOwner As String = "0", Optional ByRef pActive As qbCommonQBOV3.ENActiveStatus = qbCommonQBOV3.ENActiveStatus.asAll, Optional ByRef pDoBeginsIfLong As Boolean = False, Optional ByRef pUseIteration As Boolean = True, Optional ByRef pIterationMax As Short = 50, Optional ByRef pIncludeRetElements As String = "ListID,TimeCreated,TimeModified,EditSequence,Name,FullName,IsActive,ParentRef,Sublevel,CompanyName,Salutation,FirstName,MiddleName,LastName,Suffix,BillAddress,BillAddressBlock,ShipAddress,ShipAddrBlock,PrintAs,Phone,Mobile,Pager,AltPhone,Fax,Email,Contact,AltContact,CustomerTypeRef,TermsRef,SalesRepRef,Balance,TotalBalance,SalesTaxCodeRef,ItemSalesTaxRef,SalesTaxCountry,ResaleNumber, AccountNumber, CreditLimit, PreferredPaymentMethodRef, CreditCardInfo, JobStatus, JobStartDate, JobProjectedEndDate, JobEndDate, JobDesc, JobTypeRef, Notes, IsStatementWithParent,DeliveryMethod,PriceLevelRef,DataExtRet,PreferredDeliveryMethod,DataExtentRet", Optional ByRef pCol As Collection = Nothing, Optional ByRef pOutCustomerRet As Interop.QBFC16.ICustomerRet = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        Dim o As Boolean, p As Integer, Contact As String, s As Object, ListId, EditSequence, FullName, Name As String
        pOutReason = ""

        Try : Dim rstr As String 'v6  'For added classes
            fnDebug("Customer Query Sub Entered " & pName)
            ' Clearing happens only in list-all mode, so a single lookup by name or ListID leaves
            ' the existing collection contents in place.
            If Len(pName) = 0 AndAlso Len(pListID) = 0 Then 'Write over all existing - Only when getting all customers
                If Not IsNothing(pCol) Then 'then was passed in - leave it
                    CollectionClear(pCol)
                Else
                    CollectionClear(CustomerCollection)
                End If
            End If
            Dim bDoingIteration As Boolean = False
            ' Val(pIterationMax) is nonzero for any nonzero page size. Paging also needs list-all
            ' mode and bQBIterationSupported not already switched off.
            If pUseIteration AndAlso Not DoingQBOE AndAlso Val(pIterationMax) Then
                If pName = "" AndAlso pListID = "" AndAlso bQBIterationSupported Then
                    bDoingIteration = True
                End If
            End If

            Dim TheNameToUse As String, Matchit, GotThisOne As Object, TheMatch As String, Done As Boolean
            Matchit = pMatchCriterion : TheNameToUse = pName
            Done = False
            QBOpen()
            RequestMsgSetC.ClearRequests()
            RequestMsgSetC.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeContinue  'v9
            CustomerQuery = RequestMsgSetC.AppendCustomerQueryRq()  ' Create CustomerQuery request
            ' Example: a 35-character name with pDoBeginsIfLong set is cut to its first 30
            ' characters and searched with StartsWith. If more than one customer matches, that is
            ' treated as an error further down.
            If pDoBeginsIfLong AndAlso Len(TheNameToUse) > 30 Then 'Take off any end stuff too
                Matchit = qbCommonQBOV3.ENMatchCriterion.mcStartsWith
                TheNameToUse = Left(TheNameToUse, 30)
            End If
            If Len(TheNameToUse) > 0 Then
                ' A non-empty match criterion uses the name filter; an empty one asks for the
                ' exact full name instead.
                If Len(Matchit) > 0 Then 'Use filters to get only who we want
                    CustomerQuery.ORCustomerListQuery.CustomerListFilter.ORNameFilter.NameFilter.MatchCriterion.SetValue(Matchit) 'using character radio buttons
                    CustomerQuery.ORCustomerListQuery.CustomerListFilter.ORNameFilter.NameFilter.Name.SetValue(TheNameToUse)
                Else
                    CustomerQuery.ORCustomerListQuery.FullNameList.Add(TheNameToUse) 'Get all like this one - Add allows more than one name
                End If
            Else 'name blank still IF getting all - this is really name contains
                ' With no name, the ListID list gets pListID. In list-all mode that value is
                ' blank.
                QBAddVal(CustomerQuery.ORCustomerListQuery.ListIDList, pListID)
            End If
            If bDoingIteration Then
                ' Ern is cleared before the iterator is set. If it comes back nonzero, paging is
                ' turned off for this call, and bQBIterationSupported stays False for later calls
                ' too.
                Ern = 0 : CustomerQuery.iterator.SetValue(Interop.QBFC16.ENiterator.itStart)
                If Ern = 0 Then
                    CustomerQuery.iteratorID.SetEmpty()
                    CustomerQuery.ORCustomerListQuery.CustomerListFilter.MaxReturned.SetValue(pIterationMax)
                Else
                    bQBIterationSupported = False : bDoingIteration = False
                End If
            End If
            If Not IncludeRetElNOTSupported Then
                ' Each comma-separated entry is added exactly as split, which limits the fields
                ' returned for every customer.
                If pIncludeRetElements <> "" Then 'Only get what we want returned - should be smaller file
                    sAR = Split(pIncludeRetElements, ",")
                    sarCnt = UBound(sAR) 'Count
                    For l As Integer = 0 To sarCnt
                        CustomerQuery.IncludeRetElementList.Add(sAR(l))
                    Next
                End If
            End If
            Dim iterationID As String = "", i3 As Short = 1
            ' ActiveStatus is applied only in list-all mode; lookups by name or ListID return the
            ' customer whatever its status.
            If pName = "" AndAlso pListID = "" Then 'Setting this overrides all other parameters 
                QBSetVal(CustomerQuery.ORCustomerListQuery.CustomerListFilter.ActiveStatus, pActive)
            End If
            ' i3 starts at 1. In paging mode it becomes the remaining count, so the loop ends when
            ' no customers are left. Without paging the loop always leaves through Exit Do after
            ' one pass.
            Do While i3
                If Not DoingQBOE Then
                    ' Owner "0" is added on every pass because continuation passes build a fresh
                    ' query. The caller's pOwner is added only when both multiple-readings and
                    ' data-extension flags are set.
                    CustomerQuery.OwnerIDList.Add("0")
                    If pOwner <> "0" AndAlso dravaLorMeterBillingM.DoingMultipleReadings AndAlso dravaLorMeterBillingM.DataExtsForOurGuidGenDefined Then
                        QBAddVal(CustomerQuery.OwnerIDList, pOwner)
                    End If
                    If (UsingProgramCFsBol AndAlso dravaLorMeterBillingM.DataExtsForOurGuidGenDefined) Then
                    End If
                End If
                ' Only one request is queued, so only the first response is read.
                ResponseMsgSetC = QBsessionManager.DoRequests(RequestMsgSetC)  ' Process the request and get back the response
                Response = ResponseMsgSetC.ResponseList.GetAt(0)
                StatusCode = Response.StatusCode : StatusMessage = Response.StatusMessage : StatusSeverity = Response.StatusSeverity 'We should check it
                Msg = "Customer Query Status: Code = " & StatusCode & ", Message = " & StatusMessage & ", Severity = " & StatusSeverity & vbNewLine
                CustomerRetList = Response.Detail
                ' Paging example: 120 customers with a page size of 50 report 70 remaining, then
                ' 20, then 0. After the third page i3 is 0 and the loop stops.
                If bDoingIteration Then
                    iterationID = Response.iteratorID
                    i3 = Response.iteratorRemainingCount
                End If
                If CustomerRetList IsNot Nothing Then 'Get every customer in the response
                    ' In begins-with mode a multi-customer page jumps straight to L1 before any
                    ' customer is counted, so o stays False and the function returns False with
                    ' the reason set.
                    If pDoBeginsIfLong AndAlso CustomerRetList.Count > 1 Then
                        Msg = "Multiple customers found for " & pName : pOutReason = Msg
                        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & Row & vbTab & pName & vbTab & Msg)
                        GoTo L1
                    End If
                    For i2 As Integer = 0 To CustomerRetList.Count - 1
                        ' p counts customers for the exit log. o becomes True as soon as any
                        ' customer is seen.
                        p += 1 : o = True : s = "" : ListId = "" : EditSequence = "" : FullName = "" : Contact = "" : TheMatch = ""
                        QBCommonBoth.Contact = ""
                        CustomerRet = CustomerRetList.GetAt(i2)
                        pOutCustomerRet = CustomerRetList.GetAt(i2)
                        Name = CustomerRet.Name.GetValue()
                        TheMatch = Name
                        If Len(pName) = 0 AndAlso Len(pListID) = 0 Then   'Only do all if we are not asking for one only
                            If Not IsNothing(pCol) Then 'then was passed in - leave it
                                pCol.Add(CustomerRet)
                            Else
                                CustomerCollection.Add(CustomerRet)
                            End If
                        End If
                    Next i2
                    If bDoingIteration Then
                        ' Continuation pages use roeStop rather than the first request's
                        ' roeContinue. They carry only the iterator ID and page size, because the
                        ' filters stay with the open iterator.
                        RequestMsgSetC.ClearRequests() : RequestMsgSetC.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeStop
                        CustomerQuery = RequestMsgSetC.AppendCustomerQueryRq()
                        CustomerQuery.iterator.SetValue(Interop.QBFC16.ENiterator.itContinue)
                        CustomerQuery.iteratorID.SetValue(iterationID)
                        CustomerQuery.ORCustomerListQuery.CustomerListFilter.MaxReturned.SetValue(pIterationMax)
                    Else
                        Exit Do
                    End If
                Else
                    ' No detail list means the request failed or nothing matched. The status text
                    ' in Msg becomes the reason, and the loop ends with o unchanged.
                    pOutReason = Msg : DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg) : Exit Do
                End If
            Loop
        Catch ex As Exception
            ' The reason joins the error number, the message, any inner message and the stack
            ' trace. It is then logged as Critical along with the item being worked on.
            pOutReason = "Customer Query Sub Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            If Not ex.StackTrace Is Nothing Then pOutReason &= " " & ex.StackTrace.ToString
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason)
        End Try
' Reached both normally and from the multiple-match jump; p shows how many customers were walked
' through.
L1:     fnDebug("Customer Query Sub Exit " & o & " " & pOutReason & " count=" & p)
        Return o
    End Function

    ''' <summary>
    ''' Fetches every customer message into CustomerMsgCollection, which it clears first. Returns
    ''' False when DoingQBOE is set. It also returns False when any response has a status other than
    ''' 0 or 1, after logging the request and response XML. Otherwise it returns True.
    ''' </summary>
    Public Function CustomerMsgQuerySub(Optional ByRef pOutReason As String = "") As Boolean 'Customer Sub
        pOutReason = ""
        Try
            If DoingQBOE Then GoTo L0
            fnDebug("Customer Msg Query Sub entered")
            QBOpen() : RequestMsgSet.ClearRequests() : CollectionClear(CustomerMsgCollection)
            CustomerMsgQuery = RequestMsgSet.AppendCustomerMsgQueryRq()  ' So far this one has no options on query
            ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet) 'Do report
            ResponseList = ResponseMsgSet.ResponseList
            ' Every response in the list is checked, although only one request is queued.
            For l As Integer = 0 To ResponseList.Count - 1
                Response = ResponseList.GetAt(l)
                CustomerMsgRetList = Response.Detail
                ' Status 0 carries a detail list; status 1 means no messages exist and leaves the
                ' collection empty without error.
                If Response.StatusCode = 0 Then
                    For m As Short = 0 To CustomerMsgRetList.Count - 1
                        CustomerMsgRet = CustomerMsgRetList.GetAt(m)
                        CustomerMsgCollection.Add(CustomerMsgRet)
                    Next
                ElseIf Response.StatusCode = 1 Then 'qbResponseWarning.  It is not significant for us no data was found.
                    '[10/1/2007 13:50:25]  [TimeCreated] QBFC6.2 IResponse.Detail property .CustomerMsgRetList member returned = Nothing with StatusCode 1 Msg=There are no Customer message lists to return
                Else
                    pOutReason = "Bad response from Customer Msg Query - Unable to use CustomerMsgs" : fnDebug(pOutReason)
                    ' Both XML dumps go to the debug log so the failing request and reply can be
                    ' compared.
                    fnDebug(RequestMsgSet.ToXMLString())
                    fnDebug(ResponseMsgSet.ToXMLString())
                    DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & pOutReason)
                    ' Jumping to L0 skips the True assignment below, so the function returns
                    ' False.
                    GoTo L0
                End If
            Next
            CustomerMsgQuerySub = True
        Catch ex As Exception
            Ern = Err.Number : Erd = ex.Message
            pOutReason = "Customer Msg Qery Sub Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            Dim liErr As String = Right(ex.StackTrace, 20)
            If MyTesting Then
                pOutReason &= " " & ex.StackTrace.ToString : Stop
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason)
        End Try
        CustomerMsgQuerySub = True
L0:     fnDebug("Customer Msg Query Sub exit " & CustomerMsgQuerySub & " " & pOutReason)
    End Function

    ''' <summary>
    ''' Loads invoice templates into a new TemplateCollection. Templates whose TemplateType cannot
    ''' be read are skipped. If the template request cannot even be appended, the error is reported
    ''' unless its code is QBErrNotInVer, and the collection stays empty.
    ''' </summary>
    Public Sub TemplateQuerySub(Optional ByRef pOutReason As String = "")
        Dim Result As Boolean
        pOutReason = ""
        Try
            fnDebug("Template Query Sub Entered")
            TemplateCollection = New Collection : CollectionClear(TemplateCollection)
            QBOpen()
            ' QBOpen runs before the DoingQBOE check here, unlike in CustomerMsgQuerySub. With
            ' DoingQBOE set, the call ends with an empty collection and Result False.
            If DoingQBOE Then GoTo L2
            RequestMsgSet.ClearRequests() : RequestMsgSet.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeContinue
            ' The append has its own Try, so a failure to build the request is routed to L1 with
            ' Ern and Erd set, rather than to the outer handler.
            Try
                RequestMsgSet.AppendTemplateQueryRq()
            Catch ex As Exception
                Ern = Err.Number : Erd = ex.Message
                GoTo L1
            End Try
            ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet) : Dim n As Interop.QBFC16.IResponseList = ResponseMsgSet.ResponseList
            For m As Object = 0 To n.Count - 1
                Dim r As Interop.QBFC16.IResponse : r = n.GetAt(m)
                Dim ResType As Short, CntZ, nTemplateType As Integer
                ' Responses with a nonzero status or no detail are passed over silently.
                If r.StatusCode = 0 Then
                    If r.Detail IsNot Nothing Then
                        ResType = r.Type.GetValue()
                        ' Only template-query responses are read, because Detail is cast to a
                        ' template list.
                        If ResType = Interop.QBFC16.ENResponseType.rtTemplateQueryRs Then
                            Dim TemplateRetList As Interop.QBFC16.ITemplateRetList
                            TemplateRetList = r.Detail
                            For CntZ2 As Short = 0 To TemplateRetList.Count - 1
                                TemplateRet = TemplateRetList.GetAt(CntZ2)
                                ' Ern is cleared before each read, so one unreadable template
                                ' leaves out only itself and does not affect the others.
                                Ern = 0 : Try : nTemplateType = TemplateRet.TemplateType.GetValue() : Catch ex As Exception : Ern = Err.Number : Erd = ex.Message : End Try
                                If Ern = 0 Then
                                    TemplateCollection.Add(TemplateRet)
                                Else
                                    nTemplateType = nTemplateType
                                End If
                            Next
                        End If
                    End If
                End If
            Next
            Result = True 'All ok
        Catch ex As Exception
            Ern = Err.Number : Erd = ex.Message
            pOutReason = "Template Query Sub Err=" & Err.Number & " " & ex.Message
            If Not ex.InnerException Is Nothing Then pOutReason &= " " & ex.InnerException.Message
            Dim liErr As String = Right(ex.StackTrace, 20)
            If MyTesting Then
                pOutReason &= " " & ex.StackTrace.ToString : Stop
            End If
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason)
            ' After the Critical report, the outer handler also goes through L1. Unless Ern equals
            ' QBErrNotInVer, a second "Crash" entry is then logged.
            GoTo L1
        End Try
        ' The success path jumps past L1 so no crash report is made.
        GoTo L2
' Reached from an append failure or from the outer handler; the not-in-version code is left
' unreported.
L1:     If Not Ern = qbCommon.QBErrNotInVer Then
            pOutReason = "Crash " & Erd & " " & Ern
            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason)
        End If
' Result is True only when every response was walked through without an exception.
L2:     fnDebug("Template Query Sub exit " & Result & " " & pOutReason)
    End Sub

End Module
