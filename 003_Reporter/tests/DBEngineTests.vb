Imports Reporter

Public Class DBEngineTests
    <Fact>
    Public Sub SettingsFileIsWrittenAtFirstStartAndReadBack()
        Dim settings As String = Path.Combine(Application.StartupPath, "DBEngine.settings")
        ' Deleting the file makes Load take its first-start path, which shows exactly one dialog
        ' and writes the file.
        File.Delete(settings)
        DBEngine.ConnectionString = String.Empty
        Using d As New Dialogs
            DBEngine.Load()
            Assert.StartsWith("Loading DBEngine: ", d.Shown.Single)
        End Using
        Assert.True(File.Exists(settings))

        ' The password begins with a space and holds "=" and ";", so reading Password back checks
        ' that these come through unchanged.
        Dim cs As String = DBEngine.BuildConnectionString("127.0.0.1,1533", "Demo", "report", " p=w;x")
        DBEngine.ConnectionString = cs
        DBEngine.Save()
        DBEngine.ConnectionString = String.Empty
        DBEngine.Load()
        Assert.Equal(cs, DBEngine.ConnectionString)
        Assert.Equal(" p=w;x", DBEngine.Password)
    End Sub
End Class
