Public Class SettingsTests
    Private ReadOnly SettingsFile As String = Path.Combine(Application.StartupPath, "SQLTool.settings.xml")

    <Fact>
    Public Sub ServersAndLastServerSurviveSaveAndLoad()
        Dim s As New SQLTool.C_Settings
        s.Servers = New ArrayList From {"zeta\SQLEXPRESS", "alpha,1444"}
        s.LastServer = "alpha,1444"
        s.Save()
        Assert.True(File.Exists(SettingsFile))

        Dim r As New SQLTool.C_Settings
        Assert.Equal("alpha,1444", r.LastServer)
        Assert.Equal(New Object() {"alpha,1444", "zeta\SQLEXPRESS"}, r.Servers.ToArray())
    End Sub

    <Fact>
    Public Sub MissingFileFallsBackToLocalhost()
        File.Delete(SettingsFile)
        Dim s As New SQLTool.C_Settings
        Assert.Equal("localhost", s.LastServer)
        Assert.Equal(New Object() {"localhost"}, s.Servers.ToArray())
    End Sub
End Class
