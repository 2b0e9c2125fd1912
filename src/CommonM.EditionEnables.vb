Option Strict Off
Option Explicit On

Imports QBFC16Lib
Imports Scripting
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Environment
Imports System.Drawing.Color
Imports System.Math

Partial Module CommonM
  ''' <summary>
  ''' Splits an item string at the first pDLM into a trimmed name (returned) and everything after it
  ''' (pOutPrice). For example, "Widget $12.50 (Group)" returns "Widget", sets pOutPrice to "12.50
  ''' (Group)" and sets pOutIsGroup True. With no delimiter it returns pS unchanged and leaves
  ''' pOutPrice as the caller passed it.
  ''' </summary>
  Public Function B4DLM(ByRef pS As String,
                        Optional ByRef pDLM As String = "$",
                        Optional ByRef pOutPrice As String = "",
                        Optional ByRef pOutIsGroup As Boolean = False) As String
    Dim J As Short
    Dim K As Short
    Dim aWord As String
    Dim tmp As String
    Dim kPos As Short


    On Error GoTo L6
    B4DLM = pS
    pOutIsGroup = False
    kPos = InStr(pS, pDLM)
    If kPos > 0 Then
      B4DLM = Trim(Left$(pS, kPos - 1))
      pOutPrice = Trim$(Mid$(pS, kPos + 1))
      ' The group test looks only past the first space after the delimiter. It skips any further
      ' spaces and compares the trimmed rest with "(Group)". Any other trailing text leaves
      ' pOutIsGroup False.
      J = InStr(kPos + 1, pS, " ")
      If J > 0 Then
        K = J
        For K = J To Len(pS)
          aWord = Mid$(pS, K, 1)
          If aWord <> " " Then Exit For
        Next
        tmp = Trim(Mid$(pS, K))
        If tmp = Trim(" (Group)") Then pOutIsGroup = True
      End If
    End If
L0:
    Exit Function
L6:
    Ern = Err.Number
    Erd = Err.Description
    Msg = "B4 DLM err=" & Ern & " " & Erd
    If MyTesting Then
      Stop
      Resume
    End If
    ' Outside testing, a failure still hands back the whole input string as the name.
    B4DLM = pS
    Resume L0

  End Function
  Private Function CheckPVcontrols(ByRef pForm As Form,
                                   Optional ByRef pTesting As String = "for testing",
                                   Optional ByRef pSetOff As Boolean = True) As Object
    On Error GoTo L0

    ' Errors raised by SetPVEnables come back to the handler below, which passes its message to
    ' CloseWmsg.
    SetPVEnables(pForm, Nothing, pTesting, pSetOff)

    Exit Function
L0:
    Ern = Err.Number
    Erd = Err.Description
    Msg = "Check PV Controls err=" & Ern & " " & Erd
    If MyTesting Then
      Stop
      Resume
    End If
    CloseWmsg(Msg)
  End Function
  Public Function SetPVEnables(ByRef pForm As Form,
             pToolTip As ToolTip,
            Optional ByRef pTesting As String = "for testing",
            Optional ByRef pSetOff As Boolean = True,
            Optional ByRef pVisibleTesting As Boolean = False,
            Optional ByRef pVisibleInternal As Boolean = False,
            Optional ByRef pInternal As String = "internal use",
            Optional ByRef pOutReason As String = "") As Boolean
    Dim i As Short = 0
    Dim n As Short = 0
    Dim I1 As Short = 0
    Dim I2 As Short = 0
    Dim pos As Short = 0
    Dim aTxt As String
    Dim change As Object
    Dim levelPos As Short
    Dim who As Object
    pOutReason = ""
    Try
      Dim DBG As String = "Set PV Enables " & pForm.Name & ", thisPV=" & thisPV
      fnDebug(DBG, 5, False, True, True, False, False, False, 3000000)

      WhereAT = "SetPVE,  Entry "
      Dim K As Short
      ' The index is 1-based and 0 means the form was never registered. Either failure below
      ' returns False; every other path, even one through the Catch, returns True.
      K = GetARCollNdxFromFormName(pForm.Name, "")
      If K = 0 Then
        Msg = "Set PV Enables Cannot find name in collection " & pForm.Name
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
        retB = 0
        Return retB
      ElseIf K - 1 > UBound(CtlCollectionAR) Then
        Msg = "Set PV Enables Cannot Index > collection count " & pForm.Name
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
        retB = 0
        Return retB
      End If
      Dim CtsCol As Microsoft.VisualBasic.Collection = CtlCollectionAR(K - 1)

      For Each Ctl In CtlCollectionAR(K - 1)
        Dim aTag As String = ""
        Dim aToolTip As String = ""
        Dim what As String = ""
        Dim level As Short = -34
        Dim vis As Boolean = True
        Dim enabl As Boolean = True
        change = ""
        ' Reset for each control so an earlier control's level cannot carry over. -2 fails the
        ' levelPos > -1 test, so nothing is disabled by level unless a match is found.
        levelPos = -2
        Dim CtlsName As String = ""
        aTxt = ""
        Dim atiptext As String = ""
        Dim aTest As String = ""
        Dim uenab As String = ""
        who = ""

        '--------- does it have a PV tag?
        aTxt = ""
        ' Combines the upper-cased Tag, the form's tooltip text and the part of the Tag after a
        ' backslash. A failure here keeps whatever aTxt held at that point.
        Try
          atiptext = UCase$(Ctl.Tag)
          pos = InStr(atiptext, "\")
          If pos > 0 Then aTxt = Trim(Mid$(atiptext, pos + 1))
          aToolTip = ""
          If pToolTip IsNot Nothing Then aToolTip = pToolTip.GetToolTip(Ctl).ToString
          atiptext = atiptext & aToolTip & aTxt
          aTxt = atiptext
        Catch ex As Exception
          pos = pos
        End Try

        enabl = Ctl.Enabled
        CtlsName = Ctl.Name
        aTest = Ctl.Tag
        vis = Ctl.Visible
        If CtlsName = "ssTab1" Then pos = pos

        If Len(aTxt) = 0 Then GoTo skip
        ' Controls named opts, chks, dtps, cmds, cbos, lbls or updowns bypass the level and brace
        ' checks but still get the testing and internal checks after skip.
        If Not (CtlsName <> "opts" _
          And CtlsName <> "chks" _
          And CtlsName <> "dtps" _
          And CtlsName <> "cmds" _
          And CtlsName <> "cbos" _
          And CtlsName <> "lbls" _
          And CtlsName <> "updowns") Then
          GoTo skip
        End If
        If CtlsName = "chkAddItem" Then pos = pos

        '--------------------- first look for Search if not found use Name for close of version level ( or edition}
        WhereAT = "SetPVE,  aaaaaaaa "
        ' Trace for "(PRO EDITION)": pos=1 and I1=6. There is no later space, so I2 comes from ")"
        ' at 13. Mid gives "EDITION" and change becomes "PRO". "(PRO)", with no space, and words
        ' other than EDITION or VERSION are not treated as levels.
        pos = InStr(aTxt, "(")
        I1 = 0
        I2 = 0
        K = 0
        If pos > 0 Then
          I1 = InStr(pos + 1, aTxt, " ")
          If I1 = 0 Then GoTo skip
          I1 = I1 + 1
          I2 = InStr(I1, aTxt, " ")
          If I2 = 0 Then I2 = InStr(I1, aTxt, ")")
          If I2 > 0 Then
            Dim aTest2 As String = UCase(Trim(Mid$(aTxt, I1, I2 - I1)))
            If aTest2 <> "EDITION" AndAlso aTest2 <> "VERSION" Then GoTo skip
            pos = pos
            change = Trim(Mid$(aTxt, pos + 1, I1 - pos - 1))
          End If
        Else
          ' The brace form is read only when there is no "(". The word ends at the first space or
          ' "}", so "{DESKTOP}", "{DESKTOP} ..." and "{DESKTOP}tooltip" all yield "DESKTOP".
          pos = InStr(aTxt, "{")
          If pos > 0 Then
            I1 = InStr(pos + 1, aTxt, " ")
            I2 = InStr(pos + 1, aTxt, "}")
            If I2 > 0 AndAlso (I1 = 0 OrElse I2 < I1) Then I1 = I2
            If I1 = 0 Then I1 = Len(aTxt)
            who = UCase$(Trim$(Mid$(aTxt, pos + 1, I1 - pos - 1)))
          End If
        End If

        Dim found As Boolean = False
        If Len(aTxt) = 0 Then GoTo skip

        Dim aLevel As String = UCase(change)
        Dim atTag As String
        ' This is a case-insensitive search for the parsed level. A level equal to entry 1 is
        ' never matched, so such controls keep their state.
        For pos = 0 To UBound(pvLevelsAR)
          atTag = UCase$(pvLevelsAR(pos))
          If Len(atTag) > 0 Then
            If Len(aTxt) > 0 Then
              If Len(change) > 0 AndAlso UCase$(change) <> UCase$(pvLevelsAR(1)) Then
                If aLevel = atTag Then
                  levelPos = pos
                  Exit For
                End If
              End If
            End If
          End If
        Next

        WhereAT = "SetPVE,  bbbbbbbbb "
        If levelPos > thisPV AndAlso levelPos > -1 Then
          Ctl.Enabled = False
          If TypeOf Ctl Is CheckBox Then
            CHK = Ctl
            ' Check boxes are cleared only when pSetOff is set, but radio buttons are always
            ' cleared.
            If pSetOff Then CHK.Checked = False
          ElseIf TypeOf Ctl Is RadioButton Then
            OPT = Ctl
            OPT.Checked = False
          End If
        End If
skip:
        ' The testing and internal rules run after the level rule and override it. A match is a
        ' case-insensitive substring of aTxt.
        If Len(pTesting) > 0 Then
          If InStr(UCase$(aTxt), UCase$(pTesting)) > 0 Then
            If MyTesting Then
              Ctl.Enabled = True : Ctl.Visible = True
            Else
              Ctl.Enabled = False : Ctl.Visible = pVisibleTesting
            End If
          Else
          End If
        End If
        If Len(pInternal) > 0 Then
          If InStr(UCase$(aTxt), UCase$(pInternal)) > 0 Then
            If MyTesting Then
              Ctl.Enabled = True : Ctl.Visible = True
            Else
              Ctl.Enabled = False : Ctl.Visible = pVisibleInternal
            End If
          Else
          End If
        End If
        ' A DESKTOP brace tag disables and clears the control while DoingQBOE is set outside
        ' testing, and the loop goes on with the next control.
        If Len(who) > 0 Then
          If who = "DESKTOP" AndAlso DoingQBOE AndAlso Not MyTesting Then
            Ctl.Enabled = False
            If TypeOf Ctl Is RadioButton Then
              OPT = Ctl : OPT.Checked = False
            ElseIf TypeOf Ctl Is CheckBox Then
              CHK = Ctl : CHK.Checked = False
            Else
            End If
            Continue For
          End If
        End If
      Next


      Dim itm As Object = Nothing, itm1 As Object = Nothing
      Dim mnu As ToolStripMenuItem = Nothing

      ' Menu items are handled only for FormMain. Top-level items are checked only for testing or
      ' internal tooltips, while dropdown items are also checked for levels.
      If pForm.Name = FormMain.Name Then
        If FormMain.MainMenu1 IsNot Nothing Then
          For Each itm In FormMain.MainMenu1.Items
            aTxt = itm.Name
            If itm.ToolTiptext IsNot Nothing Then
              Dim atiptext As String = LCase(itm.ToolTiptext)
              If InStr(atiptext, LCase(pTesting)) > 0 _
                  OrElse InStr(atiptext, LCase(pInternal)) > 0 Then
                itm.Visible = MyTesting
              End If
            End If
            If itm.DropDownItems IsNot Nothing Then
              For Each itm1 In itm.DropDownItems
                aTxt = itm1.Name
                Dim atiptext As String = LCase(itm1.ToolTiptext)
                If InStr(atiptext, LCase(pTesting)) > 0 _
                OrElse InStr(atiptext, LCase(pInternal)) > 0 Then
                  itm1.Visible = MyTesting
                End If
                If itm1.ToolTipText IsNot Nothing Then
                  pos = pos
                  aTxt = itm1.ToolTipText.ToString
                  change = "" : levelPos = -2
                  '--------------------- first look for Search if not found use Name for close of version level ( or edition}
                  pos = InStr(aTxt, "(")
                  I1 = 0
                  I2 = 0
                  K = 0
                  If pos > 0 Then
                    I1 = InStr(pos + 1, aTxt, " ")
                    If I1 = 0 Then GoTo skip2
                    I1 = I1 + 1
                    I2 = InStr(I1, aTxt, " ")
                    If I2 = 0 Then I2 = InStr(I1, aTxt, ")")
                    Dim aTest As String = UCase(Trim(Mid$(aTxt, I1, I2 - I1)))
                    If aTest <> "EDITION" AndAlso aTest <> "VERSION" Then GoTo skip2
                    pos = pos
                    change = Trim(Mid$(aTxt, pos + 1, I1 - pos - 1))
                  Else
                    pos = InStr(aTxt, "{")
                    If pos > 0 Then
                      I1 = InStr(pos + 1, aTxt, " ")
                      If I1 = 0 Then I1 = Len(aTxt)
                      who = UCase$(Trim$(Mid$(aTxt, pos + 1, I1 - pos - 1)))
                    End If
                  End If

                  Dim found As Boolean = False
                  If aTxt = "" Then GoTo skip2

                  '---------- zero stays if no level extracted
                  pos = 0
                  ' IndexOf is an exact, case-sensitive match used only as the loop's starting
                  ' position. When there is no match the scan starts at 0 and compares
                  ' case-insensitively.
                  pos = Array.IndexOf(pvLevelsAR, change)
                  If pos < 0 Then pos = 0

                  Dim aLevel As String = UCase(change)
                  Dim atTag As String
                  For pos = pos To UBound(pvLevelsAR)
                    atTag = UCase$(pvLevelsAR(pos))
                    If Len(atTag) > 0 Then
                      If Len(aTxt) > 0 Then
                        If Len(change) > 0 AndAlso UCase$(change) <> UCase$(pvLevelsAR(1)) Then
                          If aLevel = atTag Then
                            levelPos = pos
                            Exit For
                          End If
                        End If
                      End If
                    End If
                  Next
                  WhereAT = "SetPVE,  bbbbbbbbb "
                  ' Menu items above the user's level are hidden, whereas controls were only
                  ' disabled.
                  If levelPos > thisPV AndAlso levelPos > -1 Then itm1.visible = False
                End If
skip2:
                pos = pos
              Next
            Else
              pos = pos
            End If
          Next
        End If
      End If

      Dim DBG2 As String = "Set PV Enables Exit " & pForm.Name & ", thisPV=" & thisPV
      fnDebug(DBG2, 5, False, True, True, False, False, False, 3000000)

    Catch ex As Exception
      Ern = Err.Number : Erd = ex.Message
      pOutReason = "Set PV Enables Err=" & Err.Number & " " & ex.Message
      If ex.InnerException IsNot Nothing Then pOutReason = pOutReason & " " & ex.InnerException.Message
      Dim temp As String = Microsoft.VisualBasic.Right(ex.StackTrace, 20)
      If MyTesting AndAlso ex.StackTrace IsNot Nothing Then
        pOutReason = pOutReason & " " & ex.StackTrace.ToString
      End If
      If MyTesting Then Stop
      ' After reporting, execution falls through to Return True, so callers see success even when
      ' an exception occurred.
      DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & TheName & vbTab & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
    End Try
    Return True
  End Function

End Module
