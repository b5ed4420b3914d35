Imports System.Reflection

''' <summary>
''' The jobs of the Contacts tab and of the contact form, from their buttons through F_Main's code,
''' then the rules they rest on.
''' </summary>
<Collection("FendaLia")>
Public Class ContactTests
    Private ReadOnly Db As FendaLiaDb
    Private Failed As Exception

    Public Sub New(ByVal Db As FendaLiaDb)
        Me.Db = Db
    End Sub

    ' F_Main as it starts: logged in as admin, registration declined, shown; closed after the job.
    Private Sub WithMain(ByVal Job As Action(Of F_Main, Dialogs))
        ' Clears any failure kept from an earlier call in the same test, such as the first of two
        ' EditInForm calls, so it doesn't surface again here.
        Failed = Nothing
        Using d As New Dialogs
            ' OnForm is set before Show because the login prompt comes up while F_Main starts. It
            ' is cleared right after, so later forms never reach LogIn.
            d.OnForm = AddressOf SmsTests.LogIn
            Dim m As New F_Main
            m.Show()
            ' Lets pending window messages run so the main form has finished coming up before the
            ' job touches its controls.
            Application.DoEvents()
            d.OnForm = Nothing
            Job(m, d)
            ' Cleared again so that no form raised while F_Main closes is fed to the job's last
            ' answerer.
            d.OnForm = Nothing
            m.Close()
        End Using
        ' Raised only after the Using block has ended and the main form is closed, so a failure
        ' inside a modal form still leaves the next test a clean start. The original exception is
        ' kept as InnerException.
        If Failed IsNot Nothing Then Throw New Exception("In a form: " & Failed.Message, Failed)
    End Sub

    ' Answers a modal form; a failure there closes it and fails the test instead of hanging it.
    Private Function Answer(ByVal a As Action(Of Form)) As Action(Of Form)
        ' If(Failed, ex) keeps only the first failure, because closing one form can make a later
        ' one fail too. Closing f ends its ShowDialog, so the code that opened the form carries on
        ' instead of waiting.
        Return Sub(f)
            Try
                a(f)
            Catch ex As Exception
                Failed = If(Failed, ex)
                f.Close()
            End Try
        End Sub
    End Function

    ' Opens the contact in F_Contact from the ribbon's Edit; Job runs on the shown form, then Save.
    Private Sub EditInForm(ByVal ContactGUID As String, ByVal Job As Action(Of F_Contact, Dialogs), Optional ByVal Others As Action(Of Form) = Nothing)
        ' Edit is clicked only after the contact's GUID has been found in the grid, so Edit acts
        ' on that row. The answerer has to be in place before the click because the form is modal.
        WithMain(Sub(m, d)
            FindRow(m, m.Grid, "ContactGUID", ContactGUID)
            d.OnForm = Answer(Sub(f)
                ' Any form other than F_Contact goes to Others. If Others is Nothing, calling it
                ' throws, Answer records that failure and closes the stray form.
                If TypeOf f IsNot F_Contact Then Others(f) : Return
                Job(f, d)
                ' OK is pressed after Job, so Job's asserts see the form as loaded and its edits
                ' are saved.
                CType(f, F_Contact).OK_Button.PerformClick()
            End Sub)
            m.rbEdit.PerformClick()
        End Sub)
    End Sub

    ' Runs a private handler, for buttons that registration switches off or that sit on hidden tabs.
    Private Shared Sub Click(ByVal Target As Object, ByVal Handler As String)
        ' The handler gets Target as sender and EventArgs.Empty, and it runs even when its button
        ' is disabled, since Enabled is never consulted. A misspelt name makes GetMethod return
        ' Nothing, so the Invoke call throws.
        Target.GetType().GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Target, EventArgs.Empty})
    End Sub

    ' Answers a file dialog (Mono's own form) with a full path.
    Private Shared Sub PickFile(ByVal f As Form, ByVal FileName As String)
        Dim all As List(Of Control) = Descendants(f)
        ' GetType Is compares exact types, so controls derived from ComboBox are skipped. Last
        ' takes the final ComboBox in Descendants' order.
        all.Where(Function(c) c.GetType Is GetType(ComboBox)).Last.Text = FileName
        all.OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
    End Sub

    ''' <summary>
    ''' Pre-order walk: each child comes before its own descendants, then the next sibling. This
    ''' order is what Last and First in PickFile rely on.
    ''' </summary>
    Private Shared Function Descendants(ByVal c As Control) As List(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Descendants(x))).ToList
    End Function

    Private Shared Sub PickGroup(ByVal f As F_PickGroup, ByVal Group As String)
        ' FindStringExact returns -1 for an unknown name, which leaves the list with nothing
        ' selected when OK is pressed.
        f.lstGroups.SelectedIndex = f.lstGroups.FindStringExact(Group)
        f.OK_Button.PerformClick()
    End Sub

    Private Function Rows(ByVal Sql As String, ParamArray Values() As Object) As DataTable
        ' The SQL in this file names its values @p0, @p1 and so on, in the order they are passed
        ' here.
        Return DiaryTests.Sql(Sql, Values)
    End Function

    Private Function Column(ByVal Sql As String, ParamArray Values() As Object) As String()
        ' Only the first column of each row is kept, as text. A DBNull becomes "" through
        ' ToString.
        Return Rows(Sql, Values).AsEnumerable.Select(Function(r) r(0).ToString).ToArray
    End Function

    Private Shared Function Unique(ByVal Name As String) As String
        ' Adds the first 8 hex digits of a new GUID; format "N" has no hyphens, so "Add" becomes,
        ' for example, "Add3f9c21ab". This lets tests that share one database find their own rows.
        Return Name & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    Private Shared Function NewContact(ByVal Surname As String) As String
        ' Surname and FirstName are both set, because the last test shows a contact without a
        ' first name being refused.
        Dim c As New C_Contact
        c.SetValue("Surname", Surname)
        c.SetValue("FirstName", "Ann")
        ' A failed save fails the calling test at once, instead of leaving it to act on a contact
        ' that does not exist.
        Assert.True(c.Save())
        Return c.GetValue("ContactGUID")
    End Function

    Private Function NewGroup() As String
        Dim g As String = Unique("Group")
        ' The table Rows returns is discarded; the call is made only for the insert. CatID is
        ' always 1 here.
        Rows("INSERT INTO Groups (CatID, Description) VALUES (1, @p0)", g)
        Return g
    End Function

    Private Shared Function Table(ByVal m As F_Main) As DataTable
        ' The grid's rows live in the first table of its DataSet. The tests set Pick on these rows
        ' directly, and the ribbon's tag buttons act on the same rows.
        Return CType(m.Grid.DataSource, DataSet).Tables(0)
    End Function

    Private Shared Function Shown(ByVal m As F_Main) As String()
        Return Table(m).AsEnumerable.Select(Function(r) r("Surname").ToString).ToArray
    End Function

    Private Shared Function Row(ByVal m As F_Main, ByVal ContactGUID As String) As DataRow
        ' The GUID is quoted inside the filter. Indexing (0) throws if the contact is not among
        ' the shown rows.
        Return Table(m).Select("ContactGUID = '" & ContactGUID & "'")(0)
    End Function

    <Fact>
    Public Sub BrowseShowsContactsWithTheUserFieldCaptions()
        Dim name As String = Unique("Browse")
        NewContact(name)
        ' The caption is set before F_Main is built and restored at the start of the job. The grid
        ' has already taken "Shoe size" by then, and later tests see the old caption again.
        Dim caption As String = M_Settings.MySettings.User1
        M_Settings.MySettings.User1 = "Shoe size"
        WithMain(Sub(m, d)
            M_Settings.MySettings.User1 = caption
            Assert.Contains(name, Shown(m))
            Assert.Contains(m.Grid.Columns, Function(c) c.Caption = "Shoe size")
            ' The count text ends in three spaces after "matching records".
            Assert.Equal(Shown(m).Length & " matching records   ", m.tslCount.Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub AddContact()
        Dim name As String = Unique("Add")
        ' With "+27", the mobile "082 555-1234" loses its separators and its leading 0 is replaced
        ' by the country code: 0825551234 becomes +27825551234.
        M_Settings.MySettings.CountryCode = "+27"
        WithMain(Sub(m, d)
            d.OnForm = Answer(Sub(f)
                Dim c As F_Contact = f
                c.txtSurname.Text = name
                c.txtFirstName.Text = "Bo"
                c.txtMobile.Text = "082 555-1234"
                c.txtSAdr1.Text = "1 Long St"
                c.txtUser1.Text = "44"
                ' 29 February 1980 is a leap day; it must come back unchanged.
                c.dtDOB.Value = New Date(1980, 2, 29)
                For Each b As ComboBox In {c.cboTitle, c.cboLanguage, c.cboMaritalStatus, c.cboMedicalAid}
                    b.SelectedIndex = 0
                Next
                c.txtMBFMemberNO.Text = "M-77"
                c.chkSMS.Checked = True
                c.OK_Button.PerformClick()
            End Sub)
            m.rbNewContact.PerformClick()
            Assert.Contains(name, Shown(m))
        End Sub)
        ' All four joins are inner joins, so the row is found only if the title, language, marital
        ' status and medical aid each hold a GUID that exists in Codes.
        Dim r As DataRow = Rows("SELECT * FROM Contacts c JOIN Codes t ON t.CodeGUID = c.Title JOIN Codes l ON l.CodeGUID = c.Language " &
                                "JOIN Codes s ON s.CodeGUID = c.MaritalStatus JOIN Codes a ON a.CodeGUID = c.MBF WHERE Surname = @p0", name).Rows(0)
        Assert.Equal("+27825551234", r("CellPhone"))
        Assert.Equal(New Date(1980, 2, 29), r("DOB"))
        Assert.Equal("1 Long St|44|M-77|True", String.Join("|", r("SAdr1"), r("User1"), r("MBFNumber"), r("sendSMS")))
    End Sub

    <Fact>
    Public Sub EditContactFromTheRibbonAndByDoubleClick()
        Dim name As String = Unique("Edit")
        Dim id As String = NewContact(name)
        Dim seen As String = Nothing
        ' The first pass opens the form from the ribbon and saves a company. The second opens it
        ' by double click and closes it without OK, so nothing more is saved.
        EditInForm(id, Sub(c, d)
            seen = c.txtSurname.Text
            c.txtCompany.Text = "Acme"
        End Sub)
        Assert.Equal(name, seen)
        Assert.Equal("Acme", New C_Contact(id).GetValue("Company"))
        WithMain(Sub(m, d)
            FindRow(m, m.Grid, "ContactGUID", id)
            d.OnForm = Answer(Sub(f)
                seen = f.Text & " " & CType(f, F_Contact).txtCompany.Text
                f.Close()
            End Sub)
            Click(m, "Grid_DoubleClick")
        End Sub)
        ' The form's title is "Edit Contact", and the company saved in the first pass is shown.
        Assert.Equal("Edit Contact Acme", seen)
    End Sub

    <Fact>
    Public Sub DeleteContact()
        Dim name As String = Unique("Delete")
        Dim id As String = NewContact(name)
        WithMain(Sub(m, d)
            FindRow(m, m.Grid, "ContactGUID", id)
            m.rbContactDelete.PerformClick()
            ' Single demands exactly one message: the confirmation, and no other.
            Assert.Equal("Delete contact: Confirm delete", d.Shown.Single)
            Assert.DoesNotContain(name, Shown(m))
        End Sub)
        Assert.Empty(Column("SELECT Surname FROM Contacts WHERE ContactGUID = @p0", id))
    End Sub

    ' Inverting flips each shown row's tag.
    <Fact>
    Public Sub TagAllUntagAllAndInvert()
        NewContact(Unique("Tag"))
        NewContact(Unique("Tag"))
        WithMain(Sub(m, d)
            ' The table is taken once, before any click, so the asserts show the buttons change
            ' the shown rows in place rather than load new ones.
            Dim t As DataTable = Table(m)
            m.rbTagAll.PerformClick()
            Assert.Equal(t.Rows.Count, t.Select("Pick = 1").Length)
            m.rbUntagAll.PerformClick()
            Assert.Empty(t.Select("Pick = 1"))
            t.Rows(0)("Pick") = True
            m.rbInvertTags.PerformClick()
            ' With only the first row tagged, Invert leaves every other row tagged; for 5 rows, 1
            ' tagged becomes 4.
            Assert.Equal(t.Rows.Count - 1, t.Select("Pick = 1").Length)
            Assert.False(t.Rows(0)("Pick"))
        End Sub)
    End Sub

    <Fact>
    Public Sub FilterShowTaggedShowAllAndReload()
        Dim a As String = Unique("FilterA"), b As String = Unique("FilterB")
        NewContact(a)
        Dim idB As String = NewContact(b)
        WithMain(Sub(m, d)
            d.OnForm = Answer(Sub(f)
                CType(f, F_Filter).txtSurname.Text = a
                CType(f, F_Filter).cmdOk.PerformClick()
            End Sub)
            m.rbFilter.PerformClick()
            ' Only a matches, because each surname carries its own GUID suffix.
            Assert.Equal({a}, Shown(m))
            m.rbClearFilter.PerformClick()
            Assert.Contains(b, Shown(m))
            Row(m, idB)("Pick") = True
            m.rbShowTagged.PerformClick()
            Assert.Equal({b}, Shown(m))
            ' Reload turns the buttons behind a right or registration back on only as far as they allow.
            Dim admin As C_User = CurrentUser
            ' A blank C_User is in force only for the Reload; admin is put back before the
            ' asserts.
            CurrentUser = New C_User
            m.rbReload.PerformClick()
            CurrentUser = admin
            Assert.False(m.rbEdit.Enabled Or m.rbAddToGroup.Enabled Or m.rgLayout.Enabled)
            Assert.Contains(a, Shown(m))
            ' Reload also clears the filter and every tag.
            Assert.Empty(Table(m).Select("Pick = 1"))
        End Sub)
    End Sub

    <Fact>
    Public Sub AddTaggedContactsToAGroupBehindRegistration()
        Dim g As String = NewGroup()
        Dim id As String = NewContact(Unique("Grouped"))
        WithMain(Sub(m, d)
            Assert.False(m.rbAddToGroup.Enabled)
            Row(m, id)("Pick") = True
            d.OnForm = Answer(Sub(f) PickGroup(f, g))
            ' The button is disabled, so its private handler is run directly. The answerer picks
            ' the new group in F_PickGroup.
            Click(m, "rbAddToGroup_Click")
        End Sub)
        ' ContactGroups stores the group's Description, not an id.
        Assert.Equal({id}, Column("SELECT ContactGUID FROM ContactGroups WHERE Description = @p0", g))
    End Sub

    <Fact>
    Public Sub ChooseColumnsSaveAndLoadTheLayoutBehindRegistration()
        Dim file As String = Path.Combine(Path.GetTempPath, Unique("layout") & ".lay")
        WithMain(Sub(m, d)
            ' Lists the names of the visible columns, in display order.
            Dim visible = Function() m.Grid.Splits(0).DisplayColumns.Where(Function(c) c.Visible).Select(Function(c) c.Name).ToArray
            Assert.False(m.rgLayout.Enabled)
            d.OnForm = Answer(Sub(f)
                Dim p As F_PickColumns = f
                p.cmdUncheckAll.PerformClick()
                p.lbColumns.SetItemChecked(p.lbColumns.FindStringExact("Surname"), True)
                p.lbColumns.SetItemChecked(p.lbColumns.FindStringExact("FirstName"), True)
                p.cmdOK.PerformClick()
            End Sub)
            Dim widths = Function() {"Surname", "FirstName"}.Select(Function(c) m.Grid.Splits(0).DisplayColumns(c).Width).ToArray
            Dim before As Integer() = widths()
            Click(m, "rbSelectColumns_Click")
            Assert.Equal({"Surname", "FirstName"}, visible())
            ' Choosing columns must leave the widths of the kept columns as they were.
            Assert.Equal(before, widths())
            d.OnForm = Answer(Sub(f) PickFile(f, file))
            Click(m, "rbSaveLayout_Click")
            Assert.Equal("Save layout: Make this the default layout?", d.Shown.Single)
            ' The layout's full path is stored as the default.
            Assert.Equal(file, M_Settings.MySettings.DefaultLayout)
            Try
                m.Grid.Splits(0).DisplayColumns("Company").Visible = True
                ' Loading the layout hides Company again.
                Click(m, "rbLoadLayout_Click")
                Assert.Equal({"Surname", "FirstName"}, visible())
                m.Grid.Splits(0).DisplayColumns("Company").Visible = True
                ' Reload also applies the default layout.
                m.rbReload.PerformClick()
                Assert.Equal({"Surname", "FirstName"}, visible())
            Finally
                ' Reset even when an assert fails, so that later F_Main instances don't load this
                ' layout.
                M_Settings.MySettings.DefaultLayout = ""
            End Try
        End Sub)
    End Sub

    ' The preview needs a printer queue (cups with printer-driver-cups-pdf).
    <Fact>
    Public Sub PrintTheContactList()
        NewContact(Unique("Print"))
        Dim doc As String = Nothing
        WithMain(Sub(m, d)
            d.OnForm = Answer(Sub(f)
                ' Read before Close, while the preview still holds its document.
                doc = CType(f, PrintPreviewDialog).Document.DocumentName
                f.Close()
            End Sub)
            m.rbPrintContact.PerformClick()
            ' Nothing other than the preview may be shown, such as an error message.
            Assert.Empty(d.Shown)
        End Sub)
        Assert.Equal("Contacts", doc)
    End Sub

    <Fact>
    Public Sub GroupMembershipsInTheContactFormBehindRegistration()
        Dim g As String = NewGroup()
        Dim id As String = NewContact(Unique("Member"))
        Dim sql As String = "SELECT Description FROM ContactGroups WHERE ContactGUID = @p0"
        EditInForm(id, Sub(c, d)
            Assert.False(c.cmdAddMembership.Enabled)
            Click(c, "cmdAddMembership_Click")
        End Sub, Sub(f) PickGroup(f, g))
        Assert.Equal({g}, Column(sql, id))
        EditInForm(id, Sub(c, d)
            ' The first cell of the memberships grid holds the group's Description.
            Assert.Equal(g, c.tgGroups(0, 0))
            Click(c, "cmdRemoveMembership_Click")
        End Sub)
        Assert.Empty(Column(sql, id))
    End Sub

    <Fact>
    Public Sub DocumentPhotoAndMedicalAidDetails()
        Dim name As String = Unique("Doc")
        Dim id As String = NewContact(name)
        Dim doc As String = Path.Combine(Path.GetTempPath, Unique("doc") & ".txt")
        Dim pic As String = Path.Combine(Path.GetTempPath, Unique("pic") & ".bmp")
        File.WriteAllText(doc, "x")
        ' 144 by 400 pixels, a ratio of 72 to 200.
        Call New Drawing.Bitmap(144, 400).Save(pic)
        EditInForm(id, Sub(c, d)
            Assert.False(c.tpMedical.Enabled)
            c.txtMobile.Text = "0821112222"
            ' The main member's surname and cell are taken from the form's own surname and from
            ' the unsaved mobile typed just before.
            Click(c, "cmdCopyMBFMM_Click")
            d.OnForm = Answer(Sub(f) PickFile(f, doc))
            Click(c, "cmdAddDoc_Click")
            ' Without a photo the box shows a blank of a photo's size, to be clicked.
            Assert.Equal(New Drawing.Size(72, 96), c.PicPhoto.Size)
            d.OnForm = Answer(Sub(f) PickFile(f, pic))
            Click(c, "PicPhoto_Click")
            ' The 144 by 400 image is shown halved, to 72 by 200, which keeps its proportion.
            Assert.Equal(New Drawing.Size(72, 200), c.PicPhoto.Image.Size)
        End Sub)
        Dim r As DataRow = Rows("SELECT * FROM Contacts WHERE ContactGUID = @p0", id).Rows(0)
        ' Concatenating the four values checks the saved document path, photo path, main-member
        ' surname and cell together.
        Assert.Equal(doc & pic & name & "0821112222", r("Document") & r("PicturePath") & r("MBFMainMemberSurname") & r("MBFMainMemberCell"))
        EditInForm(id, Sub(c, d) Click(c, "cmdClearMBFMM_Click"))
        ' After clearing, the main-member surname is stored as "".
        Assert.Equal({""}, Column("SELECT MBFMainMemberSurname FROM Contacts WHERE ContactGUID = @p0", id))
    End Sub

    <Fact>
    Public Sub RepeatingSmsPerContact()
        Dim id As String = NewContact(Unique("Repeat"))
        Dim sql As String = "SELECT Message FROM RepeatingMessages WHERE ContactGUID = @p0"
        EditInForm(id, Sub(c, d)
            d.OnForm = Answer(Sub(f)
                CType(f, F_RepeatingMessage).txtDescription.Text = "Check-up"
                ' The body depends on the grid. On Add it is still empty, so the first text is
                ' used; on Edit it already has one row, so "Changed" is used.
                CType(f, F_RepeatingMessage).txtBody.Text = If(c.tgMessages.RowCount = 0, "Time for your check-up", "Changed")
                CType(f, F_RepeatingMessage).OK_Button.PerformClick()
            End Sub)
            Click(c, "cmdAddMessage_Click")
            Assert.Equal({"Time for your check-up"}, Column(sql, id))
            ' Column 4 of the messages grid shows the description.
            Assert.Equal("Check-up", c.tgMessages(0, 4))
            Click(c, "cmdEditMessage_Click")
            Assert.Equal({"Changed"}, Column(sql, id))
            Click(c, "cmdDeleteMessage_Click")
            Assert.Empty(Column(sql, id))
            ' With no message left, Edit does nothing.
            Click(c, "cmdEditMessage_Click")
        End Sub)
    End Sub

    <Fact>
    Public Sub ImportFromAnOdbcSourceBehindRegistration()
        Dim b As String = Unique("Odbc")
        Dim dir As String = Path.Combine(Path.GetTempPath, Unique("import"))
        Directory.CreateDirectory(dir)
        ' A system data source of unixODBC: a SQLite file through Debian's libsqliteodbc, whose
        ' driver is named as its package registers it.
        File.Copy("/etc/odbcinst.ini", Path.Combine(dir, "odbcinst.ini"))
        ' unixODBC reads odbc.ini and odbcinst.ini from the directory in ODBCSYSINI. The copied
        ' odbcinst.ini keeps the installed drivers known.
        File.WriteAllText(Path.Combine(dir, "odbc.ini"), "[FendaLiaImport]" & vbLf & "Driver=SQLite3" & vbLf & "Database=" & Path.Combine(dir, "people.db") & vbLf)
        Environment.SetEnvironmentVariable("ODBCSYSINI", dir)
        Using c As New Odbc.OdbcConnection("DSN=FendaLiaImport"), cmd As New Odbc.OdbcCommand("CREATE TABLE people (Surname TEXT, FirstName TEXT, CellPhone TEXT)", c)
            c.Open()
            cmd.ExecuteNonQuery()
            cmd.CommandText = "INSERT INTO people VALUES (?, ?, ?)"
            ' OdbcCommand binds parameters by position to the ? markers; the names given here are
            ' not used for binding.
            cmd.Parameters.AddWithValue("s", b)
            cmd.Parameters.AddWithValue("f", "Ed")
            cmd.Parameters.AddWithValue("c", "+27821234567")
            cmd.ExecuteNonQuery()
        End Using
        WithMain(Sub(m, d)
            Assert.False(m.rbImport.Enabled)
            ' One answerer serves both forms. F_DSN opens from cmdDSN while F_Import is still
            ' being answered, and the same OnForm handles that nested form.
            d.OnForm = Answer(Sub(f)
                If TypeOf f Is F_Import Then
                    Dim i As F_Import = f
                    i.cmdDSN.PerformClick()
                    i.cboTable.Text = "people"
                    i.cmdRead.PerformClick()
                    i.cmdImport.PerformClick()
                    i.Cancel_Button.PerformClick()
                ElseIf TypeOf f Is F_DSN Then
                    CType(f, F_DSN).lstSystem.SelectedItem = "FendaLiaImport"
                    CType(f, F_DSN).OK_Button.PerformClick()
                End If
            End Sub)
            Click(m, "rbImport_Click")
            ' The message shows the count of imported rows, here the single person inserted above.
            Assert.Equal({"Import: 1 contacts imported"}, d.Shown)
            ' After the import Edit is enabled again, but Add to group stays off.
            Assert.True(m.rbEdit.Enabled And Not m.rbAddToGroup.Enabled)
            Assert.Contains(b, Shown(m))
        End Sub)
        Environment.SetEnvironmentVariable("ODBCSYSINI", Nothing)
        Assert.Equal({"+27821234567"}, Column("SELECT CellPhone FROM Contacts WHERE Surname = @p0", b))
    End Sub

    ' The rules the jobs rest on.

    <Fact>
    Public Sub FilterWhereClauseForEachKindOfCondition()
        Dim p As String = Unique("Flt")
        Dim g1 As String = NewGroup(), g2 As String = NewGroup()
        Dim lang As String = Column("SELECT CodeGUID FROM Codes WHERE Category = 0")(0)
        ' A is male, born 15 March 1990, in g1, with User1 "blue" and a language. B is female,
        ' born 1 July 1985, in g2, with User2 "blue".
        For Each x In {New With {.Name = "A", .Male = True, .DOB = #3/15/1990#, .Group = g1, .User = "User1"},
                       New With {.Name = "B", .Male = False, .DOB = #7/1/1985#, .Group = g2, .User = "User2"}}
            Dim c As New C_Contact
            c.SetValue("Surname", p & x.Name)
            c.SetValue("FirstName", "Fi")
            c.SetValue("Gender", x.Male)
            c.SetValue("DOB", x.DOB)
            c.SetValue(x.User, "blue")
            If x.Male Then c.SetValue("Language", lang)
            c.Groups.Items.Add(New C_Group(c.GetValue("ContactGUID"), x.Group))
            c.Save()
        Next
        Dim where As String = Nothing
        ' Shows the filter without a modal dialog and limits it to this test's prefix. It keeps
        ' the built where clause and returns the matching surnames with the prefix removed, such
        ' as "A,B".
        Dim found = Function(setup As Action(Of F_Filter)) As String
            Using f As New F_Filter
                f.Show()
                f.txtSurname.Text = p
                setup(f)
                f.cmdOk.PerformClick()
                where = f.WhereClause
            End Using
            Return String.Join(",", Column("SELECT Surname FROM Contacts" & where & " ORDER BY Surname").Select(Function(s) s.Substring(p.Length)))
        End Function
        Assert.Equal("A,B", found(Sub(f) f.txtFirstName.Text = "F"))
        Assert.Equal(" WHERE  Surname LIKE '" & p & "%' AND  FirstName LIKE 'F%'", where)
        Assert.Equal("A", found(Sub(f) f.optMale.Checked = True))
        Assert.EndsWith(" AND  Gender = 1 ", where)
        Assert.Equal("B", found(Sub(f) f.optFemale.Checked = True))
        Assert.Equal("A", found(Sub(f)
            ' The range is month and day, March 1 to March 31, so only A's 15 March birthday falls
            ' inside it.
            f.txtFrom.Text = "0301"
            f.txtTo.Text = "0331"
        End Sub))
        Assert.Equal("A", found(Sub(f) f.cboLanguage.SelectedIndex = f.cboLanguage.Items.Cast(Of C_Comboitem).ToList.FindIndex(Function(i) i.Key = lang)))
        Assert.EndsWith(" AND  Language = '" & lang & "' ", where)
        Assert.Equal("A,B", found(Sub(f)
            f.Combo1.Text = g1
            f.Combo2.Text = g2
            ' With OR, a contact in either group matches.
            f.optOr.Checked = True
        End Sub))
        Assert.EndsWith(" AND ((ContactGUID IN (SELECT ContactGUID FROM ContactGroups WHERE Description = '" & g1 & "')) OR (ContactGUID IN (SELECT ContactGUID FROM ContactGroups WHERE Description = '" & g2 & "')))", where)
        ' No contact has both User1 and User2 set to "blue", so the AND finds nothing.
        Assert.Equal("", found(Sub(f)
            f.txtUser1.Text = "blue"
            f.txtUser2.Text = "blue"
        End Sub))
        Assert.EndsWith(" AND (User1 = 'blue' AND User2 = 'blue')", where)
    End Sub

    <Fact>
    Public Sub FixNumberAcceptsAndRefusesNumbersAndTheFormNeedsAFirstName()
        M_Settings.MySettings.CountryCode = "+27"
        Assert.Equal("+27825551234", FixNumber("082 555 1234"))
        ' Digits only give 0027825551234; the leading 00 becomes +, giving +27825551234.
        Assert.Equal("+27825551234", FixNumber("0027 (82) 555 1234"))
        ' A number that already starts with + keeps its own country code.
        Assert.Equal("+442079460958", FixNumber("+44 20/7946.0958"))
        Assert.Equal("+27825551234", FixNumber("27825551234"))
        ' Too few digits give "".
        Assert.Equal("", FixNumber("082 55"))
        Dim name As String = Unique("Refused")
        Using d As New Dialogs, f As New F_Contact
            f.ContactGUID = ""
            f.Show()
            f.txtSurname.Text = name
            f.txtMobile.Text = "082 55"
            f.OK_Button.PerformClick()
            ' Without a first name, OK leaves the form open and nothing is saved.
            Assert.True(f.Visible)
            Assert.Empty(Column("SELECT Surname FROM Contacts WHERE Surname = @p0", name))
            f.txtFirstName.Text = "Al"
            f.OK_Button.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        ' With ContactGUID empty, the form saved a new contact, found here by surname. The short
        ' mobile did not block the save; it was stored as "".
        Assert.Equal({""}, Column("SELECT CellPhone FROM Contacts WHERE Surname = @p0", name))
    End Sub
End Class
