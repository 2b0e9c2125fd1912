Option Strict Off
#If VBA_SOFT Then
#Else
Imports MeterBillingMgr.ModuleConstants
Imports MeterBillingMgr.ModuleConstantsAr
Imports MeterBillingMgr.ModuleStructures
#End If
Imports Interop.QBFC16
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.QueryFilter
Imports Intuit.Ipp.DataService
Imports Intuit.Ipp.Security
Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Exception
Imports System.Reflection
Imports Newtonsoft.Json
Imports RestSharp
Imports MiscSupport
Imports OAuthAppLib
Imports Intuit.Ipp.Core.Configuration

Partial Module qbCommon
    ''' <summary>
    ''' Holds the shared QuickBooks Desktop state and the routines that read from the company file:
    ''' the open session and request sets, the sales-tax preference results, and the current
    ''' custom-field (data extension) record. GetPreferences sends a preferences query through
    ''' QBsessionManager on the shared RequestMsgSet and stores the sales-tax defaults in the module
    ''' fields. GetDataExtentions and ParseCompanyQueryRs/ParseCompanyRet take a response that has
    ''' already been fetched and fill module-wide arrays and company fields. CopyDataExtents reads
    ''' one customer's custom fields and writes them to another customer through DataExtAddListSub.
    ''' QBClose ends the session and drops the request sets, so none of the request routines may run
    ''' after it until the session and sets are set up again.
    ''' </summary>


    ''' <summary>
    ''' Ends the QuickBooks session, closes the connection and clears every request set, leaving the
    ''' module in the not-opened state.
    ''' </summary>
    Public Sub QBClose()
        ' Lets every teardown step run even when the session was never begun or the manager is
        ' Nothing, so the request sets and QBOpened are always reset.
        On Error Resume Next

        fnDebug("QBClose Entered ", 5, False, True, True, False, False, False, 3000000)

        ' The session is ended before the connection is closed, because the session runs inside
        ' that connection.
        QBsessionManager.EndSession()
        QBsessionManager.CloseConnection()

        RequestMsgSet = Nothing
        RequestMsgSetC = Nothing
        RequestMsgSetDE = Nothing
        QBOpened = False
    End Sub
    ''' <summary>
    ''' Sends a single preferences query and copies the sales-tax defaults into the module fields.
    ''' It returns True whenever no error is raised, even when QuickBooks reports a failure status,
    ''' so callers must inspect PaySalesTax and PreferencesRet to learn what was actually read.
    ''' </summary>
    Public Function GetPreferences() As Boolean
        On Error GoTo L0

        ' Removes requests left from an earlier call, so the set holds only the preferences query
        ' and its response is always at index 0.
        RequestMsgSet.ClearRequests()
        ' Attributes are: [OnError=stopOnError]
        RequestMsgSet.Attributes.OnError = ENRqOnError.roeStop

        RequestMsgSet.AppendPreferencesQueryRq()

        'Here is where we actually hit the Quickbooks Companyfile with our request
        ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet)

        Dim ResponseList As IResponseList = ResponseMsgSet.ResponseList()

        ' Index 0 is safe here because exactly one request was appended.
        Response = ResponseList.GetAt(0)
        ' -33 means no usable preferences response arrived; it remains in place when the status is
        ' nonzero or the response type is wrong.
        PaySalesTax = -33S

        ' Cleared so a failed query cannot leave the previous call's preferences in place.
        PreferencesRet = Nothing

        If Response.StatusCode = 0 Then
            If Not (Response.Detail Is Nothing) Then
                ' The response type is compared as a Short against the enum value, because Option
                ' Strict Off permits the implicit conversion.
                Dim i As Short = Response.Type.GetValue()
                If (i = CType(ENResponseType.rtPreferencesQueryRs, Short)) Then
                    PreferencesRet = CType(Response.Detail, IPreferencesRet)

                    ' -11 means preferences were returned but without a sales-tax section.
                    PaySalesTax = -11S
                    If Not (PreferencesRet.SalesTaxPreferences Is Nothing) Then   'Type (Filter Include()) may not be included in QB version 13 or less?
                        If Not (PreferencesRet.CurrentAppAccessRights Is Nothing) Then   'Type(Filter Include()) may not be included in QB version 13 or less? 
                            QBGetVal(PreferencesRet.CurrentAppAccessRights.IsPersonalDataAccessAllowed, bCanDoCC)
                        End If

                        ' -22 is what remains if the sales-tax section is present but PaySalesTax
                        ' cannot be read.
                        PaySalesTax = -22S 'Initialize to this default
                        DefaultItemSalesTax = ""
                        DefaultNonTaxableSalesTaxCode = ""
                        DefaultNonTaxableSalesTaxCodeRef = ""
                        DefaultTaxableSalesTaxCode = ""
                        ' From this point each read runs independently: a missing reference (for
                        ' example, no default item sales tax) raises an error that is skipped, and
                        ' that field keeps the empty or -22 default set just above. The L0 handler
                        ' no longer applies for the rest of the function.
                        On Error Resume Next
                        PaySalesTax = PreferencesRet.SalesTaxPreferences.PaySalesTax.GetValue()
                        DefaultItemSalesTax = PreferencesRet.SalesTaxPreferences.DefaultItemSalesTaxRef.FullName.GetValue()
                        DefaultNonTaxableSalesTaxCode = PreferencesRet.SalesTaxPreferences.DefaultNonTaxableSalesTaxCodeRef.FullName.GetValue()
                        DefaultTaxableSalesTaxCode = PreferencesRet.SalesTaxPreferences.DefaultTaxableSalesTaxCodeRef.FullName.GetValue()
                        ' HowPaySalesTax is not reset beforehand, so if this read fails it keeps
                        ' its value from an earlier call.
                        HowPaySalesTax = PreferencesRet.SalesTaxPreferences.Type.GetValue()

                    End If
                End If
            End If
        End If

        GetPreferences = True
        Exit Function
' Reached only from errors raised before the On Error Resume Next above.
L0:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Preferences Err=" & Ern & " " & Erd
        ' In testing mode the debugger breaks, and Resume then re-runs the line that failed.
        If MyTesting Then Stop : Resume
        Msg = "Failure in getting Preferences from QB" & vbCrLf & vbCrLf & Msg
        ' After the error is reported the function ends without setting its result, so it returns
        ' False.
        DoErrorsNoReturn(Msg, Msg & vbTab & "Critical" & vbTab & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Function
    ''' <summary>
    ''' Copies every named, non-empty custom field of pCustomerRet onto pOutToCustomer by calling
    ''' DataExtAddListSub once per field with the target's ListID. It returns True once the loop
    ''' completes with every write accepted; a failed write, early exits and exceptions return False
    ''' and leave the reason in pOutReason.
    ''' </summary>
    Public Function CopyDataExtents(ByRef pCustomerRet As ICustomerRet,
                                    ByRef pOutToCustomer As ICustomerRet,
                                    Optional ByRef pOutReason As String = "") As Boolean

        Dim lCnt As Integer 'Long
        Dim sCFS As String
        Dim i As Integer 'Long

        Dim bAddDataExt As Boolean
        Dim DataExtAR() As String
        Dim lDEcnt As Integer
        Dim bFailed As Boolean
        Dim sFailReason As String = ""

        Try

            ' These early exits jump straight to L0, which skips the True assignment, so the
            ' function returns False and only the debug log runs.
            If pCustomerRet Is Nothing OrElse pOutToCustomer Is Nothing Then pOutReason = "At least one object is nothing " : GoTo L0
            If pCustomerRet.DataExtRetList Is Nothing Then pOutReason = "Customer has no data extents (custom fields) " : GoTo L0

            ' Cleared before the copy, so the DE request set always starts out empty.
            RequestMsgSetDE = Nothing
            'Do a string of name/values first
            ReDim DataExtAR(0)
            If Not (pCustomerRet.DataExtRetList Is Nothing) Then
                lCnt = pCustomerRet.DataExtRetList.Count
                ' ReDim takes an upper bound, so a list of 3 fields gives slots 0 to 3, and the
                ' loop fills only 0 to 2.
                ReDim DataExtAR(lCnt)

                For i = 0 To pCustomerRet.DataExtRetList.Count - 1

                    DataExtRet = pCustomerRet.DataExtRetList.GetAt(i)
                    ' Each field is packed as name, tab, value. For example, name Meter and value
                    ' 1042 become "Meter" & vbTab & "1042".
                    sCFS = DataExtRet.DataExtName.GetValue() & vbTab & DataExtRet.DataExtValue.GetValue()
                    DataExtAR(i) = sCFS
                Next

                lDEcnt = pCustomerRet.DataExtRetList.Count
                Dim ListID As String = pCustomerRet.ListID.GetValue()
                ' Only the target customer's ListID is passed on; every field is written to that
                ' customer.
                Dim PListID As String = pOutToCustomer.ListID.GetValue()
                For i = 0 To pCustomerRet.DataExtRetList.Count - 1

                    Dim dataExtARx() = Split(DataExtAR(i), vbTab)
                    ' sarCnt is module-level state, so this overwrites any value another routine
                    ' left in it.
                    sarCnt = UBound(dataExtARx)
                    ' The pair is copied only when splitting gives exactly two parts and both are
                    ' non-empty. "Meter" & vbTab & "1042" gives an upper bound of 1 and is copied.
                    ' An empty value, or a value that itself contains a tab (giving three or more
                    ' parts), is skipped.
                    If sarCnt = 1 AndAlso dataExtARx(0) <> "" AndAlso dataExtARx(1) <> "" Then
                        ' True only on the last index. With 3 fields the flag is False, False,
                        ' True, so it is passed as True exactly once, even when the last field is
                        ' one of those skipped.
                        bAddDataExt = ((i + 1) >= pCustomerRet.DataExtRetList.Count)
                        ' A False result does not stop the loop: the remaining fields are still
                        ' sent, but the method returns False and pOutReason holds the reason
                        ' from the first failed call.
                        If Not DataExtAddListSub(dataExtARx(0), dataExtARx(1), PListID, "", ENListDataExtType.ldetCustomer, "0", True, "", bAddDataExt, False, False, False, pOutReason) Then
                            If Not bFailed Then sFailReason = pOutReason
                            bFailed = True
                            If MyTesting Then Stop
                        End If
                    End If
                Next
            End If

            If bFailed Then pOutReason = sFailReason
            CopyDataExtents = Not bFailed
        Catch ex As Exception
            ' The reason combines the error number, the message, any inner message and the stack
            ' trace, so that DoErrorsNoReturn gets the full context.
            pOutReason = "Copy Data Extents Err=" & Err.Number & " " & ex.Message
            If Not (ex.InnerException Is Nothing) Then pOutReason = pOutReason & " " & ex.InnerException.Message

            If Not (ex.StackTrace Is Nothing) Then pOutReason = pOutReason & " " & ex.StackTrace.ToString()
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

L0:
        ' Every path reaches this log: success, the early exits and the Catch.
        fnDebug("Copy Data Extents", 5, False, True, True, False, False, False, 3000000)
    End Function
    ''' <summary>
    ''' Reads a data-extension definition query response and rebuilds the module-wide custom-field
    ''' arrays. Each definition name goes into CustFldAR and its assignment text into CustFldUserAR
    ''' at the same index. Definitions assigned to items or to customers are also copied, together
    ''' with their owner IDs, into the item and customer arrays.
    ''' </summary>
    Public Sub GetDataExtentions(ByRef ResponseMsgSet As IMsgSetResponse,
                                 Optional ByRef pOutReason As String = "")

        Dim v As Short
        Dim zx As String
        Dim Vndx As Short
        Dim vbPos As Short
        Dim lciTotalIDs As Integer
        ' Cleared on entry, so an empty reason after return means no exception was caught.
        pOutReason = ""
        Try

            Dbg("Get Data Extentions Entered ")

            fnDebug("Get Data Extentions Entered ", 5, False, True, True, False, False, False, 3000000)

            ' Early exits skip the ReDim below, so the custom-field arrays keep the contents from
            ' the previous call.
            If (ResponseMsgSet Is Nothing) Then GoTo L0

            Dim respList As IResponseList

            If (ResponseMsgSet.ResponseList Is Nothing) Then GoTo L0

            If (ResponseMsgSet.ResponseList.Count > 0) Then
                fnDebug("Get Data Extentions Continue ", 5, False, True, True, False, False, False, 3000000)
                ' Get the Response XML, if available, from the ResponseMsgSet.

                ' Get the overall response status reported in the ResponseMsgSet.

                ' If possible, get responses for each of the requests we sent.
                ' Each request will produce a Response in the Response List, which can
                ' all be retrieved from the ResponseList object, a special type of 
                ' collection. Responses are put into the Response List in the same order
                ' that their associated requests were added to the Request Message Set for
                ' execution.
                Dim Response As IResponse

                respList = ResponseMsgSet.ResponseList
                Response = respList.GetAt(0)

                'Check the response status code, just like we did for the message set response.
                'If its status code is not 0 (meaning OK), we skip parsing.
                If Not (Response Is Nothing) Then
                    ' Status 1 exits quietly. Any other nonzero status shows a message box first,
                    ' and both cases leave the arrays as they were.
                    If (Response.StatusCode <> "0") Then
                        If (Response.StatusCode = "1") Then
                        Else
                            MsgBox("FillDataExts unexpexcted Error - " & Response.StatusMessage)
                        End If
                        GoTo L0
                    End If
                End If


                If Response Is Nothing Then GoTo L0

                ' Or (unlike OrElse) evaluates both sides, which is safe here because each side
                ' only tests a reference for Nothing.
                If (Response.Type Is Nothing Or Response.Detail Is Nothing) Then GoTo L0  'Chk
                'Get the actual data elements from the response's Detail Rs object.
                'Because the proper type of Detail Rs object is returned to us by QuickBooks,
                'depending on the request that created it, we have to temporarily cast the generic
                'IResponseMsg object into the data type that we know it must be based on the
                'request.

                If Response.Detail Is Nothing Then GoTo L0 'New Chk

                Dim IDataRArray As IDataExtDefRetList
                Dim responseType As ENResponseType
                Dim responseDetailType As ENObjectType

                If (Response.Detail.Type Is Nothing) Then GoTo L0

                responseType = Response.Type.GetValue()
                responseDetailType = Response.Detail.Type.GetValue()
                ' Only a data-extension definition query response carrying definition objects is
                ' parsed; any other response type leaves the arrays unchanged.
                If (responseType = ENResponseType.rtDataExtDefQueryRs And responseDetailType = ENObjectType.otDataExtDef) Then
                    IDataRArray = Response.Detail
                Else
                    GoTo L0
                End If


                v = IDataRArray.Count
                ' The fill indexes are reset here because they are shared across calls and must
                ' point to slot 0 for the rebuilt arrays.
                cfNdx = 0
                cf4Indx = 0
                cf4Cndx = 0
                lciTotalIDs = v
                ' The upper bound v gives v+1 slots, so a response with 4 definitions has room for
                ' indexes 0 to 4.
                ReDim CustFldAR(lciTotalIDs)
                ReDim CustFldUserAR(lciTotalIDs)

                ' The item and customer arrays have fixed upper bounds, unlike CustFldAR. More
                ' matching definitions than CFItemsMaxEn or MaxCustomerCFs raises an index error,
                ' which the Catch reports.
                ReDim CustFld4ItemsAR(CFItemsMaxEn)
                ReDim CustFld4CustAR(MaxCustomerCFs)
                ReDim CustFldsOwnerAR(Math.Max(lciTotalIDs, MaxCustomerCFs))
                ReDim CustFlds4CustOwnerAR(MaxCustomerCFs)
                ReDim CustFlds4ItemsOwnerAR(CFItemsMaxEn)

                For vbPos = 0 To v - 1
                    Dim iDataRet As IDataExtDefRet = IDataRArray.GetAt(vbPos)
                    If Not (iDataRet Is Nothing) Then
                        Dim tmpStr1 As String

                        tmpStr1 = ""
                        If Not (iDataRet.DataExtName Is Nothing) Then
                            ' cfNdx advances only for named definitions. After the increment,
                            ' cfNdx-1 is this definition's slot in every parallel array below.
                            CustFldAR(cfNdx) = iDataRet.DataExtName.GetValue() 'NEW 6/21/06
                            cfNdx += 1
                        End If
                        If Not (iDataRet.DataExtType Is Nothing) Then tmpStr1 &= "  |  " & iDataRet.DataExtType.GetAsString & "  |  "

                        ' CustFldsOwnerAR is indexed by the same cfNdx-1 as CustFldAR, which keeps
                        ' names and owner IDs aligned.
                        CustFldsOwnerAR(cfNdx - 1) = iDataRet.OwnerID.GetValue 'new 1/27
                        Dim id As String = UCase(iDataRet.OwnerID.GetValue())   'This check can be overriden (but are these for customers too?)
                        ' A match against either fixed owner ID sets the flag and records the ID
                        ' in DEShowGuid. Neither is cleared here, so once set they stay set for
                        ' later calls.
                        If UCase("{OWNER-ID-PLACEHOLDER-1}") = id OrElse
                            UCase("{OWNER-ID-PLACEHOLDER-2}") = id Then      'This check can be overriden
                            DataExtsForOurGuidGenDefined = True : DEShowGuid = id
                        End If

                        Dim assignedTo As IENAssignToObjectList = iDataRet.AssignToObjectList
                        CustFldUserAR(cfNdx - 1) = ""
                        Dim assignedToAsString = ""
                        If Not (assignedTo Is Nothing) Then
                            ' The assignment names are concatenated with no separator, so two
                            ' targets give one combined string.
                            Dim numAssignedTos As Short = assignedTo.Count
                            For vndx = 0 To numAssignedTos - 1
                                'Need to analyze these other assignments
                                assignedToAsString &= assignedTo.GetAtAsString(vndx)
                                If vndx > 0 Then
                                    'Asisgned to numerous users.
                                End If
                            Next
                            CustFldUserAR(cfNdx - 1) = assignedToAsString
                            ' The combined string is tested only by its first word. "CustomerItem"
                            ' lands only in the customer arrays, and "ItemCustomer" only in the
                            ' item arrays. Other targets go into neither array.
                            If assignedToAsString.StartsWith("Item") Then
                                CustFld4ItemsAR(cf4Indx) = CustFldAR(cfNdx - 1)
                                CustFlds4ItemsOwnerAR(cf4Indx) = iDataRet.OwnerID.GetValue
                                cf4Indx += 1
                            ElseIf assignedToAsString.StartsWith("Customer") Then
                                CustFld4CustAR(cf4Cndx) = CustFldAR(cfNdx - 1)
                                CustFlds4CustOwnerAR(cf4Cndx) = iDataRet.OwnerID.GetValue
                                cf4Cndx += 1
                            End If
                            fnDebug("Get Data Extensions Name=" & CustFldAR(cfNdx - 1) & " on " & iDataRet.OwnerID.GetValue & " Assignedto=" & assignedToAsString, 5, False, True, True, False, False, False, 3000000)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            ' The error is stored in the shared Ern and Erd as well as in pOutReason, so callers
            ' can read it either way.
            Ern = Err.Number
            Erd = ex.Message
            pOutReason = "Get Data Extentions Err=" & Err.Number & " " & ex.Message()
            If Not (ex.InnerException Is Nothing) Then pOutReason = pOutReason & " " & ex.InnerException.Message
            Dim EDesc As String = Right(ex.StackTrace, 10)
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

' Runs on every path and logs the two category lists joined with "||". Unfilled slots show as
' empty entries between the separators.
L0:
        zx = ""
        If CustFld4ItemsAR IsNot Nothing Then
            If CustFld4ItemsAR.Length > 0 Then
                zx = " ItemsAR="
                zx &= Join(CustFld4ItemsAR, "||")
            End If
        End If

        If CustFld4CustAR IsNot Nothing Then
            If CustFld4CustAR.Length > 0 Then
                zx &= " CustAR="
                zx &= Join(CustFld4CustAR, "||")
            End If
        End If

        Dbg("Get Data Extentions Exit")

        ' v is still 0 when the method left before reading the definition list.
        fnDebug("Get Data Extentions Exit count=" & v & zx, 5, False, True, True, False, False, False, 3000000)
    End Sub 'GetDataExtentions
    ''' <summary>
    ''' Walks every response in the set and passes each successful company query result to
    ''' ParseCompanyRet. Responses with a nonzero status, no Detail or another type are skipped.
    ''' QBCountry is only read, to decide which country-specific fields are taken.
    ''' </summary>
    Public Sub ParseCompanyQueryRs(ByRef ResponseMsgSet As IMsgSetResponse, ByRef QBCountry As String)
        'Check if ResponseMsgSet is Nothing.
        'Check if ResponseList is Nothing.
        'Check the size of ResponseList.

        fnDebug("Parse Company Query RS Entered ", 5, False, True, True, False, False, False, 3000000)

        If (ResponseMsgSet Is Nothing) Then Exit Sub
        Dim respList As IResponseList
        Dim iCnt As Short
        respList = ResponseMsgSet.ResponseList
        If (respList Is Nothing) Then Exit Sub

        ' Every response is checked rather than just index 0, so the company query may sit
        ' anywhere in a set that holds several requests.
        For iCnt = 0 To respList.Count - 1
            Dim qbResponse As IResponse = respList.GetAt(iCnt)
            If (qbResponse.StatusCode = 0) Then
                'Make sure Detail is not Nothing before continuing.
                ' Each Response object has a Detail object.  If the request failed or had a warning,
                ' then the Detail object will be of type "Nothing".  So make sure Detail is not 
                ' nothing before continuing.
                If Not (qbResponse.Detail Is Nothing) Then
                    Dim iCompanyType As Short = qbResponse.Type.GetValue()
                    If (iCompanyType = ENResponseType.rtCompanyQueryRs) Then
                        'Cast the Detail object to a CompanyRet 
                        Dim CompanyRet As ICompanyRet = qbResponse.Detail
                        ' The Detail object is bound to ICompanyRet without a check, which is
                        ' allowed because the response type was just confirmed as a company query.
                        ParseCompanyRet(CompanyRet, QBCountry)
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the company name, addresses, phone, fax and email from a company record into
    ''' module-wide fields, reading each element only when it is present. A missing element leaves
    ''' that field's earlier value untouched.
    ''' </summary>
    Private Sub ParseCompanyRet(ByRef CompanyRet As ICompanyRet,
                                ByRef QBCountry As String)

        Dim k As Short

        Dim QBCompAddr1 As String
        Dim QBCompAddr2 As String
        Dim QBCompAddr3 As String
        Dim QBCompAddr4 As String
        Dim QBCompCity As String
        Dim QBCompState As String
        Dim QBCompPostalCode As String
        Dim QBCompCountry As String

        Dim QBCompanyEmailForCustomer As String
        Dim QBCompanyWebSite As String
        Dim QBFirstMonthFiscalYear As ENFirstMonthFiscalYear
        Dim QBFirstMonthIncomeTaxYear As ENFirstMonthIncomeTaxYear
        Dim QBCompanyType As String
        Dim QBCompanyBusinessNumber As String
        Dim QBCompanyEIN As String
        Dim CustomerName As String
        Dim CustomerType As ENDataExtType
        Dim CustomerValue As String

        fnDebug("Parse Company Ret Entered ", 5, False, True, True, False, False, False, 3000000)

        If (CompanyRet Is Nothing) Then Exit Sub

        ' IsSampleCompany keeps its previous value when the element is absent, and that value
        ' controls the date check below.
        If Not (CompanyRet.IsSampleCompany Is Nothing) Then
            IsSampleCompany = CompanyRet.IsSampleCompany.GetValue()
        End If

        If Not (CompanyRet.CompanyName Is Nothing) Then
            QBCompanyName = Trim(CompanyRet.CompanyName.GetValue())
        End If
        ' For a company that is not a sample company, when MyDate is set and today is later than
        ' it, a message is shown and CloseEnd is called. If CloseEnd returns, the identical second
        ' test shows another message and End stops the process.
        If Not (IsSampleCompany) Then

            If Len(MyDate) > 0 Then
                If Today > CDate(MyDate) Then
                    retB = MsgBox("Date is incorrect", MsgBoxStyle.Critical, "MeterBillingMgr")
                    CloseEnd()
                End If
            End If

            If Len(MyDate) > 0 Then
                If Today > CDate(MyDate) Then
                    retB = MsgBox("Invalid date formatted ", MsgBoxStyle.Critical, "MeterBillingMgr")
                    End
                End If
            End If
        End If

        If Not (CompanyRet.LegalCompanyName Is Nothing) Then
            CompanyLegalName = CompanyRet.LegalCompanyName.GetValue
        End If
        'Get the address information
        If Not (CompanyRet.Address Is Nothing) Then
            If Not (CompanyRet.Address.Addr1 Is Nothing) Then
                CompanyAddr1 = CompanyRet.Address.Addr1.GetValue()
            End If
            If Not (CompanyRet.Address.Addr2 Is Nothing) Then
                CompanyAddr2 = CompanyRet.Address.Addr2.GetValue()
            End If
            If Not (CompanyRet.Address.Addr3 Is Nothing) Then
                CompanyAddr3 = CompanyRet.Address.Addr3.GetValue()
            End If
            If Not (CompanyRet.Address.Addr4 Is Nothing) Then
                CompanyAddr4 = CompanyRet.Address.Addr4.GetValue()
            End If
            If Not (CompanyRet.Address.City Is Nothing) Then
                CompanyCity = CompanyRet.Address.City.GetValue()
            End If

            ' State is read only for US; for CA and any other country the state fields keep their
            ' earlier values.
            If QBCountry = "CA" Then
            ElseIf QBCountry = "US" Then
                If Not (CompanyRet.Address.State Is Nothing) Then
                    CompanyState = CompanyRet.Address.State.GetValue()
                End If
            End If

            If Not (CompanyRet.Address.PostalCode Is Nothing) Then
                CompanyPostalCode = CompanyRet.Address.PostalCode.GetValue()
            End If
            If Not (CompanyRet.Address.Country Is Nothing) Then
                CompanyCountry = CompanyRet.Address.Country.GetValue()
            End If

        End If

        Dim QBLegalCompanyCountry As String
        If Not (CompanyRet.LegalAddress Is Nothing) Then
            If Not (CompanyRet.LegalAddress.Addr1 Is Nothing) Then
                CompanyLegalAddr1 = CompanyRet.LegalAddress.Addr1.GetValue()
            End If
            If Not (CompanyRet.LegalAddress.Addr2 Is Nothing) Then
                CompanyLegalAddr2 = CompanyRet.LegalAddress.Addr2.GetValue()
            End If
            If Not (CompanyRet.LegalAddress.Addr3 Is Nothing) Then
                CompanyLegalAddr3 = CompanyRet.LegalAddress.Addr3.GetValue()
            End If
            If Not (CompanyRet.LegalAddress.Addr4 Is Nothing) Then
                CompanyLegalAddr4 = CompanyRet.LegalAddress.Addr4.GetValue()
            End If
            If Not (CompanyRet.LegalAddress.City Is Nothing) Then
                CompanyLegalCity = CompanyRet.LegalAddress.City.GetValue()
            End If

            ' The legal country is read into a local variable rather than into a module field.
            If QBCountry = "CA" Then
            ElseIf QBCountry = "US" Then
                If Not (CompanyRet.LegalAddress.State Is Nothing) Then
                    CompanyLegalState = CompanyRet.LegalAddress.State.GetValue()
                End If
            End If

            If Not (CompanyRet.LegalAddress.PostalCode Is Nothing) Then
                CompanyLegalPostalCode = CompanyRet.LegalAddress.PostalCode.GetValue()
            End If
            If Not (CompanyRet.LegalAddress.Country Is Nothing) Then
                QBLegalCompanyCountry = CompanyRet.LegalAddress.Country.GetValue()
            End If
        End If

        If Not (CompanyRet.CompanyAddressForCustomer Is Nothing) Then
            If Not (CompanyRet.CompanyAddressForCustomer.Addr1 Is Nothing) Then
                QBCompAddr1 = CompanyRet.CompanyAddressForCustomer.Addr1.GetValue
            End If
            If Not (CompanyRet.CompanyAddressForCustomer.Addr2 Is Nothing) Then
                QBCompAddr2 = CompanyRet.CompanyAddressForCustomer.Addr2.GetValue
            End If
            If Not (CompanyRet.CompanyAddressForCustomer.Addr3 Is Nothing) Then
                QBCompAddr3 = CompanyRet.CompanyAddressForCustomer.Addr3.GetValue
            End If
            If Not (CompanyRet.CompanyAddressForCustomer.Addr4 Is Nothing) Then
                QBCompAddr4 = CompanyRet.CompanyAddressForCustomer.Addr4.GetValue
            End If
            If Not (CompanyRet.CompanyAddressForCustomer.City Is Nothing) Then
                QBCompCity = CompanyRet.CompanyAddressForCustomer.City.GetValue
            End If

            If QBCountry = "CA" Then
            ElseIf QBCountry = "US" Then
                If Not (CompanyRet.CompanyAddressForCustomer.State Is Nothing) Then
                    QBCompState = CompanyRet.CompanyAddressForCustomer.State.GetValue
                End If
            End If
            If Not (CompanyRet.CompanyAddressForCustomer.PostalCode Is Nothing) Then
                QBCompPostalCode = CompanyRet.CompanyAddressForCustomer.PostalCode.GetValue
            End If

            If Not (CompanyRet.CompanyAddressForCustomer.Country Is Nothing) Then
                QBCompCountry = CompanyRet.CompanyAddressForCustomer.Country.GetValue
            End If
        End If

        If Not (CompanyRet.Phone Is Nothing) Then
            CompanyPhone = CompanyRet.Phone.GetValue
        End If
        If Not (CompanyRet.Fax Is Nothing) Then
            CompanyFax = CompanyRet.Fax.GetValue
        End If
        If Not (CompanyRet.Email Is Nothing) Then
            CompanyEmail = CompanyRet.Email.GetValue
        End If
        If Not (CompanyRet.CompanyEmailForCustomer Is Nothing) Then QBCompanyEmailForCustomer = CompanyRet.CompanyEmailForCustomer.GetValue
        If Not (CompanyRet.CompanyWebSite Is Nothing) Then QBCompanyWebSite = CompanyRet.CompanyWebSite.GetValue
        If Not (CompanyRet.FirstMonthFiscalYear Is Nothing) Then _
            QBFirstMonthFiscalYear = CompanyRet.FirstMonthFiscalYear.GetValue

        If Not (CompanyRet.FirstMonthIncomeTaxYear Is Nothing) Then _
            QBFirstMonthIncomeTaxYear = CompanyRet.FirstMonthIncomeTaxYear.GetValue

        If Not (CompanyRet.CompanyType Is Nothing) Then QBCompanyType = CompanyRet.CompanyType.GetValue

        If QBCountry = "CA" Then
            ' CObj switches to late binding under Option Strict Off, so BusinessNumber is found at
            ' run time instead of through the ICompanyRet interface at compile time.
            If CObj(CompanyRet).BusinessNumber IsNot Nothing Then QBCompanyBusinessNumber = CObj(CompanyRet).BusinessNumber.GetValue()
        End If
        If QBCountry = "US" Then
            If Not (CompanyRet.EIN Is Nothing) Then QBCompanyEIN = CompanyRet.EIN.GetValue
        End If

        ' Each company custom field is read in turn into the same local variables, and the next
        ' field overwrites them.
        If Not (CompanyRet.DataExtRetList Is Nothing) Then
            Dim extRet As IDataExtRet
            For k = 0 To CompanyRet.DataExtRetList.Count - 1
                extRet = CompanyRet.DataExtRetList.GetAt(k)
                Dim ownerID As String
                If Not (extRet.OwnerID Is Nothing) Then ownerID = extRet.OwnerID.GetValue()
                CustomerName = extRet.DataExtName.GetValue()
                CustomerType = extRet.DataExtType.GetValue()
                CustomerValue = extRet.DataExtValue.GetValue()
            Next

        End If

        fnDebug("Parse Company Ret exit " & QBCompanyName, 5, False, True, True, False, False, False, 3000000)
    End Sub

End Module
