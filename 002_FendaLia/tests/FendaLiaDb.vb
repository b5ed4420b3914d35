''' <summary>
''' The SQL Server stand-in with FendaLia's database made from FendaLia.sql by the OSQL stand-in, as
''' the start command makes it; MySettings points at it. The seed user is admin / master.
''' </summary>
Public Class FendaLiaDb
    Inherits SqlServerStandIn

    Public Sub New()
        RunScript("FendaLia.sql")
        ' A first start has no settings.xml: the program says so and goes on with its defaults.
        Using d As New Dialogs
            PointSettings()
        End Using
    End Sub

    ' Apart, so that M_Settings starts (and says its file is missing) only once Dialogs answers.
    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Sub PointSettings()
        M_Settings.MySettings.ConnectionString = ConnectionString("FendaLia")
    End Sub

    ''' <summary>Reads one value straight from the database, for a test's checks.</summary>
    Public Function Scalar(ByVal Sql As String) As Object
        Using c As New SqlClient.SqlConnection(ConnectionString("FendaLia"))
            c.Open()
            Return New SqlClient.SqlCommand(Sql, c).ExecuteScalar()
        End Using
    End Function
End Class

<CollectionDefinition("FendaLia")>
Public Class FendaLiaCollection
    Implements ICollectionFixture(Of FendaLiaDb)
End Class
