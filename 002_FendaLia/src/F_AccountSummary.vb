''' <summary>
''' Turns the radio-button choices into a balance filter and a sort order, passes both to a new
''' R_AccountSummary's Preview, and then closes and disposes the form; the close button does the
''' same without a preview.
''' </summary>
Public Class F_AccountSummary

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim db As R_Statement.BalanceTypeEnum
        Dim st As R_Statement.SortOrderTypeEnum
        Dim r As R_AccountSummary

        If rbAll.Checked Then
            db = R_Statement.BalanceTypeEnum.All
        ElseIf rbNonZero.Checked Then
            db = R_Statement.BalanceTypeEnum.NonZero
        ElseIf rbCredit.Checked Then
            db = R_Statement.BalanceTypeEnum.CreditOnly
        Else
            ' Debit-only is the fallback whenever none of the first three balance buttons is
            ' checked.
            db = R_Statement.BalanceTypeEnum.DebitOnly
        End If

        If rbName.Checked Then
            st = R_Statement.SortOrderTypeEnum.Name
        Else
            ' Any state other than rbName checked sorts by balance.
            st = R_Statement.SortOrderTypeEnum.Balance
        End If

        r = New R_AccountSummary
        r.Preview(db, st)

        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
