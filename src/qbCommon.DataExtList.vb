Imports Microsoft.VisualBasic.FileIO
Imports System.CodeDom
Imports System.Net.Mime.MediaTypeNames
Imports Microsoft.Office.Interop
Imports Intuit.Ipp.DataService
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports DevDefined.OAuth
Imports RestSharp
Imports System.Web
Imports Intuit.Ipp.Data
Imports Interop


Partial Module qbCommon
    ''' <summary>
    ''' Length of the request XML right after the modify routine clears the set.
    ''' </summary>
    Dim bl As Short


    ''' <summary>
    ''' Queues a DataExtAdd request on the shared RequestMsgSetDE and, when pDoNow is True, sends it
    ''' through qbDoRequest. It returns True on success, when nothing new was queued, or during an
    ''' edit run. When pDoModIfFails is set and the add fails with status 3180, it retries as a
    ''' modify. pOutErr returns "Trunc" when the value was shortened, and pOutReason returns the
    ''' failure text.
    ''' </summary>
    Public Function DataExtAddListSub(ByRef pField As String, ByRef pData As String, Optional ByRef pListID As String = "", Optional ByRef pName As String = "", Optional ByRef pListType As QBFC16.ENListDataExtType = QBFC16.ENListDataExtType.ldxCustomer,
                                      Optional ByRef pOwner As String = "0", Optional ByRef pDoModIfFails As Boolean = False, Optional ByRef pOutErr As String = "",
        Optional ByRef pDoNow As Boolean = True, Optional ByRef pClear As Boolean = True, Optional ByRef pDoMsgSet As Boolean = False, Optional ByRef pTruncIsErr As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean
        ' Must set the owner (ie. I=namecustommmm .. 0 Is all)
        ' If we find an existing field then we mod it instead
        ' There are some fields that have other meaning and can't be mucked with and will tell you this
        ' Unfortunately for namesss list you can have it say the field exists but you set it it says no field 

        Dim lenData As Short
        ' DataExtMsg starts as Nothing. Any path that never assigns it returns False once it is
        ' converted to the Boolean result.
        Dim DataExtMsg As Object, TheMax, strData As String
        Dim Msg As String = ""
        Dim bLenStart As Short
        Dim bLen As Short
        Dim bMsgSet As Boolean
        ' Resets the shared stop marker so that a value of 2 left by an earlier call is not
        ' mistaken for a stop in this call.
        retB = 0
        pOutReason = ""
        Try
            fnDebug("Data Ext Add list Sub entered " & pField & "," & pData & "," & pListID & "," & pListType & "," & pName & "|" & pOwner, 5, False, True, True, False, False, False, 3000000)

            pField = Trim(pField)
            If pField = "" Then
                pOutReason = "Field is nil"
                Exit Try
            End If
            pOutErr = ""
            ' An empty value is rejected unless the call only resends the existing request set
            ' (pDoMsgSet).
            If (Len(pData) = 0 Or pField = "") And Not pDoMsgSet Then
                pOutReason = "Len or Field nil "
                Exit Try
            End If
            ' Opens the QuickBooks session before QBsessionManager is used.
            Call QBOpen("", "")
            ' Make this the first change
            If Not (Not pClear OrElse pDoMsgSet) OrElse RequestMsgSetDE Is Nothing Then
                If Not RequestMsgSetDE Is Nothing Then RequestMsgSetDE.ClearRequests()
                RequestMsgSetDE = QBsessionManager.CreateMsgSetRequest(QBCountry, qbMaj, qbMin)
                ' roeStop makes QuickBooks stop processing the remaining requests in the set at
                ' the first error.
                RequestMsgSetDE.Attributes.OnError = QBFC16.ENRqOnError.roeStop
                ' Baseline XML length, compared later to tell whether a request was appended. When
                ' the set is not rebuilt, this stays 0, so any non-empty set counts as changed.
                bLenStart = Len(RequestMsgSetDE.ToXMLString)
            End If
            If pDoMsgSet = False Then
                DataExtAdd = RequestMsgSetDE.AppendDataExtAddRq

                '         ' Set field value for OwnerID
                DataExtAdd.OwnerID.SetValue(pOwner)
                '         ' Set field value for DataExtName
                DataExtAdd.DataExtName.SetValue(pField)

                '         ' Set field value for ListID
                DataExtAdd.ORListTxnWithMacro.ListDataExt.ListObjRef.ListID.SetValue(pListID)
                '         ' Set field value for FullName
                DataExtAdd.ORListTxnWithMacro.ListDataExt.ListObjRef.FullName.SetValue(pName)
                '         ' Set field value for ListDataExtType
                DataExtAdd.ORListTxnWithMacro.ListDataExt.ListDataExtType.SetValue(pListType)
                '' Set a maxlen
                TheMax = DataExtAdd.DataExtValue.GetMaxLength()
                strData = pData
                ' When the SDK reports no maximum length, CFMaxLen is used only if DataExtOwner is
                ' "0", and for other owners lenData stays 0 and the value is never cut. A maximum
                ' reported by the SDK is used as the limit.
                If Val(TheMax) = 0 Then
                    If DataExtOwner = "0" Then ' Not sure why to force for all but it seems to be stupid Intuit issue and they are trying to minimize . Sorry
                        ' Later - The locked fields I tested it on CFPhone25 CFPhone1 none of our other fields specifically tests . If we name our fields we can precisely control if I length specificatin is used. 
                        lenData = CFMaxLen
                    End If
                Else
                    lenData = CShort(Val(TheMax))
                End If
                ' Example: with CFMaxLen 30, a 45-character value is sent as its first 30
                ' characters and pOutErr becomes "Trunc".
                If Len(pData) > lenData And lenData <> 0 Then
                    pOutErr = "Trunc"
                    strData = Left(strData, lenData)
                End If
                ' Set field value for DataExtValue
                DataExtAdd.DataExtValue.SetValue(strData)
            Else
                ' Resend mode: the queued set's XML is rewritten from modify requests to add
                ' requests and passed to qbDoRequest as the message text.
                Msg = RequestMsgSetDE.ToXMLString()
                Msg = Replace(Replace(Msg, "ModRq", "AddRq"), "Mod>", "Add>")

            End If
            ' With pDoNow False, the request stays queued and True is returned. The caller must
            ' send the set later, for example with another call that has pDoNow True.
            If pDoNow = False Then
                DataExtMsg = True
                Exit Try
            End If
            ' see if it will fail
            bLen = Len(RequestMsgSetDE.ToXMLString)
            ' bMsgSet is True when no modify fallback is wanted. It is passed to qbDoRequest as
            ' its message-set flag.
            bMsgSet = pDoModIfFails = False Or (pDoNow = False And pDoMsgSet = False)
            ' If nothing was appended since the baseline, nothing is sent and the call counts as a
            ' success.
            If bLen > bLenStart Then
                TheMax = False
                If pDoModIfFails = False Then TheMax = True

                ' During an edit run, the request is not sent and success is reported.
                If EditRunBol Then
                    DataExtMsg = True
                    Exit Try
                End If
                If Not qbDoRequest("Data Ext Add List", False, RequestMsgSetDE, ResponseMsgSetDE, False, bMsgSet, Nothing, False, False, False, Nothing, Nothing, Nothing, pDoMsgSet, Msg, pOutReason) Then
                    ' A retB of 2 is set by the modify routine when bStop is raised. Returning
                    ' here stops the add from starting another modify.
                    If retB = 2 Then Exit Try
                    If pDoModIfFails = True Then
                        If StatusCode = 3180 Then
                            ' The modify is called with pDoAddIfFails False, so a failed modify
                            ' cannot call back into an add and loop.
                            DataExtMsg = DataExtModListSub(pField, pData, pListID, pName, pListType, pOwner, False, , , , pDoMsgSet, pTruncIsErr, , pOutReason)
                        End If
                    End If
                Else
                    DataExtMsg = True
                End If
            Else
                DataExtMsg = True
            End If
            Exit Try
        Catch ex As Exception
            ' The reason text collects the error number, the message, any inner message and the
            ' stack trace. It is then reported through DoErrorsNoReturn with a Yes/No prompt.
            pOutReason = "Data Ext Add List Sub Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then
                pOutReason &= " " & ex.StackTrace.ToString
            End If
            ' In testing mode, execution halts in the debugger before the error prompt is shown.
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

        ' The exit is logged only for a failure or when a reason was recorded.
        If Not DataExtMsg OrElse pOutReason <> "" Then fnDebug("Data Ext Add List Sub Exit " & DataExtMsg & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return DataExtMsg
    End Function
    ''' <summary>
    ''' Counterpart of the add routine for an existing field value. An empty value normally deletes
    ''' the field through DataExtDelListSub instead of sending a modify. A failed modify with status
    ''' 3120 or 3180 can fall back to an add when pDoAddIfFails is set. Its retB and bStop handling
    ''' lets a calling add routine stop without retrying.
    ''' </summary>
    Public Function DataExtModListSub(ByRef pField As String, ByRef pData As String, Optional ByRef pListID As String = "",
                                     Optional ByRef pName As String = "", Optional ByRef pListType As QBFC16.ENListDataExtType = QBFC16.ENListDataExtType.ldxCustomer,
                                      Optional ByRef pOwner As String = "0", Optional ByRef pDoAddIfFails As Boolean = False, Optional ByRef pOutErr As String = Nothing,
                                      Optional ByRef pDoNow As Boolean = True, Optional ByRef pClear As Boolean = True,
                                      Optional ByRef pDoMsgSet As Boolean = False, Optional ByRef pTruncIsErr As Boolean = False, Optional ByRef pBlankOK As Boolean = False, Optional ByRef pOutReason As String = "") As Boolean

        Dim lenData As Short
        Dim DataExtMsg, DoAddMsg As Object
        retB = 0
        pOutReason = ""

        Dim ReqMsg As String = ""
        Dim bMsg As String
        Dim DataExtModRet As QBFC16.IDataExtMod
        Dim strData As String
        Dim bMsgSet As Boolean
        Try
            bMsg = "Data Ext Mod list Sub entered " & pField & "," & pData & "," & pListID & "," & pListType & "," & pName & "|" & pOwner
            fnDebug(bMsg, 5, False, True, True, False, False, False, 3000000)
            pOutErr = ""
            If pField = "" Then
                pOutReason = "Field is missing "
                Exit Try
            End If

            ' An empty value, outside resend mode and without pBlankOK, deletes the field.
            ' pOutReason is given the "Del List Sub Failed" prefix when the delete fails.
            If Len(pData) = 0 AndAlso Not pDoMsgSet AndAlso Not pBlankOK Then
                DataExtMsg = DataExtDelListSub(pField, pListID, pListType, pOwner, "")
                If Not DataExtMsg Then pOutReason = "Data Ext Del List Sub Failed " & pOutReason
            Else

                Call QBOpen("", "")
                If pData <> "" Then If pData.StartsWith("0 10/13/12~10/13/12~10/13/12~10/13/12") Or pData.StartsWith("0 10/13/12~0 10/13/12~0 10/13/12~0 10/13/12") Then lenData = lenData


                ' The shared set is emptied so that only this modify is sent. Any requests queued
                ' earlier by the add routine are discarded.
                If pClear And Not pDoMsgSet Then
                    RequestMsgSetDE.ClearRequests()
                    RequestMsgSetDE.Attributes.OnError = QBFC16.ENRqOnError.roeStop
                    bl = Len(RequestMsgSetDE.ToXMLString)
                End If
                If Not pDoMsgSet Then
                    ' Set field value for DataExtModType
                    DataExtModRet = RequestMsgSetDE.AppendDataExtModRq

                    ' Set field value for OwnerID
                    DataExtModRet.OwnerID.SetValue(pOwner)
                    '' Set a maxlen
                    strData = pData

                    ' Values for owner "0" are cut to CFMaxLen when that limit is positive. Other
                    ' owners are sent at full length.
                    If Len(pData) > CFMaxLen And CFMaxLen > 0 And pOwner = "0" Then
                        pOutErr = "Trunc"
                        strData = Left(strData, CFMaxLen)
                    End If

                    '         ' Set field value for DataExtName
                    DataExtModRet.DataExtName.SetValue(pField)

                    '         ' Set field value for ListID
                    DataExtModRet.ORListTxn.ListDataExt.ListObjRef.ListID.SetValue(pListID)
                    '         ' Set field value for FullName
                    DataExtModRet.ORListTxn.ListDataExt.ListObjRef.FullName.SetValue(pName)
                    '         ' Set field value for ListDataExtType
                    DataExtModRet.ORListTxn.ListDataExt.ListDataExtType.SetValue(pListType)
                    '         ' Set field value for DataExtValue
                    DataExtModRet.DataExtValue.SetValue(strData)
                    ' Deferred mode: the modify stays queued and is reported as a success without
                    ' being sent.
                    If pDoNow = False Then Return True
                    ' A blank value with pBlankOK calls the delete routine with the given list
                    ' type instead of sending the queued modify.
                    If Trim(pData) = "" And pBlankOK Then
                        DataExtMsg = DataExtDelListSub(pField, pListID, pListType, pOwner, "")
                        Exit Try
                    End If
                Else
                    ReqMsg = RequestMsgSetDE.ToXMLString()
                    ' Resend mode: the queued set's XML is rewritten from add requests to modify
                    ' requests, the reverse of the add routine's rewrite.
                    ReqMsg = Replace(Replace(ReqMsg, "AddRq", "ModRq"), "Add>", "Mod>")
                End If

                bMsgSet = pDoAddIfFails = False OrElse pDoMsgSet
                If EditRunBol Then
                    DataExtMsg = True ' make believe it worked - actually worked for a prereq in the run
                    Exit Try
                End If
                ' qbDoRequest receives pDoMsgSet only when no add fallback is planned. This keeps
                ' the fallback path separate from a plain resend.
                If Not qbDoRequest("Data Ext Mod List", False, RequestMsgSetDE, ResponseMsgSetDE, False, bMsgSet, Nothing, False, False, False, Nothing, Nothing, Nothing, pDoMsgSet And Not pDoAddIfFails, ReqMsg, pOutReason) Then
                    ' The failure reason is built from the module's StatusCode and StatusMessage,
                    ' for example "3120 " followed by the message text.
                    CommonM.Msg = StatusCode & " " & StatusMessage
                    pOutReason = CommonM.Msg
                    ' When bStop is raised, retB becomes 2, bStopIgnore is cleared and the
                    ' fallback is skipped. An add that called this routine sees the 2 and stops.
                    If bStop Then
                        bStopIgnore = False
                        retB = 2
                        Exit Try
                    End If
                    If pDoAddIfFails = True AndAlso (StatusCode = 3120 OrElse StatusCode = 3180) Then
                        ' The add is called with pDoModIfFails False, so its own failure ends the
                        ' chain. Its truncation flag is returned to the caller through pOutErr.
                        DataExtMsg = DataExtAddListSub(pField, pData, pListID, pName, pListType, pOwner, False, DoAddMsg, True, True, pDoMsgSet, pTruncIsErr, pOutReason)
                        pOutErr = DoAddMsg
                    End If

                Else
                    DataExtMsg = True
                End If

            End If

            Exit Try
        Catch ex As Exception
            pOutReason = "Data Ext Mod List Sub Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
            If ex.StackTrace IsNot Nothing Then
                pOutReason &= " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
        ' Unlike the add routine, the exit is always logged with the result and the reason.
        fnDebug("Data Ext Mod List Sub Exit " & DataExtMsg & ", Reason=" & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return DataExtMsg

    End Function


End Module
