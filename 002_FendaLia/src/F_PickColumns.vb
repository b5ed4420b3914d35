' Lets the user choose which display columns in the first split of the caller-supplied Grid are
' visible, so Grid must be set before the form loads. Loading fills a checked list with every
' display column, checked when it is visible, and the check-all and uncheck-all buttons change
' only those checks. OK applies the checks to the grid and returns OK, while Cancel returns Cancel
' and leaves the grid unchanged.
Imports C1.Win.C1TrueDBGrid
Public Class F_PickColumns
    Public Grid As C1TrueDBGrid


    Private Sub ColumnForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lbColumns.Items.Clear()
            Dim Col As C1DisplayColumn
            For Each Col In Grid.Splits(0).DisplayColumns
                lbColumns.Items.Add(Col, Col.Visible)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdCheckAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCheckAll.Click
        For t As Integer = 0 To lbColumns.Items.Count - 1
            lbColumns.SetItemCheckState(t, CheckState.Checked)
        Next
    End Sub

    Private Sub cmdUncheckAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUncheckAll.Click
        For t As Integer = 0 To lbColumns.Items.Count - 1
            lbColumns.SetItemCheckState(t, CheckState.Unchecked)
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'hide all columns
        Dim Col As C1DisplayColumn
        ' Hiding every column first means any column left unchecked ends up hidden.
        For Each Col In Grid.Splits(0).DisplayColumns
            Col.Visible = False
        Next

        'show selected columns
        For Each Col In lbColumns.CheckedItems
            ' The list items are the display column objects themselves, so each one's name finds
            ' its matching grid column.
            Grid.Splits(0).DisplayColumns(Col.Name).Visible = True
        Next
        DialogResult = DialogResult.OK
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = DialogResult.Cancel
    End Sub

End Class
