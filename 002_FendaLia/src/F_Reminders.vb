''' <summary>
''' Lists unsent diary reminders due between Date1 and Date2 and lets the user tick the Pick column;
''' on OK each ticked, unsent entry is sent as a message to its cell number. The caller must set
''' Date1 and Date2 before the form loads, since Load builds its query from them. Load closes the
''' form when nothing is due, and OK is enabled only for a registered copy. The shared _Diary and
''' _ds fields carry the rows from Load to SendMessages, which saves the ticks and then refetches.
''' </summary>
Public Class F_Reminders

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private _Diary As C_Data
    Private _ds As DataSet

    Private _table As String
    Private _whereclause As String
    Private _sql As String
    Public Date1 As Date
    Public Date2 As Date

    Private Sub F_Reminders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim spltTemp As C1.Win.C1TrueDBGrid.Split

        Try
            Me._Diary = New C_Data(MySettings.ConnectionString, MySettings.User, "Diary", "DiaryGUID")
            _sql = "SELECT DiaryGUID, Pick, ReminderDate as [Due on], ApptDate AS [Date], ApptWith AS [With], Subject FROM Diary"
            ' Date1 is widened to the start of its day and Date2 to 23:59, using invariant month
            ' names so the text does not depend on the machine's culture.
            Dim _tmpWhere As String = " WHERE Sent = 0 AND ReminderDate >= '" & Me.Date1.ToString("dd MMM yyyy", Globalization.CultureInfo.InvariantCulture) & " 00:00' AND ReminderDate <= '" & Me.Date2.ToString("dd MMM yyyy", Globalization.CultureInfo.InvariantCulture) & " 23:59'"
            _sql &= _tmpWhere & " ORDER BY ApptDate ASC"
            _ds = Me._Diary.Fetch(_sql)

            ' When nothing is due, the form closes before the grid is bound.
            If _ds.Tables(0).Rows.Count = 0 Then
                Me.Close()
                Exit Sub
            End If

            With Grid
                .DataSource = _ds
                .DataMember = "Diary"
                .Rebind(False)

                .ExtendRightColumn = True
                .MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
                .RecordSelectors = False
            End With

            Dim colDisp As C1.Win.C1TrueDBGrid.C1DisplayColumn
            ' Every column is locked first, so that only Pick, unlocked below, can be edited.
            For Each colDisp In Grid.Splits(0).DisplayColumns
                colDisp.Locked = True
            Next

            spltTemp = Grid.Splits(0)
            ' Indexes follow the SELECT list: 0 is DiaryGUID (hidden), 1 is Pick, 2 is Due on and
            ' 3 is Date.
            spltTemp.DisplayColumns(0).Visible = False
            spltTemp.DisplayColumns(1).Width = 50
            spltTemp.DisplayColumns(1).Locked = False
            spltTemp.DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            spltTemp.DisplayColumns(2).Width = 80
            spltTemp.DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            spltTemp.DisplayColumns(3).Width = 100
            spltTemp.DisplayColumns(3).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
            spltTemp = Nothing

            Me.OK_Button.Enabled = RegInfo.isRegistered()

        Catch ex As Exception
            ' When the failure comes before any rows are fetched, _ds is still Nothing and the
            ' data layer's LastError is shown instead of the exception text.
            MessageBox.Show(If(_ds Is Nothing, _Diary.LastError, ex.Message), "Reminders", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.SendMessages()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub SendMessages()
        ' Commits any pending cell edit into _ds, so the last tick is included in the save.
        Grid.UpdateData()
        _Diary.Update(_ds)
        ' The fresh query takes every Pick = 1, Sent = 0 row in Diary, not only those in the date
        ' range shown.
        Me._Diary = New C_Data(MySettings.ConnectionString, MySettings.User, "Diary", "DiaryGUID")
        _sql = "SELECT * FROM Diary WHERE Pick = 1 AND Sent = 0"
        _ds = Me._Diary.Fetch(_sql)
        Dim _msg As C_Message
        Dim _recipient As C_Recipient

        For Each _row As DataRow In _ds.Tables(0).Rows
            _msg = New C_Message
            _msg.Body = _row("Message")
            _recipient = New C_Recipient(-1, _row("ApptWith"), _row("CellNumber"))
            _msg.Recipients.Add(_recipient)
            ' Only a message that went out is flagged as sent.
            If _msg.Send(Nothing, True) > 0 Then _row("Sent") = 1
            ' Saved after each send, so a later failure cannot leave a sent reminder unflagged.
            _Diary.Update(_ds)
        Next
    End Sub
End Class
