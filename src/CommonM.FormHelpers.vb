Imports System.IO


Partial Module CommonM

    ''' <summary>
    ''' Lists files under pPath matching pPattern and returns their full paths in the order they are
    ''' found. pOutFNAR receives, at the same indexes, the bare file names with the "_" plus OAuth
    ''' profile suffix cut off. pOutReason explains an early exit or an error, and a blank or
    ''' missing directory returns Nothing.
    ''' </summary>
    Public Function GetFilesFromDirectoryOld(pPath As String, Optional pPattern As String = "*.*", Optional pSearchOpts As SearchOption = SearchOption.TopDirectoryOnly, Optional ByRef pOutFNAR() As String = Nothing, Optional ByRef pOutReason As String = "") As String()

        'input is phyical path
        'returns array of file names from physical path entries which satisify the search criteria

        'Note: returns the full path name

        GetFilesFromDirectoryOld = Nothing

        Dim Cnt As Integer = 0
        Dim C As Integer = 0
        Dim lenDot As Integer = 0
        Dim s As String = ""
        Dim Suffix As String = ""
        Dim Suffix2 As String = ""
        Dim FNA() As String = Nothing

        ' Cleared first so an early exit never leaves the caller's previous array in place.
        pOutFNAR = Nothing

        Try

fcheck: 'check existence of directory (path)

            ' Trimmed before both checks, so a path of only spaces counts as no path.
            pPath = Trim(pPath)

            ' Exit Try jumps to the exit log with FNA still Nothing, so the function returns
            ' Nothing.
            If pPath = "" Then
                pOutReason = "No Path"
                Exit Try
            End If


            If My.Computer.FileSystem.DirectoryExists(pPath) = False Then
                pOutReason = "Path does not exist " & pPath
                Exit Try
            End If

            Dim dir = New DirectoryInfo(pPath)

            Dim files As FileInfo() = dir.GetFiles(pPattern, pSearchOpts)

            s = "Get Files From Directory Entry Pattern=" & pPattern & " opts=" & pSearchOpts
            fnDebug(s, 5, False, True, True, False, False, False, 3000000)

            Cnt = files.Length

            If Cnt = 0 Then
                s = "Get Files From Directory Info len = 0"
                fnDebug(s, 5, False, True, True, False, False, False, 3000000)
            End If

            ' With zero matches both arrays get an upper bound of -1, which makes them empty, so
            ' the caller gets an empty array rather than Nothing.
            ReDim FNA(Cnt - 1)
            ReDim pOutFNAR(Cnt - 1)

            Dim FnDropProfileSuffix As String
            Dim FnA2() As String
            Dim fNew As String

            C = 0

            ' Built once before the loop; for a profile name p1 the suffix is _p1.
            FnDropProfileSuffix = "_" & qbCommonQBOV3.OAuthProfileFn

            For Each File As FileInfo In files

                FNA(C) = File.FullName
                C += 1

                ' With no profile name the bare-name entries stay Nothing and only the full paths
                ' are filled.
                If qbCommonQBOV3.OAuthProfileFn <> "" Then
                    FnA2 = Split(FNA(C - 1), "\")
                    If FNA(C - 1) = "" Then Continue For
                    FnA2 = Split(FNA(C - 1), "\")

                    fNew = FnA2.Last

                    ' The suffix is cut by length from the end, extension included: acct_p1 (7
                    ' chars) minus _p1 (3) keeps Left 4 = acct. A name shorter than the suffix
                    ' cannot carry it and is kept whole.
                    lenDot = fNew.Length - FnDropProfileSuffix.Length
                    If lenDot < 0 Then lenDot = fNew.Length
                    pOutFNAR(C - 1) = Trim(Left(fNew, lenDot)) 'remove suffix OAuth profile fn.

                End If


            Next

        Catch ex As Exception

            Ern = Err.Number
            Erd = ex.Message

            pOutReason = "Get Files From Directory Entr Err=" & Err.Number & " " & ex.Message

            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If

            s = Right(ex.StackTrace, 20)

            If MyTesting Then
                If ex.StackTrace IsNot Nothing Then
                    pOutReason &= " " & ex.StackTrace.ToString
                End If
            End If

            If MyTesting Then Stop
            DoErrorsNoReturn(pOutReason, "Critical" & vbTab & InCntWorkingOn & vbTab & dravaLorMeterBillingM.TheName & vbTab & pOutReason, MsgYesNo, vbYesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        End Try

        s = " none "
        ' Logs the count of full paths found, or none when the array was never sized.
        If FNA IsNot Nothing Then s = " cnt=" & FNA.Length

        fnDebug("Get Files From Directory Entry Exit " & s & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)

        ' Full paths are returned; the trimmed names go back only through pOutFNAR.
        GetFilesFromDirectoryOld = FNA

    End Function

    Public Sub SplashSetCtl(pDat As String, Optional pLab As Windows.Forms.Label = Nothing)

    End Sub

    ''' <summary>
    ''' Hands back the stored value unchanged and always clears pOutReason.
    ''' </summary>
    Public Function DecodePSWD(pPSWD As String, Optional ByRef pOutReason As String = "") As String

        DecodePSWD = pPSWD

        pOutReason = ""

        Return pPSWD

    End Function

    Public Function FormQueryUnload(ByRef pForm As Form, ByRef pUnloadMode As Short, ByRef pCancel As Short) As Short

    End Function

End Module
