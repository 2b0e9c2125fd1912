Imports MeterBillingMgr.CommonU
Imports MeterBillingMgr.CommonB
Imports MeterBillingMgr.CommonG
Imports MeterBillingMgr.MultiCompanies

''' <summary>
''' Module-level list and settings shared by the load, add/delete/update and lookup functions below;
''' entries are stored upper-cased, and an empty string marks a free slot that the add and lookup
''' paths search for.
''' </summary>
Module ProductCompanies
    Public Const CompaniesDLM As String = "_._"
    ''' <summary>
    ''' Separator between the company name and its file name inside one list entry; the lookups
    ''' split entries on it and read piece 0 as the name and piece 1 as the file name.
    ''' </summary>
    Public Const CompanyNameFFnDLM As String = ".,."
    Public QBCompanySelectedFromFormLO As System.Collections.Generic.List(Of String)
    Public ThisCompanyNdx As Integer
    Public ThisCompanyPtr As Integer
    ''' <summary>
    ''' License cap checked when adding: an add is refused once the index a new entry would take
    ''' reaches this value, so the default of 1 allows a single company.
    ''' </summary>
    Public ProductTotalCompaniesSupported As Integer = 1
    ''' <summary>
    ''' Companies per licence in effect, from the update reply or the registration; 0 is taken as 1
    ''' and a negative value means multiple companies are not supported.
    ''' </summary>
    Public ProductMaxCompanies As Short = 1
    ''' <summary>
    ''' Additional licences in effect, from the update reply or the registration.
    ''' </summary>
    Public ProductMaxAddtlLicences As Short = 0
    ''' <summary>
    ''' Replacement for backslashes in names and file names; both the update path and GetCompanyNdx
    ''' apply it, so stored entries and search keys take the same form.
    ''' </summary>
    Private ProductSlashReplace As String = "_"

    '===========================================================================================
    Function ProductCompaniesLoad(Optional ByRef pOutReason As String = "") As Boolean
an:
        pOutReason = ""
        retB = 0

        Dim s As String
        Try

ab:
            s = "Product Companies Load Entered "
            fnDebug(s, 5, False, True, True, False, False, False, 3000000)

            ' The list is created only when it is missing and the license allows at least one
            ' company, so calling this again keeps the entries already there.
            If QBCompanySelectedFromFormLO Is Nothing AndAlso ProductTotalCompaniesSupported > 0 Then
                QBCompanySelectedFromFormLO = New System.Collections.Generic.List(Of String)
            End If

            ProductCompaniesLoad = True
        Catch ex As Exception
ac:
            pOutReason = "Product Companies Load Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then
                pOutReason &= " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Debugger.Break()
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab &
                             InCntWorkingOn & vbTab &
                             TheName & vbTab &
                             pOutReason,
                             "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7,
                             False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            ' The jump to Done skips the True assignment, so after a reported error the function
            ' returns False.
            GoTo Done
        End Try
Done:
ad:
        s = "Product Companies Load Exit " & ProductCompaniesLoad & " " & pOutReason & " Ndx=" & ThisCompanyNdx

        fnDebug(s, 5, False, True, True, False, False, False, 3000000)
        Exit Function
    End Function 'ProductCompaniesLoad

    '===========================================================================================

    Function CompaniesAddDelUpdate(ByVal pName As String, ByVal pFFn As String,
                                   Optional ByVal pCompanyNameFFnDLM As String = CompanyNameFFnDLM,
                                   Optional pCompaniesDLM As String = CompaniesDLM,
                                   Optional ByVal pFunction As String = "A",
                                   Optional ByVal pNameNew As String = "",
                                   Optional ByVal pFFnNew As String = "",
                                   Optional ByRef pOutReason As String = "") As Boolean
        ' pFunction selects the operation: "A" adds pName, "D" deletes, and "U" replaces the found
        ' entry with pNameNew and pFFnNew. The value returned is mAddB, not this assignment, and
        ' it is True only after an add or delete changed the list.
        CompaniesAddDelUpdate = False
an:
1:
        Dim mAddB As Boolean = False, mFoundNdx As Integer, mFirstMtNdx As Integer,
            mCompanyNameFFnFull As String = "", mNNdx As Integer, mTemp As String
        pOutReason = ""
        retB = 0
        Dim s As String
        Try
ab:
            s = "Companies Add Del Update Entered " & pName & " " & pFFn & " " & pFunction
            fnDebug(s, 5, False, True, True, False, False, False, 3000000)
            ' Inputs are trimmed and upper-cased so they compare case-insensitively with the
            ' upper-cased entries.
            pName = UCase(pName).Trim
            pFFn = UCase(pFFn).Trim
            pNameNew = UCase(pNameNew).Trim
            pFFnNew = UCase(pFFnNew).Trim
ac:
            ' AndAlso binds tighter than OrElse, so a blank name always fails, while a blank file
            ' name fails only when the function is not "D".
            If pName = "" OrElse pFFn = "" AndAlso pFunction <> "D" Then
                pOutReason = "Name of FFn blank"
                GoTo Done
            End If
            ' A delete matches on the name alone, so its key leaves out the delimiter and file
            ' name; add and update build the full name-delimiter-file key.
            If pName <> "" AndAlso pFunction = "D" Then
                mCompanyNameFFnFull = pName
            Else
                mCompanyNameFFnFull = pName & pCompanyNameFFnDLM & pFFn
            End If
            If QBCompanySelectedFromFormLO Is Nothing Then
                mTemp = ""
                QBCompanySelectedFromFormLO = New System.Collections.Generic.List(Of String)
            End If
2:
            ' First the whole entry is compared with the bare name; an entry stored by the add
            ' path holds only the name, so it is found here.
            mFoundNdx = QBCompanySelectedFromFormLO.IndexOf(pName.ToUpper())
            If mFoundNdx < 0 Then
ad:
                ' Otherwise the leading piece of each nonblank entry is compared with the key
                ' built above; the loop does not stop at a hit, so the last matching entry wins.
                For mNNdx = 0 To QBCompanySelectedFromFormLO.Count - 1
                    If QBCompanySelectedFromFormLO(mNNdx) <> "" AndAlso QBCompanySelectedFromFormLO(mNNdx) <> pCompanyNameFFnDLM Then
ae:
                        mTemp = QBCompanySelectedFromFormLO(mNNdx).Split(pCompanyNameFFnDLM)(0)
af:
                        If mCompanyNameFFnFull = mTemp Then
                            mFoundNdx = mNNdx
                        End If
                    End If 'QBCompanySelected(mNNdx) <> ""
                Next 'mNNdx
            ElseIf pFunction = "A" Then
                ' An add whose name already sits in the list as a whole entry stops here and
                ' leaves the list untouched.
                pOutReason = "Already there"
                GoTo Done
            End If 'Fnd < 0
ag:
            ' mFirstMtNdx becomes the first blank entry, or Count when there is none, which is the
            ' index a new entry would take; for example, an empty list gives 0 and one filled
            ' entry gives 1.
            mFirstMtNdx = QBCompanySelectedFromFormLO.IndexOf("") ' find first not used slot
            If mFirstMtNdx < 0 Then
                mFirstMtNdx = QBCompanySelectedFromFormLO.Count
            End If
            If mFirstMtNdx < 0 Then
                For mNNdx = 0 To QBCompanySelectedFromFormLO.Count - 1
                    If QBCompanySelectedFromFormLO(mNNdx) = "" Then
                        mFirstMtNdx = mNNdx
                        Exit For
                    End If
                Next 'mNNdx
            End If 'find first not used
3:
            If mFoundNdx > -1 Then 'found at mFoundNdx
                If pFunction = "A" Then
                    pOutReason = "Already there " & mFoundNdx
                    GoTo Done
                ElseIf pFunction = "D" Then
4:
                    s = "Companies Add Del Deleting " & QBCompanySelectedFromFormLO(mFoundNdx)
                    fnDebug(s, 5, False, True, True, False, False, False, 3000000)
                    ' RemoveAt shifts every later entry down by one, so an index returned earlier
                    ' by GetCompanyNdx can point at a different company afterwards.
                    QBCompanySelectedFromFormLO.RemoveAt(mFoundNdx)
                    mAddB = True
                ElseIf pFunction = "U" Then
                    If pNameNew = "" OrElse pFFnNew = "" Then
                        pOutReason = "New NameOf or FFn missing"
                        GoTo Done
                    End If
                    s = "Companies Add Del Update from " & QBCompanySelectedFromFormLO(mFoundNdx) & " to " & pNameNew & pCompanyNameFFnDLM & pFFnNew
                    fnDebug(s, 5, False, True, True, False, False, False, 3000000)
                    ' The entry is rebuilt whole, with backslashes turned into
                    ' ProductSlashReplace, the same swap GetCompanyNdx makes to its inputs; update
                    ' leaves mAddB False, so this path returns False and skips the version request
                    ' below.
                    QBCompanySelectedFromFormLO(mFoundNdx) = pNameNew.Replace("\", ProductSlashReplace) & pCompanyNameFFnDLM & pFFnNew.Replace("\", ProductSlashReplace)
                End If 'Update
            ElseIf pFunction = "A" Then
ah2:
                If mFirstMtNdx > -1 Then
                    ' Worked case with the default limit of 1: an empty list gives slot 0, and 0 <
                    ' 1, so the add goes ahead; with one entry the slot is 1, and 1 >= 1, so the
                    ' add is refused.
                    If mFirstMtNdx >= ProductTotalCompaniesSupported Then
                        pOutReason = "Max number of companies per license reached " & ProductTotalCompaniesSupported
                        GoTo Done
                    Else
ag2:
                        ' The new entry is appended at the end even when the blank slot found
                        ' above lies earlier, and it holds only the upper-cased name.
                        QBCompanySelectedFromFormLO.Add(pName.ToUpper)
                    End If 'too many
                Else
                    pOutReason = "Max Companies reached"
                    GoTo Done
                End If 'count not to 15
ai:
                mAddB = True
            Else
                ' A delete or update of a company that is not in the list ends here with both
                ' indexes in the reason, and mAddB stays False.
                pOutReason = "Not found " & mFirstMtNdx & "///" & mFoundNdx
            End If
            If mAddB Then
                ' After an add or delete the product version request runs; if it fails, only
                ' pOutReason changes, because mAddB is already True and is still returned.
                If Not FormProductUpdate.ProductUpdateRequestVer("MeterBillingMgr", True, pOutReason) Then
                    pOutReason = "Product Update Request Ver failed " & pOutReason
                    GoTo Done
                End If
            End If

        Catch ex As Exception
            pOutReason = "Companies Add Del Update Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If MyTesting AndAlso ex.StackTrace IsNot Nothing Then
                pOutReason &= " " & ex.StackTrace.ToString
            End If
            If MyTesting Then Debugger.Break()
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab &
                             InCntWorkingOn & vbTab &
                             TheName & vbTab &
                             pOutReason,
                             "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7,
                             False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        End Try
Done:
        s = "Companies Add Del Update Exit " & mAddB & " " & pOutReason

        fnDebug(s, 5, False, True, True, False, False, False, 3000000)

        ' Caught errors fall through to here as well, returning whatever mAddB held when the
        ' exception was thrown.
        Return mAddB
    End Function 'CompaniesAddDelUpdate
    '========================================================================================================
    Function AddQBCompany(Optional ByVal pCompanyNameFFnDLM As String = CompanyNameFFnDLM,
                          Optional pReportErr As Boolean = False,
                          Optional ByRef pOutReason As String = "") As Boolean
an:
        Dim mCompanyNameFFnFull As String = ""
        pOutReason = ""
        retB = 0
ab:
        Dim s As String = "Add QB Company Entered " & QBCompanyName & pCompanyNameFFnDLM & QBCompanyFileNameCurr
        fnDebug(s, 5, False, True, True, False, False, False, 3000000)
ac:
        ' Adds the company currently open under its name and file name, using the default "A"
        ' operation; pCompanyNameFFnDLM is only logged here, so the entry is built with the module
        ' delimiter.
        AddQBCompany = CompaniesAddDelUpdate(QBCompanyName,
                                             QBCompanyFileNameCurr,
                                             pCompaniesDLM:=CompaniesDLM,
                                             pOutReason:=pOutReason)
Done:
ag:
        s = "Add QB Company Exit " & AddQBCompany & " " & pOutReason

        fnDebug(s, 5, False, True, True, False, False, False, 3000000)

        Return AddQBCompany
    End Function 'AddQBCompany

    '===========================================================================================
    Public Function MakeCleanFileName(pFn As String,
                                      Optional pSpecChar As String = "\/:*?""<>|",
                                      Optional pReplaceChr As String = "_") As String
an:
        Dim mNdx As Integer = 0, mNewName As String = ""
        Dim mLen As Integer

        ' Each character of pSpecChar is replaced in turn, and the default set is the characters
        ' Windows forbids in file names; for example, "A/B:C" becomes "A_B_C", and an empty
        ' pSpecChar returns pFn unchanged.
        MakeCleanFileName = pFn
        mLen = Len(pSpecChar)
        For mNdx = 1 To mLen
            MakeCleanFileName = Replace(MakeCleanFileName,
                                        Mid(pSpecChar, mNdx, 1),
                                        pReplaceChr)
        Next 'mNdx

        Exit Function
    End Function 'MakeCleanFileName

    '===========================================================================================
    Public Function GetCompanyNdx(Optional pName As String = "",
                                  Optional pFFn As String = "",
                                  Optional ByVal pCompanyNameFFnDLM As String = CompanyNameFFnDLM,
                                  Optional ByRef pOutReason As String = "") As Integer
        ' Return codes: the list index on success, -3 when no name or file name is given, -11 when
        ' a name-only search misses, -21 when a file-only search misses, -1 when IndexOf misses,
        ' and 0 when ProductMaxCompanies is negative, which is also a valid index, so only
        ' pOutReason tells that case apart.
        GetCompanyNdx = -3
an:
        Dim mFoundNdx As Integer, mTemp As String, mNNdx As Integer, mQBCompany() As String
        pOutReason = ""
        ' Backslashes are swapped before the trimming and upper-casing below, so keys end up in
        ' the same form the update path stores.
        If pName <> "" Then
            pName = pName.Replace("\", ProductSlashReplace)
        End If
        If pFFn <> "" Then
            pFFn = pFFn.Replace("\", ProductSlashReplace)
        End If

ab:
        If ProductMaxCompanies < 0 Then
            pOutReason = "Not supported "
            GetCompanyNdx = 0

        Else
ac:
            pName = Trim(pName).ToUpper
            pFFn = Trim(pFFn).ToUpper
ad:
            If pName = "" AndAlso pFFn = "" AndAlso pCompanyNameFFnDLM <> "" Then
                pOutReason = "No name or ffn "
                GoTo Done
            End If
ae:
            ' This branch is reached only when the delimiter argument is blank; IndexOf("") then
            ' returns the first free slot, and -1 means no slot is free.
            If pName = "" AndAlso pFFn = "" Then
                GetCompanyNdx = QBCompanySelectedFromFormLO.IndexOf(pName)
                If GetCompanyNdx < 0 Then
                    pOutReason = "Max Companies Reached"
                End If
            ElseIf pName <> "" AndAlso pFFn <> "" Then
                ' With both values given, the whole entry is compared with the full key, and then
                ' with the name, which matches entries that hold the name alone.
                GetCompanyNdx = QBCompanySelectedFromFormLO.IndexOf(pName & pCompanyNameFFnDLM & pFFn)
                If GetCompanyNdx < 0 Then
                    GetCompanyNdx = QBCompanySelectedFromFormLO.IndexOf(pName)
                End If
            ElseIf pName <> "" Then
' A name-only search returns the first entry whose piece before the delimiter equals the name;
' blank slots are skipped.
af:             For mNNdx = 0 To QBCompanySelectedFromFormLO.Count - 1
                    mTemp = QBCompanySelectedFromFormLO(mNNdx)
ag:                 If mTemp <> "" Then
ah:                     mQBCompany = mTemp.Split(pCompanyNameFFnDLM)
ai:                     If pName = mQBCompany(0) Then
                            GetCompanyNdx = mNNdx
                            GoTo Done
                        End If
                    End If 'mTemp <> ""
                Next 'mNNdx
                GetCompanyNdx = -11
                pOutReason = "Not found"
            Else 'only pFFn provided
' A file-only search compares piece 1 of each entry and, unlike the name search, leaves pOutReason
' blank on a miss.
aj:             For mNNdx = 0 To QBCompanySelectedFromFormLO.Count - 1
                    mTemp = QBCompanySelectedFromFormLO(mNNdx)
                    mQBCompany = mTemp.Split(pCompanyNameFFnDLM)
ak:                 If mQBCompany.Length > 1 AndAlso pFFn = mQBCompany(1) Then
                        GetCompanyNdx = mNNdx
                        GoTo Done
                    End If
                Next 'mNNdx
                GetCompanyNdx = -21
            End If
        End If

Done:
ay:
        Dim s As String = "Get Company Ndx Exit " & GetCompanyNdx & " " & pOutReason

        fnDebug(s, 5, False, True, True, False, False, False, 3000000)

        Return GetCompanyNdx

    End Function 'GetCompanyNdx

End Module 'ProductCompanies
