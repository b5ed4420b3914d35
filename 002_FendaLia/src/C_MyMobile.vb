' Talks to the MyMobile SMS web service through the MyMobileAPI_FIX client, building request XML
' by hand and pulling values out of the replies by searching for tags. Send submits one message
' and returns "OK" or the service's error text. GetSMSInbox asks for replies after the last reply
' ID read and saves the newest ID to settings so the next call continues from there. GetSMSCredits
' returns the balance. Each call applies the configured proxy, if there is one, and the stored
' MyMobile credentials, and CreateDataset with SendDataSet offers a DataSet-based way to send.
Imports System.Xml

Public Class C_MyMobile

#Region "New"

    Sub New()
        ' The starting reply ID comes from settings, and GetSMSInbox writes it back after each
        ' successful read.
        _LastMessageRead = M_Settings.MySettings.LastMessageRead
    End Sub

#End Region


    Function Send(ByVal Address As String, ByVal Message As String, _
                             ByVal SendTime As DateTime) As String

        ' For an unregistered copy the body is cut to 140 characters and a fixed suffix is
        ' appended.
        If M_Common.RegInfo.isRegistered = False Then
            Message = Left(Message, 140) & " www.smsapp.example"
        End If

        Dim sSMSApi As New MyMobileAPI_FIX
        Dim arrXML As New System.Text.StringBuilder
        arrXML.Append("<senddata>")
        arrXML.Append("<settings>")
        arrXML.Append("<return_credits>" + "True" + "</return_credits>")
        arrXML.Append("<return_entries_success_status>" + "True" + "</return_entries_success_status>")
        arrXML.Append("<return_entries_failed_status>" + "True" + "</return_entries_failed_status>")
        ' Invariant culture keeps the month as an English three-letter abbreviation and the time
        ' in 24-hour form whatever the machine's locale.
        arrXML.Append("<default_date>" + SendTime.ToString("dd/MMM/yyyy", Globalization.CultureInfo.InvariantCulture) + "</default_date>")
        arrXML.Append("<default_time>" + SendTime.ToString("HH:mm", Globalization.CultureInfo.InvariantCulture) + "</default_time>")
        arrXML.Append("</settings>")
        arrXML.Append("<entries>")
        arrXML.Append("<numto>" & Address & "</numto>")
        ' A new GUID is generated for every send, so no two sends share a customer id.
        arrXML.Append("<customerid>" & System.Guid.NewGuid.ToString & "</customerid>")
        ' Escape replaces the XML special characters in the body; the address goes into numto as
        ' it is.
        arrXML.Append("<data1>" + System.Security.SecurityElement.Escape(Message) + "</data1>")
        arrXML.Append("</entries>")
        arrXML.Append("</senddata>")


        If M_Settings.MySettings.ProxyURL <> String.Empty Then
            Dim oPR As New System.Net.WebProxy(M_Settings.MySettings.ProxyURL, M_Settings.MySettings.ProxyPort)
            oPR.Credentials = System.Net.CredentialCache.DefaultCredentials
            sSMSApi.Proxy = oPR
        End If

        Dim sResult As String = sSMSApi.Send_STR_STR( _
            M_Settings.MySettings.MyMobileUser, M_Settings.MySettings.MyMobilePassword, _
            arrXML.ToString)
        sSMSApi = Nothing

        ' InStr is 1-based, so for "<error>X</error>" iStart is 1 + 6 = 7, the 0-based index of X.
        ' iEnd is 9 - 1 = 8, the index of the closing tag, so Substring(7, 1) gives "X". Any reply
        ' without a False result, including one with no result tag at all, is reported as OK.
        If sResult.Contains("<result>False</result>") Then
            Dim iStart As Integer = InStr(sResult, "<error>") + 6
            Dim iEnd As Integer = InStr(sResult, "</error>") - 1

            Return sResult.Substring(iStart, iEnd - iStart)
        Else
            Return "OK"
        End If
    End Function

    Private _LastMessageRead As Integer
    Function GetSMSInbox() As Collection
        Dim oInBox As New Collection
        Dim oMes As C_Messaging.Message

        Dim arrXML As New System.Text.StringBuilder
        arrXML.Append("<reply>")
        arrXML.Append("<settings>")
        ' The service is asked for replies after this ID, at most 100 per call, so a larger
        ' backlog needs further calls.
        arrXML.Append("<id>" & CStr(_LastMessageRead) & "</id>")
        arrXML.Append("<max_recs>" & 100 & "</max_recs>")
        arrXML.Append("<cols_returned>numfrom,received,receiveddata</cols_returned>")
        arrXML.Append("<date_format>dd/MMM/yyyy</date_format>")
        arrXML.Append("</settings>")
        arrXML.Append("</reply>")

        Dim sResult As String = ""
        Dim sSMSapi As New MyMobileAPI_FIX

        If M_Settings.MySettings.ProxyURL <> String.Empty Then
            Dim oPR As New System.Net.WebProxy(M_Settings.MySettings.ProxyURL, M_Settings.MySettings.ProxyPort)
            oPR.Credentials = System.Net.CredentialCache.DefaultCredentials
            sSMSApi.Proxy = oPR
        End If

        sResult = sSMSApi.Reply_STR_STR( _
            M_Settings.MySettings.MyMobileUser, M_Settings.MySettings.MyMobilePassword, _
            arrXML.ToString)
        sSMSApi = Nothing

        ' GetResult gives "False" when the reply has no result tag, and then Nothing is returned
        ' and the stored ID is left unchanged.
        If (GetResult(sResult) = "True") Then
            Dim objXMLReader As XmlNodeReader
            objXMLReader = New XmlNodeReader(ToXMLDoc(sResult))

            oMes = New C_Messaging.Message

            While (objXMLReader.Read())
                Select Case objXMLReader.NodeType
                    Case XmlNodeType.Element
                        ' Each data element starts a fresh message, the child elements fill its
                        ' fields, and the closing data tag adds it to the inbox.
                        If (objXMLReader.Name = "data") Then
                            oMes = New C_Messaging.Message
                        End If

                        If (objXMLReader.Name = "numfrom") Then
                            oMes.Number = objXMLReader.ReadString()
                        End If

                        If (objXMLReader.Name = "received") Then
                            ' The received text is turned into a DateTime by Visual Basic's
                            ' implicit conversion, which throws if the text cannot be parsed.
                            oMes.MessageDate = objXMLReader.ReadString()
                        End If

                        If (objXMLReader.Name = "receiveddata") Then
                            oMes.Message = objXMLReader.ReadString()
                        End If

                        If (objXMLReader.Name = "replyid") Then
                            ' Every replyid read overwrites the field, so the last one in the
                            ' reply is the one that gets saved.
                            _LastMessageRead = objXMLReader.ReadString()
                        End If
                    Case XmlNodeType.EndElement
                        If (objXMLReader.Name = "data") Then
                            oInBox.Add(oMes)
                        End If
                End Select
            End While

            ' The ID is saved only after the whole reply has been parsed, so an exception while
            ' parsing leaves the stored ID as it was.
            M_Settings.MySettings.LastMessageRead = _LastMessageRead
            M_Settings.MySettings.Save()


            Return oInBox
        End If

        Return Nothing

    End Function

    Function GetSMSCredits() As Decimal
        Dim iCredits As Decimal
        Dim sResult As String
        Dim sSMSapi As MyMobileAPI_FIX

        Try
            sSMSapi = New MyMobileAPI_FIX
            If M_Settings.MySettings.ProxyURL <> String.Empty Then
                Dim oPR As New System.Net.WebProxy(M_Settings.MySettings.ProxyURL, M_Settings.MySettings.ProxyPort)
                oPR.Credentials = System.Net.CredentialCache.DefaultCredentials
                sSMSApi.Proxy = oPR
            End If

            sResult = sSMSapi.Credits_STR( _
                M_Settings.MySettings.MyMobileUser, M_Settings.MySettings.MyMobilePassword)
            sSMSApi = Nothing

            If (GetResult(sResult) = "True") Then
                iCredits = GetCredits(sResult)
                Return iCredits
            Else
                Return GetError(sResult)
            End If

        Catch ex As Exception
            ' After the message box the function ends without a Return and yields the Decimal
            ' default of 0.
            MessageBox.Show(ex.Message, "Get balance", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function GetResult(ByVal sIN As String) As String
        Dim sStr As String
        Dim iEndPos As Integer

        Try
            ' For "<result>True</result>" the start is 0 + 8 = 8 and the length is 12 - 8 = 4,
            ' which gives "True". When a tag is missing, IndexOf returns -1, the length becomes
            ' invalid, Substring throws, and the Catch returns "False".
            Dim iStartPos As Integer = sIN.IndexOf("<result>") + 8

            iEndPos = sIN.IndexOf("</result>") - iStartPos

            sStr = sIN.Substring(iStartPos, iEndPos)
        Catch e As Exception
            ' no result found
            Return "False"
        End Try


        Return sStr
    End Function

    Private Function GetError(ByVal sIN As String) As String
        Dim sStr As String
        Dim iEndPos As Integer
        Try
            ' This uses the same tag search as GetResult with the 7-character "<error>" tag, and a
            ' reply with no error text gives an empty string.
            Dim iStartPos As Integer = sIN.IndexOf("<error>") + 7

            iEndPos = sIN.IndexOf("</error>") - iStartPos

            sStr = sIN.Substring(iStartPos, iEndPos)
        Catch e As Exception
            ' no result found
            sStr = ""
        End Try
        Return sStr

    End Function

    Private Function GetCredits(ByVal sIN As String) As Decimal
        Dim sStr As String
        Dim iEndPos As Integer
        Dim iStartPos As Integer

        Try
            iStartPos = sIN.IndexOf("<credits>") + 9
            iEndPos = sIN.IndexOf("</credits>") - iStartPos
            ' Val reads only the leading number, so "123.5" gives 123.5 and "12abc" gives 12.
            Return Val(sIN.Substring(iStartPos, iEndPos))
        Catch e As Exception
            ' no result found
            sStr = ""
        End Try
        Return sStr
    End Function

    Private Function ToXMLDoc(ByVal xmlString As String) As XmlDocument
        Dim strReader As New System.IO.StringReader(xmlString)
        Dim xmlDoc As New XmlDocument
        ' With no resolver, loading does not fetch any external resources the reply might
        ' reference.
        xmlDoc.XmlResolver = Nothing

        xmlDoc.Load(strReader)

        Return xmlDoc
    End Function

    ''' <summary>
    ''' Builds an empty "senddata" DataSet whose settings and entries tables use column names
    ''' matching the XML elements Send writes. Every column is a String column because only names
    ''' are given. Callers fill the rows and pass the DataSet to SendDataSet.
    ''' </summary>
    Function CreateDataset() As DataSet

        Dim settings As New DataTable("settings")

        ' setup the settings table
        ' column definitions
        settings.Columns.Add("live")
        settings.Columns.Add("return_credits")
        settings.Columns.Add("return_msgs_success_count")
        settings.Columns.Add("return_msgs_failed_count")
        settings.Columns.Add("return_entries_success_status")
        settings.Columns.Add("return_entries_failed_status")
        settings.Columns.Add("default_senderid")
        settings.Columns.Add("default_date")
        settings.Columns.Add("default_time")
        settings.Columns.Add("default_data1")
        settings.Columns.Add("default_data2")
        settings.Columns.Add("default_flash")
        settings.Columns.Add("default_type")
        settings.Columns.Add("default_costcentre")

        ' setup the entries table 
        Dim entries As New DataTable("entries")
        Dim dc As DataColumn

        dc = New DataColumn("numto")
        entries.Columns.Add(dc)

        dc = New DataColumn("customerid")
        entries.Columns.Add(dc)

        dc = New DataColumn("senderid")
        entries.Columns.Add(dc)

        dc = New DataColumn("time")
        entries.Columns.Add(dc)

        dc = New DataColumn("data1")
        entries.Columns.Add(dc)

        dc = New DataColumn("data2")
        entries.Columns.Add(dc)

        dc = New DataColumn("flash")
        entries.Columns.Add(dc)

        dc = New DataColumn("type")
        entries.Columns.Add(dc)

        dc = New DataColumn("costcentre")
        entries.Columns.Add(dc)

        Dim oDS As New DataSet("senddata")
        oDS.Tables.Add(settings)
        oDS.Tables.Add(entries)

        Return oDS
    End Function

    Function SendDataSet(ByVal ds As DataSet) As DataSet
        Dim oDS1 As DataSet

        Try
            Dim sSMSapi As New MyMobileAPI_FIX

            If M_Settings.MySettings.ProxyURL <> String.Empty Then
                Dim oPR As New System.Net.WebProxy(M_Settings.MySettings.ProxyURL, M_Settings.MySettings.ProxyPort)
                oPR.Credentials = System.Net.CredentialCache.DefaultCredentials
                sSMSApi.Proxy = oPR
            End If

            oDS1 = sSMSapi.Send_DS_DS( _
                    M_Settings.MySettings.MyMobileUser, M_Settings.MySettings.MyMobilePassword, ds)
            sSMSApi = Nothing
            Return oDS1

        Catch ex As Exception
            ' Any exception shows a generic connection error and returns Nothing, so callers must
            ' check for Nothing before using the result.
            MessageBox.Show("Connection error", "Unable to send SMS", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

End Class
