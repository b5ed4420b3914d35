Imports mshtml
Imports System.Net.Mail
Imports System.Reflection

Public Class C_EMail

    Public Function SendMessage(ByVal recipient As String, ByVal Subject As String, ByVal Document As IHTMLDocument2, ByVal Attachments As ArrayList, ByVal images As ArrayList) As String

        Dim myReturn As String = "OK"

        Try
            Dim eMessage As New MailMessage(New MailAddress(M_Settings.MySettings.MyEmailAddress), _
                                            New MailAddress(recipient))
            eMessage.Subject = Subject
            eMessage.Priority = MailPriority.Normal

            'Attachments
            For Each fileName As String In Attachments
                If fileName <> "" Then
                    Dim eAttachment As New Attachment(fileName)
                    eMessage.Attachments.Add(eAttachment)
                End If
            Next

            'Message: the text part as the body, which goes first among the views (without a body,
            'Mono's SmtpClient puts the views in the preamble, unseen, when there are attachments)
            Dim oHTML As IHTMLDocument2
            oHTML = Document
            If oHTML.body.outerText = String.Empty Then
                eMessage.Body = "Unable to display message content"
            Else
                eMessage.Body = oHTML.body.outerText
            End If

            Dim htmlView As AlternateView = AlternateView.CreateAlternateViewFromString(oHTML.body.outerHTML.Trim, Nothing, "text/html")

            'Append images
            For Each imgItem As C_PictureData In images
                Dim image As New LinkedResource(imgItem.imgFileInfo.FullName, "image/" + imgItem.imgFileInfo.Extension.ToLower.Substring(1))
                image.ContentId = imgItem.contentID
                image.TransferEncoding = System.Net.Mime.TransferEncoding.Base64
                htmlView.LinkedResources.Add(image)
            Next


            'Add the parts
            eMessage.AlternateViews.Add(htmlView)

            'SMTP Client
            Dim client As SmtpClient = New SmtpClient
            client.Host = M_Settings.MySettings.SMTPHost
            client.Port = M_Settings.MySettings.SMTPPort
            If M_Settings.MySettings.SMTPSecurity = C_Settings.SMTPSecurityEnum.None Then

                client.EnableSsl = False

            End If

            If M_Settings.MySettings.SMTPSecurity = C_Settings.SMTPSecurityEnum.SSL Then
                client.EnableSsl = True
            End If

            If M_Settings.MySettings.SMTPUsername <> "" Then
                client.UseDefaultCredentials = False
                client.Credentials = New System.Net.NetworkCredential(M_Settings.MySettings.SMTPUsername, M_Settings.MySettings.SMTPPassword)
            End If

            Try

                client.Send(eMessage)

            Catch se As SmtpException When client.GetType.GetField("transport", BindingFlags.Instance Or BindingFlags.NonPublic) IsNot Nothing

                'this block works around the authentication method chosen by the server
                'by replacing entries of the client's authentication module list (Mono's client
                'has no such field, and its failure goes to the Catch below)

                ' Get reference to instance field of SmtpClient that holds the 
                ' SmtpTransport; 'transport' is the name of the field for .NET
                ' 4.0, in .NET 2.0 use name '_transport'
                Dim smtpTrans As FieldInfo = client.GetType.GetField("transport", _
                            Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

                ' Get reference to SmtpTransport.authenticationModules field
                Dim authModulesFieldInfo As FieldInfo = smtpTrans.GetValue(client).GetType. _
                            GetField("authenticationModules", _
                            Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)

                ' Get the authenticationModules array itself
                Dim authenticationModules As Array = TryCast(authModulesFieldInfo.GetValue( _
                            smtpTrans.GetValue(client)), Array)
                authenticationModules.SetValue(authenticationModules.GetValue(2), 0)
                authenticationModules.SetValue(authenticationModules.GetValue(2), 1)
                authenticationModules.SetValue(authenticationModules.GetValue(2), 3)

                Try
                    client.Send(eMessage)
                Catch ex As Exception
                    myReturn = ex.Message
                End Try

            Catch ex As Exception

                myReturn = ex.Message

            Finally

                eMessage.Dispose()
                eMessage = Nothing
                client = Nothing

            End Try
        Catch ex As Exception
            myReturn = ex.Message
        End Try

        Return myReturn

    End Function

End Class
