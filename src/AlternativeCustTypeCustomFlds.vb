''' <summary>
''' Copies values from the alternate customer file into the customer arrays already in memory, keyed
''' by each row's first two columns, and gathers every row or field it cannot match into one
''' message.
''' </summary>
Module AlternativeCustTypeCustomFlds

    ''' <summary>
    ''' The file is read from the ProdPath folder. Row 0 is a header that names the custom fields,
    ''' and every later row holds one customer.
    ''' </summary>
    Public Const CustomerAltFn As String = "CustomerAlternatives.csv"

    ''' <summary>
    ''' Returns True only when no issue was recorded. Otherwise pOutReason holds the joined issue
    ''' list, which is capped at 30 entries.
    ''' </summary>
    Public Function LoadAltIntoExistingCustomers(Optional ByRef pOutReason As String = "") As Boolean
        ' Purpose load the alternative csv file's portion of Customer into the customerflds
        ' it is designed to run immediatly after the customers are loaded into the CustomerFlds array
        Dim lastBiz As String = ""
        Dim lastCustomFld As String = ""
        Dim lookForCustFldName As String = ""
        Dim Ndx As Integer
        pOutReason = ""

        retB = 0  ' because referenced by CustomFld Alt Table warning
        Dim lgCustList As New List(Of String)

        '---------------- categories
        Dim fileBuf() As String
        ' Rows are split on CRLF only, so a file with bare LF line ends arrives as a single header
        ' row and no customer is processed.
        fileBuf = Split(My.Computer.FileSystem.ReadAllText(ProdPath & CustomerAltFn), vbCrLf)
        Dim genOcc() As String
        genOcc = Parser2StringArray(fileBuf(0), ",", True, pOutReason)

        ' col0: CustNum, col1: PrinCompID, col 2:customerType, col3: 1stCustFld
        Dim aListOfSignificantCustFlds As New List(Of String)
        Dim ii As Integer
        ' Header columns 3 through 3 + MaxCustomerCFs - 1 (or the header's last column) name the
        ' custom fields; for example, with MaxCustomerCFs = 5, columns 3 to 7 are read. Blank names
        ' are dropped and the rest are uppercased, so matching ignores case.
        For ii = 3 To Math.Min(3 + QBCommonBoth.MaxCustomerCFs - 1, UBound(genOcc))
            If genOcc(ii) <> "" Then aListOfSignificantCustFlds.Add(genOcc(ii).ToUpper)
        Next
        Dim arrayCustFlds() As String = aListOfSignificantCustFlds.ToArray
        Dim lookForCustName As String = ""
        Dim lookForCustPCPCName As String = ""
        Dim Occ As Integer
        Dim fld As Integer
        Dim Row As Integer
        Dim jj As Integer
        Dim foundBO As Boolean
        For Row = 1 To fileBuf.Length - 1
            genOcc = Parser2StringArray(fileBuf(Row), ",", True, pOutReason)
            If genOcc IsNot Nothing AndAlso genOcc.Length > 0 Then
                lookForCustName = genOcc(0)
                lookForCustPCPCName = genOcc(1)

                ' A negative index means the customer was not found. The row is logged and
                ' skipped, and that customer's arrays are left untouched.
                Ndx = GetCustomerNdx(lookForCustName, lookForCustPCPCName, pOutReason)
                If Ndx < 0 Then
                    If lgCustList.Count < 30 Then lgCustList.Add(lookForCustName & "/" & lookForCustPCPCName & " Customer ")
                Else
                    ' Column 2 replaces the customer type outright, even when it is blank.
                    CustomerTypeAR(Ndx) = genOcc(2)
                    ' now put the customFlds into the array here
                    For Occ = 3 To 3 + arrayCustFlds.Length - 1

                        ' Column Occ's value goes to this customer's custom-field slot named as
                        ' header column Occ. Slot names are stored per customer in the second
                        ' dimension of the names array.
                        foundBO = False
                        lastCustomFld = arrayCustFlds(Occ - 3)
                        For fld = 0 To CustomerCustomFldNamesAR.GetUpperBound(0)
                            lookForCustFldName = UCase(CustomerCustomFldNamesAR(fld, Ndx))
                            ' is it interesting
                            If lookForCustFldName = lastCustomFld Then
                                CustomerCustomFldValuesAR(fld, Ndx) = genOcc(Occ)
                                foundBO = True
                                Exit For
                            End If
                        Next
                        ' A value for a header field the customer has no slot for is logged under
                        ' the same 30-entry cap as unmatched customers.
                        If Not foundBO AndAlso genOcc(Occ) <> "" Then If lgCustList.Count < 30 Then lgCustList.Add(lookForCustName & "/" & lookForCustPCPCName & " " & lastCustomFld & " Custom Field ")
                    Next
                End If
            End If
        Next '     For vbCR
        If lgCustList.Count > 0 Then
            pOutReason = "The following issues occurred trying to match the Alternate table with the Customers " & vbCrLf & Join(lgCustList.ToArray, vbCrLf)
            ' Because of the cap, a count of 30 means the list may be cut short, so a marker is
            ' appended.
            If lgCustList.Count >= 30 Then pOutReason = pOutReason & "...more"
            DoErrorsNoReturn(pOutReason, "ERROR" & vbTab & vbTab & vbTab & pOutReason, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)

        End If

        Return lgCustList.Count = 0

    End Function

End Module
