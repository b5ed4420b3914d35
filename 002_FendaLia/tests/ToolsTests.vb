''' <summary>
''' The Tools tab: lookup codes, users and privileges, settings, backup and restore; the start's
''' connection, DBUpdate.sql and registration, with the jobs an unregistered copy keeps off.
''' </summary>
<Collection("FendaLia")>
Public Class ToolsTests
    ''' <summary>
    ''' The database fixture, supplied by xUnit through the constructor; its Server, DataDir and
    ''' connection string are what the tests compare against.
    ''' </summary>
    Private ReadOnly Db As FendaLiaDb

    Public Sub New(ByVal Db As FendaLiaDb)
        Me.Db = Db
    End Sub

    Private Shared Function Sql(ByVal Text As String, ByVal ParamArray Args() As Object) As DataTable
        Return DiaryTests.Sql(Text, Args)
    End Function

    ''' <summary>Answers an InputBox with Text and OK.</summary>
    Private Shared Sub Answer(ByVal f As Form, ByVal Text As String)
        ' Single fails unless the form has exactly one TextBox, so a different form than expected
        ' surfaces as an exception rather than a silent wrong answer.
        f.Controls.OfType(Of TextBox).Single.Text = Text
        f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
    End Sub

    <Fact>
    Public Sub LookupCodesAddEditAndDelete()
        ' The two InputBox answers, in order: "Prof" for Add, then "Professor" for Edit.
        Dim inputs As New Queue(Of String)({"Prof", "Professor"})
        Dim listed As New List(Of String)
        Using d As New Dialogs
            Dim m As F_Main = DiaryTests.OpenMain(d)
            m.rtTools.Selected = True
            d.OnForm = Sub(f)
                           Dim c As F_Codes = TryCast(f, F_Codes)
                           ' Any form that is not F_Codes is treated as an InputBox and given the
                           ' next queued answer. The Return keeps the codes-form steps from
                           ' running for it.
                           If c Is Nothing Then Answer(f, inputs.Dequeue()) : Return
                           ' CategoryEnum.Title is used directly as a list index, so the combo's
                           ' item order has to match the enum.
                           c.cboCats.SelectedIndex = CategoryEnum.Title
                           c.cmdAdd.PerformClick()
                           c.lstCodes.SelectedIndex = c.lstCodes.FindStringExact("Prof")
                           c.cmdEdit.PerformClick()
                           ' The list is captured after the edit and before the delete, so it
                           ' should hold "Professor" and no longer "Prof".
                           listed.AddRange(From r As DataRowView In c.lstCodes.Items Select s = r("Description").ToString)
                           c.lstCodes.SelectedIndex = c.lstCodes.FindStringExact("Professor")
                           c.cmdDelete.PerformClick()
                           ' With nothing selected, Edit and Delete do nothing.
                           c.lstCodes.SelectedIndex = -1
                           Try
                               c.cmdEdit.PerformClick()
                               c.cmdDelete.PerformClick()
                           Catch ex As NullReferenceException
                               listed.Add("Thrown")
                           End Try
                           c.cmdClose.PerformClick()
                       End Sub
            m.rbEditCodes.PerformClick()
            DiaryTests.CloseMain(d, m)
            ' The delete confirmation is the only message. Adding, editing and the clicks without
            ' a selection raised none.
            Assert.Equal("FendaLia: Ok to delete: Professor", d.Shown.Single)
        End Using
        Assert.Contains("Professor", listed)
        Assert.DoesNotContain("Prof", listed)
        Assert.DoesNotContain("Thrown", listed)
        ' LIKE 'Prof%' matches both spellings, so neither the added nor the renamed code may
        ' remain.
        Assert.Equal(0, Sql("SELECT * FROM Codes WHERE Description LIKE @p0", "Prof%").Rows.Count)
    End Sub

    <Fact>
    Public Sub DeletingACodeClearsItFromItsOwnColumnOnly()
        ' Indexed by category number. Slot 3 is empty and the loops never use category 3.
        Dim columns() As String = {"Language", "MaritalStatus", "Title", "", "MBF"}
        Dim codes As New Dictionary(Of String, Guid), contact As String = Guid.NewGuid.ToString
        ' One code per used category, each described "Doomed n", and the contact below refers to
        ' all four.
        For Each cat As Integer In {0, 1, 2, 4}
            codes(columns(cat)) = Guid.NewGuid
            Sql("INSERT INTO Codes (CodeGUID, Category, Description) VALUES (@p0, @p1, @p2)", codes(columns(cat)), cat, "Doomed " & cat)
        Next
        Sql("INSERT INTO Contacts (ContactGUID, Pick, Surname, Language, MaritalStatus, Title, MBF) VALUES (@p0, 0, 'Coded', @p1, @p2, @p3, @p4)",
            contact, codes("Language"), codes("MaritalStatus"), codes("Title"), codes("MBF"))
        ' Deleting in a mixed order checks that each deletion clears only its own column.
        For Each cat As Integer In {4, 0, 2, 1}
            Using d As New Dialogs
                d.OnForm = Sub(f)
                               Dim c As F_Codes = CType(f, F_Codes)
                               c.cboCats.SelectedIndex = cat
                               c.lstCodes.SelectedIndex = c.lstCodes.FindStringExact("Doomed " & cat)
                               c.cmdDelete.PerformClick()
                               c.cmdClose.PerformClick()
                           End Sub
                Call New F_Codes().ShowDialog()
            End Using
            Dim row As DataRow = Sql("SELECT * FROM Contacts WHERE ContactGUID = @p0", contact).Rows(0)
            ' Removing the deleted column's entry leaves codes holding only the columns that must
            ' still carry their GUIDs.
            codes.Remove(columns(cat))
            Assert.True(IsDBNull(row(columns(cat))))
            For Each col As String In codes.Keys
                Assert.Equal(codes(col), row(col))
            Next
        Next
    End Sub

    <Fact>
    Public Sub UsersAddChangePasswordRevokeAndDelete()
        Using d As New Dialogs
            Dim m As F_Main = DiaryTests.OpenMain(d)
            m.rtTools.Selected = True
            ' The first save adds "ops" with Tools. With the ops row found again in tgUsers, the
            ' second save changes that user: new password, Login unticked. Each save reports "User
            ' saved".
            d.OnForm = Sub(f)
                           Dim u As F_Users = CType(f, F_Users)
                           u.cmdAdd.PerformClick()
                           u.txtLoginName.Text = "ops"
                           u.txtPassword.Text = "pw1"
                           u.chkTools.Checked = True
                           u.cmdSave.PerformClick()
                           FindRow(u, u.tgUsers, "Loginname", "ops")
                           u.txtPassword.Text = "pw2"
                           u.chkLogin.Checked = False
                           u.cmdSave.PerformClick()
                           u.Cancel_Button.PerformClick()
                       End Sub
            m.rbUsers.PerformClick()
            Assert.Equal({"Save user: User saved", "Save user: User saved"}, d.Shown)
            Dim ops As New C_User
            ' C_User.Login still accepts the password with Login unticked. It is the login form
            ' that refuses, as the next step shows.
            Assert.True(ops.Login("ops", "pw2"))
            Assert.True(ops(C_User.PrivilegeEnum.Tools))
            Assert.False(ops(C_User.PrivilegeEnum.Edit))
            ' Without the Login privilege the login form refuses the right password.
            d.OnForm = Sub(f)
                           Dim l As F_Login = CType(f, F_Login)
                           ' The first attempt uses ops. Once its refusal is the third entry in
                           ' Shown, the handler switches to admin so the dialog can end.
                           If d.Shown.Count = 3 Then l.txtLoginName.Text = "admin" : l.txtPassword.Text = "master" Else l.txtLoginName.Text = "ops" : l.txtPassword.Text = "pw2"
                           l.OK_Button.PerformClick()
                       End Sub
            Call New F_Login().ShowDialog()
            Assert.Equal("Login: Wrong login name or password", d.Shown(2))
            d.OnForm = Sub(f)
                           Dim u As F_Users = CType(f, F_Users)
                           FindRow(u, u.tgUsers, "Loginname", "ops")
                           u.cmdDelete.PerformClick()
                           u.Cancel_Button.PerformClick()
                       End Sub
            m.rbUsers.PerformClick()
            ' Skip(3) leaves only the two messages from this second visit to the users form.
            Assert.Equal({"Delete user: Ok to delete 'ops'", "Delete user: User deleted"}, d.Shown.Skip(3))
            Assert.False(New C_User().Login("ops", "pw2"))
            DiaryTests.CloseMain(d, m)
            ' Clearing the default instance makes later tests get a fresh F_Users.
            Global.FendaLia.My.MyProject.Forms.F_Users = Nothing
        End Using
    End Sub

    <Fact>
    Public Sub PrivilegesDecideWhatTheRibbonEnablesAtTheNextStart()
        Dim clerk As New C_User
        clerk.LoginName = "counter"
        clerk.Password = "pw"
        clerk.Grant(C_User.PrivilegeEnum.Login)
        clerk.Grant(C_User.PrivilegeEnum.Edit)
        Assert.True(clerk.Save())
        Using d As New Dialogs
            ' counter holds Login and Edit only, so Tools, Users and Send stay disabled while Edit
            ' is enabled.
            Dim m As F_Main = DiaryTests.OpenMain(d, "counter", "pw")
            Assert.Equal("counter", CurrentUser.LoginName)
            Assert.False(m.rtTools.Enabled)
            Assert.False(m.rbUsers.Enabled)
            Assert.False(m.rbSend.Enabled)
            Assert.True(m.rbEdit.Enabled)
            DiaryTests.CloseMain(d, m)
            ' Opening again as admin re-enables Tools and Users, so the ribbon follows each login
            ' rather than keeping the last user's state.
            m = DiaryTests.OpenMain(d)
            Assert.True(m.rtTools.Enabled)
            Assert.True(m.rbUsers.Enabled)
            DiaryTests.CloseMain(d, m)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAndTheInvoiceNumberResetAreKept()
        ' The settings object is shared, so the values this test changes are kept here and written
        ' back at the end.
        Dim keep As C_Settings = M_Settings.MySettings, was() As Object = {keep.CompanyName, keep.SMTPHost, keep.InvoiceFormat, keep.InvoicePadding, keep.User12, keep.User10, keep.User11}
        Dim invoiceNo As Object = Sql("SELECT InvoiceNo FROM InvoiceNumbers").Rows(0)(0)
        ' "abc" is the answer to the first reset and is refused as an invalid number; "700" is the
        ' answer to the second. The caption is unique so its saved value can be recognised.
        Dim inputs As New Queue(Of String)({"abc", "700"}), caption As String = "Size " & Guid.NewGuid.ToString("N")
        Using d As New Dialogs
            Dim m As F_Main = DiaryTests.OpenMain(d)
            m.rtTools.Selected = True
            d.OnForm = Sub(f)
                           Dim t As F_Settings = TryCast(f, F_Settings)
                           If t Is Nothing Then Answer(f, inputs.Dequeue()) : Return
                           ' Two reset clicks, one for each queued answer.
                           t.cmdReset.PerformClick()
                           t.cmdReset.PerformClick()
                           t.txtCompanyName.Text = "Tools & Co"
                           t.txtSMTPHost.Text = "127.0.0.1"
                           t.cboInvoiceFormat.SelectedIndex = 3
                           t.numPadding.Value = 6
                           ' Copying User1 into User12 makes two labels equal, so this OK is
                           ' refused with the duplicate-labels message and the form stays open.
                           t.txtUser12.Text = t.txtUser1.Text
                           t.OK_Button.PerformClick()
                           t.txtUser12.Text = caption
                           ' Empty captions show their default labels, so two of them are no duplicate.
                           t.txtUser10.Text = ""
                           t.txtUser11.Text = ""
                           t.OK_Button.PerformClick()
                           ' If the last OK left the form open, Cancel ends the dialog so the test
                           ' does not hang.
                           If t.Visible Then t.Cancel_Button.PerformClick()
                       End Sub
            m.rbSettings.PerformClick()
            DiaryTests.CloseMain(d, m)
            Assert.Equal({"Reset invoice numbers: Error setting invoice numbers" & vbCrLf & "Invalid number",
                          "Reset invoice numbers: OK to set starting number for invoices to 700", "Reset invoice numbers: Invoice numbers reset",
                          "Settings: User defined field labels must all be different"}, d.Shown)
        End Using
        ' The invoice counter was set by the accepted reset to 700.
        Assert.Equal(700, Sql("SELECT InvoiceNo FROM InvoiceNumbers").Rows(0)(0))
        Dim s As New C_Settings
        Assert.Equal("Tools & Co", s.CompanyName)
        Assert.Equal("127.0.0.1", s.SMTPHost)
        Assert.Equal(3, s.InvoiceFormat)
        Assert.Equal(6, s.InvoicePadding)
        Assert.Equal(caption, s.User12)
        ' User1 is unchanged. User11, saved empty, reads back as its default label.
        Assert.Equal(keep.User1, s.User1)
        Assert.Equal("User defined field 11", s.User11)
        ' Saving the other settings leaves the connection string as the fixture set it.
        Assert.Equal(Db.ConnectionString("FendaLia"), s.ConnectionString)
        ' Back as they were, for the other tests.
        keep.CompanyName = was(0) : keep.SMTPHost = was(1) : keep.InvoiceFormat = was(2) : keep.InvoicePadding = was(3) : keep.User12 = was(4)
        keep.User10 = was(5) : keep.User11 = was(6)
        keep.Save()
        ' The invoice number is restored as well, since it lives in the database and not in the
        ' settings file.
        Sql("UPDATE InvoiceNumbers SET InvoiceNo = @p0", invoiceNo)
    End Sub

    <Fact>
    Public Sub BackupThenRestoreBringsBackTheData()
        Dim folder As String = Path.Combine(Db.DataDir, "backups")
        Directory.CreateDirectory(folder)
        Sql("INSERT INTO Templates (Description, Message) VALUES (@p0, @p0)", "Before backup")
        Using d As New Dialogs
            Dim m As F_Main = DiaryTests.OpenMain(d)
            m.rtTools.Selected = True
            d.OnForm = Sub(f)
                           ' The form's non-public owner field tells which common dialog is
                           ' showing. The folder browser for the backup gets the folder and OK.
                           ' Otherwise the file dialog for the restore gets the .bak path in its
                           ' second combo box, and Open is clicked.
                           Dim dlg As Object = f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                           If TypeOf dlg Is FolderBrowserDialog Then
                               CType(dlg, FolderBrowserDialog).SelectedPath = folder
                               f.DialogResult = DialogResult.OK
                           Else
                               f.Controls.OfType(Of ComboBox).ElementAt(1).Text = Path.Combine(folder, "FendaLia.bak")
                               f.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
                           End If
                       End Sub
            m.rbCreateBackup.PerformClick()
            Assert.True(File.Exists(Path.Combine(folder, "FendaLia.bak")))
            ' A row added after the backup must be gone once the restore has run.
            Sql("INSERT INTO Templates (Description, Message) VALUES (@p0, @p0)", "After backup")
            m.rbRestore.PerformClick()
            Assert.Equal({"Create backup: Backup created", "Restore backup: OK to restore?", "Restore backup: Backup restored"}, d.Shown)
            ' The program goes on with the restored database.
            m.rtContacts.Selected = True
            ' After Reload the grid row count must equal the Contacts count, showing the program
            ' now works with the restored database.
            m.rbReload.PerformClick()
            Assert.Equal(CInt(Sql("SELECT COUNT(*) FROM Contacts").Rows(0)(0)), m.Grid.RowCount)
            DiaryTests.CloseMain(d, m)
        End Using
        Dim names = From r As DataRow In Sql("SELECT Description FROM Templates").Rows Select s = r(0).ToString
        Assert.Contains("Before backup", names)
        Assert.DoesNotContain("After backup", names)
    End Sub

    <Fact>
    Public Sub DBUpdateIsAppliedAtStartInBatchesAndThenDeleted()
        Dim name As String = "Upd" & Guid.NewGuid.ToString("N")
        Dim script As String = Path.Combine(Application.StartupPath, "DBUpdate.sql")
        ' The separator after the first batch is lowercase, tab-indented and has a trailing space.
        ' The second batch is not T-SQL. Table B spans two lines. A must exist empty and B must
        ' have two columns, so the bad batch cannot stop the ones after it.
        File.WriteAllLines(script, {"-- made by a test", "CREATE TABLE " & name & "A (ID int)", vbTab & "go ",
                                    "THIS IS NOT T-SQL", "GO", "CREATE TABLE " & name & "B (ID int,", "  Note nvarchar(10))", "GO"})
        Using d As New Dialogs
            DiaryTests.CloseMain(d, DiaryTests.OpenMain(d))
        End Using
        ' The script is deleted even though one of its batches failed.
        Assert.False(File.Exists(script))
        Assert.Equal(0, Sql("SELECT * FROM " & name & "A").Rows.Count)
        Assert.Equal(2, Sql("SELECT * FROM " & name & "B").Columns.Count)
    End Sub

    <Fact>
    Public Sub ConnectListsTheDatabasesThatHoldSMSInbox()
        ' The connection string is kept so the one written by F_Connect can be replaced again at
        ' the end.
        Dim keep As String = M_Settings.MySettings.ConnectionString
        Dim listed As New List(Of String)
        ' An offline database, scanned before FendaLia, is passed over.
        Db.Exec("CREATE DATABASE Archive")
        Db.Exec("ALTER DATABASE Archive SET OFFLINE")
        Using d As New Dialogs
            d.OnForm = Sub(f)
                           Dim c As F_Connect = CType(f, F_Connect)
                           c.txtServer.Text = Db.Server
                           c.optSQL.Checked = True
                           c.txtUsername.Text = "sa"
                           c.txtPassword.Text = SqlServerStandIn.SaPassword
                           ' Connect fills cboDatabases, which is captured before OK.
                           c.cmdConnect.PerformClick()
                           listed.AddRange(c.cboDatabases.Items.Cast(Of String))
                           c.OK_Button.PerformClick()
                           ' If OK did not close the form, Close ends ShowDialog; the assert still
                           ' requires the result to be OK.
                           If c.Visible Then c.Close()
                       End Sub
            Assert.Equal(DialogResult.OK, New F_Connect().ShowDialog())
        End Using
        Db.Exec("ALTER DATABASE Archive SET ONLINE")
        Db.Exec("DROP DATABASE Archive")
        ' Only FendaLia is listed. The offline Archive is passed over, and no other database on
        ' the server appears.
        Assert.Equal({"FendaLia"}, listed)
        ' The saved string is built from the server, the SQL login, its password and the chosen
        ' database, with Trusted_Connection set to false.
        Assert.Equal(String.Format("Server={0};Database=FendaLia;Trusted_Connection=false;User ID=sa;Password={1};Persist Security Info=False",
                                   Db.Server, SqlServerStandIn.SaPassword), New C_Settings().ConnectionString)
        M_Settings.MySettings.ConnectionString = keep
    End Sub

    <Fact>
    Public Sub CategoriesAndGroupsAddRenameAndDelete()
        ' The category name is unique so the SQL checks see only this test's rows.
        Dim cat As String = "Cat " & Guid.NewGuid.ToString("N")
        Using d As New Dialogs
            Dim m As F_Main = DiaryTests.OpenMain(d)
            m.rtTools.Selected = True
            ' The buttons are behind the registration check; the test starts behind it, with their handlers.
            Dim click = Sub(Name As String) GetType(F_Main).GetMethod(Name & "_Click", Reflection.BindingFlags.NonPublic Or
                Reflection.BindingFlags.Instance).Invoke(m, {Nothing, EventArgs.Empty})
            click("rbViewCategories")
            ' Searches the top-level categories and their child groups and returns the first node
            ' with the given text.
            Dim node = Function(Text As String) m.tvCategories.Nodes.Cast(Of TreeNode).SelectMany(
                Function(n) n.Nodes.Cast(Of TreeNode).Concat({n})).First(Function(n) n.Text = Text)
            d.OnForm = Sub(f) Answer(f, cat)
            click("rbNewCategory")
            m.tvCategories.SelectedNode = node(cat)
            d.OnForm = Sub(f) Answer(f, "Walkers")
            click("rbNewGroup")
            m.tvCategories.SelectedNode = node("Walkers")
            d.OnForm = Sub(f) Answer(f, "Hikers")
            click("rbEditGroup")
            ' The renamed group must now sit under this category in the database and in the tree.
            Assert.Equal(1, Sql("SELECT * FROM Groups g INNER JOIN Categories c ON g.CatID = c.CatID WHERE c.Description = @p0 AND g.Description = 'Hikers'", cat).Rows.Count)
            Assert.Contains("Hikers", node(cat).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
            m.tvCategories.SelectedNode = node("Hikers")
            click("rbDeleteGroup")
            m.tvCategories.SelectedNode = node(cat)
            ' Deleting with the category node selected also removes the category, leaving neither
            ' row behind.
            click("rbDeleteGroup")
            Assert.Equal(0, Sql("SELECT * FROM Categories WHERE Description = @p0", cat).Rows.Count)
            Assert.Equal(0, Sql("SELECT * FROM Groups WHERE Description = 'Hikers'").Rows.Count)
            DiaryTests.CloseMain(d, m)
        End Using
    End Sub

    <Fact>
    Public Sub AWrongKeyIsRefusedAndTheGatedJobsStayOff()
        ' Collects the serial shown by each registration form and by About, so all can be compared
        ' at the end.
        Dim serials As New List(Of String)
        Dim register = Sub(f As Form)
                           Dim r As F_Register = CType(f, F_Register)
                           serials.Add(r.lblSerialNumber.Text)
                           ' "1" is not a valid key, so pressing the phone button must be refused
                           ' each time.
                           r.txtProductKey.Text = "1"
                           r.cmdPhone.PerformClick()
                           r.cmdCancel.PerformClick()
                       End Sub
        Using d As New Dialogs
            ' At start the registration form gets the wrong key and any other extra form is
            ' closed.
            Dim m As F_Main = DiaryTests.OpenMain(d, Other:=Sub(f) If TypeOf f Is F_Register Then register(f) Else f.Close())
            m.rtTools.Selected = True
            d.OnForm = Sub(f)
                           Dim a As F_About = TryCast(f, F_About)
                           If a Is Nothing Then register(f) : Return
                           serials.Add(a.LabelCompanyName.Text)
                           a.cmdRegister.PerformClick()
                           a.OKButton.PerformClick()
                       End Sub
            m.rbAbout.PerformClick()
            ' Two refusals: one from the registration at start, one from the form opened through
            ' About.
            Assert.Equal({"Registration: Invalid product key", "Registration: Invalid product key"}, d.Shown)
            Assert.Equal(3, serials.Count)
            ' The start form, About's company label and About's registration form all show the
            ' same serial, equal to C_Registration's.
            Assert.Equal(New C_Registration().SerialNumber(), serials.Distinct.Single)
            Assert.False(RegInfo.isRegistered())
            ' The refused key is not stored; the setting reads "0".
            Assert.Equal("0", New C_Settings().ProductKey)
            ' The category tree shows, but its buttons, import and the report writer cannot be clicked.
            Assert.True(m.tvCategories.Visible)
            For Each b As Control In {m.rbNewCategory, m.rbNewGroup, m.rbEditGroup, m.rbDeleteGroup, m.rbImport, m.rbWriter}
                Assert.False(b.CanSelect, b.Name)
            Next
            For Each b As Control In {m.rbContactSMS, m.rbSendEMail, m.rgLayout, m.rbAddToGroup, m.rgTemplates, m.rgMessageBank, m.rbStandardMessages,
                                      m.rbAccountsPrint, m.rbAccountSummary, m.rbDebtors, m.rbInteractionEdit, m.rbInteractionDelete, m.rbInteractionsPrint}
                Assert.False(b.Enabled, b.Name)
            Next
            DiaryTests.CloseMain(d, m)
        End Using
    End Sub
End Class
