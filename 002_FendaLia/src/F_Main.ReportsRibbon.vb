' Ribbon handlers for reporting and interaction upkeep. Tagged contacts are sent to a statements
' form, and the interaction row selected in the main grid is edited or deleted through its owning
' contact. Each handler reads the shared `_ds` dataset or the `Grid` control, and most refresh the
' view through `LoadData` afterwards.
Imports C1.Win.C1TrueDBGrid

Partial Public Class F_Main
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Reports-ribbon"
    Private Sub rbPrintAccounts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAccountsPrint.Click
        ' Commits any pending grid edit first, so a Pick box the user has just ticked is in `_ds`
        ' before it is counted and filtered.
        Grid.UpdateData()
        If CountTagged() > 0 Then
            Dim dv As DataView = Nothing
            ' Keeps only rows with Pick = 1 and sorts them by surname, then first name. `ToTable`
            ' hands the statements form a separate table in that order.
            dv = New DataView(_ds.Tables(0), "Pick = 1", "Surname, Firstname", DataViewRowState.CurrentRows)
            Dim f As New F_Statements
            f.Datasource = dv.ToTable
            f.ShowDialog()
            f.Dispose()
        Else
            MessageBox.Show("No contacts tagged", "Print acounts", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub rbAccountSummary_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAccountSummary.Click
        F_AccountSummary.ShowDialog()
    End Sub

    Private Sub rbInteractionEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbInteractionEdit.Click
        If Grid.DataSource.Tables(0).Rows.Count = 0 Then Exit Sub

        ' Column 0 of the selected row holds the interaction key. This temporary object is used
        ' only to find the owning contact's GUID.
        Dim obj As New C_Interaction(Grid(Grid.Row, 0))
        Dim c As New C_Contact(obj.ContactGUID.ToString)
        Dim frm As New F_Interaction
        frm.Contact = c
        ' The interaction is taken from the contact's own collection, so the edits are made on the
        ' object that `c.Interactions.Save` writes.
        frm.Interaction = c.Interactions.Items(Grid(Grid.Row, 0).ToString)
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            c.Interactions.Save()
            LoadData("Interactions", False)
        End If
    End Sub

    Private Sub rbInteractionDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbInteractionDelete.Click
        If Grid.DataSource.Tables(0).Rows.Count = 0 Then Exit Sub

        Dim obj As New C_Interaction(Grid(Grid.Row, 0))
        Dim c As New C_Contact(obj.ContactGUID.ToString)
        ' Swaps in the collection's instance so that `Remove` and the later checks use the
        ' contact's copy.
        obj = c.Interactions.Items(Grid(Grid.Row, 0))

        If MessageBox.Show("Ok to delete " & obj.Detail, "Delete Interaction", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
            c.Interactions.Items.Remove(obj.InteractionGUID)
            c.Interactions.Save()
            ' A transaction stored under the same GUID as the interaction is removed with it.
            ' `Save` is called whether or not one was found.
            If c.Transactions.Items.Contains(obj.InteractionGUID) Then c.Transactions.Items.Remove(obj.InteractionGUID)
            c.Transactions.Save()
            LoadData("Interactions", False)
        End If
    End Sub

    Private Sub rbInteractionsPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbInteractionsPrint.Click
        Grid.PrintInfo.PrintPreview()
    End Sub

    Private Sub rbDebtors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDebtors.Click
        LoadData("Debtors", True)
    End Sub
#End Region

End Class
