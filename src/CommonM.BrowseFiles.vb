Partial Module CommonM

   ''' <summary>
   ''' Builds a list of controls named "_&lt;pName&gt;_&lt;i&gt;" for i from 0 through pNo
   ''' inclusive, searching every nested child of pControl. Indices with no matching control are
   ''' skipped, so the list can be shorter than pNo+1 and list positions need not match the name
   ''' suffixes. For example, pName "txt" and pNo 2 look for _txt_0, _txt_1 and _txt_2.
   ''' </summary>
   Public Sub MakeCtlArray(pName As String, ByRef pListOf As Object, pNo As Integer, pControl As Control)
      Dim i As Integer = 0
      Dim nm As String = ""
      Dim vf As String = ""
      Dim aryC As Control()
      Dim xAs As New Object
      ' Errors are logged through FnDebug and the loop carries on with the next statement. When
      ' MyTesting is set, execution stops and then retries the failing line.
      On Error GoTo Trap
      vf = pName
      For i = 0 To pNo
         nm = "_" & vf & "_" & i
         aryC = pControl.Controls.Find(nm, True)
         If aryC IsNot Nothing AndAlso aryC.Length > 0 Then
            ' The shared Ctl is left holding the last control that was found.
            Ctl = aryC(0)
            pListOf.Add(Ctl)
         End If
      Next i
      Exit Sub

Trap:
      Ern = Err.Number
      Erd = Err.Description
      Msg = "Make Ctl Arry Err=" & Ern & " " & Erd
      If MyTesting Then Stop : Resume
      FnDebug(Msg)
      Resume Next
   End Sub

   ''' <summary>
   ''' Reads every line of pS and flattens all fields of all rows into one list, honouring quoted
   ''' fields and optionally trimming each field. A nonzero pStartNo shifts the fields up. For
   ''' example, pStartNo 1 with three fields gives pFlds(0..3), leaves pFlds(0) as Nothing and sets
   ''' pOutIFlds to 3. pOutIFlds is the upper bound, not the count. The function returns True only
   ''' when the parse raised no error.
   ''' </summary>
   Public Function ParseViaParser(ByRef pS As String, ByRef pFlds() As String, Optional ByRef pDLM As String = ",", Optional ByRef pOkToRedim As Boolean = True, Optional ByRef pRedimInit As Short = 90, Optional ByRef pTrim As Boolean = True, Optional ByRef pStartNo As Short = 0, Optional ByRef pOutIFlds As Short = -3, Optional ByRef pOutReason As String = "") As Boolean
      Dim i As Integer = 0
      Dim iDim As Integer = 0
      Dim iNewDim As Integer = 0
      Dim iCnt As Integer = 0
      Dim iMaxFld As Integer = 0
      Dim sf As String = ""
      Dim s2 As String = ""
      Dim s3 As String = ""
      Dim sFldInStar As String = ""
      Dim sFldInD As String = ""
      On Error GoTo Trap

      pOutReason = ""

      ' Only the single pDLM string is treated as a delimiter.
      Dim iioFile As New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(pS))
      iioFile.HasFieldsEnclosedInQuotes = True
      iioFile.Delimiters = New String() {pDLM}

      Dim lv As New List(Of String)

      Do While Not iioFile.EndOfData
         Dim currentRow As String() = iioFile.ReadFields()
         For Each itm As String In currentRow
            sFldInD = itm
            If pTrim Then sFldInD = Microsoft.VisualBasic.Trim(sFldInD)

            lv.Add(sFldInD)

         Next
      Loop


      iioFile.Close()


      ' With pStartNo 0 and empty input, pFlds becomes an empty array and pOutIFlds becomes -1.
      If pStartNo = 0 Then
         pFlds = lv.ToArray
      Else
         ReDim pFlds(lv.Count + pStartNo - 1)
         For i = pStartNo To lv.Count + pStartNo - 1
            pFlds(i) = lv(i - pStartNo)
         Next
      End If
      pOutIFlds = CShort(UBound(pFlds))

      ParseViaParser = True
' Done is reached on success and after the error handler, so the parser is disposed on both paths.
Done:
      If Not iioFile Is Nothing Then
         iioFile.Close()
         iioFile.Dispose()
      End If
      Exit Function
Trap:
      pOutReason = "Parse Via Parser Err=" & Err.Number & Err.Description
      If MyTesting Then Stop : Resume
      ' Reports a tab-separated Critical line and then resumes at Done, so the result stays False.
      DoErrorsNoReturn(pOutReason, "Critical" & t & InCntWorkingOn & Ts2 & pOutReason, MsgYesNo)
      Resume Done
   End Function

   ''' <summary>
   ''' Reads only the first record of pS. For example, a,"b,c",d gives three fields with quotes
   ''' honoured, but four fields when pInQuotes is False. Blank input returns Nothing with reason
   ''' "blank". A parse exception, such as an unbalanced quote, returns Nothing with the exception's
   ''' messages in pOutReason.
   ''' </summary>
   Public Function Parser2StringArray(ByRef pS As String, Optional pDLM As String = ",", Optional pInQuotes As Boolean = True, Optional ByRef pOutReason As String = "") As String()
      pOutReason = ""
      Dim aR() As String = Nothing

      If pS = "" Then pOutReason = "blank" : Return Nothing

      Try
         Dim iioFile As New Microsoft.VisualBasic.FileIO.TextFieldParser(New System.IO.StringReader(pS))
         iioFile.HasFieldsEnclosedInQuotes = pInQuotes
         iioFile.Delimiters = New String() {pDLM}

         aR = iioFile.ReadFields()
         iioFile.Close()
         iioFile.Dispose()

      Catch ex As Exception
         pOutReason = ex.Message
         If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
         Return Nothing
      End Try

      Return aR
   End Function


   ''' <summary>
   ''' Overwrites pFFn with pXML. When pXML is empty, the XML of qbCommon.RequestMsgSet is written
   ''' instead. The result is always True, and any write exception reaches the caller.
   ''' </summary>
   Public Function XMLDeb(pXML As String, Optional ByVal pFFn As String = "Z:\Temp\XMLDeb.xml") As Boolean
      If pXML = "" Then pXML = qbCommon.RequestMsgSet.ToXMLString
      My.Computer.FileSystem.WriteAllText(pFFn, pXML, False)
      Return True
   End Function

   ''' <summary>
   ''' Encodes only "+" as "%2B", so a literal plus in a query string is not read as a space. For
   ''' example, "a+b" becomes "a%2Bb".
   ''' </summary>
   Public Function CleanURL(pURL As String) As String
      Dim [aS] As String = pURL
      [aS] = Replace([aS], "+", "%2B")
      Return [aS]
   End Function

   ''' <summary>
   ''' Encodes only spaces and ampersands. For example, "A &amp; B" becomes "A%20%26%20B". All other
   ''' reserved characters pass through unchanged.
   ''' </summary>
   Public Function escapeURLFld(pS As String) As String
      pS = Replace(Replace(pS, " ", "%20"), "&", "%26")
      Return pS
   End Function

   ''' <summary>
   ''' Array.Clone is shallow, so the new array shares any object elements with pAR.
   ''' </summary>
   Public Function VB6CopyArray(pAR As System.Array) As System.Array
      Dim ar2 As Array
      If pAR Is Nothing Then Return Nothing
      ar2 = pAR.Clone
      Return ar2
   End Function

   ''' <summary>
   ''' Counts matches of pFnd in pS, case-insensitive unless pCaps is False, and lists their 1-based
   ''' positions in pWhere. Each new search starts one character after the last hit, so overlapping
   ''' matches count. For example, "aaa" with "aa" gives 2 and pWhere "1,2,".
   ''' </summary>
   Public Function HowMany(pS As String, pFnd As String, Optional ByRef pWhere As String = "", Optional pCaps As Boolean = True) As Short
      Dim i As Object = 1
      Dim iCnt As Object = 0
      pWhere = ""
      Dim ix As Integer
      Dim sS As String = pS
      Dim sF As String = pFnd
      If pCaps Then
         sS = UCase(sS)
         sF = UCase(sF)
      End If
      ' The loop ends once InStr finds no further match and returns 0.
      While i <> 0
         i = InStr(i, sS, sF)
         If i > 0 Then
            pWhere = pWhere & i & ","
            iCnt += 1
            i += 1
         End If
      End While
      Return iCnt
   End Function

   Public Function IsNil(pS As String) As Boolean
      ' VB string equality treats Nothing as "", so a Nothing argument also returns True.
      IsNil = pS = ""
   End Function


   ''' <summary>
   ''' Checks pName, or the registered organisation from OSCommon when pName is blank, against
   ''' SecurityIncludeM.BadRegisteredOrgAR. It returns True only when the name is non-blank and no
   ''' list entry matches it in any letter case. A blank name or a caught exception leaves the
   ''' default False.
   ''' </summary>
   Public Function IsWindowsRegOwnerGood_NotUsed_In_Security(Optional pName As String = "",
                                                    Optional ByRef pOutReason As String = "") As Boolean
      Dim ln As Integer
      Dim UN As String = "", ux As String = ""
      pOutReason = ""
      Try
         UN = OSCommon.RegisteredOrg
         If Not IsNil(pName) Then UN = pName

         ux = UCase(UN)
         If UN = "" Then
            pOutReason = "Windows Registration Organization Is blank "
            Exit Function
         End If

         ' IndexOf matches exactly and with case, so the name is tried as given and then in upper
         ' case.
         ln = Array.IndexOf(SecurityIncludeM.BadRegisteredOrgAR, UN) 'Mfg list
         If ln < 0 Then ln = Array.IndexOf(SecurityIncludeM.BadRegisteredOrgAR, ux) 'Mfg list
         If ln >= 0 Then
            pOutReason = "in manufacturers list " & UN
            Return False 'Not Ok
         End If

         If UN = "" Then
            pOutReason = "Invalid Windows Register Organization is blank"
            Exit Function
         End If

         ' Upper-casing both sides also catches list entries stored in mixed case, which the
         ' IndexOf calls miss.
         For ln = 0 To UBound(SecurityIncludeM.BadRegisteredOrgAR)
            If ux = UCase(SecurityIncludeM.BadRegisteredOrgAR(ln)) Then
               pOutReason = "Invalid Organization=" & UN & " must be unique to your organization "
               Return False 'Not Ok
            End If
         Next

         Return True 'OK

      Catch ex As Exception
         pOutReason = "xxx Err=" & Err.Number & " " & ex.Message
         If ex.InnerException IsNot Nothing Then pOutReason &=
               " " & ex.InnerException.Message
         If ex.StackTrace IsNot Nothing Then pOutReason &=
               " " & ex.StackTrace.ToString
         If MyTesting Then Stop
         DoErrorsNoReturn(pOutReason, "Critical" & t & InCntWorkingOn & t _
                & TheName & t & pOutReason, MsgYesNo)
      End Try


   End Function

   ''' <summary>
   ''' Shows pText on both pLabel and FormMain.lblMsg. Refresh repaints each label at once, so the
   ''' text appears even while the UI thread stays busy. The text goes to WriteLog when pLogIt is
   ''' set and otherwise to FnDebug when allowed, never to both.
   ''' </summary>
   Public Sub LabelUpdate(ByRef pLabel As System.Windows.Forms.Label, pText As String, Optional pDoFNDebug As Boolean = True, Optional pLogIt As Boolean = False, Optional pDebugLevel As Integer = 5)
      If pText = "" Then l = l
      pLabel.Text = pText
      pLabel.Refresh()
      FormMain.lblMsg.Text = pText
      FormMain.lblMsg.Refresh()
      If pLogIt Then
         WriteLog("INFO" & t & t & t & pText)
      Else
         If pDoFNDebug Then FnDebug(pText, pDebugLevel)
      End If
   End Sub

   ''' <summary>
   ''' Sets up and shows FormMain.CDOpen. It returns True only when the dialog is confirmed with a
   ''' name that differs from pPath and from the wildcard pattern in sF. pOutFnsAR receives every
   ''' selected file, while pOutFn receives the main FileName. Nothing is shown until MainComplete
   ''' is True.
   ''' </summary>
   Public Function DoBrowse(ByRef pPath As String, ByRef pFn As String, ByRef pOutFn As String, Optional ByRef pFilter As String = "", Optional ByRef pFilterIndex As Short = 1, Optional ByRef pOutFnsAR() As String = Nothing, Optional pMulti As Boolean = True, Optional ByRef pOutReason As String = "") As Boolean
      Dim i As Integer, iCnt As Integer
      Dim sF As String = "", s2 As String = "", sPath As String = "", s As String = "", [aS]() As String = Nothing, aD() As String = Nothing
      pOutReason = ""

      pOutFnsAR = Nothing
      If MainComplete = False Then pOutReason = "Not maincomplete" : GoTo Done

      Try
         FnDebug("Do Browse Entry path=" & pPath)

         pOutFn = ""

         sF = pPath

         sPath = sF
         ' With no pPath, the folder comes from pFn. For example, "C:\Data\bill.iif" splits at the
         ' first dot, then loses its last segment, giving "C:\Data\". A pFn without a dot leaves
         ' sPath empty.
         If Len(sF) > 0 Then
            If Right(sF, 1) <> "\" Then sF = sF & "\"
            sPath = sF
         Else
            aD = Split(pFn, ".", , CompareMethod.Binary)
            i = UBound(aD)
            If i > 0 Then
               [aS] = Split(aD(0), "\")
               iCnt = UBound([aS])
               If iCnt > 0 Then
                  [aS](iCnt) = ""
                  sPath = Join([aS], "\")
                  If Right(sPath, 1) <> "\" Then sPath = sPath & "\"
               End If
            End If
         End If

         ' Builds a wildcard from pPath's last extension. For example, "C:\Data\x.csv" gives
         ' "C:\Data\*.csv".
         [aS] = Split(pPath, "\")
         iCnt = UBound([aS])
         aD = Split([aS](iCnt), ".")
         i = UBound(aD)
         [aS](iCnt) = ""
         If i > -1 Then
            sF = Join([aS], "\") & "*." & aD(i)
         Else
            sF = pPath & pFn
         End If

         FormMain.CDOpen.FileName = ""
         If pFn <> "" Then FormMain.CDOpen.FileName = sPath & pFn
         ' FilterIndex is 1-based, so the default index 1 selects the iif filter.
         FormMain.CDOpen.Filter = "All iif (*.iif)|*.iif|All csv (*.csv)|*.csv|All text (*.txt;*.tdt;*.tab)|*.txt;*.tdt;*.tab|All files (*.*)|*.*"
         If Len(pFilter) > 0 Then FormMain.CDOpen.Filter = pFilter
         FormMain.CDOpen.FilterIndex = pFilterIndex
         ' InitialDirectory is changed only when the derived folder exists.
         If My.Computer.FileSystem.DirectoryExists(sPath) Then
            FormMain.CDOpen.InitialDirectory = sPath
         Else

         End If
         FormMain.CDOpen.Multiselect = pMulti

         FnDebug("Do Browse Show Dialog path=" & FormMain.CDOpen.InitialDirectory)
         Dim rc As DialogResult = FormMain.CDOpen.ShowDialog()
         FnDebug("cmdCD_Click showopen returned  " & s & " cdFN=" & FormMain.CDOpen.FileName)
         If rc = DialogResult.Cancel Then
            lblMsgCurr.Text = "Canceled"
            pOutReason = "Canceled"
            GoTo Done
         End If

         ' A name still containing "*" is refused.
         If InStr(FormMain.CDOpen.FileName, "*") > 0 Then
            pOutReason = "has asterik"
            GoTo Done
         End If

         If sF = FormMain.CDOpen.FileName Then
            pOutReason = "Same Name=" & sF
            GoTo Done
         End If

         s = FormMain.CDOpen.FileName
         FormMain.lblMsg.Text = ""
         FnDebug("cmdCD_Click showopen returned OK " & s)

         pOutFnsAR = FormMain.CDOpen.FileNames
         FormMain.filXLS.Refresh()
         pOutFn = FormMain.CDOpen.FileName
         DoBrowse = FormMain.CDOpen.FileName <> pPath

      Catch ex As Exception
         pOutReason = "Do Browse Err=" & Err.Number & " " & ex.Message
         If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
         If MyTesting Then Stop
         DoErrorsNoReturn(pOutReason, "Critical" & t & InCntWorkingOn & t _
                 & TheName & t & pOutReason, MsgYesNo)
      End Try

' Every exit path, including cancel and errors, reaches this log of the outcome and the selected
' files.
Done:
      s = "None"
      If pOutFnsAR IsNot Nothing Then
         s = Join(pOutFnsAR, "|")
      End If
      FnDebug("Do Browse Entry Exit " & DoBrowse & " " & pOutReason & " lblNavigateFolderName=" & FormMain.lblPath.Text & " filXLS=" & FormMain.filXLS.Text & " labIIFFolder=" & FormMain.lblPath.Text & " Files=" & s)
   End Function

   ''' <summary>
   ''' Returns the full paths of files in pPath that match pPattern. It returns Nothing when the
   ''' path is blank or missing. If an error occurs after the list is created, the files gathered so
   ''' far are returned.
   ''' </summary>
   Public Function GetFilesFromDirectory(pPath As String, Optional pPattern As String = "*.*", Optional pSearchOpts As System.IO.SearchOption = System.IO.SearchOption.TopDirectoryOnly, Optional ByRef pOutFnLO As List(Of String) = Nothing, Optional ByRef pOutReason As String = "") As List(Of String)
      Dim ifo As Object = Nothing
      Dim lFI() As System.IO.FileInfo = Nothing
      Dim lArr As List(Of System.IO.FileInfo) = Nothing
      Dim i As Integer = 0
      Dim iCnt As Integer = 0
      Dim iDel As Integer = 0
      Dim s2 As String = ""
      Dim sx As String = ""
      Dim ax() As String
      Dim wS As String = ""
      Dim wL As List(Of String) = Nothing

      pOutFnLO = Nothing

      Try
         pPath = Microsoft.VisualBasic.Trim(pPath)
         ' Exit Try leaves wL as Nothing, so the caller gets Nothing with the reason.
         If pPath = "" Then pOutReason = "No Path" : Exit Try
         If Not My.Computer.FileSystem.DirectoryExists(pPath) Then pOutReason = "Path does not exist " & pPath : Exit Try

         ifo = New System.IO.DirectoryInfo(pPath)
         lFI = ifo.GetFiles(pPattern, pSearchOpts)
         FnDebug("Get Files From Directory Entry Pattern=" & pPattern & " opts=" & pSearchOpts)

         iCnt = lFI.Length
         If iCnt = 0 Then FnDebug("Get Files From Directory Info len = 0")
         wL = New List(Of String)
         i = 0
         ' Each file name is shortened by the length of "_" plus OAuthProfileFn, without checking
         ' that the name really ends with that text. For example, with "prof.json",
         ' "North_prof.json" becomes "North" in pOutFnLO.
         wS = "_" & qbCommonQBOV3.OAuthProfileFn

         For Each iFo2 As System.IO.FileInfo In lFI
            wL.Add(iFo2.FullName)
            i += 1
            ' pOutFnLO is filled only while OAuthProfileFn is non-empty, and otherwise stays
            ' Nothing.
            If qbCommonQBOV3.OAuthProfileFn <> "" Then
               ax = Split(wL(i - 1), IO.Path.DirectorySeparatorChar)
               If wL(i - 1) <> "" Then
                  ax = Split(wL(i - 1), IO.Path.DirectorySeparatorChar)
                  sx = ax.Last
                  iDel = Math.Max(0, sx.Length - wS.Length)
                  If pOutFnLO Is Nothing Then pOutFnLO = New List(Of String)
                  pOutFnLO.Add(Trim(Left(sx, iDel)))
               End If
            End If
         Next

      Catch ex As Exception
         Ern = Err.Number
         Erd = ex.Message
         pOutReason = "Get Files From Directory Entr Err=" & Err.Number & " " & ex.Message
         If ex.InnerException IsNot Nothing Then pOutReason &= " " & ex.InnerException.Message
         s2 = Right(ex.StackTrace, 20)
         If MyTesting AndAlso ex.StackTrace IsNot Nothing Then pOutReason &= " " & ex.StackTrace.ToString
         If MyTesting Then Stop
         DoErrorsNoReturn(pOutReason, "Critical" & t & InCntWorkingOn & t _
                 & TheName & t & pOutReason, MsgYesNo)
      End Try

      ' The count summary is logged after both success and error.
      sx = " none "
      If wL IsNot Nothing Then sx = " cnt=" & wL.Count
      FnDebug("Get Files From Directory Entry Exit " & sx & " " & pOutReason)

      Return wL
   End Function


End Module
