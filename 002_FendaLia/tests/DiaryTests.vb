Imports System.Reflection

''' <summary>
''' The Diary tab: views and date pick, new, edit and delete appointments, a contact's appointment,
''' the reminder on an appointment, printing, and the due reminders at start and at closing.
''' </summary>
<Collection("FendaLia")>
Public Class DiaryTests
    ''' <summary>
    ''' The fixture shared by the "FendaLia" collection; here it is used only to build a connection
    ''' string for a database named "Nowhere".
    ''' </summary>
    Private ReadOnly Db As FendaLiaDb

    ''' <summary>
    ''' xUnit passes in the collection's fixture, so every test in the collection works against the
    ''' same database.
    ''' </summary>
    Public Sub New(ByVal Db As FendaLiaDb)
        Me.Db = Db
    End Sub

    ''' <summary>
    ''' Starts the main form as the program does (its default instance), logged in as User; other
    ''' forms that come up on the way (registration, due reminders) are closed.
    ''' </summary>
    Friend Shared Function OpenMain(ByVal d As Dialogs, Optional ByVal User As String = "admin", Optional ByVal Password As String = "master", Optional ByVal Other As Action(Of Form) = Nothing) As F_Main
        ' Each form that Dialogs reports comes here. A login form is filled and accepted. Any
        ' other form goes to Other when one is given, and Other must then close it itself, or else
        ' the form is closed here.
        d.OnForm = Sub(f)
                       Dim l As F_Login = TryCast(f, F_Login)
                       If l Is Nothing AndAlso Other IsNot Nothing Then Other(f) : Return
                       If l Is Nothing Then f.Close() : Return
                       l.txtLoginName.Text = User
                       l.txtPassword.Text = Password
                       l.OK_Button.PerformClick()
                   End Sub
        ' The default instance is used rather than a New F_Main, so code that reaches F_Main
        ' through My.Forms acts on this same form.
        Dim m As F_Main = Global.FendaLia.My.MyProject.Forms.F_Main
        m.Show()
        ' Processes queued window messages so that work started by Show is done before the caller
        ' goes on.
        Application.DoEvents()
        Return m
    End Function

    ''' <summary>Closes the main form; forms that its closing shows (due reminders) are closed.</summary>
    Friend Shared Sub CloseMain(ByVal d As Dialogs, ByVal m As F_Main)
        ' Set before Close replaces the test's last handler. That handler often casts to
        ' F_DiaryEntry and would throw on a reminders form raised during closing.
        d.OnForm = Sub(f) f.Close()
        m.Close()
    End Sub

    ''' <summary>Runs SQL with @p0, @p1, ... bound to Args and returns what it selects.</summary>
    Friend Shared Function Sql(ByVal Text As String, ByVal ParamArray Args() As Object) As DataTable
        ' Uses the program's own connection setting, so it reads whatever database the program is
        ' pointed at. Fill also runs INSERT and DELETE text, returning an empty table for them.
        Using c As New SqlClient.SqlConnection(M_Settings.MySettings.ConnectionString), a As New SqlClient.SqlDataAdapter(Text, c)
            ' Binds by position, so Sql("... @p0 OR @p1", "a", "b") binds "a" to @p0 and "b" to
            ' @p1. No Args adds no parameters.
            For i As Integer = 0 To Args.Length - 1
                a.SelectCommand.Parameters.AddWithValue("@p" & i, Args(i))
            Next
            Dim t As New DataTable
            a.Fill(t)
            Return t
        End Using
    End Function

    ''' <summary>Raises a control's protected On... event method, as a mouse or key would.</summary>
    Friend Shared Sub Raise(ByVal c As Control, ByVal Name As String, ByVal e As EventArgs)
        ' Looks up a non-public instance method whose one parameter has e's exact runtime type,
        ' for example OnDateSelected(DateRangeEventArgs). If no such method exists, GetMethod
        ' returns Nothing and the Invoke call throws.
        c.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>A diary row made through C_Diary; returns its DiaryGUID.</summary>
    Private Shared Function Appointment(ByVal Subject As String, ByVal At As Date, Optional ByVal Reminder As Object = Nothing, Optional ByVal Sent As Boolean = False) As String
        ' Values are set by the same column names the tests later read back from the Diary table.
        Dim d As New C_Diary
        d.SetValue("ApptDate", At)
        ' Every appointment made here gets a non-blank "with". The reminders test shows that a row
        ' without one makes its send throw.
        d.SetValue("ApptWith", "Dr Who")
        d.SetValue("Subject", Subject)
        ' The reminder columns are filled only when a reminder date is given. Sent = True lets a
        ' test check that reminders already sent are left out.
        If Reminder IsNot Nothing Then
            d.SetValue("ReminderDate", Reminder)
            d.SetValue("CellNumber", "+27821234567")
            d.SetValue("Message", "Remember " & Subject)
            d.SetValue("Sent", Sent)
        End If
        ' Asserted here so that a failed save shows up at setup, not as a confusing later miss.
        Assert.True(d.Save())
        ' The tests match this GUID against Key(0) of the schedule's appointments.
        Return d.DiaryGUID
    End Function

    Private Shared Function Subjects(ByVal Table As DataTable) As List(Of String)
        ' Takes the Subject of every row in row order. ToString turns DBNull into an empty string.
        Return (From r As DataRow In Table.Rows Select s = r("Subject").ToString).ToList()
    End Function

    ''' <summary>Answers F_DiaryEntry with the given subject (and "with", when given), then OK.</summary>
    Private Shared Sub Enter(ByVal f As Form, ByVal Subject As String, Optional ByVal WithWhom As String = Nothing)
        ' CType throws if some other form arrives, so callers install Enter only when the next
        ' form is the entry form.
        Dim e As F_DiaryEntry = CType(f, F_DiaryEntry)
        ' Nothing keeps whatever the form already holds, such as a contact's prefilled name. An
        ' empty string blanks the field.
        If WithWhom IsNot Nothing Then e.txtContact.Text = WithWhom
        e.txtSubject.Text = Subject
        ' OK may leave the form open when its checks refuse the input; tests read f.Visible right
        ' afterwards to see this.
        e.OK_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub ViewsAndADatePickedInTheCalendar()
        ' Two appointments on consecutive days let the date pick show one and hide the other.
        Dim day As Date = Today.AddDays(30)
        Appointment("View on the day", day.AddHours(10))
        Dim morning As String = Appointment("View next morning", day.AddDays(1).AddHours(9))
        Using d As New Dialogs
            Dim m As F_Main = OpenMain(d)
            m.rtDiary.Selected = True
            ' Key(0) of a schedule appointment is its DiaryGUID, so this checks that the next
            ' day's appointment was loaded too.
            Assert.Contains(morning, From a In m.Schedule.DataStorage.AppointmentStorage.Appointments Select k = a.Key(0).ToString)
            m.rbDiaryWeek.PerformClick()
            Assert.Equal(C1.Win.C1Schedule.ScheduleViewEnum.WeekView, m.Schedule.ViewType)
            m.rbDiaryMonth.PerformClick()
            Assert.Equal(C1.Win.C1Schedule.ScheduleViewEnum.MonthView, m.Schedule.ViewType)
            m.rbDiaryDay.PerformClick()
            Assert.Equal(C1.Win.C1Schedule.ScheduleViewEnum.DayView, m.Schedule.ViewType)
            ' The list view swaps the schedule for the grid. Its DataSource is a DataSet whose
            ' first table holds the listed rows.
            m.rbDiaryList.PerformClick()
            Assert.True(m.Grid.Visible)
            Assert.Equal("Appointments", m.Grid.Caption)
            Assert.Contains("View next morning", Subjects(CType(m.Grid.DataSource, DataSet).Tables(0)))

            ' Picking a day moves the schedule there and lists that day's appointments only,
            ' whatever the culture's month names.
            SmsTests.InCulture("fr-FR", Sub() Raise(m.calDiary, "OnDateSelected", New DateRangeEventArgs(day, day)))
            ' The pick is raised under fr-FR, yet the schedule must still land on the exact day.
            Assert.Equal(day, m.Schedule.CurrentDate)
            ' Read again after the pick, because the grid's DataSource may have been replaced by
            ' then.
            Dim listed As List(Of String) = Subjects(CType(m.Grid.DataSource, DataSet).Tables(0))
            Assert.Contains("View on the day", listed)
            Assert.DoesNotContain("View next morning", listed)
            CloseMain(d, m)
        End Using
    End Sub

    ''' <summary>The schedule's list, with the appointment Id selected.</summary>
    Private Shared Function SelectInSchedule(ByVal m As F_Main, ByVal Id As String) As ListView
        ' Single throws unless the schedule hosts exactly one ListView.
        Dim lv As ListView = m.Schedule.Controls.OfType(Of ListView).Single
        For Each i As ListViewItem In lv.Items
            ' Every item's Selected flag is set, so only the item for Id stays selected. An Id not
            ' in the list leaves nothing selected.
            i.Selected = CType(i.Tag, C1.C1Schedule.Appointment).Key(0).ToString = Id
        Next
        Return lv
    End Function

    <Fact>
    Public Sub NewAppointmentFromTheRibbonAndFromTheSchedule()
        Using d As New Dialogs
            Dim m As F_Main = OpenMain(d)
            m.rtDiary.Selected = True
            ' The date is left at the form's default, which the check below expects to be today.
            d.OnForm = Sub(f) Enter(f, "New from the ribbon", "Mrs Smith")
            m.rbAddDiary.PerformClick()
            ' Rows(0) fails the test if nothing was saved under this subject.
            Dim row As DataRow = Sql("SELECT * FROM Diary WHERE Subject = @p0", "New from the ribbon").Rows(0)
            Assert.Equal("Mrs Smith", row("ApptWith"))
            Assert.Equal(Today, row("ApptDate"))
            ' The new row must show in the schedule without reopening the tab.
            Assert.Contains(row("DiaryGUID").ToString, From a In m.Schedule.DataStorage.AppointmentStorage.Appointments Select k = a.Key(0).ToString)

            ' The schedule asks for one (a double-click on its heading); a blank "with" keeps the
            ' form open, and Cancel leaves no placeholder behind.
            Dim count As Integer = m.Schedule.DataStorage.AppointmentStorage.Appointments.Count
            Dim stayed As Boolean
            ' Records whether the blank "with" kept the form open, then cancels it.
            d.OnForm = Sub(f)
                           Enter(f, "From the schedule", "")
                           stayed = f.Visible
                           CType(f, F_DiaryEntry).Cancel_Button.PerformClick()
                       End Sub
            ' Single requires exactly one Label in the schedule; its double-click is what opens a
            ' new entry.
            Raise(m.Schedule.Controls.OfType(Of Label).Single, "OnDoubleClick", EventArgs.Empty)
            Assert.True(stayed)
            ' An unchanged count shows that Cancel removed any appointment made for the form.
            Assert.Equal(count, m.Schedule.DataStorage.AppointmentStorage.Appointments.Count)
            Assert.Equal(0, Sql("SELECT * FROM Diary WHERE Subject = @p0", "From the schedule").Rows.Count)
            CloseMain(d, m)
        End Using
    End Sub

    <Fact>
    Public Sub EditFromTheListTheScheduleAndDoubleClicks()
        Dim day As Date = Today.AddDays(31)
        Dim id As String = Appointment("Edit 0", day.AddHours(11))
        Using d As New Dialogs
            Dim m As F_Main = OpenMain(d)
            m.rtDiary.Selected = True
            ' Counts the entry forms shown, so each edit saves a distinct subject ("Edit 1", "Edit
            ' 2", ...) and each assert can tell which action saved.
            Dim n As Integer = 0
            d.OnForm = Sub(f)
                           n += 1
                           Enter(f, "Edit " & n)
                       End Sub
            ' Queries the database afresh on each call, so it sees the latest save.
            Dim subject = Function() Sql("SELECT Subject FROM Diary WHERE DiaryGUID = @p0", id).Rows(0)(0).ToString
            ' In the schedule: the ribbon's Edit, then a double-click on the appointment.
            Raise(m.calDiary, "OnDateSelected", New DateRangeEventArgs(day, day))
            ' With nothing selected, Edit only shows a message. Single also proves that no other
            ' message was shown before it.
            m.rbEditDiary.PerformClick()
            Assert.Equal("Edit appointment: Select an appointment before editing", d.Shown.Single)
            SelectInSchedule(m, id)
            m.rbEditDiary.PerformClick()
            Assert.Equal("Edit 1", subject())
            ' Selected again before the double-click, which must edit the same row.
            Raise(SelectInSchedule(m, id), "OnDoubleClick", EventArgs.Empty)
            Assert.Equal("Edit 2", subject())
            ' In the list: the ribbon's Edit on the current row, then a double-click on it.
            m.rbDiaryList.PerformClick()
            FindRow(m, m.Grid, "DiaryGUID", id)
            m.rbEditDiary.PerformClick()
            Assert.Equal("Edit 3", subject())
            FindRow(m, m.Grid, "DiaryGUID", id)
            Raise(m.Grid, "OnDoubleClick", EventArgs.Empty)
            Assert.Equal("Edit 4", subject())
            ' Enter never touches the date, so after four edits it is still the one first saved.
            Assert.Equal(day.AddHours(11), Sql("SELECT ApptDate FROM Diary WHERE DiaryGUID = @p0", id).Rows(0)(0))
            CloseMain(d, m)
        End Using
    End Sub

    <Fact>
    Public Sub DeleteFromTheRibbonAndInTheSchedule()
        Dim day As Date = Today.AddDays(32)
        Dim first As String = Appointment("Delete by ribbon", day.AddHours(9))
        Dim second As String = Appointment("Delete by key", day.AddHours(10))
        ' True once no Diary row with that GUID remains.
        Dim gone = Function(id As String) Sql("SELECT * FROM Diary WHERE DiaryGUID = @p0", id).Rows.Count = 0
        Using d As New Dialogs
            Dim m As F_Main = OpenMain(d)
            m.rtDiary.Selected = True
            Raise(m.calDiary, "OnDateSelected", New DateRangeEventArgs(day, day))
            ' Nothing is selected yet, so Delete must refuse with a message.
            m.rbDeleteDiary.PerformClick()
            Assert.Equal("Delete appointment: Select an appointment to delete", d.Shown.Last)
            SelectInSchedule(m, first)
            ' The ribbon's Delete on a selected appointment removes the row at once.
            m.rbDeleteDiary.PerformClick()
            Assert.True(gone(first))
            ' The Delete key asks first: No keeps it, Yes deletes it.
            d.Answer = DialogResult.No
            ' Delete on a schedule item asks first, and the No answered by Dialogs must keep it.
            Raise(SelectInSchedule(m, second), "OnKeyDown", New KeyEventArgs(Keys.Delete))
            Assert.False(gone(second))
            ' The appointment must also stay in the schedule's storage, not only in the table.
            Assert.Contains(second, From a In m.Schedule.DataStorage.AppointmentStorage.Appointments Select k = a.Key(0).ToString)
            d.Answer = DialogResult.Yes
            Raise(SelectInSchedule(m, second), "OnKeyDown", New KeyEventArgs(Keys.Delete))
            Assert.True(gone(second))
            ' The last message shown is the question that the Yes answered.
            Assert.Equal("Delete appointment: Ok to delete?", d.Shown.Last)
            CloseMain(d, m)
        End Using
    End Sub

    <Fact>
    Public Sub AppointmentForAContactFromTheContactsTab()
        Dim guid As String = System.Guid.NewGuid.ToString
        ' A contact with a cell phone number, so the entry form can be checked for taking it over.
        Sql("INSERT INTO Contacts (ContactGUID, Pick, Surname, FirstName, CellPhone) VALUES (@p0, 0, @p1, @p2, @p3)", guid, "Diarist", "Anna", "0831112222")
        Using d As New Dialogs
            Dim m As F_Main = OpenMain(d)
            FindRow(m, m.Grid, "ContactGUID", guid)
            Dim number As String = Nothing
            d.OnForm = Sub(f)
                           Dim e As F_DiaryEntry = CType(f, F_DiaryEntry)
                           ' Read before anything is typed, so this is the number the form filled
                           ' in from the contact.
                           number = e.txtNumber.Text
                           ' Set before Enter, because Enter clicks OK.
                           e.txtApptDate.Value = Today.AddDays(33).AddHours(14)
                           ' No "with" is passed, so the form keeps the contact's own name.
                           Enter(f, "Contact's appointment")
                       End Sub
            m.rbContactAppointment.PerformClick()
            Assert.Equal("0831112222", number)
            Dim row As DataRow = Sql("SELECT * FROM Diary WHERE ContactGUID = @p0", guid).Rows(0)
            ' The form composes "with" as "Surname, FirstName".
            Assert.Equal("Diarist, Anna", row("ApptWith"))
            Assert.Equal("Contact's appointment", row("Subject"))
            Assert.Equal(Today.AddDays(33).AddHours(14), row("ApptDate"))
            CloseMain(d, m)
        End Using
    End Sub

    <Fact>
    Public Sub PrintTheDiaryList()
        Appointment("Printed", Today.AddDays(34))
        Using d As New Dialogs
            Dim m As F_Main = OpenMain(d)
            m.rtDiary.Selected = True
            m.rbDiaryList.PerformClick()
            Dim preview As String = Nothing
            d.OnForm = Sub(f)
                           ' CType throws if printing opens some other form. The type name and
                           ' document name together show which dialog came up.
                           preview = f.GetType().Name & ": " & CType(f, PrintPreviewDialog).Document.DocumentName
                           ' Closing the preview lets the print click return.
                           f.Close()
                       End Sub
            m.rbDiaryPrint.PerformClick()
            Assert.Equal("PrintPreviewDialog: Appointments", preview)
            CloseMain(d, m)
        End Using
    End Sub

    <Fact>
    Public Sub RemindersDueAtStartAndAtClosing()
        ' Reminder times are tomorrow 08:00, in three days, an already-sent one and yesterday's,
        ' to test which of them each reminders form lists.
        Appointment("Due tomorrow", Today.AddDays(5), Today.AddDays(1).AddHours(8))
        Appointment("Due in three days", Today.AddDays(5), Today.AddDays(3).AddHours(8))
        Appointment("Already sent", Today.AddDays(5), Today.AddDays(1).AddHours(8), True)
        Appointment("Was due yesterday", Today.AddDays(5), Today.AddDays(-1).AddHours(8))
        ' Each reminders form shown adds its listed subjects and whether its OK (send) button was
        ' enabled.
        Dim lists As New List(Of List(Of String)), sendable As New List(Of Boolean)
        Using d As New Dialogs
            ' OpenMain passes non-login forms only to Other, so this handler must close every form
            ' itself, reminders form or not.
            Dim m As F_Main = OpenMain(d, Other:=Sub(f)
                                                   Dim r As F_Reminders = TryCast(f, F_Reminders)
                                                   If r IsNot Nothing Then lists.Add(Subjects(CType(r.Grid.DataSource, DataSet).Tables(0))) : sendable.Add(r.OK_Button.Enabled)
                                                   f.Close()
                                               End Sub)
            ' Closed directly rather than through CloseMain, so this same handler also records the
            ' reminders form shown at closing.
            m.Close()
        End Using
        ' One form at start and one at closing. The start list holds tomorrow's reminder but not
        ' the one three days out; the closing list holds the three-day one.
        Assert.Equal(2, lists.Count)
        Assert.Contains("Due tomorrow", lists(0))
        Assert.DoesNotContain("Due in three days", lists(0))
        Assert.Contains("Due in three days", lists(1))
        ' Neither list ever holds a reminder already sent or one whose time has passed.
        For Each l In lists
            Assert.DoesNotContain("Already sent", l)
            Assert.DoesNotContain("Was due yesterday", l)
        Next
        ' Sending them is for a registered copy only.
        Assert.Equal({False, False}, sendable)
        ' The other two rows are left in place; as this test shows, neither is listed as due.
        Sql("DELETE FROM Diary WHERE Subject = @p0 OR Subject = @p1", "Due tomorrow", "Due in three days")
    End Sub

    <Fact>
    Public Sub RemindersFormUnderAnotherCultureWithAFailingSendAndWithoutItsDatabase()
        ' Tomorrow 08:00, inside the window of now to two days ahead that each form below uses.
        Dim due As Date = Today.AddDays(1).AddHours(8)
        Dim id As String = Appointment("Due abroad", Today.AddDays(5), due)
        ' A row with no "with" makes its send throw.
        Sql("INSERT INTO Diary (DiaryGUID, Subject, ReminderDate, CellNumber, Message) VALUES (@p0, @p1, @p2, @p3, @p4)",
            System.Guid.NewGuid.ToString, "Due from nobody", due, "+27821234568", "Hello")
        Using g As New MyMobileStandIn("abroad", "pw"), d As New Dialogs
            ' Gives the "abroad" account five credits, so the first send can succeed.
            g.Control("account", "user", "abroad", "credits", "5")
            Using f As New F_Reminders With {.Date1 = Now, .Date2 = Now.AddDays(2)}
                ' Shown under de-DE culture. The empty message list below proves the load raised
                ' no error there.
                SmsTests.InCulture("de-DE", AddressOf f.Show)
                Assert.Empty(d.Shown)
                Assert.Contains("Due abroad", Subjects(CType(f.Grid.DataSource, DataSet).Tables(0)))
                ' Column 5 holds the subject and column 1 is the tick that marks a row for
                ' sending.
                For i As Integer = 0 To f.Grid.RowCount - 1
                    If {"Due abroad", "Due from nobody"}.Contains(f.Grid(i, 5).ToString) Then f.Grid(i, 1) = True
                Next
                ' Sending them is for a registered copy; the job begins behind the check. The
                ' reminder sent before the throw stays flagged as sent.
                f.OK_Button.Enabled = True
                ' The row without a "with" makes the send throw an InvalidCastException.
                Assert.ThrowsAny(Of InvalidCastException)(Sub() f.OK_Button.PerformClick())
            End Using
            ' Exactly one message reached the outbox. The Replace strips the text appended after
            ' the reminder's message.
            Assert.Equal("Remember Due abroad", g.State().Tables("outbox").Rows.Cast(Of DataRow).Single()("data1").ToString.Replace(" www.smsapp.example", ""))
            ' The reminder sent before the throw keeps its Sent flag.
            Assert.True(CBool(Sql("SELECT Sent FROM Diary WHERE DiaryGUID = @p0", id).Rows(0)(0)))
            ' One that the gateway refuses stays due.
            Sql("DELETE FROM Diary WHERE Subject = @p0", "Due from nobody")
            Dim refused As String = Appointment("Due but refused", Today.AddDays(5), due)
            ' No credits, so the gateway refuses the next send.
            g.Control("account", "user", "abroad", "credits", "0")
            Using f As New F_Reminders With {.Date1 = Now, .Date2 = Now.AddDays(2)}
                f.Show()
                For i As Integer = 0 To f.Grid.RowCount - 1
                    If f.Grid(i, 5).ToString = "Due but refused" Then f.Grid(i, 1) = True
                Next
                f.OK_Button.Enabled = True
                ' The row without a "with" was deleted, so this send does not throw.
                f.OK_Button.PerformClick()
            End Using
            ' A refused reminder keeps Sent = False and stays due.
            Assert.False(CBool(Sql("SELECT Sent FROM Diary WHERE DiaryGUID = @p0", refused).Rows(0)(0)))
            ' Without its database the form says why and closes.
            Dim cs As String = M_Settings.MySettings.ConnectionString
            ' Points the program at a database that doesn't exist. No Sql call runs until the
            ' Finally restores the setting, because Sql uses this same setting.
            M_Settings.MySettings.ConnectionString = Db.ConnectionString("Nowhere")
            Try
                Using f As New F_Reminders With {.Date1 = Now, .Date2 = Now.AddDays(2)}
                    f.Show()
                    ' Exactly one message was shown, and it starts with the form's name.
                    Assert.StartsWith("Reminders: ", d.Shown.Single)
                    Assert.False(f.Visible)
                End Using
            Finally
                M_Settings.MySettings.ConnectionString = cs
            End Try
        End Using
        Sql("DELETE FROM Diary WHERE Subject = @p0 OR Subject = @p1", "Due from nobody", "Due but refused")
    End Sub

    <Fact>
    Public Sub ReminderOnAnAppointmentWithATemplate()
        Sql("INSERT INTO Templates (Description, Message) VALUES (@p0, @p1)", "Diary template", "See you soon")
        ' Saved and restored in the Finally, so later tests see the transport they expect.
        Dim transport As C_Messaging.SMSTransportEnum = M_Settings.MySettings.SMSTransport
        M_Settings.MySettings.SMSTransport = C_Messaging.SMSTransportEnum.MobilePhone
        Try
            Using d As New Dialogs
                Dim m As F_Main = OpenMain(d)
                m.rtDiary.Selected = True
                Dim refused As Boolean
                ' One handler answers both the entry form and the template picker that the entry
                ' form opens from inside this handler.
                d.OnForm = Sub(f)
                               Dim p As F_PickTemplate = TryCast(f, F_PickTemplate)
                               If p IsNot Nothing Then
                                   ' Selects the template by its description. IndexOf gives -1 if
                                   ' the template is missing.
                                   p.lstTemplates.SelectedIndex = (From r As DataRowView In p.lstTemplates.Items Select s = r("Description").ToString).ToList().IndexOf("Diary template")
                                   p.OK_Button.PerformClick()
                                   Return
                               End If
                               Dim e As F_DiaryEntry = CType(f, F_DiaryEntry)
                               e.chkReminder.Checked = True
                               e.txtReminderDate.Value = Today.AddDays(6).AddHours(9)
                               ' A number this short is refused, so the form must stay open.
                               e.txtNumber.Text = "12"
                               Enter(f, "With a reminder", "Mr Jones")
                               refused = f.Visible
                               ' With spaces and a dash; the checks below expect it saved as
                               ' +27821234567.
                               e.txtNumber.Text = "082 123-4567"
                               ' Opens F_PickTemplate, which re-enters this handler and puts the
                               ' template's text in as the message.
                               e.cmdTemplate.PerformClick()
                               e.OK_Button.PerformClick()
                           End Sub
                m.rbAddDiary.PerformClick()
                Assert.True(refused)
                CloseMain(d, m)
            End Using
        Finally
            M_Settings.MySettings.SMSTransport = transport
        End Try
        Dim row As DataRow = Sql("SELECT * FROM Diary WHERE Subject = @p0", "With a reminder").Rows(0)
        Assert.Equal("+27821234567", row("CellNumber"))
        Assert.Equal("See you soon", row("Message"))
        Assert.Equal(Today.AddDays(6).AddHours(9), row("ReminderDate"))
        ' The reminder is stored but not flagged as sent.
        Assert.False(CBool(row("Sent")))
    End Sub

    <Fact>
    Public Sub ReminderIsQueuedAtTheGatewayForItsTime()
        Dim at As Date = Today.AddDays(7).AddHours(9)
        ' No credits are given yet, so the first save's reminder is refused.
        Using g As New MyMobileStandIn("diary", "pw")
            Using d As New Dialogs
                Dim m As F_Main = OpenMain(d)
                m.rtDiary.Selected = True
                ' Non-entry forms, such as the message about the refused send, are closed.
                d.OnForm = Sub(f)
                               Dim e As F_DiaryEntry = TryCast(f, F_DiaryEntry)
                               If e Is Nothing Then f.Close() : Return
                               e.chkReminder.Checked = True
                               e.txtReminderDate.Value = at
                               e.txtNumber.Text = "0821234567"
                               e.txtMessage.Text = "Queued for you"
                               Enter(f, "Queued reminder", "Mr Queue")
                           End Sub
                m.rbAddDiary.PerformClick()
                ' Refused for want of credits, it is not flagged as sent; saved again with credits
                ' it goes out, and saved once more, with new notes only, it is not queued again.
                Assert.False(CBool(Sql("SELECT Sent FROM Diary WHERE Subject = @p0", "Queued reminder").Rows(0)(0)))
                g.Control("account", "user", "diary", "credits", "5")
                ' Changes only the notes, so any queuing comes from the reminder already stored.
                d.OnForm = Sub(f)
                               Dim e As F_DiaryEntry = TryCast(f, F_DiaryEntry)
                               If e Is Nothing Then f.Close() : Return
                               e.txtNotes.Text = "Bring the forms"
                               e.OK_Button.PerformClick()
                           End Sub
                ' The first edit sends with credits now in place. The second must not queue again,
                ' as the Single below proves.
                For n As Integer = 1 To 2
                    ' The GUID is looked up on each pass and that appointment is selected before
                    ' Edit.
                    SelectInSchedule(m, Sql("SELECT DiaryGUID FROM Diary WHERE Subject = @p0", "Queued reminder").Rows(0)(0).ToString)
                    m.rbEditDiary.PerformClick()
                Next
                Assert.Equal("Bring the forms", Sql("SELECT Notes FROM Diary WHERE Subject = @p0", "Queued reminder").Rows(0)(0))
                CloseMain(d, m)
            End Using
            Dim sent As DataRow = g.State().Tables("outbox").Rows.Cast(Of DataRow).Single(Function(r) r("data1").ToString.StartsWith("Queued for you"))
            ' Typed as 0821234567, the number reaches the gateway as +27821234567.
            Assert.Equal("+27821234567", sent("numto"))
            ' Formatted in the current culture; a time of Today+7 at 09:00 reads as that date
            ' followed by 09:00.
            Assert.Equal(at.ToString("dd/MMM/yyyy HH:mm"), sent("sendtime"))
        End Using
        ' Checked after the gateway is disposed: the reminder that went out is flagged as sent.
        Assert.True(CBool(Sql("SELECT Sent FROM Diary WHERE Subject = @p0", "Queued reminder").Rows(0)(0)))
    End Sub
End Class
