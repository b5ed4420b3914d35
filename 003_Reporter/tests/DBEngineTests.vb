Imports Reporter

Public Class DBEngineTests
    <Fact>
    Public Sub ConnectionStringPartsReadBack()
        DBEngine.ConnectionString = DBEngine.BuildConnectionString("127.0.0.1,1533", "Demo", "report", "p=w")
        Assert.Equal("127.0.0.1,1533", DBEngine.Server())
        Assert.Equal("Demo", DBEngine.DatabaseName())
        Assert.Equal("report", DBEngine.Username())
        Assert.Equal("p=w", DBEngine.Password())

        DBEngine.ConnectionString = DBEngine.BuildConnectionString("srv", Nothing, "u", "p")
        Assert.Equal("Master", DBEngine.DatabaseName())

        ' The short key names are read too, and a key in another case is not.
        DBEngine.ConnectionString = "server=s;Uid=u1;Pwd=p1"
        Assert.Equal("|u1|p1", DBEngine.Server() & "|" & DBEngine.Username() & "|" & DBEngine.Password())
        DBEngine.ConnectionString = "User=u2"
        Assert.Equal("u2", DBEngine.Username())
    End Sub

    <Fact>
    Public Sub SettingsFileIsWrittenAtFirstStartAndReadBack()
        Dim settings As String = Path.Combine(Application.StartupPath, "DBEngine.settings")
        File.Delete(settings)
        DBEngine.ConnectionString = String.Empty
        Using d As New Dialogs
            DBEngine.Load()
            Assert.StartsWith("Loading DBEngine: ", d.Shown.Single)
        End Using
        Assert.True(File.Exists(settings))

        Dim cs As String = DBEngine.BuildConnectionString("127.0.0.1,1533", "Demo", "report", "p=w")
        DBEngine.ConnectionString = cs
        DBEngine.Save()
        DBEngine.ConnectionString = String.Empty
        DBEngine.Load()
        Assert.Equal(cs, DBEngine.ConnectionString)
    End Sub
End Class
