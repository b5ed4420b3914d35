Imports SQLTool

''' <summary>
''' SQLTool's jobs through F_Main, C_Connection, C_Database and the forms, against the SQL Server
''' stand-in.
''' </summary>
Public Class JobTests
    Implements IClassFixture(Of SqlServerStandIn)
    Private ReadOnly Srv As SqlServerStandIn

    Public Sub New(ByVal Server As SqlServerStandIn)
        Srv = Server
        M_Common.Connection = New C_Connection
        M_Common.Connection.ConnectToServer(Srv.Server, "sa", SqlServerStandIn.SaPassword)
    End Sub

    Private Function MakeShop(ByVal Name As String) As C_Database
        Srv.Exec("CREATE DATABASE [" & Name & "]")
        Srv.Exec("CREATE TABLE Items (ID int IDENTITY(1,1) PRIMARY KEY, Name nvarchar(50) NOT NULL, Price money)", Name)
        Srv.Exec("INSERT INTO Items (Name, Price) VALUES ('Pen', 2.5)", Name)
        Srv.Exec("CREATE VIEW Cheap AS SELECT Name FROM Items WHERE Price < 10", Name)
        Return New C_Database(Name)
    End Function

    Private Function Names() As List(Of String)
        Dim l As New List(Of String)
        For Each db As C_Database In M_Common.Connection.Databases
            l.Add(db.DatabaseName)
        Next
        Return l
    End Function

    <Fact>
    Public Sub ConnectFillsTheTreeAndRemembersTheServer()
        Srv.Exec("CREATE DATABASE Listed")
        Using d As New Dialogs, F As New F_Main
            F.Show()
            F.cboServers.Text = Srv.Server
            F.optSQL.Checked = True
            F.txtUsername.Text = "sa"
            F.txtPassword.Text = SqlServerStandIn.SaPassword
            F.cmdConnect.PerformClick()
            Assert.Empty(d.Shown)
            Assert.True(F.tvDB.Nodes.ContainsKey("Listed"))
            Assert.False(F.tvDB.Nodes.ContainsKey("master"))
            Assert.True(F.cmdCommander.Enabled)
        End Using
        Assert.Equal(Srv.Server, New C_Settings().LastServer)
    End Sub

    <Fact>
    Public Sub ConnectWarnsWithoutServerOrUserAndShowsLoginFailure()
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
            Assert.Equal("Connect: No server selected", d.Shown(0))
            Assert.Equal("Connect: Username and password is required", d.Shown(1))
            Assert.StartsWith("Connect: Login failed for user 'sa'", d.Shown(2))
            Assert.False(M_Common.Connection.isConnected)
        End Using
    End Sub

    <Fact>
    Public Sub InfoTablesViewsStructureAndViewText()
        Dim db As C_Database = MakeShop("Shop")
        Assert.Contains("Database status: " & vbTab & "ONLINE", db.DBInfo)
        Assert.Contains("# of tables:  " & vbTab & "1", db.DBInfo)
        Assert.Equal("Items", db.Tables(1).TableName)
        Assert.Equal("Cheap", db.Views(1).ViewName)
        Using d As New Dialogs
            Using F As New F_Columns("Shop", "Items")
                Dim cols As DataTable = F.Grid.DataSource
                Assert.Equal("ID", cols.Rows(0)("Column_name"))
                Assert.Equal("money", cols.Rows(2)("Type"))
            End Using
            Using F As New F_View("Shop", "Cheap")
                Assert.Contains("SELECT Name FROM Items WHERE Price < 10", F.txtSQL.Text)
            End Using
            Assert.Empty(d.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub DetachAttachAndDrop()
        Dim db As C_Database = MakeShop("Old")
        Dim mdf As String = db.DataFileName
        Assert.True(File.Exists(mdf))
        Assert.True(M_Common.Connection.Detach("Old"))
        Assert.DoesNotContain("Old", Names())
        Assert.True(M_Common.Connection.Attach("Renewed", mdf))
        Assert.Equal("Items", New C_Database("Renewed").Tables(1).TableName)
        Assert.True(M_Common.Connection.Drop("Renewed"))
        Assert.DoesNotContain("Renewed", Names())
    End Sub

    <Fact>
    Public Sub BackupThenRestoreAsANewDatabase()
        MakeShop("Saved")
        Dim bak As String = Path.Combine(Srv.DataDir, "Saved.bak")
        Dim folder As String = Path.Combine(Srv.DataDir, "restored")
        Directory.CreateDirectory(folder)
        Assert.True(M_Common.Connection.Backup("Saved", bak))
        Srv.Exec("INSERT INTO Items (Name, Price) VALUES ('Book', 20)", "Saved")
        Assert.True(M_Common.Connection.Backup("Saved", bak))
        Assert.True(M_Common.Connection.Restore("Copy", bak, folder))
        Dim copy As New C_Database("Copy")
        Assert.Equal(Path.Combine(folder, "Saved.mdf"), copy.DataFileName.Replace("\", "/"))
        ' FILE = 1 restores the first backup set, taken before the second row.
        Dim oCon As New C_Connection With {.ConnectionString = Srv.ConnectionString("Copy")}
        oCon.ConnectToDB()
        Assert.Equal(1, oCon.Fetch("SELECT * FROM Items").Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub CommanderRunsBatchesAndShowsASelect()
        MakeShop("Cmd")
        Using d As New Dialogs, F As New F_Command
            F.Database = New C_Database("Cmd")
            F.Show()
            F.txtCommand.Text = "INSERT INTO Items (Name, Price) VALUES ('Ink', 4)" & vbCrLf & "GO" & vbCrLf &
                "-- a comment" & vbCrLf & "SELECT Name FROM Items" & vbCrLf & "ORDER BY Name"
            F.cmdGO.PerformClick()
            Assert.Equal(New String() {"SQL Script: Executed OK"}, d.Shown.ToArray())
            Dim dt As DataTable = F.Grid.DataSource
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
            "INSERT INTO Items (Name) VALUES ('Cup')" & vbLf & "GO 2" & vbLf & "GO" & vbLf)
        Using d As New Dialogs
            Assert.False(M_Common.Connection.RunScript(script))
            Assert.Equal("Run script: Script completed with 2 errors" & vbNewLine & "See ScriptErrors.log on your desktop", d.Shown.Last)
        End Using
        Dim text As String = File.ReadAllText(log)
        Assert.Contains("Error at line: 4 - Invalid object name 'Nowhere'.", text)
        Assert.Contains("Error at line: 7 - ", text)

        File.WriteAllText(script, "USE Script" & vbLf & "GO" & vbLf & "INSERT INTO Items (Name) VALUES ('Cup')" & vbLf & "GO" & vbLf)
        Using d As New Dialogs
            Assert.True(M_Common.Connection.RunScript(script))
            Assert.Equal("Run script: Script completed without errors", d.Shown.Single)
        End Using
        Assert.False(File.Exists(log))
    End Sub
End Class
