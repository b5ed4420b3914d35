Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' E-mail to the tagged contacts through F_EMail, C_Message.SendEMail and C_EMail, to Debian's
''' aiosmtpd, which keeps what arrives in a Maildir.
''' </summary>
<Collection("FendaLia")>
Public Class EmailTests
    Implements IDisposable
    ''' <summary>
    ''' A fresh temporary directory per test instance, deleted in Dispose.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "email-" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Eight hex characters stored as Company and used in addresses, so each test finds only its
    ''' own contacts and mail.
    ''' </summary>
    Private ReadOnly Tag As String = Guid.NewGuid.ToString("N").Substring(0, 8)
    Private ReadOnly Db As FendaLiaDb
    Private ReadOnly Smtp As Process
    Private Report, Template As String

    Public Sub New(ByVal Db As FendaLiaDb)
        Me.Db = Db
        ' Port 0 lets the OS choose a free port. The listener is stopped so that the SMTP server
        ' can bind it.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Directory.CreateDirectory(Dir)
        ' aiosmtpd's Mailbox handler writes each message it receives into a Maildir under Dir.
        Smtp = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" & port &
                             " -c aiosmtpd.handlers.Mailbox " & Path.Combine(Dir, "mail")) With {.UseShellExecute = False})
        M_Settings.MySettings.SMTPHost = "127.0.0.1"
        M_Settings.MySettings.SMTPPort = port
        ' Tries to connect up to 100 times, 100 ms apart (about 10 s), until the server accepts.
        For i As Integer = 1 To 100
            Try
                Using New TcpClient("127.0.0.1", port) : End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>Contacts (first name, address) made and tagged as the contact grid holds them.</summary>
    Private Function Tagged(ParamArray People()() As String) As DataTable
        ' Tag binds to @t and each person's first name and address to @f and @e.
        For Each p As String() In People
            Rows("INSERT INTO Contacts (ContactGUID, Surname, FirstName, eMail, sendEMail, Company) VALUES (NEWID(), 'Doe', @f, @e, 1, @t)", Tag, p(0), p(1))
        Next
        ' Read back in ContactID order with Pick set, the shape F_EMail is given.
        Dim dt As DataTable = Rows("SELECT ContactID, Pick, Surname, FirstName, eMail, sendEMail FROM Contacts WHERE Company = @t ORDER BY ContactID", Tag)
        For Each r As DataRow In dt.Rows
            r("Pick") = True
        Next
        Return dt
    End Function

    Private Function Rows(ByVal Sql As String, ByVal t As String, ParamArray fe() As String) As DataTable
        Dim dt As New DataTable
        Using c As New SqlClient.SqlConnection(Db.ConnectionString("FendaLia"))
            Dim a As New SqlClient.SqlDataAdapter(Sql, c)
            a.SelectCommand.Parameters.AddWithValue("@t", t)
            If fe.Length > 0 Then
                a.SelectCommand.Parameters.AddWithValue("@f", fe(0))
                a.SelectCommand.Parameters.AddWithValue("@e", fe(1))
            End If
            a.Fill(dt)
        End Using
        Return dt
    End Function

    ' F_Main's status bar (so its login, and registration) on first use, the sent report and the
    ' file dialogs.
    Private Sub Answer(ByVal f As Form)
        ' The first editable combo box is taken as a file dialog's name field.
        Dim name As ComboBox = f.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        If TypeOf f Is F_Login Then
            CType(f, F_Login).txtLoginName.Text = "admin"
            CType(f, F_Login).txtPassword.Text = "master"
            CType(f, F_Login).OK_Button.PerformClick()
        ElseIf TypeOf f Is F_SentReport Then
            ' Keeps the report's label and detail text joined by "|" for the tests to compare.
            Report = CType(f, F_SentReport).lblMessage.Text & "|" & CType(f, F_SentReport).txtMessage.Text
            f.Close()
        ElseIf name IsNot Nothing Then
            name.Text = Template
            ' Types the Template path and accepts, for both saving and loading.
            CType(f.AcceptButton, Button).PerformClick()
        Else
            f.Close()
        End If
    End Sub

    Private Function Arrived() As String()
        ' Maildir puts newly delivered messages in its "new" folder.
        Return Directory.GetFiles(Path.Combine(Dir, "mail", "new")).Select(Function(m) File.ReadAllText(m)).ToArray
    End Function

    <Fact>
    Public Sub TwoContactsGetTheMergedMessageWithImageAndAttachment()
        Dim pic As String = Path.Combine(Dir, "logo.png")
        Using b As New Drawing.Bitmap(2, 2)
            b.Save(pic, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim doc As String = Path.Combine(Dir, "prices.txt")
        File.WriteAllText(doc, "Pens 2.50")
        Dim ann As String = "ann@" & Tag & ".example", bob As String = "bob@" & Tag & ".example"
        Using d As New Dialogs, f As New F_EMail(Tagged({"Ann", ann}, {"Bob", bob}))
            d.OnForm = AddressOf Answer
            f.Show()
            f.txtSubject.Text = "News"
            f.cboMerge.SelectedItem = "FirstName"
            ' Wraps the body, which already holds the FirstName merge field, in a paragraph and
            ' adds an image.
            f.Editor.BodyHtml = "<p>Dear " & f.Editor.BodyHtml & "</p><img src=""" & pic & """>"
            f.lbAttachments.Items.Add(doc)
            f.OK_Button.PerformClick()
        End Using
        Assert.Equal("2 of 2 messages sent|", Report)
        Dim mails As String() = Arrived()
        Assert.Equal(2, mails.Length)
        For Each who As String In {"ann", "bob"}
            ' The recipient's message is found by the X-RcptTo header that the mailbox adds.
            Dim m As String = mails.Single(Function(x) x.Contains("X-RcptTo: " & who & "@"))
            ' The text part and the HTML part (with its image) as alternatives, then the attachment.
            Assert.Matches("(?s)subject: news.*multipart/mixed.*multipart/alternative.*text/plain.*dear " & who &
                           ".*multipart/related.*text/html.*<p>dear " & who & "</p><img src=3d""cid:logo"">.*" &
                           "content-type: image/png.*content-id: <logo>.*filename=prices.txt", m.ToLower)
            ' Line feeds are removed because the encoded image is wrapped across lines.
            Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(pic)), m.Replace(vbLf, ""))
            Assert.Contains(Convert.ToBase64String(File.ReadAllBytes(doc)), m)
        Next
        ' One SentItems row per address, whose Message keeps the unmerged, HTML-encoded field.
        Dim sent As DataRow = Rows("SELECT Recipient, Type, Message FROM SentItems WHERE Address = @t", ann).Rows(0)
        Assert.Equal("Doe, Ann|e-Mail", sent(0) & "|" & sent(1))
        Assert.Contains("&lt;&lt;FirstName&gt;&gt;", sent(2))
    End Sub

    <Fact>
    Public Sub RefusedRecipientIsLoggedAndReportedAndNoAddressSkipped()
        Using d As New Dialogs, f As New F_EMail(Tagged({"Cy", "cy@example..com"}, {"Di", ""}))
            d.OnForm = AddressOf Answer
            f.Show()
            f.Editor.BodyHtml = "<p>Hello</p>"
            f.OK_Button.PerformClick()
        End Using
        Dim line As String = "Error sending to: cy@example..com, Doe, Cy, failed recipients" & vbNewLine
        ' Both contacts count in the total, but only the refused address gets an error line; the
        ' blank one is skipped.
        Assert.Equal("0 of 2 messages sent|" & line, Report)
        ' Compares the whole log file with this one line.
        Assert.Equal(line, File.ReadAllText(Path.Combine(Application.StartupPath, "SendErrors.log")))
        Assert.Empty(Arrived())
    End Sub

    <Fact>
    Public Sub TemplateIsSavedAndLoadedBack()
        ' Set before saving, so Answer types this path into both file dialogs.
        Template = Path.Combine(Dir, "offer.htm")
        Dim body As String = "<p>Dear &lt;&lt;FirstName&gt;&gt;</p>"
        Using d As New Dialogs, f As New F_EMail(New DataTable)
            d.OnForm = AddressOf Answer
            f.Show()
            f.Editor.BodyHtml = body
            f.cmdSaveTemplate.PerformClick()
            Assert.Equal(body, File.ReadAllText(Template))
            f.Editor.BodyHtml = ""
            f.cmdUseTemplate.PerformClick()
            Assert.Equal(body, f.Editor.BodyHtml)
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The server is stopped before Dir is deleted, so it no longer writes there.
        Smtp.Kill()
        Smtp.WaitForExit()
        Directory.Delete(Dir, True)
    End Sub
End Class
