''' <summary>
''' Lists the repeating messages in Repeats in a grid and sends each ticked one as an SMS. Repeats
''' must be assigned before the form loads, because Load binds the grid to Repeats.Items. On Send,
''' each item whose Tag is True becomes a C_Message with one recipient, found through the item's
''' ContactGUID. A send that returns 1 moves the item's NextDate on by its Period and saves it. The
''' progress bar counts these successes, and the closing summary reports them.
''' </summary>
Public Class F_Repeats
    Public Repeats As C_RepeatingMessages


    Private Sub F_RepeaningMessagesToBeSent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.tgMessages.DataSource = Nothing
            With Me.tgMessages
                .DataSource = Repeats.Items
                ' Columns are addressed by position, so these indices depend on the column order
                ' of the bound items. Only columns 2, 3 and 4 stay visible.
                .Splits(0).DisplayColumns(0).Visible = False
                .Splits(0).DisplayColumns(1).Visible = False
                .Splits(0).DisplayColumns(5).Visible = False
                .Splits(0).DisplayColumns(6).Visible = False
                .Splits(0).DisplayColumns(7).Visible = False
                .Splits(0).DisplayColumns(8).Visible = False
                .ExtendRightColumn = True
                .Splits(0).DisplayColumns(2).Width = 50
                .Columns(2).Caption = "Send"
                ' Column 2, captioned Send, is the only editable column; columns 3 and 4 are
                ' read-only.
                .Splits(0).DisplayColumns(2).Locked = False
                .Splits(0).DisplayColumns(3).Width = 200
                .Splits(0).DisplayColumns(3).Locked = True
                .Splits(0).DisplayColumns(4).Locked = True
             End With
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim Repeat As C_RepeatingMessage
        Dim msg As C_Message
        Dim Contact As C_Contact
        Dim r As C_Recipient

        Try
            ' Off while the loop runs, so a second click cannot send the ticked messages again; the
            ' form closes at the end.
            cmdSend.Enabled = False
            pBar.Value = 0
            pBar.Minimum = 0
            ' The maximum is the count of all items, not of ticked ones, so 3 successful sends out
            ' of 10 listed report "3 of 10 messages sent".
            pBar.Maximum = Repeats.Items.Count
            pBar.Visible = True


            For Each Repeat In Repeats.Items
                If Repeat.Tag = True Then
                    msg = New C_Message
                    With msg
                        .Type = C_Messaging.MessageTypeEnum.SMS
                        .Body = Repeat.Message
                        Contact = New C_Contact(Repeat.ContactGUID.ToString)
                        ' The contact is loaded by GUID only to get the ContactID for the
                        ' recipient.
                        r = New C_Recipient(CInt(Contact.GetValue("ContactID")), Repeat.RecipientName, Repeat.CellPhone)
                        .Recipients.Add(r)
                        ' Only a return of 1 counts as success; any other value leaves NextDate
                        ' unchanged and unsaved and does not advance the bar.
                        If .Send(Nothing, False) = 1 Then
                            ' A Period of 7 moves NextDate seven days later.
                            Repeat.NextDate = Repeat.NextDate.AddDays(Repeat.Period)
                            Repeat.Save()
                            pBar.Value += 1
                            ' Lets the progress bar repaint between sends.
                            Application.DoEvents()
                        End If
                    End With

                End If
             Next
            MessageBox.Show(pBar.Value & " of " & pBar.Maximum & " messages sent", "Repeating messages", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' An exception ends the loop, but sends already made keep their saved NextDate.
            MessageBox.Show(ex.Message, "Send message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = DialogResult.Abort
            Me.Close()
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
