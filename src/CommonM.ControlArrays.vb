Imports DevDefined.OAuth.Framework
Imports Microsoft.Office.Interop
Imports MeterBillingMgr.MyEnums
Imports MeterBillingMgr.MyDataGridView
Imports MeterBillingMgr.FormHelper.CFonts

Partial Module CommonM

    'Collections added like this use up memory, cannot find a way to release that memory

    ''' <summary>
    ''' Returns the substring of pS described by pStartCommaLen, which is either "start,len" or
    ''' "start,len,end" (1-based). On a bad spec or a too-short line it returns "" and puts the
    ''' cause in pOutReason.
    ''' </summary>
    Public Function GetFixPosFld(ByRef pS As String, ByRef pStartCommaLen As String, Optional ByRef pOutReason As String = "") As String

        Dim FieldLen As Short
        Dim StartPos As Short
        Dim EndPos As Short
        Dim retC As String = ""
        Dim stSR As String

        On Error GoTo ERH

        ' Val and IsNumeric both accept leading and trailing spaces, so a spec such as "5,  3"
        ' still parses after this step.
        stSR = Replace(Replace(Trim(pStartCommaLen), SP3, " "), SP2, " ")
        sAR = Split(stSR, ",")
        ' UBound gives parts minus one: 1 means start,len and 2 means start,len,end.
        sarCnt = UBound(sAR)

        If sarCnt = 1 Then
            If IsNumeric(sAR(0)) And IsNumeric(sAR(1)) Then
                StartPos = Val(sAR(0))
                FieldLen = Val(sAR(1))
                ' Example: "5,3" on "ABCDEFGHIJ" gives StartPos 5, FieldLen 3 and EndPos 7. Both
                ' checks pass, so the result is "EFG". The shared check after the If repeats the
                ' cut with the same result.
                EndPos = StartPos + FieldLen - 1
                ' The start must lie on the line. With a 10-character line, start 10 still gives
                ' its last character.
                If StartPos <= Len(pS) Then
                    If EndPos <= Len(pS) Then
                        retC = Mid(pS, StartPos, FieldLen)
                    End If
                Else
                    pOutReason = "Len < parm " & Len(pS) & "<" & EndPos
                    GoTo AllDone
                End If
            Else
                pOutReason = "Not Numeric "
                GoTo AllDone
            End If
        ElseIf sarCnt = 2 Then
            ' Only the start and the end must be numeric. Val turns a blank or non-numeric length
            ' into 0, which then makes the length come from the end.
            If IsNumeric(sAR(0)) And IsNumeric(sAR(2)) Then
                StartPos = Val(sAR(0))
                FieldLen = Val(sAR(1))
                EndPos = Val(sAR(2))
                ' Here the end is inclusive. "5,0,8" on "ABCDEFGHIJ" gives FieldLen 8-5+1=4 and
                ' returns "EFGH". A positive length is used as given, and the end only limits the
                ' check below.
                If FieldLen <= 0 Then
                    FieldLen = EndPos - StartPos + 1
                Else
                    Dim tmp As Short = -4
                End If
            Else
                pOutReason = "Not Numeric "
                GoTo AllDone
            End If
        End If

        ' Any other part count leaves StartPos at 0. On a non-empty line, Mid then raises an error
        ' because it needs a start of at least 1, and the handler returns "".
        If StartPos <= Len(pS) Then
            If EndPos <= Len(pS) Then
                retC = Mid(pS, StartPos, FieldLen)
            End If
        Else
            pOutReason = "Len < parm " & Len(pS) & "<" & EndPos
        End If

AllDone:
        GetFixPosFld = retC
        Exit Function

ERH:
        ' Values too large for Short also end up here, through the Val assignments.
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Get Fix Pos Fld Err=" & Ern & " " & Erd
        ' In testing mode execution stops, and Resume retries the failing line. Otherwise the
        ' error is reported and the function returns "".
        If MyTesting Then
            Stop
            Resume
        End If
        DoErrorsNoReturn(Msg, "ERROR" & t & Msg & t & Msg, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        retC = ""
        Resume AllDone

    End Function
    ''' <summary>
    ''' Removes tab pages whose caption still starts with "Tab ", "Internal" or "TabPage". Unless
    ''' pForce is set, nothing is removed while MyTesting is on.
    ''' </summary>
    Public Sub RemoveTabPages(ByVal pTabControl As TabControl, Optional ByVal pDoTabCnt As Boolean = False, Optional ByVal pForce As Boolean = False)

        Dim retI As Integer = 0
        Dim p As String = ""
        Dim i As Short = 0

        On Error GoTo ERH

        If pForce Then
        ElseIf MyTesting Then
            Exit Sub
        End If

        retI = 0
        ' Pages are matched on their visible Text, not their Name.
        For Each TABPage In pTabControl.TabPages
            If TABPage.Text.StartsWith("Tab ") _
                Or TABPage.Text.StartsWith("Internal") _
                Or TABPage.Text.StartsWith("TabPage") Then

                pTabControl.TabPages.Remove(TABPage)
                p = TABPage.Name
                If p <> "" Then
                    If p.ToLower.StartsWith("store ") Then
                        If pDoTabCnt Then
                            retI = retI
                        End If
                    End If
                End If

                retI += 1
            End If
            i += 1
        Next

        If pTabControl.Parent.Name = "frmMain" Then
            retI = 1
        End If

AllDone:
        Exit Sub

ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Remove Tab Pages Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
    End Sub
    ''' <summary>
    ''' Fills CtlCollectionAR for a form with the form first, then every descendant control,
    ''' depth-first. Callers read the result from CtlCollectionAR, not from the return value. Called
    ''' with a form and no index; the recursive calls pass the slot already found.
    ''' </summary>
    Public Function CreateCtlCollection(pCtl As Control, Optional pFormNdx As Short = -3, Optional ByRef pOutReason As String = "") As Control
        Dim FormFound As Boolean = False
        Dim FormNdx As Short = -9391
        Dim m As Integer
        Dim NotSetYet As Integer
        Dim ret As Control
        Dim ThisName As String
        Dim j As Integer
        NotSetYet = -3
        Dim ThisNdx As Integer = -3
        pOutReason = ""
        Dim debugstring As String
        Try
            debugstring = "create Ctl Collection Entered "
            fnDebug(debugstring, 5, False, True, True, False, False, False, 3000000)
            If pCtl Is Nothing Then
                pOutReason = "Ctl is nothing"
                GoTo exitX
            End If
            ' Without an index, the form slot is found by matching the form's Name against the
            ' filled slots in FormsAR.
            If pFormNdx > -1 Then
                FormNdx = pFormNdx
            Else
                For Each FRM In FormsAR
                    If Not FRM Is Nothing Then
                        If pCtl.Name = FRM.Name Then
                            ' m counts only non-Nothing slots, so it equals the real array index
                            ' only while no empty slot comes before the match.
                            FormNdx = m
                            Exit For
                        End If
                        m += 1
                    Else
                        If NotSetYet < 0 Then
                            NotSetYet = m
                        End If
                    End If
                Next
            End If
            ' No slot matched, so the control gets the first empty slot, or a new slot after the
            ' last one. Example: FormsAR with filled slots 0 and 1 and nothing empty gives m=2, so
            ' the arrays are grown and slot 2 is used.
            If FormNdx < 0 Then
                If Not TypeOf pCtl Is Form Then
                    CloseWmsg("First ctl is not a form, Ctl=" & pCtl.Name)
                End If
                If m > UBound(CtlCollectionAR) Then
                    ReDim Preserve FormsAR(m + 1)
                    ReDim Preserve CtlCollectionAR(m + 1)
                    ReDim Preserve FormsNdxAR(m + 1)
                    CollectionClear(CtlCollectionAR(m + 1))
                End If
                If NotSetYet < 0 Then
                    NotSetYet = m
                End If
                ' The form is stored even when the CloseWmsg branch above was taken.
                FormsAR(NotSetYet) = pCtl
                CollectionClear(CtlCollectionAR(NotSetYet))
                ' The form must be the first item in its collection: GetARCollNdxFromFormName
                ' identifies a collection by comparing coll(1).Name.
                CtlCollectionAR(NotSetYet).Add(pCtl)
                FormNdx = NotSetYet
            End If
            Level += 1
            ' A normal finish resets the shared resume position to 0. It is only non-zero after a
            ' call that ended through the Catch, and then only a later call for a control of the
            ' same name starts after the last child added.
            ThisNdx = CreateCtlCollection_ThisNdx
            If CreateCtlCollection_SaveCtlName <> pCtl.Name Then
                ThisNdx = 0
            End If
            ' Controls.Count is read once, when the loop starts, so controls added to pCtl during
            ' the walk are not visited.
            For j = ThisNdx To pCtl.Controls.Count - 1
                CreateCtlCollection_ThisNdx = j + 1
                ret = pCtl.Controls(j)
                ThisName = ret.Name
                If InStr(ThisName, "dtpFrom") > 0 Then
                    m = m
                End If
                CreateCtlCollection_SaveCtlName = pCtl.Name
                ' Every control goes into the form's one flat collection, however deeply it is
                ' nested.
                CtlCollectionAR(FormNdx).Add(ret)
                ' Containers such as group boxes, panels and tab pages are walked recursively with
                ' the same FormNdx, so their children follow them in the collection.
                If ret.Controls.Count > 0 Then
                    ret = CreateCtlCollection(ret, FormNdx)
                End If
            Next
            CreateCtlCollection_ThisNdx = -998
            Level -= 1
            j = CtlCollectionAR(FormNdx).Count
            If Level = 0 Then
                CreateCtlCollection_SaveCtlName = ""
            End If
            CreateCtlCollection_ThisNdx = 0
        Catch ex As Exception
            pOutReason = "Create Ctl Collection  Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If ex.StackTrace IsNot Nothing Then
                pOutReason &= " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & t & InCntWorkingOn & t & TheName & t & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try

exitX:
        debugstring = "create Ctl Collection Exit " & pOutReason
        fnDebug(debugstring, 5, False, True, True, False, False, False, 3000000)
        Exit Function
    End Function

    ''' <summary>
    ''' Returns the 1-based position of the form's collection among the non-Nothing entries of
    ''' CtlCollectionAR. Returns 0 when no collection's first control has the given name.
    ''' </summary>
    Public Function GetARCollNdxFromFormName(ByVal pName As String, Optional ByRef pOutReason As String = "") As Short

        Dim retI As Short = 0
        pOutReason = ""
        Try
            WhereAT = "Get AR Coll Ndx from From Name Enter " & pName
            If pName = "frmImportResults" Then
                retI = retI
            End If
            If CtlCollectionAR Is Nothing Then
                pOutReason = "CTL Collection is nothing"
                DoErrorsNoReturn(pOutReason, "Critical" & t & t & t & pOutReason, MsgYesNo, MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
                GoTo AllDone
            End If
            Dim firstCtl As Control
            ' Example: slots [frmA, Nothing, frmB] give frmA 1 and frmB 2. The result matches the
            ' array index only by chance.
            For Each coll In CtlCollectionAR

                WhereAT = "Get AR Coll Ndx from From Name Enter " & pName & " " & retI
                If coll IsNot Nothing Then
                    retI += 1
                    If coll.Count > 0 Then
                        ' Collection is 1-based, so coll(1) is the form that CreateCtlCollection
                        ' stored first.
                        firstCtl = coll(1)
                        If UCase(pName) = UCase(firstCtl.Name) Then
                            WhereAT = "Get AR Coll Ndx from From Name Exit " & pName & " i=" & retI
                            GetARCollNdxFromFormName = retI
                            GoTo AllDone
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            pOutReason = "Get AR Coll Ndx From Form Name Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If ex.StackTrace IsNot Nothing Then
                pOutReason &= " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Stop
            fnDebug(pOutReason, 5, False, True, True, False, False, False, 3000000)
        End Try

AllDone:
        WhereAT = "Get AR Coll Ndx from From Name Exit " & GetARCollNdxFromFormName & " " & pOutReason & " Name=" & pName

        Exit Function
    End Function

    'only call this when there is a need to let the system pick up events 
    ' for example, if you need to stop the user from intearacting with something until a proc is finished, then you don't do a DoEvents
    Public Sub DoEvents()

        System.Windows.Forms.Application.DoEvents()

    End Sub
    ''' <summary>
    ''' The sender is converted to Control on the call, so a sender that isn't a control fails the
    ''' conversion.
    ''' </summary>
    Public Function GetIndexFromEventSender(ByVal EventSender As Object, Optional ByRef pOutReason As String = "") As Short

        GetIndexFromEventSender = GetIndexFromCtlName(EventSender, pOutReason)

    End Function
    ''' <summary>
    ''' Reads the numeric suffix of a control-array name. "_txtAmt_3" gives 3, "_txtAmt" gives -3
    ''' and "txtAmt_3" gives -1.
    ''' </summary>
    Public Function GetIndexFromCtlName(pCtl As Control, Optional ByRef pOutReason As String = "") As Short

        GetIndexFromCtlName = 0

        Dim p As String = ""

        pOutReason = ""
        p = pCtl.Name()
        ' Only names starting with "_" count as array members; 0 is a valid index, so callers test
        ' the sign for failure.
        If p <> "" AndAlso p.StartsWith("_") Then

            ' The leading "_" makes the first part empty, so the number is always taken from the
            ' last part.
            sAR = Split(p, "_")
            sarCnt = UBound(sAR)

            ' CInt of a suffix beyond the Short range raises an overflow, because the result is
            ' Short.
            If IsNumeric(sAR(sarCnt)) Then
                GetIndexFromCtlName = CInt(sAR(sarCnt))
            Else
                pOutReason = "No _ number"
                GetIndexFromCtlName = -3
                Exit Function
            End If
        Else
            pOutReason = "No _"
            GetIndexFromCtlName = -1
            Exit Function
        End If

    End Function
    'copy pbase(0) to all the rest of the array (which should also be all the array)
    Public Sub MakeFrameSameAs0(ByVal pFraBase As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray, Optional ByRef pOutReason As String = "")

        On Error GoTo ERH

        retB = 0

        pOutReason = ""
        Dim i As Integer
        Dim fra As GroupBox
        ' Copies the position and size of the frame with array index 0 to every other frame in the
        ' array. pFraBase(0) must exist, or the handler is reached.
        For Each fra In pFraBase
            If TypeOf pFraBase Is Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray Then
                i = pFraBase.GetIndex(fra)
            Else
                i = GetIndexFromEventSender(fra)
            End If
            ' The index comes from GroupBoxArray.GetIndex, so index 0 is left unchanged and all
            ' others are moved onto it.
            If i <> 0 Then
                fra.Top = pFraBase(0).Top
                fra.Left = pFraBase(0).Left
                fra.Width = pFraBase(0).Width
                fra.Height = pFraBase(0).Height
            End If
        Next

Exit_All:
        Exit Sub

ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Make Frame Same as 0 Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        pOutReason = Msg
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)

    End Sub

    'copy pbase(0) to all the rest of the array (which should also be all the array)
    Public Sub MakeFrameSameAs0(ByVal pFraBase As List(Of GroupBox), Optional ByRef pOutReason As String = "")

        On Error GoTo ERH

        retB = 0

        pOutReason = ""
        Dim i As Integer
        Dim fra As GroupBox
        For Each fra In pFraBase
            ' In the list version the reference is the first list item, whatever its name. Any
            ' frame whose name suffix isn't 0, including names without "_" (-1), is moved onto it.
            i = GetIndexFromEventSender(fra)
            If i <> 0 Then
                fra.Top = pFraBase(0).Top
                fra.Left = pFraBase(0).Left
                fra.Width = pFraBase(0).Width
                fra.Height = pFraBase(0).Height
            End If
        Next

Exit_All:
        Exit Sub

ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Make Frame Same as 0 List Of Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        pOutReason = Msg
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)

    End Sub


    'copy pbase(0) to all the rest of the array (which should also be all the array)
    Public Sub MakeLstOptsSameAs0(ByVal plstOptsName As Microsoft.VisualBasic.Compatibility.VB6.CheckedListBoxArray, Optional ByRef pOutReason As String = "")

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim qGetIndexFromEventSender As Integer = 0

        ' Gives every list except index 0 the same item texts as list 0. Checked states are not
        ' copied, and Clear drops any the target had.
        For Each LST In plstOptsName
            qGetIndexFromEventSender = GetIndexFromEventSender(LST)
            If qGetIndexFromEventSender <> 0 Then
                LST.Items.Clear()
                For j = 0 To plstOptsName(0).Items.Count - 1
                    ' Items are added as their ToString text, so the target lists hold strings
                    ' even if list 0 holds other objects.
                    LST.Items.Add(plstOptsName(0).Items(j).ToString)
                Next
            End If
        Next

Exit_All:
        Exit Sub

ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Make Lst Opts Same As 0 VB6 Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        pOutReason = Msg
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)

    End Sub
    'copy pbase(0) to all the rest of the array (which should also be all the array)
    Public Sub MakeLstOptsSameAs0(ByVal plstOptsName As List(Of CheckedListBox), Optional ByRef pOutReason As String = "")

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim qGetIndexFromEventSender As Integer = 0
        Dim chkLst As CheckedListBox

        For Each chkLst In plstOptsName
            ' The list index comes from the name suffix; the source is the first list item. A list
            ' named without "_" (-1) is refilled as well.
            qGetIndexFromEventSender = GetIndexFromEventSender(chkLst)
            If qGetIndexFromEventSender <> 0 Then
                chkLst.Items.Clear()
                For j = 0 To plstOptsName(0).Items.Count - 1
                    chkLst.Items.Add(plstOptsName(0).Items(j).ToString)
                Next
            End If
        Next

Exit_All:
        Exit Sub

ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Make Lst Opts Same As 0 List Of Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        pOutReason = Msg
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)

    End Sub
    ''' <summary>
    ''' Treats an empty string as nothing. Every other value, including a null string, goes to
    ''' IsNothing.
    ''' </summary>
    Public Function MyIsNothing(pObj) As Boolean

        If VarType(pObj) = VariantType.String Then
            If pObj = "" Then
                Return True
            End If
            If pObj Is Nothing Then
                Return True
            End If
        End If

        Return IsNothing(pObj)

    End Function
    ''' <summary>
    ''' Returns the index of a customer, searched by list id when pId is given, otherwise by full
    ''' name. Returns -331 when the name is blank or the name array is Nothing, and -1 when there is
    ''' no match.
    ''' </summary>
    Public Function GetCustomerNdx(pCust As String, Optional pId As String = "", Optional ByRef pOutReason As String = "") As Integer

        Dim i As Integer
        Dim j As Integer = 0
        Dim stCompare As String = ""
        Dim retI As Integer = -331

        ' The name must be non-blank even when searching by id.
        If pCust = "" Then
            pOutReason = "Name Blank"
            GoTo AllDone
        ElseIf CustomerFNAR Is Nothing Then
            pOutReason = "Customer Full NameAR nothing"
            GoTo AllDone
        End If

        ' The id search is an exact, case-sensitive match in CustomerListIDAR, with no fallback to
        ' the name.
        If pId <> "" Then

            retI = Array.IndexOf(CustomerListIDAR, pId)

        Else

            ' An exact match is tried first. Only if it fails is every name compared in upper
            ' case, so "acme" finds "ACME" at its first occurrence.
            retI = Array.IndexOf(CustomerFNAR, pCust)
            If retI < 0 Then
                stCompare = UCase(pCust)

                For j = 0 To UBound(CustomerFNAR)
                    If stCompare = UCase(CustomerFNAR(j)) Then
                        retI = j
                        Exit For
                    End If
                Next
            End If
        End If

AllDone:
        fnDebug("Get Customer Ndx Exit " & retI & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Return retI

    End Function

    ''' <summary>
    ''' Only replaces pListOf with a new empty list. The name suffix is read, but no menu items are
    ''' added.
    ''' </summary>
    Public Sub MakeCtlArray(ByRef pCtl As ToolStripMenuItem, ByRef pListOf As List(Of ToolStripMenuItem), ByVal pNo As Integer, pMainControl As Control)

        Dim i As Integer = 0
        Dim p As String = ""
        Dim stName As String = ""
        Dim arrayCtl As Object = Nothing

        On Error GoTo ERH

        ' A name without "_" leaves no s(1); the handler's Resume Next then continues at the next
        ' line, so the empty list is still created.
        Dim s() As String = Split(pCtl.Name, "_")

        stName = s(1)
        pListOf = New List(Of ToolStripMenuItem)
        Exit Sub

ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Make Ctl Arry (2) Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
        Resume Next

    End Sub

    ''' <summary>
    ''' Collects the controls named "_&lt;base&gt;_0" to "_&lt;base&gt;_&lt;pNo&gt;" under
    ''' pMainControl into a new typed list in pListOf. The base comes from pCtl's name, so pCtl must
    ''' be named like "_txtAmt_0".
    ''' </summary>
    Public Sub MakeCtlArray(ByRef pCtl As System.Windows.Forms.Control, ByRef pListOf As Object, ByVal pNo As Integer, pMainControl As Control, Optional pCreateAlways As Boolean = False)

        Dim i As Integer = 0
        Dim p As String = ""
        Dim stName As String = ""
        Dim arr() As Control
        Dim arrayCtl As Object = Nothing

        On Error GoTo ERH

        ' The leading "_" makes s(0) empty and s(1) the base name.
        Dim s() As String = Split(pCtl.Name, "_")

        stName = s(1)
        If TypeOf pCtl Is ComboBox Then
            pListOf = New List(Of ComboBox)
        ElseIf TypeOf pCtl Is TextBox Then
            pListOf = New List(Of TextBox)
        ElseIf TypeOf pCtl Is CheckBox Then
            pListOf = New List(Of CheckBox)
        ElseIf TypeOf pCtl Is RadioButton Then
            pListOf = New List(Of RadioButton)
        ElseIf TypeOf pCtl Is Label Then
            pListOf = New List(Of Label)
        ElseIf TypeOf pCtl Is CheckedListBox Then
            ' CheckedListBox must be tested before ListBox because it derives from ListBox;
            ' swapping them would give a List(Of ListBox) for checked lists.
            pListOf = New List(Of CheckedListBox)
        ElseIf TypeOf pCtl Is Button Then
            pListOf = New List(Of Button)
        ElseIf TypeOf pCtl Is GroupBox Then
            pListOf = New List(Of GroupBox)
        ElseIf TypeOf pCtl Is ListBox Then
            pListOf = New List(Of ListBox)
        ElseIf TypeOf pCtl Is NumericUpDown Then
            pListOf = New List(Of NumericUpDown)
        ElseIf TypeOf pCtl Is DateTimePicker Then
            pListOf = New List(Of DateTimePicker)
        Else
            ' For any other type, pListOf is left as it was passed in.
            MsgBox("Unknown control type for " & pCtl.Name)
            i = i
            Exit Sub
        End If
        ' pNo is inclusive, so up to pNo+1 controls are looked for.
        For i = 0 To pNo
            p = "_" & stName & "_" & i
            ' The search covers all nested containers; if several controls share a name, only the
            ' first found is used.
            arr = pMainControl.Controls.Find(p, True)
            If Not arr Is Nothing AndAlso arr.Length > 0 Then
                Ctl = arr(0)
                pListOf.Add(Ctl)
            Else
                ' Without pCreateAlways, missing numbers are skipped and positions shift. With it,
                ' a Nothing keeps position equal to suffix: for pNo=2 with only _0 and _2, the
                ' list is [ctl0, Nothing, ctl2] instead of [ctl0, ctl2].
                If pCreateAlways Then
                    pListOf.add(Nothing)
                End If
            End If
        Next

        Exit Sub

ERH:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Make Ctl Arry (2) Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        fnDebug(Msg, 5, False, True, True, False, False, False, 3000000)
        ' Resume Next carries on after the failing statement, so a failure on one control does not
        ' stop the rest of the loop.
        Resume Next

    End Sub

End Module
