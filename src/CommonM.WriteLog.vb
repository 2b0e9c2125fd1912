Imports Microsoft.Office.Interop.Word
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Imaging
Imports System.Runtime.Remoting
Imports System.Security.Cryptography

Partial Module CommonM


''' <summary>
''' Returns True only when a message box was shown, and the user's reply is left in retB; when
''' nothing is shown, or the routine fails, the result stays False.
''' </summary>
Public Function DoErrors(ByRef Msg2user As String,
                           ByRef pVBButtons As MsgBoxStyle,
                           ByRef Msg2File As String,
                           Optional ByRef pForce As Boolean = False,
                           Optional ByRef pUseMyBox As Boolean = False,
                           Optional ByRef pDoDontAsk As Boolean = True,
                           Optional ByRef pReDo As Boolean = False,
                           Optional ByRef pTop As Short = 0,
                           Optional ByRef pLeft As Short = 0,
                           Optional ByRef gBoxAR As Object = Nothing,
                           Optional ByRef pDontAskAgain As Boolean = False,
                           Optional ByRef pModal As Object = Nothing,
                           Optional ByRef pReplyDefault As Short = MsgBoxResult.Ok,
                           Optional ByRef pSkipErrs As Boolean = False,
                                              Optional ByVal pCount As Boolean = True) As Boolean 'False means do not want to write entry and treat as Yes


    Dim WhereAt1 As String = ""      'debugging
    Try
      Dim WhereAt As String = "Do Errors Entered " & Msg2user        'debugging
      fnDebug(WhereAt)       'run every debug so can find errors

      Dim Typ1 As String = ""          '10/16/10
      Dim Typ() As String
      Dim nUB As Integer
      ' Splitting on tabs yields the message type as field 0, so "ERROR" & vbTab & "12" & vbTab &
      ' "Acme" gives Typ1 = "ERROR"; a message with no tab makes its whole text the type, and then
      ' no grade matches.
      Typ = Split(Msg2File, vbTab)
      nUB = UBound(Typ)
      If nUB >= 0 Then Typ1 = Typ(0)
      Dim MsgT As String = Replace(Msg2File, NL, vbTab)      'changes vbNewLine to vbTab for successful string split coming up 
      'Temportary routine to find calls to do errors where msg has extra tab on the start because of concat of vbtab
      If MyTesting Then
        ' During testing, a message whose second field starts with "=" is treated as a program
        ' error and the program is closed.
        nUB = InStr(Msg2File, vbTab)
        If nUB > 0 And Mid(MsgT, nUB + 1, 1) = "=" Then
          Msg = CBool(False)
          fnDebug(Msg)
          MsgBox("Pgm Error " & Msg)
          CloseEnd()
          nUB = nUB
        End If
      End If

      Dim myIsMsg As Boolean = True                           '10/10/12 always write a message in case toggled??

      ' A closed log only produces a warning here, and processing carries on.
      If ErrLogOpened Then
      Else
        WhereAt = "Error log closed and msg =" & Msg2File
        fnDebug(WhereAt)
        MsgBox("Error log closed and msg =" & Msg2user)
        nUB = nUB
      End If

      retB = pReplyDefault                                    '03/34/15 assign in case is already obj. not try to reassign

      'This builds the out report of errors record
      If Typ1 = Crit Then
        iErrLvl = 10
        If pCount Then TheCountsAR(0) += 1
      ElseIf Typ1 = ErrorC Then
        iErrLvl = 9
        If pCount Then TheCountsAR(0) += 1
      ElseIf Typ1 = Warning Then
        iErrLvl = 6
        If pCount Then TheCountsAR(1) += 1
      ElseIf Typ1 = Info Then
        iErrLvl = 2
      End If

      ' Ok is the reply callers see when the message is only logged.
      retB = MsgBoxResult.Ok
      WriteLog(Msg2File)

      'decides whether or not to display the message
      Dim IsDsplyMsg As Boolean = False

      ' A message is always shown when it is forced, when Stop On All is checked, or when it is
      ' Critical. Otherwise each stop option shows its own level and the more serious ones: with
      ' Stop On Warning checked, a WARNING is shown but an INFO is not. An unknown type is shown
      ' only in the first case.
      If Not (pForce OrElse FormMain.optStopOnAll.Checked OrElse Typ1 = Crit) Then
        If FormMain.optStopOnInfo.Checked AndAlso (Typ1 = ErrorC OrElse Typ1 = Warning OrElse Typ1 = Info) Then
          IsDsplyMsg = True
        ElseIf FormMain.optStopOnWarning.Checked AndAlso (Typ1 = ErrorC OrElse Typ1 = Warning) Then
          IsDsplyMsg = True
        Else
          IsDsplyMsg = FormMain.optStopOnError.Checked AndAlso Typ1 = ErrorC
        End If
      Else
        IsDsplyMsg = True
      End If

      If IsDsplyMsg Then
        ' The caller chooses the buttons, and the title carries the message type.
        retB = MsgBox(Msg2user, pVBButtons, "MeterBillingMgr " & Typ1)
        DoErrors = True
      End If

    Catch ex As Exception

      Ern = Err.Number
      Erd = ex.Message
      Dim ex2 As String = "Do Errors Err=" & Err.Number & " " & ex.Message
      If ex.InnerException IsNot Nothing Then ex2 = ex2 & " " & ex.InnerException.Message
      Dim ex3 As String = Right(ex.StackTrace, 20)
      If MyTesting AndAlso Not (ex.StackTrace Is Nothing) Then ex2 = ex2 & " " & ex.StackTrace.ToString
      If MyTesting Then Debugger.Break()

      ' The failure becomes a Critical record in the usual tab layout, and it is passed on with a
      ' Yes/No prompt so the user can decide whether to go on.
      Dim pMsg As String = Crit & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & ex2
      Dim pPrompt As String = MsgYesNo
      DoErrorsNoReturn(ex2, pMsg,
                           pPrompt,
                            MsgBoxStyle.YesNo,
                            7,
                            False,
                            False,
                            0,
                            0,
                           Nothing,
                            False,
                            Nothing,
                           MsgBoxResult.Ok,
                            False,
                            False)
    End Try
  End Function


  Public Sub WriteLog(ByRef pMsg As String, Optional ByRef pDisplay As Boolean = False,
                      Optional ByRef pForce As Boolean = False,
                      Optional ByRef pName As String = "", Optional ByRef pAmtStr As String = "",
                      Optional ByRef pRefNo As String = "",
                      Optional ByRef pDoingTrns As String = "",
                      Optional ByRef pDate As String = "",
                      Optional ByVal pType As String = "", Optional ByVal pTrns As String = "")
    Dim i As Integer
    Dim nUBx As Short
    Dim n As Integer
    Dim s As String
    Dim transtypi As Integer
    Dim WhereAt1 As String = ""      'debugging
    Try


      ' Each value defaults to the module's current record and is replaced only by a non-empty
      ' argument; because pDoingTrns is applied after pTrns, it wins when both are given.
      Dim MyCompanyName = TheName
      Dim MyAmt = TheAmt                                      '11/23/13
      Dim MyRef = TheRefNo
      Dim MyDate = TheDate                                    '07/20/13
      Dim MyTrns = DoingTrns
      If pTrns <> "" Then MyTrns = pTrns

      If pName <> "" Then MyCompanyName = pName
      If pAmtStr <> "" Then MyAmt = pAmtStr
      If pRefNo <> "" Then MyRef = pRefNo
      If pDoingTrns <> "" Then MyTrns = pDoingTrns
      If pDate <> "" Then MyDate = pDate
      ' FixDate puts the normalized date into s, which is then reused as scratch text in the scan
      ' below.
      FixDate(s, MyDate)                                      '11/23/13 just incase
      MyDate = s

      WhereAt1 = "WLog Entry"

      Dim myDebugFrmLog As Boolean = True                     '05/04/20
      ' With the flag set True just above, every message goes through WriteErr with a third
      ' argument of True.
      If myDebugFrmLog Then WriteErr(pMsg, pDisplay, True) Else fnDebug(pMsg)

      WhereAt1 = "WLog 1111"
      Dim TheFrm As frmImportResults = frmImportResults
      Dim Arr1() As String = Split(pMsg, vbTab)
      nUBx = UBound(Arr1)
      WhereAt1 = "WLog 1111 " & CStr(nUBx) & " " & pMsg

      ' Only messages with at least two tab fields can post a row to the results form.
      If nUBx > 0 Then
        For n = nUBx To 0 Step -1
          ' Any message whose first field is not INFO leaves the whole routine here, so only INFO
          ' entries reach the form.
          If Arr1(0) <> Info Then Exit Sub

          ' Fields are scanned from last to first, and the first one found that holds " ADDED" or
          ' " CHANGED" picks the tab. For example, "INFO", "3", "Acme", "Customer Added" stops at
          ' n = 3 with i = 1. Transaction text takes priority over the record words.
          s = UCase(Arr1(n))
          If InStr(s, " ADDED") > 0 OrElse InStr(s, " CHANGED") > 0 Then
            If InStr(s, "TRANS ") > 0 OrElse InStr(s, "TRNS ") > 0 Then
              i = 0
            Else
              If InStr(s, "CUSTOMER") > 0 Then                                      '09/04/14 changed from customers
                i = 1
              ElseIf InStr(s, "VENDOR") > 0 Then
                ' A VENDORCREDIT match leaves i as it was, which is 0 at this point because the
                ' loop ends on the first match.
                If InStr(s, "VENDORCREDIT") > 0 Then
                  n = n
                Else
                  i = 4
                End If
              ElseIf InStr(s, "EMPLOYEE") > 0 Then
                i = 6
              ElseIf InStr(s, "OTHERNAME") > 0 Then
                i = 5
              ElseIf InStr(s, "ITEM") > 0 Then
                i = 2
              Else
                i = 3
              End If
            End If
            Exit For
          End If
        Next
        WhereAt1 = "WLog 2 " & CStr(n) & " i2=" & CStr(i)
        ' Only a match in field 1 or later is posted; when no field matches, the loop finishes
        ' with n at -1.
        If n > 0 Then                                       '10/10/10 was nUBx

          Dim FrmName As String
          Dim GridName As String

          ' i picks both the form routine and the tab page whose caption is passed on. Every row
          ' gets five leading tabs before the original message.
          Select Case i
            Case 0
              With TheFrm
                ' Only the transaction row uses the overridden amount, date and transaction
                ' values; the other cases pass the module's TheAmt and TheDateStrOurFormat.
                If Not .DoViewAddTrans(Arr1(0), MyCompanyName, MyRef, MyAmt, MyDate, MyTrns, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg) Then n = n
              End With
            Case 1
              With TheFrm
                If Not .DoViewAddCustomers(Arr1(0), MyCompanyName, MyRef, TheAmt, TheDateStrOurFormat, TheFrm.SSTab1.TabPages(i).Text, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg, "") Then n = n
              End With
            Case 2
              With TheFrm
                If Not .DoViewAddItems(Arr1(0), MyCompanyName, MyRef, TheAmt, TheDateStrOurFormat, TheFrm.SSTab1.TabPages(i).Text, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg) Then n = n
              End With
            Case 3
              FrmName = TheFrm.SSTab1.TabPages(i).Text
              If UBound(Arr1) > 3 Then FrmName = Arr1(4)
              With TheFrm
                ' This row receives the caption computed above, the fifth field when there is one.
                If Not .DoViewAddOther(Arr1(0), MyCompanyName, MyRef, TheAmt, TheDateStrOurFormat, FrmName, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg) Then n = n
              End With
            Case 4
              With TheFrm
                If Not .DoViewAddVendors(Arr1(0), MyCompanyName, MyRef, TheAmt, TheDateStrOurFormat, TheFrm.SSTab1.TabPages(i).Text, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg) Then n = n
              End With
            Case 5
              With TheFrm
                ' Other-name rows take the name type from pType.
                If Not .DoViewAddOtherNames(Arr1(0), MyCompanyName, MyRef, TheAmt, TheDateStrOurFormat, pType, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg, "") Then n = n
              End With
            Case 6
              With TheFrm
                If Not .DoViewAddEmployees(Arr1(0), MyCompanyName, MyRef, TheAmt, TheDateStrOurFormat, TheFrm.SSTab1.TabPages(i).Text, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg) Then n = n
              End With
            Case Else
              FrmName = "MethodElse"
              If UBound(Arr1) > 3 Then FrmName = Arr1(4)
              With TheFrm
                ' Here the name comes from the third message field, and the caption is the fifth
                ' field when there is one.
                If Not .DoViewAddOther(Arr1(0), Arr1(2), MyRef, TheAmt, TheDateStrOurFormat, FrmName, vbTab & vbTab & vbTab & vbTab & vbTab & pMsg) Then n = n
              End With

          End Select

        End If
      End If
      WhereAt1 = "WLog end " & CStr(n) & " i2=" & CStr(i)
      TheFrm = Nothing
      Exit Sub
    Catch ex As Exception
      ' Failures are not passed back to the caller; they go only to the debug trace, with WhereAt1
      ' showing how far the routine got.
      Msg = "Write Log Err=" & Err.Number & " " & ex.Message
      If ex.InnerException IsNot Nothing Then Msg = Msg & " " & ex.InnerException.Message
      Msg = Msg & " whereat=" & WhereAt1
      If MyTesting Then Debugger.Break()                                            '06/25/14    fnDebug for only bug testing
      fnDebug(Msg)
      Exit Sub
    End Try

  End Sub
  Public Sub WriteLog(ByRef pMsg As Object, Optional ByRef pReDo As Boolean = False)

    Dim cnt As Short
    With frmMain
      ' Newlines become tabs so each entry stays on one log line.
      Dim Msg As String = Replace(pMsg, NL, vbTab)
      Dim WhereAt As String = "Write Log Entered " & Msg           '05/07/14 has .message
      fnDebug(WhereAt)

      ' The log is opened in append mode on first use, so earlier entries are kept.
      If Not ErrLogOpened Then OpenErrLog("APPEND", True, True, "")

      ' File number 122 has to be the one OpenErrLog opens; the time stamp, in yyyy-MM-dd HH:mm:ss
      ' format, is followed straight by the message with no separator.
      PrintLine(122, Format(Now, "yyyy-MM-dd HH:mm:ss") & Msg)
    End With
  End Sub

End Module
