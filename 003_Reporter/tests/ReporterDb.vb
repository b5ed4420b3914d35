''' <summary>
''' The SQL Server stand-in with the example's demonstration database ReporterDemo, made from
''' demo.sql by the OSQL stand-in as the start command makes it.
''' </summary>
Public Class ReporterDb
    Inherits SqlServerStandIn

    Public Sub New()
        RunScript("demo.sql")
    End Sub

    ''' <summary>Points DBEngine at a database of the stand-in.</summary>
    Public Sub Use(Optional ByVal Database As String = "ReporterDemo", Optional ByVal Password As String = SaPassword)
        DBEngine.ConnectionString = DBEngine.BuildConnectionString(Server, Database, "sa", Password)
    End Sub

    ''' <summary>The surnames in rqryPeople that a WHERE text selects, in order.</summary>
    Public Function Surnames(ByVal Where As String) As String
        Using c As New SqlClient.SqlConnection(ConnectionString("ReporterDemo"))
            c.Open()
            Dim r As SqlClient.SqlDataReader = New SqlClient.SqlCommand("SELECT Surname FROM rqryPeople WHERE " & Where & " ORDER BY Surname", c).ExecuteReader()
            Dim names As New List(Of String)
            While r.Read()
                names.Add(r.GetString(0))
            End While
            Return String.Join(",", names)
        End Using
    End Function
End Class

<CollectionDefinition("Reporter")>
Public Class ReporterCollection
    Implements ICollectionFixture(Of ReporterDb)
End Class
