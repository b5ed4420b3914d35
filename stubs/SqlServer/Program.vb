' Stands in for Microsoft SQL Server: TDS on 127.0.0.1 and the SQL Server Browser on UDP 1434.
' Start: dotnet SqlServer.dll [--port 1433] [--data ./data] [--sa-password sa]
' Each database is one SQLite file in the data folder; master.mdf there is the server's catalogue.
' --sa-password is the password of login sa, written only when master.mdf is new (default "sa");
' more logins come from CREATE LOGIN name WITH PASSWORD = '...'.
Module Program
  Public Port As Integer = 1433, DataDir As String = "data", SaPassword As String = "sa"

  Sub Main(args As String())
    For i = 0 To args.Length - 2
      Select Case args(i).ToLowerInvariant()
        Case "--port" : Port = CInt(args(i + 1))
        Case "--data" : DataDir = args(i + 1)
        Case "--sa-password" : SaPassword = args(i + 1)
      End Select
    Next
    DataDir = Path.GetFullPath(DataDir)
    Engine.Init()
    Dim l As New TcpListener(IPAddress.Loopback, Port)
    l.Start()
    Console.WriteLine("SQL Server stand-in on 127.0.0.1," & Port & ", data in " & DataDir)
    Dim b As New Threading.Thread(AddressOf Browser) With {.IsBackground = True}
    b.Start()
    Do
      Dim c = l.AcceptTcpClient()
      Dim t As New Threading.Thread(Sub() Call New Session(c).Run()) With {.IsBackground = True}
      t.Start()
    Loop
  End Sub

  ' Answers CLNT_UCAST_INST (4) and CLNT_UCAST_EX (3) with SVR_RESP: every instance name maps to Port.
  Sub Browser()
    Try
      Dim u As New UdpClient(New IPEndPoint(IPAddress.Loopback, 1434))
      Do
        Dim ep As IPEndPoint = Nothing
        Dim req = u.Receive(ep)
        If req.Length = 0 OrElse (req(0) <> 3 AndAlso req(0) <> 4) Then Continue Do
        Dim inst = If(req(0) = 4, Encoding.ASCII.GetString(req, 1, req.Length - 1).TrimEnd(ChrW(0)), "SQLEXPRESS")
        Dim b = Encoding.ASCII.GetBytes("ServerName;" & Environment.MachineName & ";InstanceName;" & inst &
          ";IsClustered;No;Version;11.0.2100.60;tcp;" & Port & ";;")
        Dim r(b.Length + 2) As Byte
        r(0) = 5 : r(1) = CByte(b.Length And 255) : r(2) = CByte(b.Length >> 8)
        b.CopyTo(r, 3)
        u.Send(r, r.Length, ep)
      Loop
    Catch ex As Exception
      Console.Error.WriteLine("SQL Browser not started: " & ex.Message)
    End Try
  End Sub
End Module
