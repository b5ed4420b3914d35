Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts stubs/SqlServer on a free port with a fresh data folder for one test class, and stops it.
''' </summary>
Public Class SqlServerStandIn
    Implements IDisposable
    Public Const SaPassword As String = "Secret-1"
    Public ReadOnly Port As Integer
    Public ReadOnly DataDir As String = Path.Combine(Path.GetTempPath(), "sqlstandin-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _Process As Process

    Public Sub New()
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Port = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Directory.CreateDirectory(DataDir)
        Dim top As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
        Dim info As New ProcessStartInfo("dotnet", String.Format("""{0}"" --port {1} --data ""{2}"" --sa-password {3}",
            Path.Combine(top, "stubs/SqlServer/bin/Debug/net10.0/SqlServer.dll"), Port, DataDir, SaPassword))
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        _Process = Process.Start(info)
        ' The stand-in prints its first line once it listens.
        _Process.StandardOutput.ReadLine()
    End Sub

    ''' <summary>The server as the programs name it: host and port.</summary>
    Public ReadOnly Property Server As String
        Get
            Return "127.0.0.1," & Port
        End Get
    End Property

    Public Function ConnectionString(Optional ByVal Database As String = "master") As String
        Return "Server=" & Server & ";Database=" & Database & ";User ID=sa;Password=" & SaPassword
    End Function

    ''' <summary>Runs T-SQL straight through SqlClient, for a test's own setup.</summary>
    Public Sub Exec(ByVal Sql As String, Optional ByVal Database As String = "master")
        Using c As New SqlClient.SqlConnection(ConnectionString(Database))
            c.Open()
            Call New SqlClient.SqlCommand(Sql, c).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Runs a script beside the tests through the OSQL stand-in, as the start command does.</summary>
    Protected Sub RunScript(ByVal Script As String)
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim info As New ProcessStartInfo("mono", String.Format("""{0}"" -S {1} -U sa -P {2} -i ""{3}""",
            Path.Combine(bin, "OSQL.exe"), Server, SaPassword, Path.Combine(bin, Script)))
        info.UseShellExecute = False
        Process.Start(info).WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SqlClient.SqlConnection.ClearAllPools()
        Try
            _Process.Kill()
            _Process.WaitForExit()
        Catch
        End Try
        Try
            Directory.Delete(DataDir, True)
        Catch
        End Try
    End Sub
End Class
