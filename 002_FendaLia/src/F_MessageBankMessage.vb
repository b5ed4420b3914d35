Public Class F_MessageBankMessage
    ''' <summary>
    ''' The message to edit. OK only changes it in memory; F_MessageBank's OK saves it with its
    ''' category.
    ''' </summary>
    Public Msg As C_MessageBank

    Private Sub F_MessageBankMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        numSeqNo.Value = Math.Max(Msg.SeqNo, 0)
        txtMessage.Text = Msg.Message
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Msg.SeqNo = CInt(numSeqNo.Value)
        Msg.Message = txtMessage.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
