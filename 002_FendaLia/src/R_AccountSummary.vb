''' <summary>
''' One line per contact with the sum of its transactions, chosen by balance type and sorted by
''' name or by balance (most owed first).
''' </summary>
Public Class R_AccountSummary

    Public Sub Preview(ByVal BalanceType As R_Statement.BalanceTypeEnum, ByVal SortOrder As R_Statement.SortOrderTypeEnum)
        Dim dp As New C_Dataprovider
        ' Balances are keyed by the GUID's text and compared without regard to case; a contact
        ' whose SUM is NULL gets no entry.
        Dim Balances As New Generic.Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        For Each r As DataRow In dp.Fetch("SELECT ContactGUID, SUM(Total) AS Balance FROM Transactions GROUP BY ContactGUID").Rows
            If Not IsDBNull(r("Balance")) Then Balances(r("ContactGUID").ToString) = CDec(r("Balance"))
        Next
        Dim dt As DataTable = dp.Fetch("SELECT ContactGUID, Surname, FirstName, Company FROM Contacts")
        dt.Columns.Add("Balance", GetType(Decimal))
        For Each r As DataRow In dt.Rows
            Dim b As Decimal = 0
            ' A contact with no transactions keeps 0, so it shows under All and is dropped by
            ' NonZero, CreditOnly and DebitOnly.
            Balances.TryGetValue(r("ContactGUID").ToString, b)
            r("Balance") = b
        Next
        ' The balance sort is ascending, so the most negative balance (most owed) comes first,
        ' e.g. -80, -20, 5; equal balances fall back to surname, then first name.
        Dim dv As New DataView(dt, "", If(SortOrder = R_Statement.SortOrderTypeEnum.Name, "", "Balance, ") & "Surname, FirstName", DataViewRowState.CurrentRows)

        Dim Doc As New R_Document("Account summary", 0.45, 0.35, -0.2)
        Doc.Add(True, "Name", "Company", "Balance")
        Dim Total As Decimal = 0
        For Each r As DataRowView In dv
            If Not R_Statement.Fits(r("Balance"), BalanceType) Then Continue For
            Doc.Add(False, r("Surname") & ", " & r("FirstName"), r("Company").ToString, CDec(r("Balance")).ToString("N2"))
            ' The total covers only the rows that pass Fits, not every contact.
            Total += r("Balance")
        Next
        Doc.Add(True, "Total", "", Total.ToString("N2"))
        Doc.Preview()
    End Sub

End Class
