Public Class F_Transaction
    ''' <summary>
    ''' The transaction to edit: a payment, stored as a positive amount (invoices are negative; a
    ''' balance below zero is owed).
    ''' </summary>
    Public Transaction As C_Transaction

    Private Sub F_Transaction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtDate.Value = Transaction.TransDate
        txtDocNo.Text = Transaction.DocNo
        cboType.Text = Transaction.Type
        numAmount.Value = Math.Abs(Transaction.Total)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If cboType.Text = String.Empty OrElse numAmount.Value = 0 Then Exit Sub
        With Transaction
            .TransDate = dtDate.Value.Date
            .Type = cboType.Text
            ' An empty document number takes the next receipt number from InvoiceNumbers.
            .DocNo = If(txtDocNo.Text = String.Empty, .GetNextDocNo, txtDocNo.Text)
            .Total = numAmount.Value
            .Subtotal = .Total
            .VAT = 0
            If Not .Save() Then Exit Sub
        End With
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
