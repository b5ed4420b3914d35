Imports SQLTool

''' <summary>
''' SQLTool's jobs, each started from F_Main's own buttons, tree and menus, against the SQL Server
''' stand-in.
''' </summary>
Public Class JobTests
    Implements IClassFixture(Of SqlServerStandIn)
    ''' <summary>
    ''' The xUnit class fixture shares one test server with every test in this class, so each test
    ''' makes databases under its own names (temp, Shop Two, Old, Saved, Cmd, Script, Linked).
    ''' </summary>
    Private ReadOnly Srv As SqlServerStandIn
    ''' <summary>What each F_Display that a job opened said.</summary>
    Private ReadOnly Displayed As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new JobTests for each test, so Displayed starts empty every time.
    ''' </summary>
    Public Sub New(ByVal Server As SqlServerStandIn)
        Srv = Server
    End Sub

    ''' <summary>
    ''' Gives the named database an Items table with one row, Pen at 2.5, and a view Cheap that
    ''' selects it, because 2.5 &lt; 10.
    ''' </summary>
    Private Sub MakeShop(ByVal Name As String)
        Srv.Exec("CREATE DATABASE [" & Name & "]")
        Srv.Exec("CREATE TABLE Items (ID int IDENTITY(1,1) PRIMARY KEY, Name nvarchar(50) NOT NULL, Price money)", Name)
        Srv.Exec("INSERT INTO Items (Name, Price) VALUES ('Pen', 2.5)", Name)
        Srv.Exec("CREATE VIEW Cheap AS SELECT Name FROM Items WHERE Price < 10", Name)
    End Sub

    ''' <summary>Opens F_Main and connects as sa, or as the login given, through its Connect button.</summary>
    Private Function Connect(Optional ByVal Login As String = "sa", Optional ByVal Password As String = SqlServerStandIn.SaPassword) As F_Main
        ' Show raises Load first, so the fields set below are not overwritten by whatever Load
        ' fills in.
        Dim F As New F_Main
        F.Show()
        F.cboServers.Text = Srv.Server
        F.optSQL.Checked = True
        F.txtUsername.Text = Login
        F.txtPassword.Text = Password
        ' The caller gets F back whether or not the login worked, so tests check Dialogs.Shown or
        ' the tree to find out.
        F.cmdConnect.PerformClick()
        Return F
    End Function

    ''' <summary>Selects the tree node of a database, or of "database\child", as a click does.</summary>
    Private Shared Function Pick(ByVal F As F_Main, ByVal Node As String) As TreeNode
        Dim n As TreeNode = Nothing
        ' Walks one tree level per backslash-separated part by node key. For example, "Shop
        ' Two\Items" finds the database node and then its child Items; an unknown key yields
        ' Nothing at that level.
        For Each name As String In Node.Split("\"c)
            n = If(n Is Nothing, F.tvDB.Nodes(name), n.Nodes(name))
        Next
        ' Setting SelectedNode raises the tree's selection events, as a click would, so F_Main
        ' reacts to it.
        F.tvDB.SelectedNode = n
        Return n
    End Function

    Private Shared Sub DoubleClick(ByVal F As F_Main, ByVal Node As String)
        ' TreeView offers no public way to raise a double click. Its protected
        ' OnNodeMouseDoubleClick is therefore invoked by reflection, with a left-button, two-click
        ' argument for the picked node.
        GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(
            F.tvDB, {New TreeNodeMouseClickEventArgs(Pick(F, Node), MouseButtons.Left, 2, 0, 0)})
    End Sub

    ''' <summary>
    ''' Answers a job's modal forms in turn: a file or folder dialog (Mono's own forms) takes the next
    ''' path, an InputBox the next text; an F_Display is read into Displayed and closed.
    ''' </summary>
    Private Function Answers(ByVal ParamArray Values() As String) As Action(Of Form)
        ' The lambda captures the queue, so values are used up across every form this Dialogs
        ' answers until OnForm is replaced. For Answers("Copy", bak, folder) the name goes to the
        ' first box, then the .bak path, then the folder; running out makes Dequeue throw.
        Dim q As New Queue(Of String)(Values)
        Return Sub(f)
                   ' An F_Display is read before anything else and takes no value from the queue.
                   If TypeOf f Is F_Display Then
                       Displayed.Add(CType(f, F_Display).txtText.Text)
                       f.Close()
                       Return
                   End If
                   Dim all As List(Of Control) = Descendants(f)
                   Dim tree As TreeView = all.OfType(Of TreeView).FirstOrDefault
                   ' A tree view inside the form marks a folder dialog; every other form gets its
                   ' value typed into a box.
                   If tree IsNot Nothing Then
                       ' Mono's folder dialog keeps the chosen folder in the dialog that its tree view holds.
                       CType(tree.GetType.GetField("parentDialog", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(tree),
                           FolderBrowserDialog).SelectedPath = q.Dequeue()
                   Else
                       ' The exact type comparison leaves out derived box types, and Last takes
                       ' the final plain box in the depth-first order of Descendants.
                       all.Last(Function(c) c.GetType Is GetType(ComboBox) OrElse c.GetType Is GetType(TextBox)).Text = q.Dequeue()
                   End If
                   ' Confirms with the first button labelled OK, Open or Save; a form with none of
                   ' these makes First throw.
                   all.OfType(Of Button).First(Function(b) b.Text = "OK" OrElse b.Text = "Open" OrElse b.Text = "Save").PerformClick()
               End Sub
    End Function

    Private Shared Function Descendants(ByVal c As Control) As List(Of Control)
        ' Depth-first, each control before its own children, keeping the Controls order at every
        ' level.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Descendants(x))).ToList
    End Function

    <Fact>
    Public Sub ConnectFillsTheTreeAndRemembersTheServer()
        ' "temp" is part of the system names in master,tempdb,model,msdb but not one of them.
        Srv.Exec("CREATE DATABASE temp")
        ' Dialogs is declared first, so it is disposed after F and its timer is still running
        ' while F closes.
        Using d As New Dialogs, F As F_Main = Connect()
            ' No message box came up, so the login went through.
            Assert.Empty(d.Shown)
            Assert.True(F.tvDB.Nodes.ContainsKey("temp"))
            ' master is left out of the tree while temp, which only shares letters with the system
            ' names, is kept.
            Assert.False(F.tvDB.Nodes.ContainsKey("master"))
            Assert.True(F.cmdCommander.Enabled)
            ' Until a database is selected, its commands stay off and the tree menu does nothing.
            Assert.False(F.cmdInfo.Enabled OrElse F.link.Enabled)
            ' With no node selected, this click must do nothing and must not throw.
            F.mnuTreeTables.PerformClick()
            Pick(F, "temp")
            Assert.True(F.cmdInfo.Enabled AndAlso F.link.Enabled)
        End Using
        ' The next start reads the saved settings and offers the server again.
        M_Common.Settings = New C_Settings
        ' The fresh C_Settings above makes this form read the saved settings rather than reuse the
        ' earlier object.
        Using F As New F_Main
            F.Show()
            ' SelectedItem rather than Text, so the server has to come from the saved list itself.
            Assert.Equal(Srv.Server, F.cboServers.SelectedItem)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectWarnsWithoutServerOrUserAndShowsLoginFailure()
        ' One form and three clicks, each leaving one message in order: an empty server, then a
        ' SQL login with no user name, then a wrong password.
        Using d As New Dialogs, F As New F_Main
            F.Show()
            F.cboServers.Text = ""
            F.cmdConnect.PerformClick()
            F.cboServers.Text = Srv.Server
            F.optSQL.Checked = True
            F.cmdConnect.PerformClick()
            F.txtUsername.Text = "sa"
            F.txtPassword.Text = "wrong"
            F.cmdConnect.PerformClick()
            ' Dialogs records each message box as "caption: text", so the caption Connect leads
            ' every entry.
            Assert.Equal("Connect: No server selected", d.Shown(0))
            Assert.Equal("Connect: Username and password is required", d.Shown(1))
            ' StartsWith, because the server's own message goes on after the user name.
            Assert.StartsWith("Connect: Login failed for user 'sa'", d.Shown(2))
            ' After the failed login the shared connection is not marked as connected.
            Assert.False(M_Common.Connection.isConnected)
        End Using
    End Sub

    <Fact>
    Public Sub TreeMenuListsTablesAndViewsWhoseStructureAndTextOpen()
        ' A database name with a space checks that the tree keys and the queries keep it intact.
        MakeShop("Shop Two")
        Srv.Exec("CREATE VIEW Names AS SELECT Name FROM Items", "Shop Two")
        Using d As New Dialogs, F As F_Main = Connect()
            Dim cols As DataTable = Nothing, sql As String = Nothing
            Pick(F, "Shop Two")
            ' Lists the tables under the selected database, so that Shop Two\Items exists to be
            ' picked next.
            F.mnuTreeTables.PerformClick()
            Pick(F, "Shop Two\Items")
            ' Answers() with no values: Info opens only an F_Display, and that needs none.
            d.OnForm = Answers()
            F.cmdInfo.PerformClick()
            ' Single also proves that Info opened exactly one F_Display.
            Assert.Contains("# of tables:  " & vbTab & "1", Displayed.Single)
            d.OnForm = Sub(x)
                           cols = CType(x, F_Columns).Grid.DataSource
                           x.Close()
                       End Sub
            DoubleClick(F, "Shop Two\Items")
            ' Columns come back in table order, ID, Name, Price, so row 2 is Price, whose type is
            ' money.
            Assert.Equal("ID,Name,Price", String.Join(",", From r As DataRow In cols.Rows Select r("Column_name")))
            Assert.Equal("money", cols.Rows(2)("Type"))
            ' Show views from a table's node lists the views of that table's database.
            F.mnuTreeViews.PerformClick()
            ' The database node now holds only the two views, Cheap then Names; the Items node is
            ' gone.
            Assert.Equal({"Cheap", "Names"}, From n As TreeNode In F.tvDB.Nodes("Shop Two").Nodes Select n.Text)
            d.OnForm = Sub(x)
                           sql = CType(x, F_View).txtSQL.Text
                           x.Close()
                       End Sub
            DoubleClick(F, "Shop Two\Cheap")
            ' Contains rather than Equal, since the text holds the whole CREATE VIEW statement.
            Assert.Contains("SELECT Name FROM Items WHERE Price < 10", sql)
            ' No message box at all came up during the whole test.
            Assert.Empty(d.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub DetachAttachAndDrop()
        MakeShop("Old")
        Using d As New Dialogs, F As F_Main = Connect()
            Pick(F, "Old")
            d.OnForm = Answers()
            ' Detach asks Yes or No in a message box, which Dialogs answers Yes, then reports the
            ' .mdf path in an F_Display.
            F.cmdDetach.PerformClick()
            ' The path is whatever follows the fixed prefix.
            Dim mdf As String = Displayed.Single.Replace("Database detached: ", "")
            Assert.True(File.Exists(mdf))
            Assert.False(F.tvDB.Nodes.ContainsKey("Old"))
            ' Attach takes the .mdf path first and then the new name, from two forms in that
            ' order.
            d.OnForm = Answers(mdf, "Renewed")
            F.cmdAttach.PerformClick()
            Pick(F, "Renewed")
            ' Drop takes the typed word DROP as well as the Yes answer to its question.
            d.OnForm = Answers("DROP")
            F.cmdDrop.PerformClick()
            ' Exactly these four message boxes, in this order; F_Display and InputBox forms are
            ' not message boxes and are not recorded here.
            Assert.Equal({"Detach database: Ok to detach Old", "Attach database: Database attached",
                          "Drop database: Dropping a database will destroy it - Are you sure?", "Drop database: Database dropped"}, d.Shown)
            Assert.False(F.tvDB.Nodes.ContainsKey("Renewed"))
        End Using
    End Sub

    <Fact>
    Public Sub BackupThenRestoreAsANewDatabase()
        MakeShop("Saved")
        ' The backup and the restored files live in the server's data folder, which Dispose
        ' deletes.
        Dim bak As String = Path.Combine(Srv.DataDir, "Saved.bak")
        Dim folder As String = Path.Combine(Srv.DataDir, "restored")
        Directory.CreateDirectory(folder)
        Using d As New Dialogs, F As F_Main = Connect()
            Pick(F, "Saved")
            d.OnForm = Answers(bak)
            F.cmdBackup.PerformClick()
            ' The second row makes the two backup sets differ: one row in the first, two in the
            ' second.
            Srv.Exec("INSERT INTO Items (Name, Price) VALUES ('Book', 20)", "Saved")
            d.OnForm = Answers(bak)
            ' The same file again, so it holds two backup sets for the FILE = 1 check below.
            F.cmdBackup.PerformClick()
            ' Restore takes the new name, then the backup file, then the target folder.
            d.OnForm = Answers("Copy", bak, folder)
            F.cmdRestore.PerformClick()
            Assert.Equal("Restore database: Restore complete", d.Shown.Last)
            Pick(F, "Copy")
            F.cmdInfo.PerformClick()
            ' Backslashes become slashes, so the path compares whichever separator the displayed
            ' text used.
            Assert.Contains("Datafile filename: " & vbTab & Path.Combine(folder, "Saved.mdf"), Displayed.Single.Replace("\", "/"))
        End Using
        ' FILE = 1 restores the first backup set, taken before the second row.
        Dim oCon As New C_Connection With {.ConnectionString = Srv.ConnectionString("Copy")}
        ' A C_Connection of its own, apart from F_Main, reads the restored copy.
        oCon.ConnectToDB()
        ' One row, Pen only, so the restore used the first set.
        Assert.Equal(1, oCon.Fetch("SELECT * FROM Items").Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub CommanderRunsBatchesAndShowsASelect()
        MakeShop("Cmd")
        Using d As New Dialogs, F As F_Main = Connect()
            Dim dt As DataTable = Nothing
            Pick(F, "Cmd")
            ' The handler drives the modal F_Command itself; cmdCommander's click returns only
            ' once c.Close has run.
            d.OnForm = Sub(x)
                           Dim c As F_Command = CType(x, F_Command)
                           ' A -- comment ends with its line, and the last GO line has a space after it.
                           c.txtCommand.Text = "INSERT INTO Items (Name, Price) VALUES ('Ink', 4)" & vbCrLf & "GO" & vbCrLf &
                               "-- a comment" & vbCrLf & "SELECT Name FROM Items -- by name" & vbCrLf & "ORDER BY Name" & vbCrLf & "GO "
                           ' Two batches, the INSERT and the SELECT; the trailing space must not
                           ' stop the last GO line from counting.
                           c.cmdGO.PerformClick()
                           dt = c.Grid.DataSource
                           ' The last statement ends in the letters GO and is no GO line.
                           c.txtCommand.Text = "CREATE TABLE Cargo (Name nvarchar(50))" & vbCrLf & "GO" & vbCrLf & "DROP TABLE Cargo"
                           c.cmdGO.PerformClick()
                           c.Close()
                       End Sub
            F.cmdCommander.PerformClick()
            ' Three Executed OK messages across the two runs of cmdGO.
            Assert.Equal(Enumerable.Repeat("SQL Script: Executed OK", 3), d.Shown)
            ' Ordered by Name, Ink comes before Pen, and Ink being there shows the INSERT ran
            ' before the SELECT.
            Assert.Equal("Ink", dt.Rows(0)("Name"))
            Assert.Equal("Pen", dt.Rows(1)("Name"))
        End Using
    End Sub

    <Fact>
    Public Sub RunScriptLogsFailedBatchesAndCountsThem()
        MakeShop("Script")
        ' A Windows desktop always exists; a new Linux account may have none yet.
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Dim log As String = My.Computer.FileSystem.SpecialDirectories.Desktop & "\ScriptErrors.log"
        Dim script As String = Path.Combine(Srv.DataDir, "s.sql")
        File.WriteAllText(script, "USE Script" & vbLf & "GO" & vbLf & "INSERT INTO Nowhere VALUES (1)" & vbLf & vbTab & "go " & vbLf &
            "INSERT INTO Items (Name) VALUES ('Cup')" & vbLf & "GO 2" & vbLf & "GO" & vbLf & "INSERT INTO Nowhere VALUES (2)" & vbLf)
        Using d As New Dialogs, F As F_Main = Connect()
            d.OnForm = Answers(script)
            F.cmdRunScript.PerformClick()
            Assert.Equal("Run script: Script completed with 3 errors" & vbNewLine & "See ScriptErrors.log on your desktop", d.Shown.Last)
            Dim text As String = File.ReadAllText(log)
            Assert.Contains("Error at line: 4 - Invalid object name 'Nowhere'.", text)
            Assert.Contains("Error at line: 7 - ", text)
            ' The batch after the last GO ends with the file.
            Assert.Contains("Error at line: 9 - Invalid object name 'Nowhere'.", text)

            ' A -- comment inside a statement must leave the rest of that statement running.
            File.WriteAllText(script, "USE Script" & vbLf & "GO" & vbLf & "INSERT INTO Items (Name) -- one more" & vbLf & "VALUES ('Cup')" & vbLf & "GO" & vbLf)
            d.OnForm = Answers(script)
            F.cmdRunScript.PerformClick()
            Assert.Equal("Run script: Script completed without errors", d.Shown.Last)
        End Using
        ' The error-free run leaves no ScriptErrors.log behind, even though the first run wrote
        ' one.
        Assert.False(File.Exists(log))
    End Sub

    <Fact>
    Public Sub CopyConnectionStringNamesTheSelectedDatabase()
        Srv.Exec("CREATE DATABASE Linked")
        ' The word master in the login's name stays as it is in the copied connection string.
        Srv.Exec("CREATE LOGIN webmaster WITH PASSWORD = 'Web-1'")
        ' Connecting as the new login puts its name and password into the copied string.
        Using d As New Dialogs, F As F_Main = Connect("webmaster", "Web-1")
            Pick(F, "Linked")
            ' LinkLabel's protected OnLinkClicked is invoked by reflection with its first link,
            ' raising LinkClicked as a click would.
            GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(
                F.link, {New LinkLabelLinkClickedEventArgs(F.link.Links(0))})
        End Using
        ' Opening a connection from the clipboard text proves the copied string is complete and
        ' names Linked.
        Using c As New SqlClient.SqlConnection(Clipboard.GetText())
            c.Open()
            Assert.Equal("Linked", c.Database)
        End Using
    End Sub
End Class
