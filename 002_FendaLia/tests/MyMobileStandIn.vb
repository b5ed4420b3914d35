Imports System.Collections.Specialized
Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Starts stubs/MyMobile (the SMS gateway's stand-in) on a free port with its own state file and one
''' account without credits, points FendaLia at it (MyAPI.API's setting FendaLia_MyAPI_API, the gateway
''' login in MySettings), and stops it.
''' </summary>
Public Class MyMobileStandIn
    Implements IDisposable
    Public ReadOnly Url As String
    Public ReadOnly StateFile As String = Path.Combine(Path.GetTempPath(), "mymobile-" & Guid.NewGuid.ToString("N") & ".xml")
    Private ReadOnly _Process As Process

    Public Sub New(ByVal User As String, ByVal Password As String)
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Dim top As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../.."))
        Dim info As New ProcessStartInfo("dotnet", String.Format("""{0}"" --port {1} --data ""{2}"" --account {3}:{4}",
            Path.Combine(top, "stubs/MyMobile/bin/Debug/net10.0/MyMobile.dll"), port, StateFile, User, Password))
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        _Process = Process.Start(info)
        ' The stand-in prints its first line once it listens.
        _Process.StandardOutput.ReadLine()
        Url = "http://127.0.0.1:" & port & "/"
        Global.FendaLia.My.MySettings.Default("FendaLia_MyAPI_API") = Url & "MyAPI.asmx"
        M_Settings.MySettings.MyMobileUser = User
        M_Settings.MySettings.MyMobilePassword = Password
    End Sub

    ''' <summary>A control request: "account" (user, password, credits) or "inbound" (user, numfrom, text).</summary>
    Public Sub Control(ByVal Op As String, ByVal ParamArray Fields As String())
        Dim form As New NameValueCollection
        For i As Integer = 0 To Fields.Length - 1 Step 2
            form.Add(Fields(i), Fields(i + 1))
        Next
        Using w As New WebClient
            w.UploadValues(Url & "control/" & Op, form)
        End Using
    End Sub

    ''' <summary>The stand-in's tables (account, outbox, inbox) as its state file holds them.</summary>
    Public Function State() As DataSet
        Dim ds As New DataSet
        ds.ReadXml(StateFile)
        Return ds
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            _Process.Kill()
            _Process.WaitForExit()
            File.Delete(StateFile)
        Catch
        End Try
    End Sub
End Class
