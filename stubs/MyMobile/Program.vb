' Stands in for the SMS gateway's SOAP 1.1 web service (MyAPI: Send_STR_STR, Reply_STR_STR, Credits_STR, Send_DS_DS)
' that FendaLia's MyAPI.API client calls. Accounts, outbox and inbound replies live in one XML file.
' Start: dotnet MyMobile.dll [--port 18088] [--data mymobile.xml] [--account user:password]...
' Control requests (POST form fields, for tests): /control/account user, password, credits (sets the balance);
' /control/inbound user, numfrom, text (adds an inbound reply).
Module Program
    Const NS As String = "http://tempuri.org/MyAPI"
    Const SoapNS As String = "http://schemas.xmlsoap.org/soap/envelope/"
    ReadOnly State As New DataSet("mymobile")
    Dim StateFile As String = "mymobile.xml"

    Sub Main(args As String())
        Dim port As Integer = 18088
        For i As Integer = 0 To args.Length - 2
            If args(i) = "--port" Then port = CInt(args(i + 1))
            If args(i) = "--data" Then StateFile = args(i + 1)
        Next
        If File.Exists(StateFile) Then State.ReadXml(StateFile)
        If State.Tables.Count = 0 Then
            AddTable(State, "account", "user", "password", "credits").Columns("credits").DataType = GetType(Integer)
            AddTable(State, "outbox", "id", "user", "numto", "customerid", "data1", "sendtime", "credits")
            Dim inbox As DataTable = AddTable(State, "inbox", "replyid", "user", "numfrom", "received", "receiveddata")
            inbox.Columns("replyid").DataType = GetType(Integer)
            inbox.Columns("received").DataType = GetType(Date)
        End If
        For i As Integer = 0 To args.Length - 2
            ' A new account holds no credits.
            Dim login As String() = args(i + 1).Split(":"c)
            If args(i) = "--account" AndAlso Find(login(0), Nothing) Is Nothing Then State.Tables("account").Rows.Add(login(0), login(1), 0)
        Next
        Save()
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("MyMobile stand-in on http://127.0.0.1:" & port & "/MyAPI.asmx, state in " & Path.GetFullPath(StateFile))
        Do
            Dim c As HttpListenerContext = listener.GetContext()
            Dim reply As String
            Try
                If c.Request.Url.AbsolutePath.StartsWith("/control/") Then
                    reply = Control(c.Request.Url.AbsolutePath.Substring(9), Web.HttpUtility.ParseQueryString(New StreamReader(c.Request.InputStream).ReadToEnd))
                Else
                    reply = Soap(c.Request)
                End If
            Catch ex As Exception
                c.Response.StatusCode = 500
                reply = <soap:Envelope xmlns:soap="http://schemas.xmlsoap.org/soap/envelope/"><soap:Body><soap:Fault>
                            <faultcode>soap:Client</faultcode><faultstring><%= ex.Message %></faultstring>
                        </soap:Fault></soap:Body></soap:Envelope>.ToString
            End Try
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(reply)
            c.Response.ContentType = "text/xml; charset=utf-8"
            c.Response.ContentLength64 = bytes.Length
            c.Response.OutputStream.Write(bytes, 0, bytes.Length)
            c.Response.Close()
        Loop
    End Sub

    Function AddTable(ds As DataSet, name As String, ParamArray columns As String()) As DataTable
        Dim t As DataTable = ds.Tables.Add(name)
        For Each col As String In columns
            t.Columns.Add(col)
        Next
        Return t
    End Function

    Sub Save()
        State.WriteXml(StateFile, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>The account of this user (and password, unless Nothing), or Nothing.</summary>
    Function Find(user As String, password As String) As DataRow
        For Each r As DataRow In State.Tables("account").Rows
            If r("user") = user AndAlso (password Is Nothing OrElse r("password") = password) Then Return r
        Next
        Return Nothing
    End Function

    Function Control(op As String, f As Specialized.NameValueCollection) As String
        Select Case op
            Case "account"
                Dim a As DataRow = Find(f("user"), Nothing)
                If a Is Nothing Then a = State.Tables("account").Rows.Add(f("user"), f("password"), 0)
                a("password") = If(f("password"), a("password"))
                a("credits") = If(f("credits"), a("credits"))
            Case "inbound"
                Dim inbox As DataTable = State.Tables("inbox")
                inbox.Rows.Add(inbox.Rows.Count + 1, f("user"), f("numfrom").TrimStart("+"c), Now, f("text"))
            Case Else
                Throw New Exception("No such control request: " & op)
        End Select
        Save()
        Return "OK"
    End Function

    Function Soap(request As HttpListenerRequest) As String
        Dim body As XElement = XElement.Load(request.InputStream).Descendants(XName.Get("Body", SoapNS)).Elements().First()
        Dim method As String = body.Name.LocalName
        If body.Name.NamespaceName <> NS OrElse request.Headers("SOAPAction") <> """" & NS & "/" & method & """" Then
            Throw New Exception("Unknown SOAPAction " & request.Headers("SOAPAction"))
        End If
        Dim arg = Function(name As String) body.Element(XName.Get(name, NS))
        Dim account As DataRow = Find(arg("Username")?.Value, If(arg("Password")?.Value, ""))
        Dim text As String
        Select Case method
            Case "Credits_STR"
                text = If(account Is Nothing, Failed("Invalid username or password"),
                          <api_result><call_result><result>True</result></call_result><data><credits><%= account("credits") %></credits></data></api_result>.ToString)
            Case "Reply_STR_STR"
                text = If(account Is Nothing, Failed("Invalid username or password"), Replies(account, XElement.Parse(arg("XMLString").Value)))
            Case "Send_STR_STR"
                text = Send(account, XElement.Parse(arg("XMLString").Value)).GetXml()
            Case "Send_DS_DS"
                Dim ds As DataSet = Send(account, arg("XMLData"))
                Return Envelope(method, Sub(w)
                                            ds.WriteXmlSchema(w)
                                            ds.WriteXml(w, XmlWriteMode.DiffGram)
                                        End Sub)
            Case Else
                Throw New Exception("Method not offered: " & method)
        End Select
        Return Envelope(method, Sub(w) w.WriteString(text))
    End Function

    ''' <summary>The SOAP reply: MethodResponse/MethodResult, whose content the writer puts in.</summary>
    Function Envelope(method As String, content As Action(Of XmlWriter)) As String
        Dim sb As New StringBuilder
        Using w As XmlWriter = XmlWriter.Create(sb, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            w.WriteStartElement("soap", "Envelope", SoapNS)
            w.WriteStartElement("soap", "Body", SoapNS)
            w.WriteStartElement(method & "Response", NS)
            w.WriteStartElement(method & "Result", NS)
            content(w)
            w.WriteEndDocument()
        End Using
        Return sb.ToString
    End Function

    Function Failed(message As String) As String
        Return <api_result><call_result><result>False</result><error><%= message %></error></call_result></api_result>.ToString
    End Function

    ''' <summary>Inbound replies after the given id, oldest first, at most max_recs.</summary>
    Function Replies(account As DataRow, request As XElement) As String
        Dim after As Integer = Val(request.<settings>.<id>.Value)
        Dim max As Integer = If(request.<settings>.<max_recs>.Value, 100)
        Dim format As String = If(request.<settings>.<date_format>.Value, "dd/MMM/yyyy") & " HH:mm"
        Dim rows = (From r In State.Tables("inbox").Rows.Cast(Of DataRow)()
                    Where r("user") = account("user") AndAlso r("replyid") > after Order By r("replyid")).Take(max)
        Return <api_result><call_result><result>True</result></call_result>
                   <%= From r In rows Select <data><replyid><%= r("replyid") %></replyid><numfrom><%= r("numfrom") %></numfrom>
                                                 <received><%= CDate(r("received")).ToString(format, CultureInfo.InvariantCulture) %></received>
                                                 <receiveddata><%= r("receiveddata") %></receiveddata></data> %>
               </api_result>.ToString
    End Function

    ''' <summary>
    ''' Sends the entries (numto, customerid, data1) found under the request: each valid one is stored in the
    ''' outbox and charged one credit per 160 characters begun; the call fails when the balance is short or
    ''' nothing could be sent.
    ''' </summary>
    Function Send(account As DataRow, request As XElement) As DataSet
        Dim ds As New DataSet("api_result")
        Dim result As DataTable = AddTable(ds, "call_result", "result", "error")
        Dim info As DataTable = AddTable(ds, "send_info", "msgs_success", "msgs_failed", "credits")
        Dim success As DataTable = AddTable(ds, "entries_success", "numto", "customerid")
        Dim failures As DataTable = AddTable(ds, "entries_failed", "numto", "customerid", "reason")
        If account Is Nothing Then
            result.Rows.Add("False", "Invalid username or password")
            Return ds
        End If
        Dim field = Function(e As XElement, name As String) e.Elements().FirstOrDefault(Function(x) x.Name.LocalName = name)?.Value
        Dim settings As XElement = request.Descendants().First(Function(x) x.Name.LocalName = "settings")
        Dim sendtime As String = field(settings, "default_date") & " " & field(settings, "default_time")
        Dim valid As New List(Of XElement), cost As Integer
        For Each e As XElement In request.Descendants().Where(Function(x) x.Name.LocalName = "entries")
            Dim text As String = If(field(e, "data1"), "")
            Dim reason As String = If(Not Regex.IsMatch(field(e, "numto") & "", "^\+?\d{7,15}$"), "Invalid number", If(text.Trim = "", "Empty message", Nothing))
            If reason Is Nothing Then
                valid.Add(e)
                cost += Math.Ceiling(text.Length / 160)
            Else
                failures.Rows.Add(field(e, "numto"), field(e, "customerid"), reason)
            End If
        Next
        If valid.Count = 0 Then
            result.Rows.Add("False", If(failures.Rows.Count > 0, failures.Rows(0)("reason"), "No entries"))
        ElseIf cost > account("credits") Then
            result.Rows.Add("False", "Insufficient credits")
        Else
            Dim outbox As DataTable = State.Tables("outbox")
            For Each e As XElement In valid
                success.Rows.Add(field(e, "numto"), field(e, "customerid"))
                outbox.Rows.Add(outbox.Rows.Count + 1, account("user"), field(e, "numto"), field(e, "customerid"), field(e, "data1"),
                                sendtime, Math.Ceiling(field(e, "data1").Length / 160))
            Next
            account("credits") -= cost
            Save()
            result.Rows.Add("True")
            info.Rows.Add(success.Rows.Count, failures.Rows.Count, account("credits"))
        End If
        Return ds
    End Function
End Module
