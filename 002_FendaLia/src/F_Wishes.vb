''' <summary>
''' Builds an SMS greeting and queues one message for each contact whose birthday falls in the
''' chosen date range. The constructor builds sqlMain, a shared select that ends in WHERE. CountRecs
''' and Send each append the same Birthday condition to it, and the column captions from it fill the
''' merge-field combo. Changing either date recounts the matching contacts. OK runs Send, which
''' fetches the rows, builds and sends a message per row and shows a sent-of-total report; a failure
''' leaves DialogResult at Abort.
''' </summary>
Public Class F_Wishes
    Dim _dc As New C_Data(MySettings.ConnectionString, MySettings.User, "Contacts", "ContactID")
    Dim _ds As DataSet, _dt As DataTable, _message As C_Message
    ''' <summary>
    ''' Holds text ending in "WHERE ", so every use must append a condition or the query is
    ''' incomplete.
    ''' </summary>
    Dim sqlMain As System.Text.StringBuilder

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.dtStart.Value = Now
        Me.dtEnd.Value = DateAdd(DateInterval.Day, 7, Now)
        sqlMain = New System.Text.StringBuilder    ' sql for recordcount and cursor
        sqlMain.Append("SELECT ContactID, PICK, Surname, FirstName, Company, DOB, CellPhone, Remarks, ")
        sqlMain.Append("eMail, SAdr1, SAdr2, SAdr3, SAdr4, PAdr1, PAdr2, PAdr3, PAdr4, TelHome, ")
        sqlMain.Append("TelBus, Fax, PicturePath, ContactGUID, sendEMail, sendSMS, ")
        ' Doubling "]" keeps a configured caption from closing the bracketed alias early, so a
        ' setting A]B becomes [A]]B].
        sqlMain.Append("User1 AS [" & Replace(MySettings.User1, "]", "]]") & "], ")
        sqlMain.Append("User2 AS [" & Replace(MySettings.User2, "]", "]]") & "], ")
        sqlMain.Append("User3 AS [" & Replace(MySettings.User3, "]", "]]") & "], ")
        sqlMain.Append("User4 AS [" & Replace(MySettings.User4, "]", "]]") & "], ")
        sqlMain.Append("User5 AS [" & Replace(MySettings.User5, "]", "]]") & "], ")
        sqlMain.Append("User6 AS [" & Replace(MySettings.User6, "]", "]]") & "] FROM CONTACTS WHERE ")
        ' "0 = 1" matches no row, so the fetch returns only the columns; their captions, including
        ' the user aliases, become merge fields.
        Dim sql As String = sqlMain.ToString & " 0 = 1"
        _ds = _dc.Fetch(sql)
        _dt = _ds.Tables(0)
        Me.cboMerge.Items.Clear()
        For Each col As DataColumn In _dt.Columns
            Me.cboMerge.Items.Add(col.Caption)
        Next
        ' Starting with no selection means the insert in cboMerge_SelectedIndexChanged runs only
        ' on a user's choice.
        Me.cboMerge.SelectedIndex = -1
        ' Keeps the body to the same 160 characters that lblCount reports against.
        txtBody.MaxLength = 160
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub mnuColumns_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mnuColumns.ItemClicked
        Dim Left, Right As String
        Dim pos As Integer = Me.txtBody.SelectionStart
        Left = Me.txtBody.Text.Substring(0, pos)
        Right = Me.txtBody.Text.Substring(pos)
        Me.txtBody.Text = Left & "<<" & e.ClickedItem.Text & ">>" & Right
        ' Puts the caret after the closing markers: at pos 5, inserting "Surname" (7 characters)
        ' adds "<<" and ">>", so the caret lands at 5 + 7 + 4 = 16.
        Me.txtBody.SelectionStart = pos + e.ClickedItem.Text.Length + 4
        Me.txtBody.Focus()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Cursor = Cursors.WaitCursor
        Send()
        ' Send sets Abort when it fails; that result stands.
        If Me.DialogResult <> Windows.Forms.DialogResult.Abort Then Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub

    Private Sub cmdTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTemplate.Click
        Dim frm As New F_PickTemplate
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtBody.Text = frm.Message
        End If
        frm = Nothing
    End Sub

    Private Sub Send()
        Dim nNumSent As Integer
        Try
            ' Only contacts for which dbo.Birthday returns 1 for the picked start and end dates
            ' are fetched, the same filter CountRecs uses.
            Dim sql As String = sqlMain.ToString & " dbo.Birthday(DOB, " & SQLDate(CType(Me.dtStart.Value, Date), False) & ", " & SQLDate(CType(Me.dtEnd.Value, Date), False) & ") = 1"
            _ds = _dc.Fetch(sql)
            _dt = _ds.Tables(0)
            ' On an empty result no report is shown, and the caller still sets DialogResult to OK.
            If _dt.Rows.Count = 0 Then
                MessageBox.Show("No messages to send", "Send message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            For Each dr As DataRow In _dt.Rows
                With New C_Message
                    .Type = C_Messaging.MessageTypeEnum.SMS
                    .Body = Me.txtBody.Text
                    ' Takes the birth month and day in the range's year at the chosen hour; DOB
                    ' 1980-03-14 with hour 9 gives 14 March at 09:00. A day before the range's start
                    ' falls in the next year, as 2 January in a range from late December. A 29
                    ' February DOB rolls to 1 March in a non-leap year.
                    .SendTime = CDate(DateSerial(Year(CDate(Me.dtStart.Value)), Month(CDate(dr("DOB"))), Microsoft.VisualBasic.Day(CDate(dr("DOB")))) & " " & TimeSerial(CInt(Me.txtTime.Value), 0, 0))
                    If .SendTime < CDate(Me.dtStart.Value).Date Then .SendTime = .SendTime.AddYears(1)
                    ' Moves a send time that is not later than Now forward an hour at a time. For
                    ' example, 09:00 today with Now at 10:30 becomes 11:00, so no message keeps a
                    ' time in the past.
                    Do Until .SendTime > Now
                        .SendTime = DateAdd(DateInterval.Hour, 1, .SendTime)
                    Loop
                    ' A contact with sendSMS off gets no recipient, but its message is still sent
                    ' and its row still counts in the report's total.
                    If dr("sendSMS") = True Then
                        Dim recipient As C_Recipient = New C_Recipient(CInt(dr("ContactId")), dr("surname").ToString & ", " & dr("Firstname").ToString, dr("Cellphone").ToString)
                        .Recipients.Add(recipient)
                    End If
                    nNumSent = nNumSent + .Send(Nothing, False)
                End With
            Next
            Dim frm As New F_SentReport
            frm.sent = nNumSent
            frm.total = _dt.Rows.Count
            frm.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Send message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Abort is set before Close so that OK_Button_Click, after Send returns, leaves it as
            ' it is.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End Try
    End Sub

    Private Sub cboMerge_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMerge.SelectedIndexChanged
        If Me.cboMerge.SelectedIndex > -1 Then
            Dim Left, Right As String
            Dim pos As Integer = Me.txtBody.SelectionStart
            Left = Me.txtBody.Text.Substring(0, pos)
            Right = Me.txtBody.Text.Substring(pos)
            Me.txtBody.Text = Left & "<<" & Me.cboMerge.SelectedItem.ToString & ">>" & Right
            Me.txtBody.SelectionStart = pos + Me.cboMerge.SelectedItem.ToString.Length + 4
            Me.txtBody.Focus()
            ' Clearing the selection lets the same field be picked again. The clear raises this
            ' event once more, but the guard above skips it.
            Me.cboMerge.SelectedIndex = -1
        End If
    End Sub

    Private Sub txtBody_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBody.TextChanged
        Me.lblCount.Text = String.Format("At {0} of 160", Me.txtBody.Text.Length)
    End Sub

    ''' <summary>
    ''' Either picker changing recounts, so the label follows both ends of the range.
    ''' </summary>
    Private Sub dtStart_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtEnd.TextChanged, dtStart.TextChanged
        CountRecs()
    End Sub

    Private Sub CountRecs()
        Try
            Dim sql As String = sqlMain.ToString & " dbo.Birthday(DOB, " & SQLDate(CType(Me.dtStart.Value, Date), False) & ", " & SQLDate(CType(Me.dtEnd.Value, Date), False) & ") = 1"
            Dim ds As DataSet = _dc.Fetch(sql)
            Me.lblRecordCount.Text = String.Format("{0} messages will be sent", ds.Tables(0).Rows.Count)
        Catch ex As Exception
            ' Any failure in the fetch shows zero instead of raising an error.
            Me.lblRecordCount.Text = "0 messages will be sent"
        End Try
    End Sub

    Private Sub F_Wishes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
