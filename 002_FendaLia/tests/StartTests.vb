''' <summary>
''' The start sequence's parts: settings, login, rights, and the SQL literals that
''' C_Data writes.
''' </summary>
<Collection("FendaLia")>
Public Class StartTests
    Private ReadOnly Db As FendaLiaDb

    Public Sub New(ByVal Db As FendaLiaDb)
        Me.Db = Db
    End Sub

    ''' <summary>
    ''' Save writes settings.xml first, so the checks below read what Save itself produces. The file
    ''' may contain neither the database name nor the server in plain text. A fresh C_Settings must
    ''' still read back exactly the fixture's connection string.
    ''' </summary>
    <Fact>
    Public Sub ConnectionStringIsKeptEncryptedAcrossSaveAndLoad()
        M_Settings.MySettings.Save()
        Dim text As String = File.ReadAllText(Path.Combine(Application.StartupPath, "settings.xml"))
        Assert.DoesNotContain("Database=FendaLia", text)
        Assert.DoesNotContain(Db.Server, text)
        Assert.Equal(Db.ConnectionString("FendaLia"), New C_Settings().ConnectionString)
    End Sub

    <Fact>
    Public Sub LoginAndTheRightsItGives()
        Using d As New Dialogs
            ' The handler fills in the admin credentials and presses OK. An empty Shown list
            ' afterwards means nothing else was recorded while the login dialog ran.
            d.OnForm = Sub(f)
                           CType(f, F_Login).txtLoginName.Text = "admin"
                           CType(f, F_Login).txtPassword.Text = "master"
                           CType(f, F_Login).OK_Button.PerformClick()
                       End Sub
            ' Clearing CurrentUser first makes sure the asserted LoginName and Tools right come
            ' from this login, not from an earlier test.
            M_Common.CurrentUser = Nothing
            Call New F_Login().ShowDialog()
            Assert.Empty(d.Shown)
            Assert.Equal("admin", CurrentUser.LoginName)
            Assert.True(CurrentUser(C_User.PrivilegeEnum.Tools))

            ' A user granted only Login and Send shows that rights are kept per privilege. After a
            ' fresh login, Send is set and Tools is not.
            Dim clerk As New C_User
            clerk.LoginName = "clerk"
            clerk.Password = "pw"
            clerk.Grant(C_User.PrivilegeEnum.Login)
            clerk.Grant(C_User.PrivilegeEnum.Send)
            Assert.True(clerk.Save())
            ' Saved again, the new user is updated, not inserted twice.
            clerk.Grant(C_User.PrivilegeEnum.Send)
            Assert.True(clerk.Save())
            Dim u As New C_User
            Assert.True(u.Login("clerk", "pw"))
            Assert.True(u(C_User.PrivilegeEnum.Send))
            Assert.False(u(C_User.PrivilegeEnum.Tools))
            ' The password is compared case-sensitively: "PW" fails where "pw" succeeded.
            Assert.False(New C_User().Login("clerk", "PW"))
            ' A user saved without a password gets no known one.
            Dim nopw As New C_User
            nopw.LoginName = "nopw"
            nopw.Grant(C_User.PrivilegeEnum.Login)
            Assert.True(nopw.Save())
            ' Trying the admin's password here shows the password-less user did not end up with
            ' it.
            Assert.False(New C_User().Login("nopw", "master"))
            ' Only a stored user is deleted: not a new one, nor one whose login failed.
            Assert.False(New C_User().Delete())
            Dim wrong As New C_User
            Assert.False(wrong.Login("clerk", "PW"))
            Assert.False(wrong.Delete())
            ' The failed login and the refused Delete on it leave clerk stored, as this successful
            ' login shows.
            Assert.True(u.Login("clerk", "pw"))
        End Using
    End Sub

    <Fact>
    Public Sub LiteralsOfMSQLFormattingGoThroughCData()
        Dim data As New C_Data(M_Settings.MySettings.ConnectionString, "admin", "Contacts", "ContactID")
        Dim dob As New Date(1981, 3, 14, 7, 45, 30)
        ' The literal helpers called with True are relied on to supply the separating comma, since
        ' the text puts none between the GUID, surname and date literals. The apostrophe in
        ' O'Brien must come out quoted for the statement to parse.
        Assert.True(data.Exec("INSERT INTO Contacts (ContactGUID, Pick, Surname, DOB) VALUES (" & SQLGUID(Guid.NewGuid.ToString, True) &
                              "0, " & SQLString("O'Brien", True) & SQLDate(dob, False) & ")"))
        ' The range runs from midnight of dob's day up to one second past 07:45:30. It finds the
        ' row only if the stored DOB keeps its time of day. Reading it back equal to dob checks
        ' that the seconds survive.
        Dim ds As DataSet = data.Fetch("SELECT * FROM Contacts WHERE Surname = " & SQLString("O'Brien") &
                                       " AND DOB >= " & SQLDateOnly(dob) & " AND DOB < " & SQLDateTime(dob.AddSeconds(1), False))
        Assert.Equal(dob, ds.Tables(0).Rows(0)("DOB"))
        ' The command was logged with SQLDateTime's literal.
        Assert.Equal(Now.Date, CDate(Db.Scalar("SELECT MAX(EntryTime) FROM LOGS")).Date)
    End Sub

    <Fact>
    Public Sub UpdateWritesEachColumnTypeAndKeepsTheRowsThatFail()
        ' K is the primary key, so adding a second "a" later makes exactly that row fail on the
        ' server.
        Db.Scalar("CREATE TABLE Kinds (K nvarchar(10) NOT NULL PRIMARY KEY, Amount decimal(9,2), Bytes varbinary(8), Span time)")
        ' The thread culture is kept so the Finally block can restore it after the run under
        ' de-DE, where 2.25 would print as "2,25".
        Dim data As New C_Data(M_Settings.MySettings.ConnectionString, "admin", "Kinds", "K"), culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' WHERE 1=0 returns no rows but the full schema, so the table has the four columns to add
        ' rows into.
        Dim ds As DataSet = data.Fetch("SELECT * FROM Kinds WHERE 1=0"), t As DataTable = ds.Tables(0), ok As Boolean, failed As String
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            t.Rows.Add("a", 1.5D, New Byte() {1, 171}, New TimeSpan(0, 9, 30, 15, 250))
            Assert.True(data.Update(ds), data.LastError)
            t.Rows(0)("Amount") = 2.25D
            t.Rows(0)("Bytes") = New Byte() {255}
            t.Rows(0)("Span") = New TimeSpan(17, 5, 0)
            ' The rows are now a modified "a", a duplicate "a" and a new "b". Only the duplicate
            ' can fail, so the result must be decided row by row.
            t.Rows.Add("a", 7D)
            t.Rows.Add("b", 3D)
            ok = data.Update(ds)
            failed = data.LastError
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
        ' The second "a" fails on its key: the result and the error are its own, and it stays to be written.
        Assert.False(ok)
        Assert.NotEqual("", failed)
        ' Unchanged, Added, Unchanged means changes were accepted for each row that was written,
        ' while the failing row keeps its Added state.
        Assert.Equal("Unchanged|Added|Unchanged", String.Join("|", t.Rows.Cast(Of DataRow).Select(Function(r) r.RowState)))
        Dim rows As DataRowCollection = data.Fetch("SELECT * FROM Kinds ORDER BY K").Tables(0).Rows
        ' decimal(9,2) brings 3 back as 3.00, and the time column returns 17:05:00. That shows the
        ' updated values were written under de-DE without being garbled.
        Assert.Equal("a|2.25|17:05:00|b|3.00", String.Join("|", rows(0)("K"), rows(0)("Amount"), rows(0)("Span"), rows(1)("K"), rows(1)("Amount")))
        Assert.Equal(New Byte() {255}, rows(0)("Bytes"))
        ' A server out of reach fails the update and keeps the change.
        data.Connectionstring = "Data Source=127.0.0.1,1;Initial Catalog=FendaLia;User ID=sa;Password=x;Connect Timeout=2"
        ' Rows(2) is "b", which is Unchanged after the earlier update, so Modified afterwards
        ' shows the failed update left the change pending.
        t.Rows(2)("Amount") = 4D
        Assert.False(data.Update(ds))
        Assert.Equal(DataRowState.Modified, t.Rows(2).RowState)
    End Sub

    <Fact>
    Public Sub UpdateScriptRunsAtStartToItsLastBatch()
        ' The random name lets the count below see only this test's rows.
        Dim script As String = Path.Combine(Application.StartupPath, "DBUpdate.sql"), name As String = "Upd" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' The first batch ends with GO. A tab-indented comment line follows. The last statement
        ' spans two lines with no closing GO, so a count of 2 requires that last batch to run too.
        File.WriteAllText(script, "INSERT INTO Categories (Description) VALUES ('" & name & "')" & vbCrLf & "GO" & vbCrLf & vbTab & "-- no GO after the last batch" & vbCrLf &
                          "INSERT INTO Categories (Description)" & vbCrLf & "VALUES ('" & name & "')" & vbCrLf)
        Using d As New Dialogs
            d.OnForm = AddressOf SmsTests.LogIn
            ' Creating and disposing F_Main is enough to run the script, with SmsTests.LogIn
            ' answering the login.
            Call New F_Main().Dispose()
        End Using
        Assert.Equal(2, CInt(DiaryTests.Sql("SELECT COUNT(*) FROM Categories WHERE Description = @p0", name).Rows(0)(0)))
        Assert.False(File.Exists(script))
    End Sub
End Class
