Public Class frmCompanies

    ''' <summary>
    ''' Numbers each registered entry with a three-digit counter that also counts empty entries,
    ''' shows empty ones as FREE, and turns the .,. separator into " in ", so a third entry A.,.B
    ''' lists as 003 A in B.
    ''' </summary>
    Private Sub frmCompanies_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim l As String
        Dim c As Integer

        ' A missing or empty list only sets the message label; the list box keeps whatever it
        ' held.
        If ProductCompanies.QBCompanySelectedFromFormLO Is Nothing OrElse ProductCompanies.QBCompanySelectedFromFormLO.Count < 1 Then
            lblMsgCurr.Text = "There are no companies registered"
        Else
            lstCompanies.Items.Clear()
            For Each l In ProductCompanies.QBCompanySelectedFromFormLO
                c += 1

                If l <> "" Then
                    sAR = Split(l, ".,.")
                    Dim S As Boolean = True
                    l = l.Replace(".,.", " in ")
                Else
                    l = "FREE"
                End If

                lstCompanies.Items.Add(c.ToString("000") & " " & l)

            Next

        End If

    End Sub

    Private Sub lstCompanies_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstCompanies.SelectedIndexChanged

        Dim ix As Integer = lstCompanies.SelectedIndex


    End Sub
End Class
