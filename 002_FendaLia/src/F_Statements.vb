''' <summary>
''' Collects a balance filter and a date range, then previews a statement built from the
''' caller-supplied Datasource. Loading the form defaults the range to the whole previous calendar
''' month. OK maps the checked option to a BalanceTypeEnum, refuses to continue unless both dates
''' are set, previews the statement and then closes the form.
''' </summary>
Public Class F_Statements
    ''' <summary>
    ''' Set this before OK is clicked, since it is passed as-is to R_Statement.
    ''' </summary>
    Public Datasource As DataTable

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Statement As R_Statement
        Dim BalanceType As R_Statement.BalanceTypeEnum

        If rbAll.Checked Then
            BalanceType = R_Statement.BalanceTypeEnum.All
        ElseIf rbNonZero.Checked Then
            BalanceType = R_Statement.BalanceTypeEnum.NonZero
        ElseIf rbCredit.Checked Then
            BalanceType = R_Statement.BalanceTypeEnum.CreditOnly
        Else
            ' The fallback when no other option is checked.
            BalanceType = R_Statement.BalanceTypeEnum.DebitOnly
        End If

        ' A cleared date box holds a null value, which is no date.
        If dtFrom.Value Is DBNull.Value OrElse dtTo.Value Is DBNull.Value Then
            MessageBox.Show("Please enter both dates", "Statements", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Statement = New R_Statement(Datasource, CDate(dtFrom.Value), CDate(dtTo.Value))

        Statement.Preview(BalanceType)

        Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub F_Statements_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mdtFrom As Date
        ' For a load on 15 March this gives 1 February.
        dtFrom.Value = New Date(Today.AddMonths(-1).Year, Today.AddMonths(-1).Month, 1)
        mdtFrom = CDate(dtFrom.Value)
        ' A month after the first day, minus one day, is the last day of that month, e.g. 1 March
        ' minus 1 gives 28 or 29 February.
        dtTo.Value = mdtFrom.AddMonths(1).AddDays(-1)
    End Sub
End Class
