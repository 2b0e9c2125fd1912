Imports MeterBillingMgr.CommonU
Imports MeterBillingMgr.CommonG
Imports MeterBillingMgr.CommonB

Module CustomerByAccntNo
    ''' <summary>
    ''' Every call with a nonblank account number sets this True, and nothing here clears it.
    ''' </summary>
    Public UsingAccntNoForClosedAccnts As Boolean

    '==================================================================================================
    Public Function GetCustomerNdxBasedOnHighAccntNo(pAccntNo As String,
                                                     Optional ByRef pOutNxtSuffixFull As String = "",
                                                     Optional ByRef pOutNxtSuffix As String = "",
                                                     Optional ByRef pOutNxtSuffixNo As Integer = -9,
                                                     Optional ByRef pOutReason As String = "") As Integer
an:
        ' The returned row index into CustomerAccntNoAR; it stays -10 when the account number is
        ' blank or no row matches.
        Dim mSNoNdx As Integer = -10

        ' mSuffix is used as a .NET numeric format for the next number; for example, "00" turns 4
        ' into "04".
        Dim mSuffix As String = FormMain.cboAccntNoCloseSuffixPattern.Text.Trim, mNn As Integer, mVr As String,
                mSNo As Integer, mFound As Boolean, mDLM As Integer, mDLMFirst As String, mAccntNoU As String
        pOutReason = ""
        pOutNxtSuffixFull = ""
        pOutNxtSuffix = ""
        pOutNxtSuffixNo = 0
        Try

            mVr = "Get Customer Ndx Based OnHigh Accnt No Entry " & pAccntNo
            fnDebug(mVr, 5, False, True, True, False, False, False, 3000000)
            pAccntNo = UCase(Trim(pAccntNo))
            If pAccntNo = "" Then GoTo Done
            UsingAccntNoForClosedAccnts = True

b:      'dlm
ba:
            ' Only the first character of the delimiter text is searched for in stored account
            ' numbers, taken after "~" becomes a space.
            mVr = FormMain.cboAccntNoCloseSuffixDelimiter.Text.Trim
            mVr = mVr.Replace("~", " ")
            mDLMFirst = Left(mVr, 1)
            mSNo = 0
bc:
            mVr = FormMain.cboAccntNoCloseSuffixDelimiter.Text.Trim
            If mDLMFirst = "<" Then
                mVr = Replace(Replace(mVr, "<", ""), ">", "")
            ElseIf mDLMFirst = "(" Then
                mVr = Replace(Replace(mVr, "(", ""), ")", "")
            ElseIf mDLMFirst = "|" Then
                mVr = Replace(mVr, "|", "")
            End If

ca:
            mAccntNoU = UCase(pAccntNo)
            ' The loop runs to CustomerFNAR's length but indexes CustomerAccntNoAR, so that array
            ' must hold at least as many entries. Matching is case-insensitive: the number itself
            ' or the number followed by the delimiter, so 1001-2 counts as a row of 1001 and
            ' 10015-2 does not.
            For mNn = 0 To CustomerFNAR.Length - 1
                If CustomerAccntNoAR(mNn) <> "" Then
                    If CustomerAccntNoAR(mNn).ToUpper = mAccntNoU OrElse CustomerAccntNoAR(mNn).ToUpper.StartsWith(mAccntNoU & mDLMFirst) Then ' and has a sno
                        ' The first prefix match sets mSNoNdx; after that only a higher suffix
                        ' (d1 below) moves it, so it ends at the row with the highest suffix.
                        If Not mFound Then mSNoNdx = mNn
                        mFound = True
cc:
                        If CustomerAccntNoAR(mNn).ToUpper.StartsWith(mAccntNoU) AndAlso mAccntNoU <> CustomerAccntNoAR(mNn).ToUpper Then
                            ' IndexOf is zero-based and Mid is one-based, so Mid(..., mDLM + 1)
                            ' starts at the delimiter itself; for example, 1001<3> gives mDLM 4
                            ' and the text <3>, and after the brackets are stripped Val reads 3.
                            mDLM = CustomerAccntNoAR(mNn).IndexOf(mDLMFirst)
d:
                            ' When the delimiter is absent (-1) or at position 0, the row's suffix
                            ' is not read, though the row still counts as found.
                            If mDLM > 0 Then
                                mVr = Mid(CustomerAccntNoAR(mNn), mDLM + 1)
                                If mDLMFirst = "<" Then
                                    mVr = Replace(Replace(mVr, "<", ""), ">", "")
                                ElseIf mDLMFirst = "(" Then
                                    mVr = Replace(Replace(mVr, "(", ""), ")", "")
                                ElseIf mDLMFirst = "|" Then
                                    mVr = Replace(mVr, "|", "")
                                End If
                                mVr = mVr.Replace(mDLMFirst, "")
d1:
                                If Val(mVr) > mSNo Then
                                    mSNo = Val(mVr)
                                    mSNoNdx = mNn
                                End If

                            End If 'mDlm>0
                        Else '  CustomerAccntNoAR(mNn).ToUpper.StartsWith(mAccntNoU) AndAlso mAccntNoU <> CustomerAccntNoAR(mNn).ToUpper 
y:                          mDLM = mDLM
                        End If 'CustomerAccntNoAR(mNn).ToUpper.StartsWith(mAccntNoU) AndAlso mAccntNoU <> CustomerAccntNoAR(mNn).ToUpper 
                    End If 'CustomerAccntNoAR(mNn).ToUpper.StartsWith(mAccntNoU)
                End If 'CustomerAccntNoAR(mNn) <> ""
            Next 'mNn

            ' mSNo starts at 0 and only grows, so this branch runs whenever any row matched; a
            ' base number with no suffixed rows yields next number 1.
            If mFound AndAlso mSNo > -1 Then
d2:
' Worked case: rows 1001, 1001-1 and 1001-3, with delimiter - and format 00, give mSNo 3, next
' number 4, suffix -04 and full number 1001-04.
gz:             pOutNxtSuffixNo = mSNo + 1
                Dim mTemp As String
                mTemp = pOutNxtSuffixNo.ToString(mSuffix)
ga:              ' add same dlm
                ' A two-character delimiter wraps the number, so <> gives 1001<04>; any other
                ' length leaves both suffix outputs blank, while pOutNxtSuffixNo is still set.
                If FormMain.cboAccntNoCloseSuffixDelimiter.Text.Length = 1 Then
                    pOutNxtSuffix = mDLMFirst & mTemp
                    pOutNxtSuffixFull = pAccntNo & mDLMFirst & mTemp
                ElseIf FormMain.cboAccntNoCloseSuffixDelimiter.Text.Length = 2 Then
                    pOutNxtSuffix = Left(FormMain.cboAccntNoCloseSuffixDelimiter.Text, 1) & mTemp &
                                    Right(FormMain.cboAccntNoCloseSuffixDelimiter.Text, 1)
                    pOutNxtSuffixFull = pAccntNo & Left(FormMain.cboAccntNoCloseSuffixDelimiter.Text, 1) & mTemp &
                                        Right(FormMain.cboAccntNoCloseSuffixDelimiter.Text, 1)
                End If

                If mSuffix <> "" Then 'use same format provided
gy:                 mDLM = mDLM
                Else '** add same dlm (no suffix)
gr:                 mDLM = mDLM
                End If
            ElseIf Not mFound Then
ff:             pOutReason = "not found"
            Else '** mtno
gx:             mDLM = mDLM
            End If

        Catch ex As Exception
ac:
            ' The stack trace is appended whether or not MyTesting is set; after the report,
            ' control falls to Done and returns mSNoNdx as it stood.
            pOutReason = "Get Customer Ndx Based On High Accnt No Err=" & Err.Number & " " & ex.Message
            If ex.InnerException IsNot Nothing Then
                pOutReason &= " " & ex.InnerException.Message
            End If
            If ex.StackTrace IsNot Nothing Then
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
gw:
ab:
ad:
        mVr = "Get Customer Ndx Based On High Accnt No Exit " & mSNoNdx & " " & pOutReason & " Hi=" & pOutNxtSuffixFull

        fnDebug(mVr, 5, False, True, True, False, False, False, 3000000)

        Return mSNoNdx

    End Function 'GetCustomerNdxBasedOnHighAccntNo
End Module
