Imports DevDefined.OAuth.Framework
Imports Interop.QBFC16
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.Win32
Imports System.Math
Module aMailMergeStuff
    ''' <summary>
    ''' Holds the archive folder after MailMergeHouseKeeper runs. It is reset to empty at the start
    ''' of each run and stays empty when the transaction file path in frmMain.lblTxnFFn has no
    ''' backslash.
    ''' </summary>
    Public MailMergeArchivePath As String
    ''' <summary>
    ''' Counts the lines written to the merge file, header included. MailMergeHouseKeeper sets it to
    ''' 1 for the header, and each successful MailMergeWrite adds 1, so after the header and three
    ''' invoices it reads 4.
    ''' </summary>
    Public MailMOutCnt As Short

    ''' <summary>
    ''' Each constant is a zero-based column position in the tab-separated row. Unused positions
    ''' such as 10 or 16 to 19 stay Nothing in the row array, and Join writes them as empty fields,
    ''' so every row has the same column layout.
    ''' </summary>
    Public Const MailMCustomerFNEn As Short = 0
    Public Const MailMCustomerNameEn As Short = 1
    Public Const MailMCustomerEn As Short = 2
    Public Const MailMAccntNoEn As Short = 3
    Public Const MailMMeterIDEn As Short = 4
    Public Const MailMBAddr1En As Short = 5
    Public Const MailMBAddr2En As Integer = 6
    Public Const MailMBAddr3En As Integer = 7
    Public Const MailMBAddr4En As Integer = 8
    Public Const MailMBAddr5En As Integer = 9
    Public Const MailMBCountyEn As Short = 11
    Public Const MailMBCityEn As Short = 12
    Public Const MailMBStateEn As Short = 13
    Public Const MailMBZipEn As Short = 14
    Public Const MailMBCountryEn As Short = 15
    Public Const MailMSAddr1En As Short = 20
    Public Const MailMSAddr2En As Integer = 21
    Public Const MailMSAddr3En As Integer = 22
    Public Const MailMSAddr4En As Integer = 23
    Public Const MailMSAddr5En As Integer = 24
    Public Const MailMSCountyEn As Short = 28
    Public Const MailMSCityEn As Integer = 29
    Public Const MailMSStateEn As Integer = 30
    Public Const MailMSZipEn As Integer = 31
    Public Const MailMSCountryEn As Integer = 32
    Public Const MailMPhoneEn As Short = 35
    Public Const MailMPhone2En As Integer = 36
    Public Const MailMPhoneMobileEn As Integer = 37
    Public Const MailMFaxEn As Integer = 38
    Public Const MailMInvRefNoEn As Short = 40
    Public Const MailMInvAmtEn As Integer = 41
    Public Const MailMInvDateEn As Integer = 42
    Public Const MailMInvPOEn As Integer = 43

    Public Const MailMergeServType1En As Short = 44
    Public Const MailMergeServType2En As Integer = 45
    Public Const MailMergeServType3En As Integer = 46
    Public Const MailMergeServType4En As Integer = 47
    Public Const MailMergeServType5En As Integer = 48
    Public Const MailMergeServType6En As Integer = 49
    Public Const MailMInvReading1CurEn As Short = 52
    Public Const MailMInvReading2CurEn As Integer = 53
    Public Const MailMInvReading3CurEn As Integer = 54
    Public Const MailMInvReading4CurEn As Integer = 55
    Public Const MailMInvReading5CurEn As Integer = 56
    Public Const MailMInvReading6CurEn As Integer = 57
    Public Const MailMInvReading1CuDtEn As Short = 58
    Public Const MailMInvReading2CuDtEn As Integer = 59
    Public Const MailMInvReading3CuDtEn As Integer = 60
    Public Const MailMInvReading4CuDtEn As Integer = 61
    Public Const MailMInvReading5CuDtEn As Integer = 62
    Public Const MailMInvReading6CuDtEn As Integer = 63
    Public Const MailMInvReading1PrevEn As Short = 64
    Public Const MailMInvReading2PrevEn As Integer = 65
    Public Const MailMInvReading3PrevEn As Integer = 66
    Public Const MailMInvReading4PrevEn As Integer = 67
    Public Const MailMInvReading5PrevEn As Integer = 68
    Public Const MailMInvReading6PrevEn As Integer = 69
    Public Const MailMInvReading1PrDtEn As Short = 70
    Public Const MailMInvReading2PrDtEn As Integer = 71
    Public Const MailMInvReading3PrDtEn As Integer = 72
    Public Const MailMInvReading4PrDtEn As Integer = 73
    Public Const MailMInvReading5PrDtEn As Integer = 74
    Public Const MailMInvReading6PrDtEn As Integer = 75
    Public Const MailMInvUsge1En As Short = 76
    Public Const MailMInvUsge2En As Integer = 77
    Public Const MailMInvUsge3En As Integer = 78
    Public Const MailMInvUsge4En As Integer = 79
    Public Const MailMInvUsge5En As Integer = 80
    Public Const MailMInvUsge6En As Integer = 81
    Public Const MailMBaseAmt1En As Short = 82
    Public Const MailMBaseAmt2En As Integer = 83
    Public Const MailMBaseAmt3En As Integer = 84
    Public Const MailMBaseAmt4En As Integer = 85
    Public Const MailMBaseAmt5En As Integer = 86
    Public Const MailMBaseAmt6En As Integer = 87
    Public Const MailMUsgeAmt1En As Short = 88
    Public Const MailMUsgeAmt2En As Integer = 89
    Public Const MailMUsgeAmt3En As Integer = 90
    Public Const MailMUsgeAmt4En As Integer = 91
    Public Const MailMUsgeAmt5En As Integer = 92
    Public Const MailMUsgeAmt6En As Integer = 93
    Public Const MailMInvTotAmt1En As Short = 94
    Public Const MailMInvTotAmt2En As Integer = 95
    Public Const MailMInvTotAmt3En As Integer = 96
    Public Const MailMInvTotAmt4En As Integer = 97
    Public Const MailMInvTotAmt5En As Integer = 98
    Public Const MailMInvTotAmt6En As Integer = 99

    Public Const MailMCFCust1En As Short = 100
    Public Const MailMCFCust2En As Integer = 101
    Public Const MailMCFCust3En As Integer = 102
    Public Const MailMCFCust4En As Integer = 103
    Public Const MailMCFCust5En As Integer = 104
    Public Const MailMCFCust6En As Integer = 105
    Public Const MailMCFCust7En As Integer = 106
    Public Const MailMCFCust8En As Integer = 107
    Public Const MailMCFCust9En As Integer = 108
    Public Const MailMCFCust10En As Integer = 109
    Public Const MailMCFItem1En As Integer = 110
    Public Const MailMCFItem2En As Integer = 111
    Public Const MailMCFItem3En As Integer = 112
    Public Const MailMCFItem4En As Integer = 113
    Public Const MailMCFItem5En As Integer = 114
    Public Const MailMCFItem6En As Integer = 115
    Public Const MailMCFItem7En As Integer = 116
    Public Const MailMCFItem8En As Integer = 117
    Public Const MailMCFItem9En As Integer = 118
    Public Const MailMCFItem10En As Integer = 119
    Public Const MailMPaymentsEn As Short = 120
    Public Const MailMPaymentLastDateEn As Integer = 121
    Public Const MailMPaymentLastAmtEn As Integer = 122
    Public Const MailMCreditsEn As Integer = 123
    Public Const MailMCreditsAllEn As Integer = 124
    Public Const MailMPrevBalCreditWdEn As Integer = 125
    Public Const MailMPrevBalEn As Short = 130
    Public Const MailMCurrBalEn As Integer = 131
    Public Const MailMCurrBalCreditWordEn As Integer = 132
    Public Const MailMAgingCurEn As Short = 135
    Public Const MailMAging30En As Integer = 136
    Public Const MailMAging60En As Integer = 137
    Public Const MailMAging90En As Integer = 138
    Public Const MailMAging120En As Integer = 139
    Public Const MailMAgingOver120En As Integer = 140
    Public Const MailMDueEn As Short = 140
    Public Const MailMDueDateEn As Integer = 141
    Public Const MailMLateAferDateEn As Short = 145
    Public Const MailMLateAfterAmtEn As Integer = 146
    Public Const MailMLateFeeEn As Integer = 147
    Public Const MailMLateFeeChgedEn As Integer = 148
    Public Const MailMUsageAddtlQty1En As Short = 150
    Public Const MailMUsageAddtlQty2En As Integer = 151
    Public Const MailMUsageAddtlQty3En As Integer = 152
    Public Const MailMUsageAddtlQty4En As Integer = 153
    Public Const MailMUsageAddtlQty5En As Integer = 154
    Public Const MailMUsageAddtlQty6En As Integer = 155
    ''' <summary>
    ''' These private column positions are used only by the two functions below. They still need
    ''' slots in the 206-element row arrays, whose upper bound of 205 equals MailMMaxEn.
    ''' </summary>
    Private Const MailMRate1En As Short = 160
    Private Const MailMRate2En As Integer = 161
    Private Const MailMRate3En As Integer = 162
    Private Const MailMRate4En As Integer = 163
    Private Const MailMRate5En As Integer = 164
    Private Const MailMRate6En As Integer = 165
    Private Const MailMItem1En As Short = 170
    Private Const MailMItem2En As Integer = 171
    Private Const MailMItem3En As Integer = 172
    Private Const MailMItem4En As Integer = 173
    Private Const MailMItem5En As Integer = 174
    Private Const MailMItem6En As Integer = 175
    Private Const MailMDesc1En As Short = 180
    Private Const MailMDesc2En As Integer = 181
    Private Const MailMDesc3En As Integer = 182
    Private Const MailMDesc4En As Integer = 183
    Private Const MailMDesc5En As Integer = 184
    Private Const MailMDesc6En As Integer = 185
    Private Const MailMBaseXAmt1En As Short = 190
    Private Const MailMBaseXAmt2En As Integer = 191
    Private Const MailMBaseXAmt3En As Integer = 192
    Private Const MailMBaseXAmt4En As Integer = 193
    Private Const MailMBaseXAmt5En As Integer = 194
    Private Const MailMBaseXAmt6En As Integer = 195
    Private Const MailMTaxEn As Short = 200
    Private Const MailMDaysEn As Integer = 201

    Private Const MailMIfSTaxWdEn As Integer = 203
    Private Const MailMXTaxEn As Short = 204
    Private Const MailMMaxEn As Short = 205

    ''' <summary>
    ''' Prepares the output for a merge run and writes the header row. It derives a folder from the
    ''' transaction file path shown on frmMain, creates that folder and ArchivePath if they are
    ''' missing, then writes one tab-joined line of column names to file number 5. That file number
    ''' must already be open for output. Returns True on success; on an error the handler reports
    ''' the problem and the function returns False with the reason in pOutReason.
    ''' </summary>
    Public Function MailMergeHouseKeeper(Optional ByRef pOutReason As String = "") As Boolean
        On Error GoTo L1

        retB = 0
        pOutReason = ""

        ' Splitting on backslash and dropping the last element removes the file name. For example,
        ' "C:\Data\Txn\run.txt" gives four parts, sarCnt is 3, ReDim keeps indexes 0 to 2, and
        ' Join rebuilds "C:\Data\Txn".
        sAR = Split(frmMain.lblTxnFFn.Text, "\")
        sarCnt = UBound(sAR)
        MailMergeArchivePath = ""
        ' With no backslash in the path, UBound is 0, so no folder is created and
        ' MailMergeArchivePath stays empty.
        If sarCnt > 0 Then
            ReDim Preserve sAR(sarCnt - 1)
            Dim sSR As String = Join(sAR, "\")
            If Not My.Computer.FileSystem.DirectoryExists(sSR) Then
                fnDebug("Do Trn File Open - Making " & sSR, 5, False, True, True, False, False, False, 3000000)
                MkDir(sSR)
            End If
            If Right(sSR, 1) <> "\" Then
                sSR = sSR & "\"
            End If

            sSR = ArchivePath
            ' The archive folder is created independently of the transaction folder, so both exist
            ' before any row is written.
            If Not My.Computer.FileSystem.DirectoryExists(ArchivePath) Then
                fnDebug("Do Trn File Open (2) - Making " & ArchivePath, 5, False, True, True, False, False, False, 3000000)
                MkDir(ArchivePath)
            End If
            MailMergeArchivePath = ArchivePath
        End If

        ' The header uses the same 0 to 205 bound as the data rows, so header names and data
        ' values share column positions.
        Dim sTar(205) As String
        sTar(MailMCustomerFNEn) = "CustomerFN"
        sTar(MailMCustomerNameEn) = "CustomerName"
        sTar(MailMCustomerEn) = "Customer"
        sTar(MailMAccntNoEn) = "AccntNo"
        sTar(MailMMeterIDEn) = "MeterID"

        sTar(MailMBAddr1En) = "BAddr1"
        sTar(MailMBAddr2En) = "BAddr2"
        sTar(MailMBAddr3En) = "BAddr3"
        sTar(MailMBAddr4En) = "BAddr4"
        sTar(MailMBAddr5En) = "BAddr5"
        sTar(MailMBCountryEn) = "BCountry"
        sTar(MailMBCityEn) = "BCity"
        sTar(MailMBStateEn) = "BState"
        sTar(MailMBZipEn) = "BZip"

        sTar(MailMSAddr1En) = "SAddr1"
        sTar(MailMSAddr2En) = "SAddr2"
        sTar(MailMSAddr3En) = "SAddr3"
        sTar(MailMSAddr4En) = "SAddr4"
        sTar(MailMSAddr5En) = "SAddr5"
        sTar(MailMSCountyEn) = "SCounty"
        sTar(MailMSCityEn) = "SCity"
        sTar(MailMSStateEn) = "SState"
        sTar(MailMSZipEn) = "SZip"
        sTar(MailMSCountryEn) = "SCountry"

        sTar(MailMPhoneEn) = "Phone"
        sTar(MailMPhone2En) = "Phone2"
        sTar(MailMPhoneMobileEn) = "PhoneMobile"
        sTar(MailMFaxEn) = "Fax"

        sTar(MailMInvRefNoEn) = "InvRefNo"
        sTar(MailMInvAmtEn) = "InvAmt"
        sTar(MailMInvDateEn) = "InvDate"

        sTar(MailMInvReading1CurEn) = "Rd1Cur"
        sTar(MailMInvReading2CurEn) = "Rd2Cur"
        sTar(MailMInvReading3CurEn) = "Rd3Cur"
        sTar(MailMInvReading4CurEn) = "Rd4Cur"
        sTar(MailMInvReading5CurEn) = "Rd5Cur"
        sTar(MailMInvReading6CurEn) = "Rd6Cur"
        sTar(MailMInvReading1PrevEn) = "Rd1Prev"
        sTar(MailMInvReading2PrevEn) = "Rd2Prev"
        sTar(MailMInvReading3PrevEn) = "Rd3Prev"
        sTar(MailMInvReading4PrevEn) = "Rd4Prev"
        sTar(MailMInvReading5PrevEn) = "Rd5Prev"
        sTar(MailMInvReading6PrevEn) = "Rd6Prev"
        sTar(MailMInvReading1PrDtEn) = "Rd1PrDt"
        sTar(MailMInvReading2PrDtEn) = "Rd2PrDt"
        sTar(MailMInvReading3PrDtEn) = "Rd3PrDt"
        sTar(MailMInvReading4PrDtEn) = "Rd4PrDt"
        sTar(MailMInvReading5PrDtEn) = "Rd5PrDt"
        sTar(MailMInvReading6PrDtEn) = "Rd6PrDt"
        sTar(MailMInvReading1CuDtEn) = "Rd1CuDt"
        sTar(MailMInvReading2CuDtEn) = "Rd2CuDt"
        sTar(MailMInvReading3CuDtEn) = "Rd3CuDt"
        sTar(MailMInvReading4CuDtEn) = "Rd4CuDt"
        sTar(MailMInvReading5CuDtEn) = "Rd5CuDt"
        sTar(MailMInvReading6CuDtEn) = "Rd6CuDt"
        sTar(MailMInvUsge1En) = "Usge1"
        sTar(MailMInvUsge2En) = "Usge2"
        sTar(MailMInvUsge3En) = "Usge3"
        sTar(MailMInvUsge4En) = "Usge4"
        sTar(MailMInvUsge5En) = "Usge5"
        sTar(MailMInvUsge6En) = "Usge6"

        sTar(MailMBaseAmt1En) = "BAmt1"
        sTar(MailMBaseAmt2En) = "BAmt2"
        sTar(MailMBaseAmt3En) = "BAmt3"
        sTar(MailMBaseAmt4En) = "BAmt4"
        sTar(MailMBaseAmt5En) = "BAmt5"
        sTar(MailMBaseAmt6En) = "BAmt6"

        sTar(MailMUsgeAmt1En) = "UAmt1"
        sTar(MailMUsgeAmt2En) = "UAmt2"
        sTar(MailMUsgeAmt3En) = "UAmt3"
        sTar(MailMUsgeAmt4En) = "UAmt4"
        sTar(MailMUsgeAmt5En) = "UAmt5"
        sTar(MailMUsgeAmt6En) = "UAmt6"

        sTar(MailMUsageAddtlQty1En) = "UAdlt1"
        sTar(MailMUsageAddtlQty2En) = "UAdlt2"
        sTar(MailMUsageAddtlQty3En) = "UAdlt3"
        sTar(MailMUsageAddtlQty4En) = "UAdlt4"
        sTar(MailMUsageAddtlQty5En) = "UAdlt5"
        sTar(MailMUsageAddtlQty6En) = "UAdlt6"

        sTar(MailMInvTotAmt1En) = "TotAmt1"
        sTar(MailMInvTotAmt2En) = "TotAmt2"
        sTar(MailMInvTotAmt3En) = "TotAmt3"
        sTar(MailMInvTotAmt4En) = "TotAmt4"
        sTar(MailMInvTotAmt5En) = "TotAmt5"
        sTar(MailMInvTotAmt6En) = "TotAmt6"

        sTar(MailMCFCust1En) = "CfC1"
        sTar(MailMCFCust2En) = "CfC2"
        sTar(MailMCFCust3En) = "CfC3"
        sTar(MailMCFCust4En) = "CfC4"
        sTar(MailMCFCust5En) = "CfC5"
        sTar(MailMCFCust6En) = "CfC6"
        sTar(MailMCFCust7En) = "CfC7"
        sTar(MailMCFCust8En) = "CfC8"
        sTar(MailMCFCust9En) = "CfC9"
        sTar(MailMCFCust10En) = "CfC10"
        sTar(MailMCFItem1En) = "CfI11"
        sTar(MailMCFItem2En) = "CfI12"
        sTar(MailMCFItem3En) = "CfI13"
        sTar(MailMCFItem4En) = "CfI14"
        sTar(MailMCFItem5En) = "CfI15"
        sTar(MailMCFItem6En) = "CfI16"
        sTar(MailMCFItem7En) = "CfI17"
        sTar(MailMCFItem8En) = "CfI18"
        sTar(MailMCFItem9En) = "CfI19"
        sTar(MailMCFItem10En) = "CfI10"

        sTar(MailMRate1En) = "Rate1"
        sTar(MailMRate2En) = "Rate2"
        sTar(MailMRate3En) = "Rate3"
        sTar(MailMRate4En) = "Rate4"
        sTar(MailMRate5En) = "Rate5"
        sTar(MailMRate6En) = "Rate6"

        sTar(MailMItem1En) = "Item1"
        sTar(MailMItem2En) = "Item2"
        sTar(MailMItem3En) = "Item3"
        sTar(MailMItem4En) = "Item4"
        sTar(MailMItem5En) = "Item5"
        sTar(MailMItem6En) = "Item6"

        sTar(MailMDesc1En) = "Desc1"
        sTar(MailMDesc2En) = "Desc2"
        sTar(MailMDesc3En) = "Desc3"
        sTar(MailMDesc4En) = "Desc4"
        sTar(MailMDesc5En) = "Desc5"
        sTar(MailMDesc6En) = "Desc6"

        sTar(MailMBaseXAmt1En) = "BXAmt1"
        sTar(MailMBaseXAmt2En) = "BXAmt2"
        sTar(MailMBaseXAmt3En) = "BXAmt3"
        sTar(MailMBaseXAmt4En) = "BXAmt4"
        sTar(MailMBaseXAmt5En) = "BXAmt5"
        sTar(MailMBaseXAmt6En) = "BXAmt6"

        sTar(MailMergeServType1En) = "ServType1"
        sTar(MailMergeServType2En) = "ServType2"
        sTar(MailMergeServType3En) = "ServType3"
        sTar(MailMergeServType4En) = "ServType4"
        sTar(MailMergeServType5En) = "ServType5"
        sTar(MailMergeServType6En) = "ServType6"

        sTar(MailMPaymentsEn) = "Payments"
        sTar(MailMPaymentLastDateEn) = "PayLastDate"
        sTar(MailMPaymentLastAmtEn) = "PayLastAmt"
        sTar(MailMCreditsEn) = "Credits"
        sTar(MailMPrevBalCreditWdEn) = "PBCrWd"
        sTar(MailMCurrBalCreditWordEn) = "CBCrWd"
        sTar(MailMCreditsAllEn) = "CreditsAll"
        sTar(MailMPrevBalEn) = "PrevBal"
        sTar(MailMCurrBalEn) = "CurrBal"

        sTar(MailMAgingCurEn) = "AgingCur"
        sTar(MailMAging30En) = "Aging30"
        sTar(MailMAging60En) = "Aging60"
        sTar(MailMAging90En) = "Aging90"
        sTar(MailMAging120En) = "Aging120"
        sTar(MailMAgingOver120En) = "AgingOver120"
        sTar(MailMAgingOver120En) = "Due"
        sTar(MailMDueDateEn) = "DueDate"

        sTar(MailMLateAferDateEn) = "LateAferDate"
        sTar(MailMLateAfterAmtEn) = "LateAmt"
        sTar(MailMLateFeeEn) = "LateFee"
        sTar(MailMLateFeeChgedEn) = "LFee"
        sTar(MailMTaxEn) = "Tax"
        sTar(MailMDaysEn) = "Days"
        sTar(MailMIfSTaxWdEn) = "IfSTax"
        sTar(MailMXTaxEn) = "XTax"

        ' Writes the header as a single line with tabs between all 206 slots; empty slots still
        ' produce their separators.
        PrintLine(5, Join(sTar, vbTab))

        MailMOutCnt = 1


        MailMergeHouseKeeper = True
' Common exit for both the success and error paths: it logs the result and the reason before
' returning.
L0:
        fnDebug("Mail Merge House Keeper Exit " & MailMergeHouseKeeper & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Exit Function

        '----------------------
L1:
        '----------------------
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Mail Merge House Keeper Err=" & Ern & " " & Erd
        If MyTesting Then
            Stop
            Resume
        End If
        ' Error 70 is the runtime's permission-denied error. The user is told the file is locked,
        ' and Resume re-executes the same statement, so this repeats until the statement succeeds.
        If Ern = 70 Then
            Msg = "External file is being locked by another process. Retry?"
            DoErrorsNoReturn(Msg, "ERROR" & vbTab & Msg & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
            Resume
        End If
        ' Any other error is recorded in pOutReason and shown as a warning. Resume L0 then exits
        ' with the function still at its default value of False.
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, False, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume L0
    End Function


    ''' <summary>
    ''' Builds and writes one tab-separated data row for one invoice and its customer. Besides the
    ''' two QuickBooks objects, it reads shared values that must already hold this invoice's
    ''' figures: CustPrevBalDbl, XTaxAmtDbl, LateAfterNewChargesDbl, LateFeeChargedDbl,
    ''' LastReceivePaymentRet, UseReadingDateStr, NoOfLines and the six-slot Util arrays.
    ''' MailMergeHouseKeeper must run first so the header precedes the rows. Returns True when the
    ''' row is written.
    ''' </summary>
    Public Function MailMergeWrite(ByRef pInvRet As IInvoiceRet, ByRef pCustRet As ICustomerRet, Optional ByRef pOutReason As String = "") As Boolean
        '1 line per invoice

        Dim iC As Short
        Dim Sc, Stt2m, SLff, SLfa, sR, sRdfo As String
        Dim Dt As Date
        Dim i, iii As Short
        ' The readings format is read once from settings. When it is empty, readings are written
        ' exactly as stored.
        Dim sFormatReadingsStr As String = frmSettings.txtFormatReadings.Text

        On Error GoTo L2

        retB = 0
        pOutReason = ""
        ' A fresh array per call keeps values from the previous invoice out of this row; any
        ' column not set here is written empty.
        Dim sTar(205) As String

        Sc = ""
        QBGetValFN(pInvRet.CustomerRef, Sc)
        sTar(MailMCustomerFNEn) = Sc

        Sc = ""
        QBGetVal(pCustRet.Name, Sc, False)
        sTar(MailMCustomerNameEn) = Sc

        Sc = ""
        QBGetValFN(pCustRet.ParentRef, Sc)
        sTar(MailMCustomerEn) = Sc

        Sc = ""
        QBGetVal(pCustRet.AccountNumber, Sc, False)
        sTar(MailMAccntNoEn) = Sc

        Sc = ""
        QBGetVal(pCustRet.Phone, Sc, False)
        sTar(MailMPhoneEn) = Sc

        Sc = ""
        QBGetVal(pCustRet.AltPhone, Sc, False)
        sTar(MailMPhone2En) = Sc

        Sc = ""
        QBGetVal(pCustRet.Fax, Sc, False)
        sTar(MailMFaxEn) = Sc

        Sc = ""
        QBGetVal(pInvRet.RefNumber, Sc, False)
        sTar(MailMInvRefNoEn) = Sc

        Sc = ""
        ' Sc keeps the invoice subtotal as text until the invoice total is summed below.
        QBGetVal(pInvRet.Subtotal, Sc, False)

        Stt2m = ""
        QBGetVal(pInvRet.SalesTaxTotal, Stt2m, False)

        SLff = ""
        ' Tax1Total and Tax2Total are reached through late binding with CObj. If the object lacks
        ' them, the error handler resumes at the next statement, the string stays empty, and Val
        ' treats it as 0.
        QBGetVal(CObj(pInvRet).Tax1Total, SLff, False)

        SLfa = ""
        QBGetVal(CObj(pInvRet).Tax2Total, SLfa, False)

        ' The sales tax column is always written, even when it is zero. The "Sales Tax" word goes
        ' in only when the tax is nonzero, so templates can hide the label.
        D2 = Val(Stt2m)
        sTar(MailMTaxEn) = Format(D2, frmSettings.txtAmtFormat.Text)
        If D2 <> 0 Then
            sTar(MailMIfSTaxWdEn) = "Sales Tax"
        End If

        sTar(MailMXTaxEn) = Format(XTaxAmtDbl, frmSettings.txtAmtFormat.Text)

        ' Invoice amount is subtotal plus sales tax plus both extra taxes, rounded to two
        ' decimals. For example, 45.10 + 3.16 + 0 + 0 gives 48.26, and an empty value counts as 0
        ' through Val.
        D = Round(Val(Sc) + Val(Stt2m) + Val(SLff) + Val(SLfa), 2)
        sTar(MailMInvAmtEn) = Format(D, frmSettings.txtAmtFormat.Text)
        sTar(MailMPrevBalEn) = Format(CustPrevBalDbl, frmSettings.txtAmtFormat.Text)
        ' A negative previous balance adds the credit word from settings. Tildes in that setting
        ' become spaces, so the word can carry leading or trailing blanks.
        If CustPrevBalDbl < 0 Then
            sTar(MailMPrevBalCreditWdEn) = Replace(frmSettings.txtWordCredit.Text, "~", " ")
        End If

        ' Current balance is the previous balance plus this invoice. For example, -10.00 plus
        ' 48.26 gives 38.26, which is not negative, so no credit word is added.
        sTar(MailMCurrBalEn) = Format(CustPrevBalDbl + D, frmSettings.txtAmtFormat.Text)
        If CustPrevBalDbl + D < 0 Then
            sTar(MailMCurrBalCreditWordEn) = Replace(frmSettings.txtWordCredit.Text, "~", " ")
        End If

        ' Column 140 receives the formatted current balance.
        sTar(MailMAgingOver120En) = sTar(MailMCurrBalEn)

        Sc = ""
        QBGetVal(pInvRet.TxnDate, Sc, False)
        ' A parseable transaction date becomes two-digit month, day and year separated by slashes.
        ' Otherwise the raw text from QuickBooks is written unchanged.
        If IsDate(Sc) Then
            Dt = Sc
            Sc = Format(Month(Dt), "00") & "/" & Format(DateAndTime.Day(Dt), "00") & "/" & Right(Format(Year(Dt), "00"), 2)
        End If
        sTar(MailMInvDateEn) = Sc

        ' The due date is written as the late-after date in the same two-digit month/day/year
        ' form.
        Dt1 = pInvRet.DueDate.GetValue()
        sTar(MailMLateAferDateEn) = Format(Month(Dt1), "00") & "/" & Format(DateAndTime.Day(Dt1), "00") & "/" & Right(Format(Year(Dt1), "00"), 2)
        ' The late amount is the late fee plus this invoice amount, and the late fee column is the
        ' fee alone. Either can be replaced below by a matching custom field value.
        sTar(MailMLateAfterAmtEn) = Format(LateAfterNewChargesDbl + D, frmSettings.txtAmtFormat.Text)
        sTar(MailMLateFeeEn) = Format(LateAfterNewChargesDbl, frmSettings.txtAmtFormat.Text)
        ' Last payment date and amount are filled only when a previous payment object is present;
        ' otherwise both columns stay empty.
        If Not LastReceivePaymentRet Is Nothing Then

            Dt1 = LastReceivePaymentRet.TxnDate.GetValue()
            ' Taking the rightmost two characters of the year gives the same two-digit year as the
            ' other dates without using Format.
            Sc = Format(Month(Dt1), "00") & "/" & Format(DateAndTime.Day(Dt1), "00") & "/" & Right((Year(Dt1)), 2)
            sTar(MailMPaymentLastDateEn) = Sc
            sTar(MailMPaymentLastAmtEn) = Format(LastReceivePaymentRet.TotalAmount.GetValue(), frmSettings.txtAmtFormat.Text)
        End If

        ' Billing columns are filled only when the invoice has a bill address; otherwise they stay
        ' empty. No billing county value is set.
        If Not pInvRet.BillAddress Is Nothing Then
            Sc = ""
            QBGetVal(pInvRet.BillAddress.Addr1, Sc, False)
            sTar(MailMBAddr1En) = Sc

            Sc = ""
            QBGetVal(pInvRet.BillAddress.Addr2, Sc, False)
            sTar(MailMBAddr2En) = Sc

            Sc = ""
            QBGetVal(pInvRet.BillAddress.Addr3, Sc, False)
            sTar(MailMBAddr3En) = Sc

            Sc = ""
            QBGetVal(pInvRet.BillAddress.Addr4, Sc, False)
            sTar(MailMBAddr4En) = Sc

            Sc = ""
            QBGetVal(pInvRet.BillAddress.Addr5, Sc, False)
            sTar(MailMBAddr5En) = Sc

            Sc = ""
            QBGetVal(pInvRet.BillAddress.Country, Sc, False)
            sTar(MailMBCountryEn) = Sc

            Sc = ""
            QBGetVal(pInvRet.BillAddress.City, Sc, False)
            sTar(MailMBCityEn) = Sc


            Sc = ""
            QBGetVal(pInvRet.BillAddress.State, Sc, False)
            sTar(MailMBStateEn) = Sc


            Sc = ""
            QBGetVal(pInvRet.BillAddress.PostalCode, Sc, False)
            sTar(MailMBZipEn) = Sc

        End If

        ' Service columns come from the invoice ship address and stay empty when there is none.
        If Not pInvRet.ShipAddress Is Nothing Then
            Sc = ""
            QBGetVal(pInvRet.ShipAddress.Addr1, Sc, False)
            sTar(MailMSAddr1En) = Sc

            Sc = ""
            QBGetVal(pInvRet.ShipAddress.Addr2, Sc, False)
            sTar(MailMSAddr2En) = Sc

            Sc = ""
            QBGetVal(pInvRet.ShipAddress.Addr3, Sc, False)
            sTar(MailMSAddr3En) = Sc

            Sc = ""
            QBGetVal(pInvRet.ShipAddress.Addr4, Sc, False)
            sTar(MailMSAddr4En) = Sc

            Sc = ""
            QBGetVal(pInvRet.ShipAddress.Addr5, Sc, False)
            sTar(MailMSAddr5En) = Sc

            Sc = ""
            QBGetVal(pInvRet.ShipAddress.Country, Sc, False)
            sTar(MailMSCountryEn) = Sc

            Sc = ""
            QBGetVal(pInvRet.ShipAddress.City, Sc, False)
            sTar(MailMSCityEn) = Sc


            Sc = ""
            QBGetVal(pInvRet.ShipAddress.State, Sc, False)
            sTar(MailMSStateEn) = Sc


            Sc = ""
            QBGetVal(pInvRet.ShipAddress.PostalCode, Sc, False)
            sTar(MailMSZipEn) = Sc

        End If

        ' Invoice custom fields are matched by name against the fields chosen on the settings
        ' forms. Matching late-amount or late-fee names replace the computed values. Item fields
        ' are placed by the position of the matching combo box, so index k goes to column 110 + k;
        ' for example, index 2 lands in column 112.
        If Not pInvRet.DataExtRetList Is Nothing Then
            Dim iMax1 As Short = pInvRet.DataExtRetList.Count - 1
            Dim iii1 As Short
            For iii1 = 0 To iMax1
                DataExtRet = pInvRet.DataExtRetList.GetAt(iii1)
                DataExtName = DataExtRet.DataExtName.GetValue()
                DataExtValue = DataExtRet.DataExtValue.GetValue()
                If DataExtName = frmSpecialBilling.cboCFCustLateAmt.Text Then
                    sTar(MailMLateAfterAmtEn) = DataExtValue
                End If
                If DataExtName = frmSpecialBilling.cboCFCustLateFee.Text Then
                    sTar(MailMLateFeeEn) = DataExtValue
                End If

                Dim iii2 As Integer
                ' Exit For stops at the first combo box whose text matches, so a name chosen twice
                ' fills only the lower-numbered column.
                For iii2 = 0 To frmCustomFlds.cboCFItems.Count - 1
                    If DataExtName = frmCustomFlds.cboCFItems(iii2).Text Then
                        sTar(MailMCFItem1En + iii2) = DataExtValue
                        Exit For
                    End If
                Next

            Next
        End If

        ' Customer custom fields are read after the invoice fields, so a customer late amount
        ' overrides an invoice late amount. The ElseIf means a name that matches the meter ID
        ' field is not also tested as the late amount.
        If Not pCustRet.DataExtRetList Is Nothing Then
            Dim iMax1 As Short = pCustRet.DataExtRetList.Count - 1
            Dim iii1 As Short
            For iii1 = 0 To iMax1
                DataExtRet = pCustRet.DataExtRetList.GetAt(iii1)
                DataExtName = DataExtRet.DataExtName.GetValue()
                DataExtValue = DataExtRet.DataExtValue.GetValue()
                If DataExtName = frmMain.cboCFCustMeterID(0).Text Then
                    sTar(MailMMeterIDEn) = DataExtValue
                ElseIf DataExtName = frmSpecialBilling.cboCFCustLateAmt.Text Then
                    sTar(MailMLateAfterAmtEn) = DataExtValue
                End If
                Dim iii2 As Integer
                ' A customer field matching combo box k goes to column 100 + k; for example, the
                ' first box fills column 100.
                For iii2 = 0 To frmCustomFlds.cboCFCustomers.Count - 1
                    If DataExtName = frmCustomFlds.cboCFCustomers(iii2).Text Then
                        sTar(MailMCFCust1En + iii2) = DataExtValue
                        Exit For
                    End If
                Next
            Next
        End If

        ' Walks the invoice lines and any grouped lines, leaving the shared InvoiceLineRet set to
        ' the last line visited. No row column is written in this loop.
        If Not pInvRet.ORInvoiceLineRetList Is Nothing Then
            Dim iMax1 As Short = pInvRet.ORInvoiceLineRetList.Count - 1
            For iC = 0 To iMax1

                OrInvoiceLineRet = pInvRet.ORInvoiceLineRetList.GetAt(iC)
                If Not OrInvoiceLineRet.InvoiceLineRet Is Nothing Then
                    i = iC
                    InvoiceLineRet = OrInvoiceLineRet.InvoiceLineRet
                ElseIf Not OrInvoiceLineRet.InvoiceLineGroupRet Is Nothing Then
                    InvoiceLineGroupRet = OrInvoiceLineRet.InvoiceLineGroupRet
                    Dim iMax2 As Short = InvoiceLineGroupRet.InvoiceLineRetList.Count - 1

                    For i = 0 To iMax2
                        InvoiceLineRet = InvoiceLineGroupRet.InvoiceLineRetList.GetAt(i)
                    Next
                End If
            Next
        End If

        ' The due date is fetched again into Dt1 for the due date column, with the same two-digit
        ' formatting as the late-after date.
        QBGetVal(pInvRet.DueDate, Dt1, False)
        sTar(MailMDueDateEn) = Format(Month(Dt1), "00") & "/" & Format(DateAndTime.Day(Dt1), "00") & "/" & Right(Format(Year(Dt1), "00"), 2)
        Sc = UseReadingDateStr
        ' A reading date that parses as a date is reformatted with a two-digit year. Otherwise the
        ' text is treated as six packed digits and split into slash-separated pairs, so "abcdef"
        ' becomes "ab/cd/ef".
        If IsDate(UseReadingDateStr) Then
            sRdfo = Year(UseReadingDateStr)
            If Len(sRdfo) = 4 Then
                sRdfo = Right(sRdfo, 2)
            End If
            Sc = Format(Month(UseReadingDateStr), "00") & "/" & Format(DateAndTime.Day(UseReadingDateStr), "00") & "/" & sRdfo
        Else
            Sc = Left(UseReadingDateStr, 2) & "/" & Mid(UseReadingDateStr, 3, 2) & "/" & Right(UseReadingDateStr, 2)
        End If

        ' Processes the six service slots. Slot i writes to each group's first column plus i, so
        ' slot 2's current reading goes to column 54. Because the test starts with True, every
        ' slot gets its columns whatever its amounts.
        For i = 0 To 5
            If True Or UtilBaseAmtDBLAR(i) <> 0 Or UtilActualAddtlUsageDBLAR(i) <> 0 Then
                sTar(MailMergeServType1En + i) = UtilNamesAR(i)
                sTar(MailMInvReading1CurEn + i) = UtilCurReadingAR(i, 0)
                ' Applying the format through Val means a non-numeric reading is written as the
                ' formatted value of 0.
                If sFormatReadingsStr <> "" Then
                    sTar(MailMInvReading1CurEn + i) = Format(Val(sTar(MailMInvReading1CurEn + i)), sFormatReadingsStr)
                End If
                sTar(MailMInvReading1PrevEn + i) = UtilPrevReadingAR(i, 0)
                ' When both readings exist and the setting is on, the minus and equals words from
                ' settings are appended so a template can show current minus previous equals
                ' usage. Tildes in those words become spaces.
                If (sTar(MailMInvReading1CurEn + i) <> "" And sTar(MailMInvReading1PrevEn + i) <> "") And frmSettings.chkPutInLessEq.Checked Then
                    If sFormatReadingsStr <> "" Then
                        sTar(MailMInvReading1CurEn + i) = Format(Val(UtilCurReadingAR(i, 0)), sFormatReadingsStr)
                    End If
                    If sFormatReadingsStr <> "" Then
                        sTar(MailMInvReading1PrevEn + i) = Format(Val(UtilPrevReadingAR(i, 0)), sFormatReadingsStr)
                    End If
                    sTar(MailMInvReading1CurEn + i) = sTar(MailMInvReading1CurEn + i) & Replace(frmSettings.txtWordMinusSign.Text, "~", " ")
                    sTar(MailMInvReading1PrevEn + i) = sTar(MailMInvReading1PrevEn + i) & Replace(frmSettings.txtWordEqualSign.Text, "~", " ")


                End If

                ' Only the text after the first space is taken as the reading date, and it is used
                ' only when exactly six characters long. For example, "4521 abcdef" gives
                ' "ab/cd/ef"; anything else leaves the date column empty.
                sRdfo = ""
                sR = UtilCurReadingWithDateAR(i, 0)
                iii = InStr(sR, " ")
                If iii > 0 Then
                    sRdfo = Trim(Mid(sR, iii + 1))
                End If
                If Len(sRdfo) = 6 Then
                    sTar(MailMInvReading1CuDtEn + i) = Left(sRdfo, 2) & "/" & Mid(sRdfo, 3, 2) & "/" & Right(sRdfo, 2)
                End If

                sRdfo = ""
                sR = UtilPrevReadingWithDateAR(i, 0)
                iii = InStr(sR, " ")
                sRdfo = ""
                If iii > 0 Then
                    sRdfo = Trim(Mid(sR, iii + 1))
                End If
                If Len(sRdfo) = 6 Then
                    sTar(MailMInvReading1PrDtEn + i) = Left(sRdfo, 2) & "/" & Mid(sRdfo, 3, 2) & "/" & Right(sRdfo, 2)
                End If

                ' Days between readings is the whole-day difference of the two OLE Automation
                ' dates, for example 30 when they are thirty days apart. This shared column is
                ' overwritten by each later slot that has both dates, so the last such slot wins.
                If IsDate(sTar(MailMInvReading1CuDtEn + i)) And IsDate(sTar(MailMInvReading1PrDtEn + i)) Then
                    sTar(MailMDaysEn) = CInt(CDate(sTar(MailMInvReading1CuDtEn + i)).ToOADate - CDate(sTar(MailMInvReading1PrDtEn + i)).ToOADate)
                End If

                ' Usage is the current reading minus the previous one, written as a whole number;
                ' for example, 4521 - 4390 gives 131. Zero usage leaves the column empty.
                D = Val(UtilCurReadingAR(i, 0)) - Val(UtilPrevReadingAR(i, 0))
                sRdfo = Format(D, "0")
                If D <> 0 Then
                    sTar(MailMInvUsge1En + i) = sRdfo
                End If

                If UtilUsageAmtDBLAR(i) <> 0 Then
                    sTar(MailMUsgeAmt1En + i) = Format(UtilUsageAmtDBLAR(i), frmSettings.txtAmtFormat.Text)
                End If

                ' The extended base amount is the base multiplied by NoOfLines; for example, 12.50
                ' times 2 gives 25.00.
                If UtilBaseAmtDBLAR(i) <> 0 Then
                    sTar(MailMBaseXAmt1En + i) = Format(UtilBaseAmtDBLAR(i) * NoOfLines, frmSettings.txtAmtFormat.Text)
                End If

                ' The slot total adds the base and usage amounts, not the extended base. A zero
                ' total leaves the column empty.
                D = UtilBaseAmtDBLAR(i) + UtilUsageAmtDBLAR(i)
                If D <> 0 Then
                    sTar(MailMInvTotAmt1En + i) = Format(D, frmSettings.txtAmtFormat.Text)
                End If
                D = UtilActualAddtlUsageDBLAR(i)
                ' Only positive additional usage is written; zero or negative values leave the
                ' column empty.
                If D > 0 Then
                    sTar(MailMUsageAddtlQty1En + i) = Format(D, "0")
                End If
                ' The base amount, item, description and rate are written for every slot, even
                ' when they are zero or empty.
                sTar(MailMBaseAmt1En + i) = Format(UtilBaseAmtDBLAR(i), frmSettings.txtAmtFormat.Text)
                sTar(MailMItem1En + i) = UtilItemAR(i)
                sTar(MailMDesc1En + i) = UtilDescAR(i)
                sTar(MailMRate1En + i) = UtilRateStrAR(i)
            End If

        Next

        ' The charged late fee is converted to text directly, without the amount format used for
        ' the other money columns.
        sTar(MailMLateFeeChgedEn) = LateFeeChargedDbl

        ' The row goes to file number 5, the same file that received the header, and the line
        ' count increases only after the write succeeds.
        PrintLine(5, Join(sTar, vbTab))
        MailMOutCnt = MailMOutCnt + 1

        MailMergeWrite = True

' Common exit for both the success and error paths: it logs the outcome and the reason.
L1:
        fnDebug("Mail Merge Write Exit " & MailMergeWrite & " " & pOutReason, 5, False, True, True, False, False, False, 3000000)
        Exit Function
L2:
        Ern = Err.Number
        Erd = Err.Description
        Msg = "Mail Merge Write Err=" & Ern & " " & Erd
        If MyTesting Then
            ' Error 438 (object doesn't support this property or method) and the other listed code
            ' resume at the next statement, even in testing mode. A missing QuickBooks value
            ' therefore leaves its column empty instead of stopping the row.
            If Ern = -2147220725 Or Ern = 438 Then
                Resume Next
            End If
            Stop
            Resume
        End If

        If Ern = -2147220725 Or Ern = 438 Then
            Resume Next
        End If

        ' Any other error is shown as a warning and recorded in pOutReason. Resume L1 then returns
        ' False, and no row is written when the error occurred before PrintLine.
        pOutReason = Msg
        DoErrorsNoReturn(Msg, "WARNING" & vbTab & vbTab & Msg, "Hit YES to continue, NO to terminate", MsgBoxStyle.YesNo, 7, True, False, 0, 0, Nothing, False, Nothing, 1, False, False)
        Resume L1

    End Function

End Module
