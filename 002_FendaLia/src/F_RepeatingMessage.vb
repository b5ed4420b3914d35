''' <summary>
''' Edits one repeating message in a dialog: Load copies the fields of the caller-set Message into
''' the controls, and OK writes them back and closes with OK. Message must be assigned before the
''' form loads, since Load reads it directly. A blank subject or body is flagged beside its box and
''' leaves both the form open and Message unchanged. An exception while saving shows an error and
''' sets the result to Abort.
''' </summary>
Public Class F_RepeatingMessage
    Public Message As C_RepeatingMessage

    Private Sub F_RepeatingMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.numPeriod.Value = Message.Period
        Me.dtStart.Value = Message.NextDate
        Me.txtDescription.Text = Message.Subject
        Me.txtBody.Text = Message.Message
        Me.chkActive.Checked = Message.Tag

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim bError As Boolean
        Dim ep As ErrorProvider
        Dim ep1 As ErrorProvider
        Try
            bError = False
            ' Both checks run before any exit, so a blank subject and a blank body are flagged
            ' together.
            If Me.txtDescription.Text = "" Then
                ep = New ErrorProvider
                ep.SetError(txtDescription, "Subject may not be blank")
                bError = True
            End If
            If Me.txtBody.Text = "" Then
                ep1 = New ErrorProvider
                ep1.SetError(txtBody, "Message may not be blank")
                bError = True
            End If

            If bError Then Exit Sub

            Me.Message.Period = CInt(Me.numPeriod.Value)
            ' Date drops the time of day, so the stored NextDate is always at midnight.
            Me.Message.NextDate = Me.dtStart.Value.Date
            Me.Message.Subject = Me.txtDescription.Text
            Me.Message.Message = Me.txtBody.Text
            Me.Message.Tag = Me.chkActive.Checked


            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save template", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = DialogResult.Abort
        End Try
    End Sub

    Private Sub txtBody_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBody.TextChanged
        ' Display only; the length is not enforced, so a body of 200 characters shows "At 200 of
        ' 160" and still saves.
        Me.lblCount.Text = String.Format("At {0} of 160", Me.txtBody.Text.Length)
    End Sub
End Class
