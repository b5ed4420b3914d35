' Sends one message, by e-mail or SMS, to each entry in Recipients, replacing <<Caption>>
' placeholders with each contact's column values, and records each successful send as a SentItems
' row. Send picks SendEMail or SendSMS by Type, then optionally shows a report of sent against
' total. Both senders write failures to SendErrors.log beside the executable, move progress bars
' while pumping UI events, and store the collected SentItems rows with one Update at the end.
' Type, Body, Recipients and, as each sender needs, Subject, Attachments and SendTime must be set
' before Send.
Imports mshtml

Public Class C_Message

    ' *** PUBLIC ***
    Public Type As C_Messaging.MessageTypeEnum
    Public Subject As String
    Public Body As Object

    Public Attachments As New ArrayList
    Public Recipients As New ArrayList

    Public SendTime As DateTime

    ''' <summary>
    ''' Counts successful sends; nothing here resets it, so repeated Send calls on one instance add
    ''' up.
    ''' </summary>
    Private SentCount As Integer

    Public Function Send(ByVal TheForm As Form, Optional ByVal DisplayMessage As Boolean = True) As Integer
        Try
            If Type = C_Messaging.MessageTypeEnum.EMail Then
                SendEMail(TheForm)
            Else
                SendSMS()
            End If

            If DisplayMessage = True Then
                Dim fSent As New F_SentReport
                fSent.sent = SentCount
                fSent.total = Recipients.Count()
                fSent.ShowDialog()
            End If

            ' If anything throws, the message box is shown and the function ends without a Return,
            ' giving 0.
            Return SentCount

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Send message", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    Private Sub SendEMail(ByVal TheForm As Form)
        Dim sLogFile As String = M_Utility.PathOnlyFromFullPath(Application.ExecutablePath) & "\SendErrors.log"

        ' Opening a StreamWriter on a path overwrites any earlier log, so only this run's failures
        ' remain.
        Dim sw As New System.IO.StreamWriter(sLogFile)

        Dim dc As DataColumn

        Dim Expression As String
        Dim Value As String


        Dim oData As New C_Data(MySettings.ConnectionString, MySettings.User, "Contacts", "ContactID")

        ' The empty SentItems query gives the schema for the rows added after each successful
        ' send.
        _ds = _data.Fetch("Select * FROM SentItems WHERE 1=0")
        _dt = _ds.Tables(0)

        F_Main.pBar.Width = F_Main.StatusStrip1.Width - 100
        F_Main.pBar.Maximum = Recipients.Count
        F_Main.pBar.Value = 0
        Application.DoEvents()

        Dim intCount As Integer

        For Each eExternalImage As HTMLImgClass In CType(Body, IHTMLDocument2).images
            If eExternalImage.src.StartsWith("cid:") = False Then
                Dim sImagePath As String = eExternalImage.src.Replace("file:///", "")
                sImagePath = sImagePath.Replace("%20", " ")
                Dim imgFI As New IO.FileInfo(sImagePath)

                Dim sContentID As String = imgFI.Name.Replace(imgFI.Extension, String.Empty)
                sContentID = sContentID.Replace(" ", "")

                eExternalImage.src = "cid:" & sContentID

                Dim imgPictureData As New C_PictureData
                imgPictureData.imgFileInfo = imgFI
                imgPictureData.contentID = sContentID

                ' images is a field and is never cleared here, so a later Send on the same
                ' instance also passes the images gathered earlier.
                images.Add(imgPictureData)
            End If
        Next

        Dim evHtm As IHTMLDocument2 = Body
        ' The template HTML is read after the image rewrite, so every personalised copy refers to
        ' cid: sources.
        Dim sHtml As String = evHtm.body.outerHTML

        Dim dtWaiting As DateTime = Now.AddHours(1)

        intCount = 0

        CType(TheForm.Controls("pBar"), ProgressBar).Value = 0
        CType(TheForm.Controls("pBar"), ProgressBar).Minimum = 0
        CType(TheForm.Controls("pBar"), ProgressBar).Maximum = Recipients.Count



        Dim oRecipient As C_Recipient

        For Each oRecipient In Recipients
            CType(TheForm.Controls("pBar"), ProgressBar).Value += 1

            CType(TheForm.Controls("lblWait"), Label).Text = "Sending " & CType(TheForm.Controls("pBar"), ProgressBar).Value & " of " & Recipients.Count
            Application.DoEvents()

            ' Addresses without @ are skipped: no send, no log line, and they do not count toward
            ' the hourly limit.
            If oRecipient.Address.Contains("@") Then
                Dim sHtml2 As String = sHtml


                ' In outerHTML the placeholder <<FirstName>> appears encoded as
                ' &lt;&lt;FirstName&gt;&gt;. Each column caption is replaced with this contact's
                ' value.
                If oRecipient.ID > -1 Then
                    Dim dsContact As DataSet = oData.Fetch("SELECT * FROM Contacts WHERE ContactID = " & oRecipient.ID)
                    Dim dtContact As DataTable = dsContact.Tables(0)

                    For Each dc In dtContact.Columns
                        Expression = "&lt;&lt;" & dc.Caption & "&gt;&gt;"
                        Value = dtContact.Rows(0)(dc.Caption).ToString

                        sHtml2 = sHtml2.Replace(Expression, Value)
                    Next
                End If


                ' Each copy starts from the unpersonalised sHtml, so one contact's values never
                ' carry over to the next; the document body itself is replaced before sending.
                If sHtml2 <> String.Empty Then evHtm.body.innerHTML = sHtml2

                Dim oEMail As New C_EMail

                ' Only the exact string OK counts as success; any other status goes to the log.
                Dim sStatus As String = oEMail.SendMessage(oRecipient.Address, Subject, evHtm, Attachments, images)

                If sStatus = "OK" Then
                    Dim dr As DataRow

                    dr = _dt.NewRow
                    dr("Recipient") = oRecipient.Name
                    dr("Address") = oRecipient.Address
                    ' The stored text is the template, not the personalised copy, cut to at most
                    ' 1999 characters.
                    dr("Message") = Microsoft.VisualBasic.Left(sHtml, 1999)
                    dr("SMSDate") = Now
                    dr("DeliverDate") = Now
                    dr("Type") = "e-Mail"

                    _dt.Rows.Add(dr)
                    SentCount += 1
                Else
                    sw.Write("Error sending to: " & oRecipient.Address & ", " + oRecipient.Name + ", " & sStatus & vbNewLine)

                End If

                ' Counted whether or not the send succeeded.
                intCount += 1

                ' After MessagesPerHour sends, waits while pumping UI events until dtWaiting
                ' passes, then opens a new one-hour window.
                If intCount >= MySettings.MessagesPerHour Then
                    Do While dtWaiting > Now
                        CType(TheForm.Controls("lblWait"), Label).Text = "Waiting " & Format(dtWaiting.Subtract(Now).Minutes, "00") & ":" & Format(dtWaiting.Subtract(Now).Seconds, "00")
                        Application.DoEvents()
                    Loop
                    ' For example, with MessagesPerHour at 100, after the 100th attempt it waits
                    ' until the hour that began when dtWaiting was set has passed, then allows 100
                    ' more.
                    dtWaiting = Now.AddHours(1)
                    intCount = 0

                End If
            End If


        Next

        ' Sent rows are written only here, so if anything throws earlier, none of this run's sends
        ' are recorded.
        _data.Update(_ds)

        sw.Close()
        sw = Nothing

    End Sub

    Public Sub SendSMS()
        Dim sLogFile As String = M_Utility.PathOnlyFromFullPath(Application.ExecutablePath) & "\SendErrors.log"

        Dim sw As New System.IO.StreamWriter(sLogFile)

        Dim oData As New C_Data(MySettings.ConnectionString, MySettings.User, "Contacts", "ContactID")

        _ds = _data.Fetch("Select * FROM SentItems WHERE 1=0")
        _dt = _ds.Tables(0)

        Dim dc As DataColumn

        Dim Expression As String
        Dim Value As String

        F_Main.pBar.Visible = True
        F_Main.pBar.Width = F_Main.StatusStrip1.Width - 100
        F_Main.pBar.Maximum = Recipients.Count
        F_Main.pBar.Value = 0
        Application.DoEvents()

        Dim oRecipient As C_Recipient
        For Each oRecipient In Recipients
            Dim oSMS As New C_SMS


            ' Here Body is plain text, so placeholders appear unencoded as <<Caption>>.
            Dim strSMS As String = Body

            If oRecipient.ID > -1 Then
                Dim dsContact As DataSet = oData.Fetch("SELECT * FROM Contacts WHERE ContactID = " & oRecipient.ID)
                Dim dtContact As DataTable = dsContact.Tables(0)

                For Each dc In dtContact.Columns
                    Expression = "<<" & dc.Caption & ">>"
                    Value = dtContact.Rows(0)(dc.Caption).ToString

                    strSMS = strSMS.Replace(Expression, Value)
                Next
            End If

            ' The 160-character check runs after substitution, so a long contact value can push a
            ' short template over: in a 150-character template, replacing <<Town>> (8 characters)
            ' with a 20-character value gives 162, and the message is logged instead of sent.
            If strSMS.Length > 160 Then
                sw.Write("Error sending to: " & oRecipient.Address & ", " + oRecipient.Name + ", Message to long" & vbNewLine)

            Else
                Dim sStatus As String = oSMS.SendMessage(oRecipient.Address, strSMS, SendTime)

                If sStatus = "OK" Then
                    Dim dr As DataRow

                    dr = _dt.NewRow
                    dr("Recipient") = oRecipient.Name
                    dr("Address") = oRecipient.Address
                    dr("Message") = strSMS
                    dr("SMSDate") = Now
                    ' DeliverDate records the requested SendTime, while SMSDate records when the
                    ' message was passed to C_SMS.
                    dr("DeliverDate") = SendTime
                    dr("Type") = "SMS"

                    _dt.Rows.Add(dr)
                    SentCount += 1
                Else
                    sw.Write("Error sending to: " & oRecipient.Address & ", " + oRecipient.Name + ", " & sStatus & vbNewLine)

                End If
            End If

            ' Advanced for every recipient, including those rejected as too long.
            F_Main.pBar.Value += 1
            Application.DoEvents()

        Next





        _data.Update(_ds)

        sw.Close()
        sw = Nothing

    End Sub

    ' *** PRIVATE ***

    Private _data As New C_Data(MySettings.ConnectionString, MySettings.User, "SentItems", "ID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    ''' <summary>
    ''' Content-ID images gathered by SendEMail and passed to each C_EMail.SendMessage call.
    ''' </summary>
    Private images As New ArrayList

End Class
