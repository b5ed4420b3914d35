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
    End Sub
End Class
