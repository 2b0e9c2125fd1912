#Region "Imports"

Imports System.Data.SqlClient
Imports System.Runtime.Serialization.Formatters.Binary
Imports MiscSupport
Imports System.IO
Imports System.Runtime.InteropServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Reflection
Imports MeterBillingMgr.dravaLorMeterBillingM

#End Region

Partial Module CommonM
#Region "Variables"


#End Region

    ''' <summary>
    ''' Must use the same file number, 122, as OpenErrLog; clearing the flag lets a later OpenErrLog
    ''' reopen the log under the same TheErrFN.
    ''' </summary>
    Public Sub CloseErrLog()

        FileClose(122)
        ErrLogOpened = False

    End Sub   'CloseErrLog

    ''' <summary>
    ''' Opens the log in the mode named by pHow, compared case-insensitively, so "output" and
    ''' "append" also work; the header still echoes pHow exactly as passed. On failure the reason
    ''' comes back through the ByRef pOutReason.
    ''' </summary>
    Public Sub OpenErrLog(Optional ByRef pHow As Object = "OUTPUT",
                          Optional ByRef pOldLog As Boolean = True,
                          Optional ByRef pAddDateTime As Boolean = True,
                          Optional ByRef pOutReason As String = "")
        Dim w5, StrWork, tStr As String
        Dim x6 As String = ""           '_ddmmyy_hhmmss
        Dim x8 As String = ""
        Dim HowStr As Object = ""

        Try
            fnDebug("Open Err Log Entered " & CStr(ErrLogOpened), 5, False, True, True, False, False, False, 3000000)

            ' Repeat calls while the log is open do nothing, so callers may call this before every
            ' write without truncating the file.
            If ErrLogOpened = True Then Exit Sub
            ' With MyTesting set, or with pAddDateTime False, the name becomes "Err.Log", so each
            ' OUTPUT open overwrites the previous run's log.
            If MyTesting Then
            Else
                If pAddDateTime Then
                    x6 = "_" & GetDateTimeString("", "")
                End If
            End If

            ' Only the first call in a run builds the name; a later call with a different
            ' pAddDateTime or MyTesting setting keeps the earlier name.
            If TheErrFN = "" Then
                TheErrFN = "Err" & x6 & ".Log"
                TheErrFFN = ProdPath & TheErrFN
            End If

            If ErrLogOpened = False Then

                Select Case UCase(pHow)
                    Case "OUTPUT"
                        ' OpenMode.Output truncates an existing file of that name, while the
                        ' APPEND case below keeps it and adds to its end.
                        FileOpen(122, TheErrFFN, OpenMode.Output)
                        PrintLine(122, "INFO" & t & pHow & t & "Err Log Bld" & AppVer & " for " &
                          "MeterBillingMgr")
                        ErrLogOpened = True
                    Case "APPEND"
                        FileOpen(122, TheErrFFN, OpenMode.Append)
                        PrintLine(122, "INFO" & t & pHow & t & "Err Log Bld" & AppVer & " for " &
                          "MeterBillingMgr")
                        ErrLogOpened = True
                    ' Any other pHow only shows a critical box: no file is opened and ErrLogOpened
                    ' stays False, so later writes to 122 have no open log.
                    Case Else
                        retB = MsgBox("Program err - invalid log open " & pHow,
                                      vbCritical, "MeterBillingMgr")
                End Select

            End If

        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
            ' Kept in the ByRef argument so the caller also sees why the open failed.
            pOutReason = "Open Err Log Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason = pOutReason & " " & ex.InnerException.Message
            End If

            w5 = Right(ex.StackTrace, 10)
            If MyTesting Then
                Stop
            End If
            ' The log line is laid out as "ERROR", record count, TheName and reason, separated by
            ' tabs, and the operator gets the usual continue-or-terminate prompt.
            DoErrorsNoReturn(pOutReason, "ERROR" & t & CStr(InCntWorkingOn) & t & TheName & t & pOutReason)
        End Try

    End Sub 'OpenErrLog

    ''' <summary>
    ''' Returns quietly when pMsg is empty; otherwise the text shown and logged is the module-level
    ''' Msg, with a log line of pErr, tab, pID, tab, Msg.
    ''' </summary>
    Public Sub DoErrMsg(ByRef pMsg As String, Optional ByRef pID As String = "", Optional ByRef pErr As String = "ERROR")

        If Len(pMsg) = 0 Then Exit Sub
        DoErrorsNoReturn(Msg, pErr & t & pID & t & Msg)
    End Sub 'DoErrMsg

    ''' <summary>
    ''' Builds the log line as pSeverity, pTabs, then the text, where the text is pMsg unless
    ''' MyIsNothing reports it empty, in which case it is the shared Msg. The YesNoCancel box and
    ''' prompt are the defaults, and the call passes pSkipErrs on.
    ''' </summary>
    Public Function DoErrorsNoReturnCancelStop(ByRef pMsg As String,
                                           ByRef pSeverity As String,
                                           Optional ByRef pTabs As String = t & t,
                                           Optional ByRef pMsgYesno As String =
                     "Hit YES to continue, NO to terminate, Cancel to Stop ",
                                           Optional ByRef pVBYesNo As MsgBoxStyle =
                     MsgBoxStyle.YesNoCancel,
                                            Optional ByRef pTermOn As Int16 = 7,
                                           Optional ByRef pForce As Boolean = False,
                                           Optional ByRef pUseMyBox As Boolean = False,
                                           Optional ByRef pTop As Int16 = 0,
                                           Optional ByRef pLeft As Int16 = 0,
                                           Optional ByRef gBoxAR As Object = Nothing,
                                           Optional ByRef pDontAskAgain As Boolean = False,
                                           Optional ByRef pModal As Object = Nothing,
                                           Optional ByRef pReplyDefault As Int16 = 1,
                                           Optional ByRef pSkipErrs As Boolean = False) As Boolean

        Dim x As String = Msg

        Dim StopErr As String

        retB = 0
        If MyIsNothing(pMsg) = False Then
            x = pMsg
        End If
        StopErr = pSeverity & pTabs & x

        Return DoErrorsNoReturn(x,
                                StopErr,
                                pMsgYesno,
                                pVBYesNo,
                                pTermOn,
                                pForce,
                                pUseMyBox,
                                pTop,
                                pLeft,
                                Nothing,
                                False,
                                Nothing,
                                pReplyDefault,
                                pSkipErrs)

    End Function

    ''' <summary>
    ''' Same layout as DoErrorsNoReturnCancelStop but always takes pMsg as the text, with no
    ''' fallback to Msg, and passes pSetSkip as False.
    ''' </summary>
    Public Function DoErrorsNoReturnCancel(ByRef pMsg As String,
                                           ByRef pSeverity As String,
                                           Optional ByRef pTabs As String = t & t,
                                           Optional ByRef pMsgYesno As String =
                     "Hit YES to continue, NO to terminate, Cancel to Stop ",
                                           Optional ByRef pVBYesNo As MsgBoxStyle =
                     MsgBoxStyle.YesNoCancel,
                                            Optional ByRef pTermOn As Int16 = 7,
                                           Optional ByRef pForce As Boolean = False,
                                           Optional ByRef pUseMyBox As Boolean = False,
                                           Optional ByRef pTop As Int16 = 0,
                                           Optional ByRef pLeft As Int16 = 0,
                                           Optional ByRef gBoxAR As Object = Nothing,
                                           Optional ByRef pDontAskAgain As Boolean = False,
                                           Optional ByRef pModal As Object = Nothing,
                                           Optional ByRef pReplyDefault As Int16 = 1,
                                           Optional ByRef pSkipErrs As Boolean = False) As Boolean

        Dim x As String
        Dim StopErr As String

        retB = 0
        x = pMsg

        StopErr = pSeverity & pTabs & x

        Return DoErrorsNoReturn(x,
                                StopErr,
                                pMsgYesno,
                                pVBYesNo,
                                pTermOn,
                                pForce,
                                pUseMyBox,
                                pTop,
                                pLeft,
                                Nothing,
                                False,
                                Nothing,
                                pReplyDefault,
                                pSkipErrs,
                                False)

    End Function

    ''' <summary>
    ''' Takes the severity first and the message as optional, so a caller can report the shared Msg
    ''' by passing only a severity; the default box is YesNo.
    ''' </summary>
    Public Function DoErrorsNoReturnMsg(ByRef pSeverity As String,
                                           Optional ByRef pMsg As String = "",
                                           Optional ByRef pTabs As String = t & t,
                                           Optional ByRef pMsgYesno As String =
                      "Hit YES to continue, NO to terminate",
                                           Optional ByRef pVBYesNo As MsgBoxStyle =
                     MsgBoxStyle.YesNo,
                                            Optional ByRef pTermOn As Int16 = 7,
                                           Optional ByRef pForce As Boolean = False,
                                           Optional ByRef pUseMyBox As Boolean = False,
                                           Optional ByRef pTop As Int16 = 0,
                                           Optional ByRef pLeft As Int16 = 0,
                                           Optional ByRef gBoxAR As Object = Nothing,
                                           Optional ByRef pDontAskAgain As Boolean = False,
                                           Optional ByRef pModal As Object = Nothing,
                                           Optional ByRef pReplyDefault As Int16 = 1,
                                           Optional ByRef pSkipErrs As Boolean = False) As Boolean

        Dim x, SeverityWithpTabs, StopErr As String

        retB = 0
        x = Msg
        If MyIsNothing(pMsg) = False Then
            x = pMsg
        End If

        SeverityWithpTabs = pSeverity & pTabs
        StopErr = SeverityWithpTabs & x

        Return DoErrorsNoReturn(x,
                                StopErr,
                                pMsgYesno,
                                pVBYesNo,
                                pTermOn,
                                pForce,
                                pUseMyBox,
                                pTop,
                                pLeft,
                                Nothing,
                                False,
                                Nothing,
                                pReplyDefault,
                                pSkipErrs,
                                False)

    End Function


    ''' <summary>
    ''' Adds the current record's identity to both texts. With pSeverity "ERROR", Row 12, TheID "A7"
    ''' and pMsg "Bad reading", the box shows "Bad reading", a new line, then "ID=A7 row=12". The
    ''' log line is "ERROR", 12, "A7", "Bad reading ID=A7 row=12", separated by tabs, because
    ''' DoErrorsNoReturn turns the new line into a tab.
    ''' </summary>
    Public Function DoErrorsNoReturnStd(ByRef pMsg As String,
                                           ByRef pSeverity As String,
                                       Optional ByRef pTabs As String = t & t,
                                           Optional ByRef pMsgYesno As String =
                      "Hit YES to continue, NO to terminate",
                                           Optional ByRef pVBYesNo As MsgBoxStyle =
                     MsgBoxStyle.YesNo,
                                            Optional ByRef pTermOn As Int16 = 7,
                                           Optional ByRef pForce As Boolean = False,
                                           Optional ByRef pUseMyBox As Boolean = False,
                                           Optional ByRef pTop As Int16 = 0,
                                           Optional ByRef pLeft As Int16 = 0,
                                           Optional ByRef gBoxAR As Object = Nothing,
                                           Optional ByRef pDontAskAgain As Boolean = False,
                                           Optional ByRef pModal As Object = Nothing,
                                           Optional ByRef pReplyDefault As Int16 = 1) As Boolean

        Dim x, SeverityWithpTabs, StopErr As String

        retB = 0
        x = Msg
        If MyIsNothing(pMsg) = False Then
            x = pMsg
        End If
        x = x & NL & "ID=" & TheID & " row=" & CStr(Row)

        ' The severity is followed by Row and TheID as their own tab fields, so log lines from
        ' this path carry two more columns than the pTabs-based variants.
        SeverityWithpTabs = pSeverity & t & Row & t & TheID & t
        StopErr = SeverityWithpTabs & x

        Return DoErrorsNoReturn(x,
                                StopErr,
                                pMsgYesno,
                                pVBYesNo,
                                pTermOn,
                                pForce,
                                pUseMyBox,
                                pTop,
                                pLeft,
                                Nothing,
                                False,
                                Nothing,
                                pReplyDefault,
                                False,
                                False)

    End Function 'DoErrorsNoReturnStd

    ''' <summary>
    ''' Like DoErrorsNoReturnStd with a YesNoCancel box, except the text is always pMsg, because the
    ''' Msg value assigned on the line before is overwritten.
    ''' </summary>
    Public Function DoErrorsNoReturnStdCancel(ByRef pMsg As String,
                                          ByRef pSeverity As String,
                                          Optional ByRef pTabs As String = t & t,
                                          Optional ByRef pMsgYesno As String =
                       "Hit YES to continue, NO to terminate, Cancel to Stop ",
                                          Optional ByRef pVBYesNo As MsgBoxStyle =
                       MsgBoxStyle.YesNoCancel,
                                            Optional ByRef pTermOn As Int16 = 7,
                                          Optional ByRef pForce As Boolean = False,
                                          Optional ByRef pUseMyBox As Boolean = False,
                                          Optional ByRef pTop As Int16 = 0,
                                          Optional ByRef pLeft As Int16 = 0,
                                          Optional ByRef gBoxAR As Object = Nothing,
                                          Optional ByRef pDontAskAgain As Boolean = False,
                                          Optional ByRef pModal As Object = Nothing,
                                          Optional ByRef pReplyDefault As Int16 = 1) As Boolean

        Dim x, SeverityWithpTabs, StopErr As String

        retB = 0
        x = Msg
        x = pMsg
        x = x & NL & "ID=" & TheID & " row=" & CStr(Row)

        SeverityWithpTabs = pSeverity & t & Row & t & TheID & t
        StopErr = SeverityWithpTabs & x

        Return DoErrorsNoReturn(x,
                                StopErr,
                                pMsgYesno,
                                pVBYesNo,
                                pTermOn,
                                pForce,
                                pUseMyBox,
                                pTop,
                                pLeft,
                                Nothing,
                                False,
                                Nothing,
                                pReplyDefault,
                                False,
                                False)

    End Function 'DoErrorsNoReturnStdCancel

    ''' <summary>
    ''' Shows pMsg1 with the prompt under it and logs pMsg2, then returns True for any reply that
    ''' ends the loop. A Yes and a Cancel both return True, so callers that offer Cancel must tell
    ''' them apart by reading retB.
    ''' </summary>
    Public Function DoErrorsNoReturn(ByRef pMsg1 As String,
                                           ByRef pMsg2 As String,
                                           Optional ByRef pMsgYesno As String =
                      "Hit YES to continue, NO to terminate",
                                           Optional ByRef pVBYesNo As MsgBoxStyle =
                     MsgBoxStyle.YesNo,
                                            Optional ByRef pTermOn As Int16 = 7,
                                           Optional ByRef pForce As Boolean = False,
                                           Optional ByRef pUseMyBox As Boolean = False,
                                           Optional ByRef pTop As Int16 = 0,
                                           Optional ByRef pLeft As Int16 = 0,
                                           Optional ByRef gBoxAR As Object = Nothing,
                                           Optional ByRef pDontAskAgain As Boolean = False,
                                           Optional ByRef pModal As Object = Nothing,
                                           Optional ByRef pReplyDefault As Int16 = 1,
                                           Optional ByRef pSkipErrs As Boolean = False,
                                           Optional ByRef pSetSkip As Boolean = False) As Boolean

        Dim Understand As Boolean = False
        Dim Msg1, x, y As String
        Dim SetSkip As Boolean = False

        retB = 0
        Try
            ' Each pass shows the message again; the loop only repeats after the operator asked to
            ' terminate and then declined the confirmation.
            Do
                x = "Do Errors No Return Entered " & pMsg2
                fnDebug(x, 5, False, True, True, False, False, False, 3000000)

                ' The prompt is appended on its own line so the box shows the reply choices below
                ' the error text.
                Msg1 = pMsg1 & NL & pMsgYesno

                ' New lines in the log text become tabs so each report stays on one log line;
                ' SetSkip starts False and is True only on a repeat pass after a declined
                ' termination.
                DoErrors(Msg1,
                         pVBYesNo,
                         Replace(pMsg2, NL, t),
                         pForce,
                         pUseMyBox,
                         True,
                         SetSkip,
                         pTop,
                         pLeft,
                         Nothing,
                         False,
                         pModal,
                         pReplyDefault,
                         pSkipErrs,
                         True)

                ' This first test compares the box style value with pTermOn, not the reply, so it
                ' only takes effect when a caller passes a style whose numeric value equals
                ' pTermOn.
                If pVBYesNo = pTermOn Then
                    If retB = 7 Then
                        DoErrorsNoReturn = True
                        retB = MsgBox("Are you sure you want to terminate?", MsgBoxStyle.YesNo)
                        If retB = vbYes Then
                            CloseEnd()
                        End If
                        Continue Do
                    End If
                End If

                Understand = True
                ' With the default pTermOn of 7, a No reply asks for confirmation: Yes (6) calls
                ' CloseEnd, and any other answer loops back to show the original message again
                ' with SetSkip set.
                If retB = pTermOn Then
                    retB = MsgBox("Are you sure you want to terminate?", MsgBoxStyle.YesNo)
                    If retB = vbYes Then
                        CloseEnd()
                    End If
                    SetSkip = True
                    Continue Do
                End If
                ' Yes, Cancel or any other reply not equal to pTermOn ends the loop with
                ' Understand True.
                Exit Do
            Loop

        Catch ex As Exception
            Ern = Err.Number
            Erd = ex.Message
            ' The error text gets the inner exception's message and, under MyTesting, the full
            ' stack trace, before being handed to CloseWmsg.
            x = "Do Errors Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                x = x & " " & ex.InnerException.Message
            End If
            y = Right(ex.StackTrace, 20)
            If MyTesting Then
                If ex.StackTrace IsNot Nothing Then
                    x = x & " " & ex.StackTrace.ToString()
                End If
            End If
            If MyTesting Then
                Stop
            End If
            CloseWmsg(x)

        End Try
        ' Becomes the return value when no exception reached the Catch block; if one did before
        ' the loop set Understand, it stays False.
        DoErrorsNoReturn = Understand
    End Function

End Module
