Imports System.Windows.Forms.Form
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word

Imports Intuit.Ipp.Core
Imports Intuit.Ipp.Data

Imports Application = Microsoft.Office.Interop.Excel.Application
Imports Interop.QBFC16
Imports Scripting

Partial Module qbCommon

    'Data ext add to a Txn
    Public Function DataExtAddTxnSub(ByRef pField As String, ByRef pData As String,
                                     ByRef pTxnID As String, Optional ByRef pLineTxnID As String = "",
                                     Optional ByRef pTxnType As Object = 13,
                                     Optional ByRef pOwner As String = "0", Optional ByRef pDoNow As Boolean = True,
                                     Optional ByRef pClear As Boolean = True, Optional ByRef pDoModIfFails As Boolean = False,
                                     Optional ByRef pDoMsgSet As Boolean = False, Optional ByRef pDoingDueToErr As Boolean = False,
                                     Optional ByRef pErrMsgSet As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        ' On any runtime error, control jumps to the handler. The function then ends without
        ' reaching Return, so it reports False.
        On Error GoTo DataExtAddTxn_Error

        Static MyMaxByte As Short

        Dim MyTranType As String

        Dim ReturnIt As Boolean
        Dim DoMsgSet As Boolean

        Dim SendingRequest As String
        Dim SendingSize As Integer

        ' The trimmed name is written back through ByRef, so the caller's variable changes too.
        pField = Trim(pField)

        fnDebug("Data Ext Add Txn Sub " & pField & "," & pData & "," & pTxnID & "," & pLineTxnID, 5, False, True, True, False, False, False, 3000000)

        If pField = "" Then
            pOutReason = "field is blank"
        Else
            ' Sending needs an open session. If opening fails, its reason is left in pOutReason
            ' and the function returns False.
            If Not QBOpen("", pOutReason) Then
                GoTo DataExtAddTxnErrExit
            End If

            SendingRequest = ""
            ' On a retry after a failed add, the XML of the failed set (pErrMsgSet, or else the
            ' shared set) is taken. Its add element names are rewritten to modify names, and it is
            ' sent as raw XML instead of the built request.
            If pDoingDueToErr Then
                If Not IsNothing(pErrMsgSet) Then
                    SendingRequest = pErrMsgSet.ToXMLString
                Else
                    SendingRequest = RequestMsgSetDE.ToXMLString
                End If
                SendingRequest = Replace(SendingRequest, "DataExtAddRq", "DataExtModRq")
                SendingRequest = Replace(SendingRequest, "DataExtAdd>", "DataExtMod>")
                DoMsgSet = True
            End If

            ' With pDoMsgSet True, nothing is appended, and only the raw XML prepared above can be
            ' sent.
            If Not pDoMsgSet Then

                If pField = "" Then
                    pOutReason = "Field name is blank"
                    GoTo DataExtAddTxnErrExit
                End If
                ' Empty data means remove the value. The delete goes out at once on its own
                ' message set, and the result of the delete becomes this call's result.
                If Len(pData) = 0 Then
                    ReturnIt = DataExtDelTxnSub(pField, pTxnID, pLineTxnID, pTxnType, "0", "")
                    GoTo DataExtAddTxnErrExit
                End If
                If pClear Then
                    'Clear all the old requests, new data
                    RequestMsgSetDE.ClearRequests()
                    RequestMsgSetDE.Attributes.OnError = ENRqOnError.roeContinue

                    MyMaxByte = Len(RequestMsgSetDE.ToXMLString)

                End If
                ' The request targets one transaction by TxnID and type. A non-empty pLineTxnID
                ' narrows it to one line of that transaction.
                DataExtAdd = RequestMsgSetDE.AppendDataExtAddRq

                DataExtAdd.OwnerID.SetValue(pOwner)
                DataExtAdd.DataExtName.SetValue(pField)
                DataExtAdd.ORListTxnWithMacro.TxnDataExtWithMacro.TxnID.SetValue _
                            (pTxnID)
                DataExtAdd.ORListTxnWithMacro.TxnDataExtWithMacro.TxnDataExtType.SetValue _
                            (pTxnType)
                DataExtAdd.ORListTxnWithMacro.TxnDataExtWithMacro.TxnLineID.SetValue _
                            (pLineTxnID)

                DataExtAdd.DataExtValue.SetValue(pData)
            End If

            ' The length is held in an Integer, so long XML from many queued requests fits.
            SendingSize = Len(RequestMsgSetDE.ToXMLString)

            ' And binds tighter than Or, so this reads as (pDoNow And the set has grown) Or a raw
            ' retry is pending. With pDoNow False, the request stays queued and the call reports
            ' True.
            If pDoNow And (SendingSize > MyMaxByte) Or DoMsgSet Then
                MyTranType = False
                If Not pDoModIfFails Then
                    MyTranType = True
                End If

                ' The whole RequestMsgSetDE is sent, so requests queued by earlier calls with
                ' pClear False go out as well.
                If Not qbDoRequest("Data Ext Add", False, RequestMsgSetDE, ResponseMsgSetDE, False, False, Nothing, False,
                                   False, False, Nothing, Nothing, Nothing, DoMsgSet, SendingRequest, "") Then

                    ' The fallback modify is called with pDoingDueToErr True and its own add
                    ' fallback False. The failed set is resent as a modify, and the two functions
                    ' cannot call each other endlessly.
                    If pDoModIfFails Then
                        If DataExtModTxnSub(pField, pData, pTxnID, pLineTxnID, pTxnType, pOwner, True, True, False,
                                            pDoMsgSet, True, pErrMsgSet, "") Then
                            ReturnIt = True
                        Else
                            ReturnIt = False
                        End If
                    End If
                Else
                    ReturnIt = True
                End If
                ' Response is a module-level field. Its status is copied only when it is set.
                If Not Response Is Nothing Then
                    StatusCode = Response.StatusCode
                    StatusMessage = Response.StatusMessage
                End If
            Else
                ReturnIt = True
            End If
        End If
DataExtAddTxnErrExit:
        ' A log entry is written only on failure or when a reason was given.
        If Not ReturnIt OrElse pOutReason <> "" Then
            fnDebug("Data Ext Add Txn Sub Exit " & ReturnIt & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        End If
        Return ReturnIt

DataExtAddTxn_Error:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Data Ext Add Txn err=" & Ern & " " & Erd

        ' In test mode, execution stops in the debugger, and Resume runs the failing line again.
        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(Msg, "Critical" & vbTab & InCntWorkingOn & vbTab &
                          vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0,
                          Nothing, False, Nothing, 1, False, False)
    End Function


    'Change a data extension
    Public Function DataExtModTxnSub(ByRef pField As String, ByRef pData As String,
                                     ByRef pTxnID As String, Optional ByRef pLineTxnID As String = "",
                                     Optional ByRef pTxnType As ENTxnDataExtType = 13,
                                     Optional ByRef pOwner As String = "0",
                                     Optional ByRef pDoNow As Boolean = True, Optional ByRef pClear As Boolean = True,
                                     Optional ByRef pDoAddIfFails As Boolean = False,
                                     Optional ByRef pDoMsgSet As Boolean = False, Optional ByRef pDoingDueToErr As Boolean = False,
                                     Optional ByRef pErrMsgSet As Object = Nothing, Optional ByRef pOutReason As String = "") As Boolean
        ' Errors go to the handler below. The function then returns False unless Return has
        ' already run.
        On Error GoTo DataExtModTxn_Error

        ' A separate static from the one in the add function. It is also set only when pClear is
        ' True, so both functions must clear before they can batch reliably.
        Static MyMaxByte As Short

        Dim ReturnIt As Boolean
        Dim DoMsgSet As Boolean
        Dim SendingRequest As String
        Dim SendingSize As Integer

        ' The reason is cleared up front, so any text left in it on return comes from this call.
        pOutReason = ""

        fnDebug("Data Ext Mod Txn Sub " & pField & "," & pData & "," & pTxnID & "," & pLineTxnID, 5, False, True, True, False, False, False, 3000000)
        pField = Trim(pField)

        If Not QBOpen("", pOutReason) Then
            GoTo DataExtModTxnErrExit
        End If

        SendingRequest = ""
        ' Same retry path as in the add function. Add element names in the failed set are
        ' rewritten to modify names, and the set is sent as raw XML.
        If pDoingDueToErr Then
            If Not IsNothing(pErrMsgSet) Then
                SendingRequest = pErrMsgSet.ToXMLString
            Else
                SendingRequest = RequestMsgSetDE.ToXMLString
            End If
            SendingRequest = Replace(SendingRequest, "DataExtAddRq", "DataExtModRq")
            SendingRequest = Replace(SendingRequest, "DataExtAdd>", "DataExtMod>")
            DoMsgSet = True
        End If

        If Not pDoMsgSet Then
            If pField = "" Then
                pOutReason = "Field name is blank "
                GoTo DataExtModTxnErrExit
            End If

            If pClear Then
                'Clear all the old requests, new data
                RequestMsgSetDE.ClearRequests()
                RequestMsgSetDE.Attributes.OnError = ENRqOnError.roeContinue
                MyMaxByte = Len(RequestMsgSetDE.ToXMLString)
            End If

            ' Empty data deletes the value at once, through the separate delete set. The modify
            ' batch is not touched, but the size test below still decides whether that batch is
            ' sent.
            If Len(pData) = 0 Then
                ReturnIt = DataExtDelTxnSub(pField, pTxnID, pLineTxnID, pTxnType, "0", "")
            Else
                DataExtMod = RequestMsgSetDE.AppendDataExtModRq

                DataExtMod.OwnerID.SetValue(pOwner)
                DataExtMod.DataExtName.SetValue(pField)
                DataExtMod.ORListTxn.TxnDataExt.TxnID.SetValue(pTxnID)
                DataExtMod.ORListTxn.TxnDataExt.TxnDataExtType.SetValue(pTxnType)
                ' The line ID is set through QBSetVal with an empty default, not directly as in
                ' the add function.
                QBSetVal(DataExtMod.ORListTxn.TxnDataExt.TxnLineID, pLineTxnID, "")
                DataExtMod.DataExtValue.SetValue(pData)
                ReturnIt = True
            End If
        End If


        SendingSize = Len(RequestMsgSetDE.ToXMLString)

        ' AndAlso binds tighter than OrElse. The batch is sent when (pDoNow or pDoMsgSet) holds
        ' and the set has grown, or when a raw retry is pending. Otherwise the request stays
        ' queued and the call reports True, or the result of the delete for empty data.
        If (pDoNow OrElse pDoMsgSet) AndAlso (SendingSize > MyMaxByte) OrElse DoMsgSet Then
        Else
            If pDoMsgSet OrElse Len(pData) > 0 Then ReturnIt = True
            GoTo DataExtModTxnErrExit
        End If

        ReturnIt = False
        ' When EditRunBol is set, nothing is sent, and the call reports success.
        If EditRunBol Then
            ReturnIt = True
            GoTo DataExtModTxnErrExit
        End If

        If Not qbDoRequest("Data Ext Mod", False, RequestMsgSetDE, ResponseMsgSetDE, False, False, Nothing, False,
                           False, False, Nothing, Nothing, Nothing, DoMsgSet, SendingRequest, pOutReason) Then

            ' The fallback add is passed pDoModIfFails False and pDoingDueToErr False, so it
            ' builds and sends its own add request and does not fall back again.
            If pDoAddIfFails Then
                If DataExtAddTxnSub(pField, pData, pTxnID, pLineTxnID, pTxnType, pOwner,
                                    True, True, False,
                                    pDoMsgSet, False, Nothing, "") Then
                    ReturnIt = True
                End If
            Else
                ReturnIt = False
            End If

        Else
            ReturnIt = True
        End If

        ' Status is read from the shared Response after the send attempt.
        StatusCode = Response.StatusCode
        StatusMessage = Response.StatusMessage

        GoTo DataExtModTxnErrExit

DataExtModTxnErrExit:

        If Not ReturnIt OrElse pOutReason <> "" Then
            fnDebug("Data Ext Mod Txn Sub exit " & ReturnIt & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        End If

        Return ReturnIt

DataExtModTxn_Error:
        Ern = Err.Number
        Erd = Err.Description

        Msg = "Data Ext Mod Txn err=" & Ern & " " & Erd
        ' In test mode, execution stops in the debugger and then leaves the function. The Resume
        ' after Exit Function never runs.
        If MyTesting Then Stop : Exit Function : Resume
        DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & Msg, "Hit YES to continue, NO to terminate",
                          MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

    End Function

    'Delete a Txn data extension
    Public Function DataExtDelTxnSub(ByRef pField As String, ByRef pTxnID As String, Optional ByRef pLineTxnID As String = "", Optional ByRef pTxnType As ENTxnDataExtType = 13, Optional ByRef pOwner As String = "0", Optional ByRef pOutReason As String = "") As Boolean
        ' Errors go to the handler, which reports them and resumes at the exit label. The function
        ' returns False with the error text in pOutReason.
        On Error GoTo DataExtDelTxn_Error

        Dim ReturnIt As Boolean
        Dim DataExtDel As IDataExtDel
        fnDebug("Data Ext Del Txn Sub " & pField & "," & pTxnID & "," & pLineTxnID, 5, False, True, True, False, False, False, 3000000)

        pField = Trim(pField)
        If pField = "" Then
            pOutReason = "Field is nil"
            ' A blank field name skips the request entirely and returns False.
            GoTo DataExtDelListErrExit
        End If

        QBOpen("", "")

        ' Clearing the delete set sends this delete by itself. Any earlier delete still in it is
        ' dropped.
        RequestMsgSetD.ClearRequests()
        RequestMsgSetD.Attributes.OnError = ENRqOnError.roeContinue

        DataExtDel = RequestMsgSetD.AppendDataExtDelRq

        DataExtDel.OwnerID.SetValue(pOwner)

        DataExtDel.DataExtName.SetValue(pField)

        DataExtDel.ORListTxn.TxnDataExt.TxnID.SetValue(pTxnID)
        DataExtDel.ORListTxn.TxnDataExt.TxnDataExtType.SetValue(pTxnType)
        ' An empty pLineTxnID is set as is, as in the add function.
        DataExtDel.ORListTxn.TxnDataExt.TxnLineID.SetValue(pLineTxnID)

        ' The delete is always sent at once, with no batching or size check. The call's result is
        ' whatever the request call returns.
        ReturnIt = qbDoRequest("Data Ext Del", False, RequestMsgSetD, ResponseMsgSetD, False, True, Nothing, False,
                               False, False, Nothing, Nothing, Nothing, False, "", "")

        StatusCode = Response.StatusCode
        StatusMessage = Response.StatusMessage

DataExtDelListErrExit:
        fnDebug("Data Ext Del Lis Sub Exit " & ReturnIt & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)

        Return ReturnIt

DataExtDelTxn_Error:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Data Ext del List err=" & Ern & " " & Erd
        If MyTesting Then Stop : Resume

        DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab &
                          pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0,
                          Nothing, False, Nothing, 1, False, False)
        ' After the error prompt, execution continues at the exit label so the error reason gets
        ' logged.
        Resume DataExtDelListErrExit

    End Function

    'Delete a List data extension
    Public Function DataExtDelListSub(ByRef pField As String, ByRef pListID As Object,
                                      Optional ByRef pListType As ENListDataExtType = 1,
                                      Optional ByRef pOwner As String = "0", Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo DataExtDelList_Error

        Dim ReturnIt As Boolean
        Dim DataExtDel As IDataExtDel
        ' The reason is cleared first, so after the call it holds either the blank-field message
        ' or the error text.
        pOutReason = ""

        fnDebug("Data Ext Del List Sub " & pField & "," & pListID, 5, False, True, True, False, False, False, 3000000)

        pField = Trim(pField)
        If pField = "" Then
            pOutReason = "Field is nil"
            GoTo DataExtDelListErrExit
        End If

        QBOpen("", "")

        'Delete it
        RequestMsgSetD.ClearRequests()
        RequestMsgSetD.Attributes.OnError = ENRqOnError.roeContinue
        DataExtDel = RequestMsgSetD.AppendDataExtDelRq
        ' The target is a list record picked by ListID, not a transaction. Both the owner and the
        ' field name must match for the value to be deleted.
        DataExtDel.ORListTxn.ListDataExt.ListObjRef.ListID.SetValue(pListID)
        DataExtDel.OwnerID.SetValue(pOwner)
        DataExtDel.DataExtName.SetValue(pField)
        DataExtDel.ORListTxn.ListDataExt.ListDataExtType.SetValue(pListType)


        ' Unlike the transaction delete, this does not copy StatusCode or StatusMessage afterward,
        ' so they keep the values from the previous request.
        ReturnIt = qbDoRequest("Data Ext List Del", False, RequestMsgSetD, ResponseMsgSetD, False, True, Nothing, False,
                               False, False, Nothing, Nothing, Nothing, False, "", "")

DataExtDelListErrExit:
        fnDebug("Data Ext Del Lis Sub Exit " & ReturnIt & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return ReturnIt

DataExtDelList_Error:
        Ern = Err.Number
        Erd = Err.Description
        pOutReason = "Data Ext del List err=" & Ern & " " & Erd

        If MyTesting Then Stop : Resume
        DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab &
                          pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0,
                          Nothing, False, Nothing, 1, False, False)
        ' Resuming at the exit label logs the error reason and returns False.
        Resume DataExtDelListErrExit
    End Function


End Module
