''' <summary>
''' Dialog that edits one diary entry held in the Diary field, which the caller must set before the
''' form loads. On load it copies the entry's values into the controls, taking the contact name from
''' a contact record when ContactGUID is set. OK validates the fields, writes them back, may queue
''' an SMS reminder, saves the entry and closes with an OK result. Cancel closes without writing
''' anything to the entry. A template picker and a right-click shortcut help fill in the reminder
''' message.
''' </summary>
Public Class F_DiaryEntry

    ''' <summary>
    ''' Must be assigned before the form is shown, because LoadData uses it without a null check.
    ''' </summary>
    Public Diary As C_Diary

    Private Sub F_DiaryEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadData()
    End Sub

    Private Sub LoadData()

        Dim contact As C_Contact = Nothing

        ' An entry linked to a contact shows that contact's short name; otherwise the free-text
        ' ApptWith value is shown.
        If Diary.ContactGUID <> String.Empty Then
            contact = New C_Contact(Diary.ContactGUID)
            txtContact.Text = contact.Shortname
        Else
            txtContact.Text = Diary.GetValue("ApptWith").ToString
        End If

        txtApptDate.Value = Diary.GetValue("ApptDate")
        txtSubject.Text = Diary.GetValue("Subject").ToString
        txtNotes.Text = Diary.GetValue("Notes").ToString

        ' An empty CellNumber means the entry has no reminder, so the box is unticked. The number
        ' is still prefilled from the linked contact's cell phone, if there is one, so it is ready
        ' if the user ticks the reminder.
        If Diary.GetValue("CellNumber").ToString = "" Then
            If contact IsNot Nothing Then
                txtNumber.Text = contact.GetValue("CellPhone")
            Else
                txtNumber.Text = ""
            End If
            chkReminder.Checked = False
            txtReminderDate.Value = System.DBNull.Value
            txtMessage.Text = ""
        Else
            chkReminder.Checked = True
            txtReminderDate.Value = Diary.GetValue("ReminderDate")
            txtNumber.Text = Diary.GetValue("CellNumber").ToString
            txtMessage.Text = Diary.GetValue("Message").ToString
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim errors As Boolean = False

        ' The number is normalised first, so the blank checks below test what FixNumber returns;
        ' an empty result fails whenever a reminder is requested.
        txtNumber.Text = FixNumber(txtNumber.Text)

        If chkReminder.Checked And txtNumber.Text = "" Then
            Dim ep As New ErrorProvider
            ep.SetError(txtNumber, "The cell number supplied was invalid")
            errors = True
        End If

        If txtContact.Text = "" Then
            Dim xep As New ErrorProvider
            xep.SetError(txtContact, "'Appointment with' may not be blank")
            errors = True
        End If

        If chkReminder.Checked And txtReminderDate.Value Is System.DBNull.Value Then
            Dim ep As New ErrorProvider
            ep.SetError(txtReminderDate, "Reminder date may not be blank")
            errors = True
        End If

        If chkReminder.Checked And txtNumber.Text = "" Then
            Dim ep As New ErrorProvider
            ep.SetError(txtNumber, "Cellphone number may not be blank")
            errors = True
        End If

        ' Every check runs before this exit, so each failing field gets its error mark at the same
        ' time. Nothing is written to Diary if any check fails.
        If errors Then Exit Sub

        Diary.SetValue("ApptWith", txtContact.Text)
        Diary.SetValue("ApptDate", txtApptDate.Value)
        Diary.SetValue("Subject", txtSubject.Text)
        Diary.SetValue("Notes", txtNotes.Text)
        If chkReminder.Checked Then
            Diary.SetValue("ReminderDate", txtReminderDate.Value)
            Diary.SetValue("CellNumber", txtNumber.Text)
            Diary.SetValue("Message", txtMessage.Text)

            ' Only this transport queues the reminder now, timed for ReminderDate, and only once:
            ' a reminder already sent is not queued again. Otherwise Sent is left unchanged.
            If M_Settings.MySettings.SMSTransport = C_Messaging.SMSTransportEnum.MyMobile AndAlso Not True.Equals(Diary.GetValue("Sent")) Then
                Dim msg As New C_Message
                msg.Body = Diary.GetValue("Message")
                Dim reci As New C_Recipient(-1, Diary.GetValue("ApptWith"), Diary.GetValue("CellNumber"))
                msg.Recipients.Add(reci)
                msg.SendTime = Diary.GetValue("ReminderDate")
                ' Set before Save so the sent flag is stored with the entry, and only when the
                ' message went out.
                If msg.Send(Nothing, True) > 0 Then Diary.SetValue("Sent", 1)
            End If
        Else
            ' Unticking the reminder clears all three reminder fields, so no reminder data stays
            ' stored on the entry.
            Diary.SetValue("ReminderDate", Nothing)
            Diary.SetValue("CellNumber", Nothing)
            Diary.SetValue("Message", Nothing)
        End If

        Diary.Save()

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTemplate.Click
        Dim p As New F_PickTemplate
        ' The message is replaced only when the picker returns OK; cancelling it keeps the text
        ' already typed.
        If p.ShowDialog() = DialogResult.OK Then
            txtMessage.Text = p.Message
        End If
        p = Nothing
    End Sub

    Private Sub txtMessage_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMessage.MouseUp

        ' A right-click inserts the appointment date text at the caret, with a space on each side.
        ' For example, with the caret at 5 and a date text of length 10, the caret moves to 5 + 10
        ' + 2 = 17, just after the inserted date and its trailing space.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim start As Integer
            Dim first As String
            Dim second As String

            start = txtMessage.SelectionStart

            first = txtMessage.Text.Substring(0, start)
            second = txtMessage.Text.Substring(start)
            txtMessage.Text = first & " " & txtApptDate.Text & " " & second
            txtMessage.SelectionStart = start + txtApptDate.Text.Length + 2
            txtMessage.Focus()
        End If

    End Sub

End Class
