''' <summary>
''' The SMS jobs against the gateway's stand-in, which each test starts with its own state file and
''' the account shop / pw (no credits until the test sets them).
''' </summary>
<Collection("FendaLia")>
Public Class SmsTests
    Implements IDisposable
    ''' <summary>
    ''' One database is shared by every test in the "FendaLia" collection, so each test keeps its
    ''' rows apart by giving them a surname or text made by Unique.
    ''' </summary>
    Private ReadOnly Db As FendaLiaDb
    ''' <summary>
    ''' xUnit builds a new SmsTests for each fact, so this initializer starts a fresh gateway
    ''' process per test. It has its own port and state file, and its construction rewrites the
    ''' gateway URL and login settings before the test body runs.
    ''' </summary>
    Private ReadOnly Gateway As New MyMobileStandIn("shop", "pw")

    ''' <summary>
    ''' xUnit passes in the collection fixture, whose construction has already run the database
    ''' script and pointed the connection string at it.
    ''' </summary>
    Public Sub New(ByVal Db As FendaLiaDb)
        Me.Db = Db
    End Sub

    ''' <summary>
    ''' Stopping the gateway first kills its process and deletes its state file; the Try/Catch
    ''' inside it also makes a second call harmless, which BatchRefused… relies on.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Gateway.Dispose()
        ' Forms left to the finalizers at the run's end crash Mono's X11 driver: they go now.
        With FendaLia.My.MyProject.Forms
            ' Setting a My.Forms default instance to Nothing disposes it, so the next test's
            ' access builds a new F_Main, F_Login and so on instead of reusing this test's forms.
            .F_Main = Nothing
            .F_Login = Nothing
            .F_Register = Nothing
            .F_Wishes = Nothing
        End With
        ' Collecting and then waiting for finalizers runs any pending form finalizers here, while
        ' the test is still running.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>FendaLia's main form as the program shows it, logged in as admin, on the given tab.</summary>
    Private Shared Function Main(ByVal Tab As Func(Of F_Main, C1.Win.C1Ribbon.RibbonTab)) As F_Main
        ' Show runs the program's start, which opens the login form. LogIn is handed over as the
        ' answer for every form opened inside this scope.
        Using d As New Dialogs
            d.OnForm = AddressOf LogIn
            FendaLia.My.MyProject.Forms.F_Main.Show()
            ' DoEvents lets the start's queued window messages run before the Dialogs scope ends,
            ' so its forms are answered here rather than later.
            Application.DoEvents()
        End Using
        ' The default instance is read again after Show, because Show is what made the program
        ' create and log in this instance.
        Dim m As F_Main = FendaLia.My.MyProject.Forms.F_Main
        ' The caller picks the ribbon tab through the lambda, for example Function(f)
        ' f.rtContacts, so Main stays free of ribbon layout.
        Tab(m).Selected = True
        Return m
    End Function

    ''' <summary>Answers the start's forms: logs in as admin and closes the others.</summary>
    Friend Shared Sub LogIn(ByVal f As Form)
        ' Only the login form gets credentials, the seed user from FendaLia.sql. Closing every
        ' other form lets the start go on.
        If TypeOf f Is F_Login Then
            CType(f, F_Login).txtLoginName.Text = "admin"
            CType(f, F_Login).txtPassword.Text = "master"
            CType(f, F_Login).OK_Button.PerformClick()
        Else
            f.Close()
        End If
    End Sub

    ''' <summary>
    ''' DOB = Nothing is True both for an omitted date and for Date.MinValue. Either way the contact
    ''' gets a 1980 birthday on today's month and day; for example, on 14 March it gets 14/03/1980.
    ''' On 29 February this still works, because 1980 is a leap year.
    ''' </summary>
    Private Function NewContact(ByVal Surname As String, ByVal Cell As String, Optional ByVal Sms As Boolean = True, Optional ByVal DOB As Date = Nothing) As C_Contact
        Dim c As New C_Contact
        c.SetValue("Surname", Surname)
        c.SetValue("FirstName", "Ann")
        c.SetValue("CellPhone", Cell)
        c.SetValue("sendSMS", Sms)
        c.SetValue("DOB", If(DOB = Nothing, New Date(1980, Now.Month, Now.Day), DOB))
        ' The assert makes a failed save stop the test at once, instead of leaving a later query
        ' to find no rows.
        Assert.True(c.Save())
        Return c
    End Function

    ''' <summary>Reads FendaLia's database; @p0, @p1 ... take the values.</summary>
    Private Function Query(ByVal Sql As String, ByVal ParamArray Values As Object()) As DataTable
        ' Each value becomes a parameter named by its position, so Query(sql, a, b) binds @p0 = a
        ' and @p1 = b. With no values no parameters are added. Fill also runs non-SELECT
        ' statements, which is how the Diary INSERT is done, and then leaves the table empty.
        Dim t As New DataTable
        Using a As New SqlClient.SqlDataAdapter(Sql, Db.ConnectionString("FendaLia"))
            For i As Integer = 0 To Values.Length - 1
                a.SelectCommand.Parameters.AddWithValue("@p" & i, Values(i))
            Next
            a.Fill(t)
        End Using
        Return t
    End Function

    Private Function Scalar(ByVal Sql As String, ByVal ParamArray Values As Object()) As Object
        ' Scalar takes column 0 of row 0. An empty result throws, and a NULL comes back as DBNull.
        Return Query(Sql, Values).Rows(0)(0)
    End Function

    Private Shared Function Unique(ByVal Name As String) As String
        ' Eight hex digits of a new GUID are appended, so "Batch" becomes something like "Batch"
        ' plus eight hex characters. Rows left from earlier runs then never match a later test's
        ' filters.
        Return Name & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    Private Function Outbox() As DataRow()
        ' The state file is read afresh on each call, so the result shows whatever the gateway has
        ' written by that moment.
        Return Gateway.State.Tables("outbox").Select()
    End Function

    ''' <summary>Runs Action with the thread's culture set to Name, as on a machine set up so.</summary>
    Friend Shared Sub InCulture(ByVal Name As String, ByVal Action As Action)
        ' Only CurrentCulture is swapped, not CurrentUICulture. The Finally restores it even when
        ' an assertion inside Action throws.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(Name)
        Try
            Action()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub ContactSmsSendsToTheTaggedContactsInOneBatch()
        Dim name As String = Unique("Batch")
        ' The local-format number is expected at the gateway as +27825550101, so this checks the
        ' program's conversion to international form.
        NewContact(name, "082 555 0101")
        ' This second contact has sendSMS False, so it is tagged in the grid but must not be sent;
        ' the single outbox row proves it was skipped.
        NewContact(name, "+27825550102", False)
        Gateway.Control("account", "user", "shop", "credits", "5")
        Dim m As F_Main = Main(Function(f) f.rtContacts)
        m.rbReload.PerformClick()
        ' Column 3 of the contacts grid holds the surname and column 1 the tag box. Only this
        ' test's two contacts are tagged.
        For i As Integer = 0 To m.Grid.RowCount - 1
            If m.Grid(i, 3).ToString = name Then m.Grid(i, 1) = True
        Next
        Using d As New Dialogs
            d.OnForm = Sub(f)
                           CType(f, F_SMS).txtBody.Text = "Hello <<FirstName>> <<Surname>>"
                           CType(f, F_SMS).OK_Button.PerformClick()
                       End Sub
            ' The button follows the registration; the job begins behind the check.
            Assert.False(m.rbContactSMS.Enabled)
            ' The button is forced on because the copy is unregistered. The assert above proves
            ' the program itself leaves it off.
            m.rbContactSMS.Enabled = True
            m.rbContactSMS.PerformClick()
            ' Five credits minus one message gives the "Credits available: 4" in the summary.
            Assert.Equal("Send SMS: Messages sent: 1" & vbCrLf & "Messages failed: 0" & vbCrLf & "Credits available: 4", d.Shown.Single)
        End Using
        ' The placeholders are filled from the contact, giving "Hello Ann " followed by the unique
        ' surname.
        Assert.Equal({"+27825550101", "Hello Ann " & name}, {Outbox.Single()("numto"), Outbox.Single()("data1")})
        ' SentItems stores the recipient as "Surname, FirstName".
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM SentItems WHERE Address = @p0 AND Message = @p1 AND Recipient = @p2", "+27825550101", "Hello Ann " & name, name & ", Ann"))
    End Sub

    <Fact>
    Public Sub BatchRefusedForCreditsLogsBadNumbersAndNeedsTheGateway()
        Dim name As String = Unique("Refused")
        NewContact(name, "+27825550103")
        ' "12" is rejected as a cell number before the gateway is asked.
        NewContact(name, "12")
        ' One credit is too few, because the 161-character body below needs two.
        Gateway.Control("account", "user", "shop", "credits", "1")
        ' The sender takes the contacts' rows, names CellPhone as the column holding numbers, and
        ' gets an empty third argument.
        Dim s As New C_SMSSender(Query("SELECT ContactGUID, sendSMS, CellPhone FROM Contacts WHERE Surname = @p0", name), "CellPhone", "")
        s.LogErrors = True
        Using d As New Dialogs
            ' 161 characters cost two credits.
            d.OnForm = Sub(f)
                           CType(f, F_SMS).txtBody.Text = New String("x"c, 161)
                           CType(f, F_SMS).OK_Button.PerformClick()
                       End Sub
            ' Edit returns True once the SMS form is confirmed with OK.
            Assert.True(s.Edit())
            ' The log opens in Notepad.exe: its stand-in, first on PATH as the start command puts it.
            Dim paths As String = Environment.GetEnvironmentVariable("PATH")
            ' The ':' separator is the Unix PATH form. The old PATH is put back in the Finally, so
            ' later tests do not find the Notepad program first.
            Environment.SetEnvironmentVariable("PATH", Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/Notepad/bin/Debug/net10.0")) & ":" & paths)
            Try
                s.SendMessagesBatch()
            Finally
                Environment.SetEnvironmentVariable("PATH", paths)
            End Try
            ' With LogErrors set, no dialog is shown, so failures can only be seen in the log file
            ' and in the counters.
            Assert.Empty(d.Shown)
        End Using
        ' Its window shows the log; closed here through the X server (x11-utils).
        Dim window As String = Nothing
        ' The loop polls up to 100 times at 100 ms, about ten seconds, for the window to appear.
        For i As Integer = 1 To 100
            Dim info As New Diagnostics.ProcessStartInfo("xwininfo", "-root -tree")
            info.UseShellExecute = False
            info.RedirectStandardOutput = True
            ' xwininfo -tree prints one window per line, with the title in quotes and the window
            ' id as the first token.
            window = Diagnostics.Process.Start(info).StandardOutput.ReadToEnd.Split(CChar(vbLf)).FirstOrDefault(Function(l) l.Contains("""SMSErrors.log - Notepad"""))
            If window IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(window)
        ' xkill -id closes that window by its id, so no Notepad process outlives the test.
        Diagnostics.Process.Start("xkill", "-id " & window.Trim.Split(" "c)(0)).WaitForExit()
        Assert.Empty(Outbox)
        ' The gateway's refusal is logged after the bad number; both count as failed.
        Assert.Equal("12, Invalid cell number" & vbCrLf & ", Insufficient credits", File.ReadAllText(Path.Combine(Application.StartupPath, "SMSErrors.log")).Trim)
        ' Both contacts count: the bad number and the refused good one, giving Total 2, Sent 0,
        ' Failed 2.
        Assert.Equal({2, 0, 2}, {s.Total, s.Sent, s.Failed})
        ' The helper builds a new sender for this test's contacts whose number matches the LIKE
        ' pattern, and answers its SMS form with "Hi". "%" matches both contacts; "+%" matches
        ' only the +27 one.
        Dim prepared = Function(Cell As String) As C_SMSSender
                           Dim b As New C_SMSSender(Query("SELECT ContactGUID, sendSMS, CellPhone FROM Contacts WHERE Surname = @p0 AND CellPhone LIKE @p1", name, Cell), "CellPhone", "")
                           Using d As New Dialogs
                               d.OnForm = Sub(f)
                                              CType(f, F_SMS).txtBody.Text = "Hi"
                                              CType(f, F_SMS).OK_Button.PerformClick()
                                          End Sub
                               Assert.True(b.Edit())
                           End Using
                           Return b
                       End Function
        ' With credits the good number goes out at the dialog's date, in the gateway's format
        ' whatever the culture.
        Gateway.Control("account", "user", "shop", "credits", "5")
        ' The same two contacts with five credits give {2, 1, 1}: the good number goes out and
        ' "12" still fails.
        s = prepared("%")
        Using d As New Dialogs
            InCulture("de-DE", AddressOf s.SendMessagesBatch)
            Assert.StartsWith("Send SMS: Messages sent: 1", d.Shown.Single)
        End Using
        ' The dialog's date is sent at 00:00 in the invariant format. For example, 6 May 2030
        ' gives "06/May/2030 00:00". Under de-DE, MMM would give a German month name, so this
        ' proves the culture is ignored.
        Assert.Equal(Today.ToString("dd/MMM/yyyy", Globalization.CultureInfo.InvariantCulture) & " 00:00", Outbox.Single()("sendtime"))
        Assert.Equal({2, 1, 1}, {s.Total, s.Sent, s.Failed})
        ' A gateway lost once the batch has begun (here by a message that its loop's events take)
        ' is reported in Results.
        s = prepared("+%")
        ' The hidden control is created so that it has a handle; without one, BeginInvoke would
        ' throw. Gateway.Dispose is queued and runs only when the batch's loop pumps messages, so
        ' the gateway dies after the batch has begun.
        Using d As New Dialogs, post As New Control
            post.CreateControl()
            post.BeginInvoke(New Action(AddressOf Gateway.Dispose))
            s.SendMessagesBatch()
            Assert.Equal("Unable to send SMS: Connection error", d.Shown.Single)
        End Using
        ' Results holds one entry, for the single matching contact.
        Assert.Single(s.Results)
        ' The gateway is already gone; this second Dispose is swallowed by its Try/Catch. The next
        ' batch then finds no service at all.
        Gateway.Dispose()
        s.SendMessagesBatch()
        Assert.Equal("Unable to connect to SMS service", s.Results.Cast(Of C_SMSResultMessage).Last.ErrMsg)
    End Sub

    <Fact>
    Public Sub SendStrStrCutsUnregisteredTextAndGivesTheGatewaysErrors()
        ' C_MyMobile returns the gateway's own text as its result, such as "OK" or an error
        ' string.
        Dim mm As New C_MyMobile
        Assert.Equal("Insufficient credits", mm.Send("+27825550104", "Hi", Now))
        Gateway.Control("account", "user", "shop", "credits", "3")
        ' The 150-character body is cut to 140 characters before the suffix is added. The date 2
        ' January 2030 14:05 must arrive as "02/Jan/2030 14:05" even under de-DE.
        InCulture("de-DE", Sub() Assert.Equal("OK", mm.Send("+27825550104", New String("x"c, 150), New Date(2030, 1, 2, 14, 5, 0))))
        Dim sent As DataRow = Outbox.Single
        Assert.Equal(New String("x"c, 140) & " www.smsapp.example", sent("data1"))
        Assert.Equal("02/Jan/2030 14:05", sent("sendtime"))
        Assert.True(Guid.TryParse(sent("customerid"), Nothing))
        ' Three credits minus the one message just sent leaves 2.
        Assert.Equal(2D, mm.GetSMSCredits)
        Assert.Equal("Invalid number", mm.Send("12", "Hi", Now))
        M_Settings.MySettings.MyMobilePassword = "wrong"
        ' C_SMS reaches the same gateway with the settings' login, so the wrong password comes
        ' back as the gateway's error text.
        Assert.Equal("Invalid username or password", New C_SMS().SendMessage("+27825550104", "Hi", Now))
        Using d As New Dialogs
            ' A failed balance call gives 0 and shows one message starting "Get balance: ".
            Assert.Equal(0D, mm.GetSMSCredits)
            Assert.StartsWith("Get balance: ", d.Shown.Single)
        End Using
    End Sub

    <Fact>
    Public Sub BirthdaySmsFromATemplate()
        Dim name As String = Unique("Birthday")
        NewContact(name, "+27825550105")
        Gateway.Control("account", "user", "shop", "credits", "20")
        ' TemplateID -1 opens the form for a new template.
        Dim t As New F_Template With {.TemplateID = -1}
        t.Show()
        t.txtDescription.Text = name
        t.txtMessage.Text = "Happy birthday <<FirstName>>"
        t.OK_Button.PerformClick()
        ' The template is reopened by the ID read from the database, to prove the message text was
        ' saved.
        t = New F_Template With {.TemplateID = Scalar("SELECT TemplateID FROM Templates WHERE Description = @p0", name)}
        t.Show()
        Assert.Equal("Happy birthday <<FirstName>>", t.txtMessage.Text)
        t.Close()
        Dim m As F_Main = Main(Function(f) f.rtContacts)
        Using d As New Dialogs
            d.OnForm = Sub(f)
                           ' The picker opened by cmdTemplate arrives in the same handler. There
                           ' it is answered by the row whose Description is this test's name,
                           ' before the wishes form's OK is pressed.
                           If TypeOf f Is F_Wishes Then
                               CType(f, F_Wishes).cmdTemplate.PerformClick()
                               CType(f, F_Wishes).OK_Button.PerformClick()
                           ElseIf TypeOf f Is F_PickTemplate Then
                               Dim p As F_PickTemplate = f
                               ' First throws if the new template is not in the list.
                               p.lstTemplates.SelectedIndex = Enumerable.Range(0, p.lstTemplates.Items.Count).First(Function(i) p.lstTemplates.Items(i)("Description") = name)
                               p.OK_Button.PerformClick()
                           Else
                               f.Close()
                           End If
                       End Sub
            m.rbWishes.PerformClick()
        End Using
        Assert.Contains(Outbox, Function(r) r("numto") = "+27825550105" AndAlso r("data1") = "Happy birthday Ann www.smsapp.example")
        ' Exactly one SentItems row shows that this contact's wish was logged once.
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM SentItems WHERE Recipient = @p0", name & ", Ann"))
        ' Over New Year a January birthday goes out on its day in the new year.
        NewContact(Unique("January"), "+27825550110", DOB:=New Date(1980, 1, 2))
        Gateway.Control("account", "user", "shop", "credits", "1000")
        Using d As New Dialogs
            d.OnForm = Sub(f)
                           If TypeOf f Is F_Wishes Then
                               ' The range runs from 28 December to 5 January of the next year.
                               CType(f, F_Wishes).dtStart.Value = New Date(Today.Year, 12, 28)
                               CType(f, F_Wishes).dtEnd.Value = New Date(Today.Year + 1, 1, 5)
                               CType(f, F_Wishes).OK_Button.PerformClick()
                           Else
                               f.Close()
                           End If
                       End Sub
            m.rbWishes.PerformClick()
        End Using
        ' If the current year is Y, the January contact is expected at "02/Jan/" plus Y+1 and "
        ' 08:00". The filter on its number ignores other contacts whose birthdays also fall in the
        ' range.
        Assert.Equal(New Date(Today.Year + 1, 1, 2, 8, 0, 0).ToString("dd/MMM/yyyy HH:mm", Globalization.CultureInfo.InvariantCulture), Outbox.Single(Function(r) r("numto") = "+27825550110")("sendtime"))
    End Sub

    <Fact>
    Public Sub TemplateNewAndDeleteFromTheRibbonBehindRegistration()
        Dim name As String = Unique("Template")
        Dim m As F_Main = Main(Function(f) f.rtMessages)
        ' The lambda lists column 1, the descriptions, of whatever the grid shows when it is
        ' called.
        Dim shown = Function() Enumerable.Range(0, m.Grid.RowCount).Select(Function(i) m.Grid(i, 1).ToString).ToList
        Assert.False(m.rgTemplates.Enabled)
        ' The group is forced on after the assert proves the unregistered copy leaves it off.
        m.rgTemplates.Enabled = True
        m.rbViewTemplates.PerformClick()
        Using d As New Dialogs
            d.OnForm = Sub(f)
                           CType(f, F_Template).txtDescription.Text = name
                           CType(f, F_Template).txtMessage.Text = "See you"
                           CType(f, F_Template).OK_Button.PerformClick()
                       End Sub
            m.rbNewTemplate.PerformClick()
            ' The new template's row is selected by its position in the refreshed grid.
            m.Grid.Row = shown().IndexOf(name)
            m.rbDeleteTemplate.PerformClick()
            Assert.Equal("Delete template: Confirm delete", d.Shown.Single)
        End Using
        m.rbViewTemplates.PerformClick()
        Assert.DoesNotContain(name, shown())
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Templates WHERE Description = @p0", name))
        ' The message bank's view leaves the template buttons off.
        m.rgMessageBank.Enabled = True
        m.rbMBView.PerformClick()
        ' Showing the message bank view leaves template editing unavailable.
        Assert.False(m.rbEditTemplate.Enabled)
    End Sub

    <Fact>
    Public Sub MessageBankSeriesGoesOutOneADayWhenTheCreditsSuffice()
        Dim name As String = Unique("Series")
        NewContact(name, "+27825550106")
        ' Main is called only to run the start and log in; the form it returns is not needed.
        Main(Function(f) f.rtMessages)
        Dim n As Integer
        Using d As New Dialogs
            d.OnForm = Sub(f)
                           ' Each opening of the message dialog gets the next number. Three adds
                           ' give Tip 1, 2 and 3. Deleting row 1 removes Tip 2. Editing row 1, now
                           ' Tip 3, opens the dialog a fourth time and sets it to Tip 4, leaving
                           ' {Tip 1, Tip 4}.
                           n += 1
                           CType(f, F_MessageBankMessage).txtMessage.Text = "Tip " & n
                           CType(f, F_MessageBankMessage).OK_Button.PerformClick()
                       End Sub
            ' An empty CategoryGUID makes the form create a new category.
            Dim mb As New F_MessageBank With {.CategoryGUID = ""}
            mb.Show()
            mb.txtCategoryName.Text = name
            mb.cmdAddMessage.PerformClick()
            mb.cmdAddMessage.PerformClick()
            mb.cmdAddMessage.PerformClick()
            ' Messages added in this sitting are deleted and edited before OK.
            mb.tgMessages.Row = 1
            mb.cmdDeleteMessage.PerformClick()
            Assert.Equal("Delete message: OK to delete message?", d.Shown.Single)
            mb.tgMessages.Row = 1
            mb.cmdEditMessage.PerformClick()
            Assert.Equal({"Tip 1", "Tip 4"}, Enumerable.Range(0, mb.tgMessages.RowCount).Select(Function(i) mb.tgMessages(i, 3)))
            mb.OK_Button.PerformClick()
        End Using
        Dim category As Object = Scalar("SELECT CategoryGUID FROM MessageBankCategories WHERE CategoryName = @p0", name)
        Dim contacts As DataTable = Query("SELECT ContactID, Surname, FirstName, CellPhone FROM Contacts WHERE Surname = @p0", name)
        ' The two messages need two credits. With one credit OK stays disabled; with two it sends,
        ' so only the second pass fills the outbox.
        For Each credits As Integer In {1, 2}
            Gateway.Control("account", "user", "shop", "credits", credits)
            Dim f As New F_SendStandardMessage(contacts)
            f.Show()
            f.cboMessageCategory.SelectedValue = category
            Assert.Contains("A total of 2 credits are needed", f.lblMessage.Text)
            Assert.Equal(credits = 2, f.OK_Button.Enabled)
            Using d As New Dialogs
                ' The series starts on 6 May 2030 and goes out one message a day, giving 06 and 07
                ' May.
                f.dtDOB.Value = New Date(2030, 5, 6)
                f.OK_Button.PerformClick()
            End Using
            ' The form may still be open after OK, as in the one-credit pass, so it is closed
            ' here.
            If f.Visible Then f.Close()
        Next
        Assert.Equal({"Tip 1", "Tip 4"}, Outbox.Select(Function(r) r("data1").ToString.Replace(" www.smsapp.example", "")))
        Assert.Equal({"06/May/2030", "07/May/2030"}, Outbox.Select(Function(r) r("sendtime").ToString.Substring(0, 11)))
        ' Deleting the category must also remove its messages, as the count below checks.
        Call New C_MessageBankCategories(category.ToString).Delete()
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM MessageBank WHERE CategoryGUID = @p0", category))
    End Sub

    <Fact>
    Public Sub MessageBankCategorySavedAgainEditsItsRowsAndAMissingOneIsAnError()
        Dim c As New C_MessageBankCategories, name As String = Unique("Twice")
        ' Saving first under a changed name lets the later save prove the category row is updated
        ' in place.
        c.CategoryName = name & "?"
        c.Save()
        Dim m As New C_MessageBank(Nothing, c.CategoryGUID)
        m.Message = "One"
        c.Messages.Add(m)
        c.Save()
        c.CategoryName = name
        m.Message = "Two"
        c.Save()
        ' The GUID string is converted to a Guid so that the parameter matches the column's
        ' uniqueidentifier type.
        Assert.Equal(name, Scalar("SELECT CategoryName FROM MessageBankCategories WHERE CategoryGUID = @p0", New Guid(c.CategoryGUID)))
        Assert.Equal("Two", Scalar("SELECT Message FROM MessageBank WHERE CategoryGUID = @p0", New Guid(c.CategoryGUID)))
        Using d As New Dialogs
            ' Loading a category or message by an unknown GUID must throw. Dialogs takes any
            ' message shown while it does.
            Assert.ThrowsAny(Of Exception)(Function() New C_MessageBankCategories(Guid.NewGuid.ToString))
            Assert.ThrowsAny(Of Exception)(Function() New C_MessageBank(Guid.NewGuid.ToString, Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub SentLogIsFilteredPrintedAndCleared()
        Dim text As String = Unique("Log ")
        Gateway.Control("account", "user", "shop", "credits", "1")
        Dim m As F_Main = Main(Function(f) f.rtMessages)
        Dim msg As New C_Message With {.Type = C_Messaging.MessageTypeEnum.SMS, .Body = text, .SendTime = Now}
        ' Recipient ID -1 is passed for a number that has no contact behind it.
        msg.Recipients.Add(New C_Recipient(-1, "Log, Ann", "+27825550107"))
        ' Send returns the number of messages sent, here 1 for the one recipient.
        Assert.Equal(1, msg.Send(Nothing, False))
        Using d As New Dialogs
            d.OnForm = Sub(f)
                           If TypeOf f Is F_MessageFilter Then
                               CType(f, F_MessageFilter).txtMessage.Text = text
                               CType(f, F_MessageFilter).OK_Button.PerformClick()
                           Else
                               f.Close()
                           End If
                       End Sub
            m.rbSMSSent.PerformClick()
            m.rbMessageFilter.PerformClick()
            ' The filter on the unique text leaves only this test's row in the grid.
            Assert.Equal(1, m.Grid.RowCount)
            m.rbPrintMessages.PerformClick()
            m.rbClear.PerformClick()
            Assert.Equal("Clear Sent messages: Delete shown items?", d.Shown.Single)
        End Using
        ' Clearing removes the shown rows from SentItems.
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM SentItems WHERE Message = @p0", text))
    End Sub

    <Fact>
    Public Sub InboxStoresRepliesAndStopTurnsSmsOff()
        Dim c As C_Contact = NewContact(Unique("Stop"), "+27825550108")
        Gateway.Control("inbound", "user", "shop", "numfrom", "+27825550108", "text", "Thanks")
        Gateway.Control("inbound", "user", "shop", "numfrom", "+27825550108", "text", "STOP")
        ' Resetting the counter to 0 makes the program fetch every reply the gateway holds.
        M_Settings.MySettings.LastMessageRead = 0
        Dim m As F_Main = Main(Function(f) f.rtMessages)
        m.rbSMSReceived.PerformClick()
        Assert.Equal("Received messages", m.Grid.Caption)
        ' The inbox stores the sender's number without its leading '+', and keeps the replies in
        ' arrival order.
        Assert.Equal({"Thanks", "STOP"}, Query("SELECT Message FROM SMSInbox WHERE Number = @p0 ORDER BY SMSID", "27825550108").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        ' The STOP reply turns SMS off for the contact who sent it.
        Assert.Equal(False, Scalar("SELECT sendSMS FROM Contacts WHERE ContactGUID = @p0", c.GetValue("ContactGUID")))
        Assert.Equal(2, M_Settings.MySettings.LastMessageRead)
        ' Only replies after the last one read come again.
        Gateway.Control("inbound", "user", "shop", "numfrom", "+27825550108", "text", "Later")
        m.rbSMSReceived.PerformClick()
        ' Only "Later" is new since counter 2, so the inbox gains one row, making 3, and the
        ' counter moves to 3.
        Assert.Equal(3, Scalar("SELECT COUNT(*) FROM SMSInbox WHERE Number = @p0", "27825550108"))
        Assert.Equal(3, M_Settings.MySettings.LastMessageRead)
    End Sub

    <Fact>
    Public Sub SendDateIsTheDateShownInTheCalendar()
        Using d As New Dialogs, f As New F_GetDate
            d.OnForm = Sub(x) CType(x, F_GetDate).OK_Button.PerformClick()
            ' The calendar opens on today, so OK with no change yields today's date.
            Assert.Equal(DialogResult.OK, f.ShowDialog())
            Assert.Equal(Today, f.SendDate)
        End Using
    End Sub

    <Fact>
    Public Sub BalanceComesFromTheGateway()
        Gateway.Control("account", "user", "shop", "credits", "42")
        Dim m As F_Main = Main(Function(f) f.rtTools)
        Using d As New Dialogs
            m.rbBulkBalance.PerformClick()
            ' The balance shown is the 42 credits just set on the gateway.
            Assert.Equal("SMS credit balance: You have 42 credits available", d.Shown.Single)
        End Using
        ' The inbox counter's reset is for the BulkSMS transport only.
        Assert.False(m.tbBulkReset.Visible)
    End Sub

    <Fact>
    Public Sub DueRemindersAndRepeatingMessagesShowAtStart()
        Dim name As String = Unique("Due")
        Dim c As C_Contact = NewContact(name, "+27825550109")
        Gateway.Control("account", "user", "shop", "credits", "2")
        ' A due repeating message for this contact; the program shows it at start.
        Dim r As New C_RepeatingMessage With {.MessageGUID = Guid.NewGuid, .ContactGUID = New Guid(c.GetValue("ContactGUID").ToString), .RecipientName = name, .CellPhone = "+27825550109", .Message = "Pills due"}
        r.Save()
        ' A diary reminder dated tomorrow, for the reminders form at start.
        Query("INSERT INTO Diary (DiaryGUID, ApptWith, CellNumber, ReminderDate, Message) VALUES (@p0, @p1, @p2, @p3, @p4)",
              Guid.NewGuid.ToString, name, "+27825550109", Now.Date.AddDays(1), "See you")
        ' okEnabled starts True, so the final assert also fails if the reminders form never
        ' appears.
        Dim reminders As New List(Of String), okEnabled As Boolean = True
        Using d As New Dialogs
            d.OnForm = Sub(f)
                           If TypeOf f Is F_Reminders Then
                               Dim g As C1.Win.C1TrueDBGrid.C1TrueDBGrid = CType(f, F_Reminders).Grid
                               ' Column 4 of the reminders grid holds the names, among them this
                               ' test's ApptWith.
                               reminders.AddRange(Enumerable.Range(0, g.RowCount).Select(Function(i) g(i, 4).ToString))
                               okEnabled = CType(f, F_Reminders).OK_Button.Enabled
                               CType(f, F_Reminders).Cancel_Button.PerformClick()
                           ElseIf TypeOf f Is F_Repeats Then
                               For Each due As C_RepeatingMessage In CType(f, F_Repeats).Repeats.Items
                                   ' Only this test's message is ticked, so due messages left by
                                   ' other runs are not sent.
                                   due.Tag = due.MessageGUID = r.MessageGUID
                               Next
                               ' A second click, queued while the loop pumps events, sends nothing more.
                               f.BeginInvoke(New Action(AddressOf CType(f, F_Repeats).cmdSend.PerformClick))
                               CType(f, F_Repeats).cmdSend.PerformClick()
                           Else
                               LogIn(f)
                           End If
                       End Sub
            ' The program's own instance, which the sending code reports its progress on.
            Dim m As F_Main = FendaLia.My.MyProject.Forms.F_Main
            m.Show()
            Application.DoEvents()
            ' "1 of " shows that one message went out, in spite of the second click.
            Assert.StartsWith("Repeating messages: 1 of ", d.Shown.Single)
            m.Dispose()
        End Using
        Assert.Contains(name, reminders)
        ' Sending reminders needs a registered copy.
        Assert.False(okEnabled)
        Assert.Equal("Pills due www.smsapp.example", Outbox.Single()("data1"))
        ' Sending moves the message's next date to 28 days from today.
        Assert.Equal(Now.Date.AddDays(28), Scalar("SELECT NextDate FROM RepeatingMessages WHERE MessageGUID = @p0", r.MessageGUID))
    End Sub
End Class
