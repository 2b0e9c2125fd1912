Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports DevDefined.OAuth.Common
Imports DevDefined.OAuth.Utility
Imports Intuit.Ipp.Data
Imports Intuit.Ipp.Utility
Imports System.Web
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.Collection
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Logging.Log


Partial Module qbCommon

#Region "Variable Declarations"
	
#End Region

#Region "Querys"

	'==========================================================================================================
Public Function AccountQuerySub(Optional ByVal pAccnt As string="", Optional ByVal pType As String="", Optional ByRef pIncludedElements as string="FullName,Name,Desc,AccountType,IsActive,ParentRef,ListID", Optional ByRef pUseIncludedElements as Boolean=true, Optional ByRef pOutAccnt As Object=Nothing, Optional ByRef pOutAccntType As Object=Nothing, Optional ByRef pOutReason as String="") As Boolean
'==========================================================================================================
	'------------------------------------------------------------------------------
	'Purpose: 	Query QBs for Account records
	'Inputs:    pAccnt: Full Name of Account
	'                   if blank returns all Accounts
	'           pType: Account type to keep, if blank keeps all types
	'Outputs:	True if an Account was found
	'       Sub fills the Account collection with the Accounts returned
	'Initially Written: 007.12.20
	'------------------------------------------------------------------------------
   
    Dim i As Integer
    Dim j As Integer
    Dim ListIDA() As String
	Dim MyAccount As Interop.QBFC16.IAccountQuery 
    Dim l As Interop.QBFC16.IResponseList
    Dim Name As String = ""
    Dim pResponsePosition As Short 
    Dim AttrID As String = ""
    Dim pResponseDetailPosition As Short
    Dim myType As String = ""
    Dim tMsg As String = ""
     
	' Runtime errors jump to DoError. That handler reports the error and resumes at DoExit, so the
	' function returns whatever AccountQuerySub held at that point.
	On Error GoTo DoError

	' retB is reset here so that the check against MsgBoxResult.No below only sees an answer given
	' during this call.
	retB = 0
	pOutReason = ""
	AccountQuerySub = False
    tMsg = "Account Query Sub Entered " & pAccnt & "/" & pType 
    fnDebug(tMsg)
    ' For online companies only pAccnt is passed on. pType and pIncludedElements are ignored, and
    ' AccountCollection is left untouched. On success the outputs come from the first returned
    ' record.
    If DoingQBOE Then
        Dim QBOAccounts As Collection = Nothing
        AccountQuerySub = qbCommonQBOV3.aQBCom.AccountQuerySub(QBOAccounts, "", pAccnt,"", "FullyQualifiedName,Name,Desc,AccountType,IsActive,ParentRef,ListID",True,True,"",True,"","","true",pOutReason)
        If AccountQuerySub Then
            pOutAccnt = QBOAccounts(1).Name
            pOutAccntType = QBOAccounts(1).AccountType
        End If
        'now qbfc
    Else
        tMsg = ""
        QBOpen("", tMsg)
        CollectionClear(AccountCollection)
        ' With no name given, the collection is rebuilt as a new, empty Collection. If reading its
        ' Count fails, the L1 handler resumes at L2, so a fresh collection is still created.
        If Len(pAccnt) = 0 Then
            On Error GoTo L1
            j = AccountCollection.Count()
            On Error GoTo DoError

            For i = 1 To j
                AccountCollection.Remove(i)
            Next 'i
            AccountCollection = Nothing
            GoTo L2
L1:
            On Error GoTo DoError
            Resume L2
L2:
            AccountCollection = New Collection
        End If
        ' Clearing earlier requests leaves this query as the only request in the set. That is why
        ' GetAt(0) below refers to it.
        RequestMsgSet.ClearRequests()
        RequestMsgSet.Attributes.OnError = Interop.QBFC16.ENRqOnError.roeContinue
        MyAccount = RequestMsgSet.AppendAccountQueryRq()

        ' The comma list limits which fields the query returns. The loop stops at the first empty
        ' item, so "FullName,,Desc" adds only FullName.
        If pIncludedElements <> "" Then
            If pUseIncludedElements AndAlso Not IncludeRetElNOTSupported Then
                ListIDA = Split(pIncludedElements, ",")
                j = UBound(ListIDA)
                Ern = 0
                For i = 0 To j
                    If ListIDA(i) = "" Then Exit For
                    MyAccount.IncludeRetElementList.Add(ListIDA(i))
                    If Ern <> 0 Then Exit For
                Next
            End If
        End If
 
        'verify if the parameter contains a Account name
        'yes - assume only 1 record will be returned
        If Len(pAccnt) > 0 Then
            ' The filter matches the account's full name, not the short Name. A blank pAccnt adds
            ' no name filter and asks for every account.
            MyAccount.ORAccountListQuery.FullNameList.Add(pAccnt)
        End If
        ' Only active accounts are ever requested, whatever the other filters are.
        MyAccount.ORAccountListQuery.AccountListFilter.ActiveStatus.SetValue(Interop.QBFC16.ENActiveStatus.asActiveOnly)
        ResponseMsgSet = QBsessionManager.DoRequests(RequestMsgSet)

        Response = ResponseMsgSet.ResponseList.GetAt(0) ' we know that there is only 1 response since we only sent 1 request
        StatusCode = Response.StatusCode
        StatusMessage = Response.StatusMessage
        Msg = Response.Type.GetAsString() & " Status: Code = " & CStr(Response.StatusCode) & ", Message = " & Response.StatusMessage & ", Severity = " & Response.StatusSeverity & vbCrLf
        ' This reporting applies to any nonzero status other than 530, except in the ItIsQBOE
        ' case. The 3260 check below only changes the wording of the message.
        If Response.StatusCode <> 0 AndAlso Not ItIsQBOE AndAlso Response.StatusCode <> 530 Then
            If StatusCode = 3260 And InStr(LCase(StatusMessage), "insufficient permission") Then
                Msg = "You do not have permission to access to the accounts, the accounts settings cannot be checked" & vbCrLf & vbCrLf & Msg
            End If
            fnDebug(Msg)
            tMsg = "ResponseXML " & ResponseMsgSet.ToXMLString()
            fnDebug(tMsg)
            tMsg = "RequestXML " & RequestMsgSet.ToXMLString()
            fnDebug(tMsg)
            ' The flag is set for every status that reaches this branch, not only for permission
            ' failures.
            bAccountPermissionsErr = True
            ' If the user has chosen not to be asked again, only a status line is shown and
            ' processing goes on to read the response list. Otherwise a NO answer calls CloseEnd.
            ' A YES answer leaves the function through DoExit with False.
            If frmInternal.chkDontAskAgainAccountQueryWarning.Checked Then
                frmMain.lblMsg.Text = "Insufficient permissions to access accounts"
            Else
                DoErrors(Msg & vbCrLf & "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, "ERROR" & vbTab, False, True, True, False, 0, 0, Nothing, False, Nothing, 1, False, True)
                If retB = MsgBoxResult.No Then
                    CloseEnd()
                End If
                fnDebug(Msg)
                GoTo DoExit
            End If
        End If

        l = ResponseMsgSet.ResponseList
        For j = 0 To l.Count - 1
            Response = l.GetAt(j)
            If Response.StatusCode = 0 OrElse (Response.StatusCode = 530 AndAlso DoingQBOE) Then
                'get the name out of the response
                If Response.Detail IsNot Nothing Then
                    pResponsePosition = Response.Type.GetValue()
                    Select Case pResponsePosition '(ResponseList) type
                        Case 1082 '	rtAccountQueryRs:
                            Dim pResponseDetailAList As Interop.QBFC16.IAccountRetList
                            pResponseDetailAList = Response.Detail

                            ' AccountQuerySub becomes True for every returned account, even one
                            ' later skipped by the type filter. True therefore means the query
                            ' returned accounts, not that any were kept.
                            For pResponseDetailPosition = 0 To  pResponseDetailAList.Count - 1   	  'number of Account responses returned may greater than 1

                                AccountRet = pResponseDetailAList.GetAt(pResponseDetailPosition)
                                Name = AccountRet.Name.GetValue()
                                AttrID = AccountRet.FullName.GetValue()
                                ' CStr of the enum value gives its number as text. For an account
                                ' to be kept, pType must hold that same number string, not a type
                                ' name.
                                myType = CStr(AccountRet.AccountType.GetValue())
                                AccountQuerySub = True
                                If Len(pType) > 0 AndAlso myType <> pType Then GoTo SkipThisOne
                                AccountCollection.Add(AccountRet)
SkipThisOne: Next
                        Case Else

                    End Select
                End If
            End If

        Next

  
    End If
  
DoExit:
    tMsg = "Account Query Sub Exit " & CStr(AccountQuerySub) & " " & pOutReason
    fnDebug(tMsg)
	Exit Function


' Under MyTesting, Stop halts in the debugger and Resume runs the failing statement again.
' Otherwise the message becomes pOutReason, is reported without waiting for an answer, and control
' leaves through DoExit.
DoError:
	Ern = Err.Number
	Erd = Err.Description

	Msg = "Account Query Sub Err=" & Ern & " " & Erd
	If MyTesting Then
        Stop
        Resume
    End If
	pOutReason = Msg
	DoErrorsNoReturn(Msg, "Critical" & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    Resume DoExit

End Function


'==========================================================================================================
    Function GetCustomFieldsForObject(ByRef pObj As Object, ByRef pOut As String, ByRef pFldName As String, Optional ByRef pOutReason As String = "") As Boolean
        '==========================================================================================================

        Dim i As Integer
        ' pObj is late-bound, so any record object with a DataExtRetList property works. A member
        ' missing at run time raises an error, which the Catch below handles.
        pOutReason = ""
        Try

            ownerID = ""
            DataExtName = ""
            DataExtType = 0
            DataExtValue = ""
            pOut = ""

            ' pOutReason moves from "No CFS" to "Fld not found" and is not reset when a field
            ' matches. Callers must rely on the Boolean result to know whether the field was
            ' found.
            pOutReason = "No CFS"
            If pObj.DataExtRetList IsNot Nothing Then
                pOutReason = "Fld not found"
                For i = 0 To pObj.DataExtRetList.Count - 1
                    DataExtRet = pObj.DataExtRetList.GetAt(i)

                    ' ownerID is updated only when the entry has an owner. Otherwise it keeps the
                    ' previous entry's owner, or "" for the first entry.
                    If DataExtRet.OwnerID IsNot Nothing Then
                        ownerID = DataExtRet.OwnerID.GetValue
                    End If

                    DataExtName = DataExtRet.DataExtName.GetValue
                    DataExtType = DataExtRet.DataExtType.GetValue
                    DataExtValue = Trim(DataExtRet.DataExtValue.GetValue)

                    ' The name comparison ignores case and the first match wins. For entries
                    ' "Meter" and "Route" with pFldName "route", the second entry matches and pOut
                    ' gets its trimmed value.
                    If UCase(DataExtName) = UCase(pFldName) Then
                        pOut = DataExtValue
                        GetCustomFieldsForObject = True
                        Exit For
                    End If

                Next
            End If
        Catch ex As Exception
            ' The reason combines the error number, the exception message, any inner message and
            ' the stack trace. The function then returns False unless a match was already
            ' recorded.
            pOutReason = "Get Custom Fields For Object Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If ex.StackTrace IsNot Nothing Then
                pOutReason &= " " & ex.StackTrace.ToString()
            End If

            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, MsgBoxResult.No, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
    End Function

#End Region


End Module
