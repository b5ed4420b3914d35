''' <summary>
''' Picks an SMS provider from the SMSTransport setting read at construction and sends inbox and
''' credit queries to it; only MyMobile is handled for the inbox. GetSMSInbox stores each received
''' message as a new SMSInbox row, and a message reading STOP turns off SMS sending for the matching
''' contact. The Message structure is the shape in which providers hand received messages back.
''' </summary>
Public Class C_Messaging

    Enum SMSTransportEnum
        MobilePhone
        BulkSMS
        MyMobile
        Other
    End Enum

    Enum BulkServiceEnum
        Normal
        Community
    End Enum

    Enum MessageTypeEnum
        SMS = 0
        EMail = 1
        Template = 3
    End Enum

    Private _Transport As SMSTransportEnum

    Sub New()
        _Transport = M_Settings.MySettings.SMSTransport


    End Sub

    Public Structure Message
        Dim Index As Integer
        Dim MessageDate As DateTime
        Dim Number As String
        Dim Message As String
        Dim Sent As Boolean
    End Structure

    Function GetSMSInbox() As Collection
        Dim oMes As Collection = Nothing

        Select Case _Transport
            Case SMSTransportEnum.MyMobile
                Dim oMM As New C_MyMobile
                oMes = oMM.GetSMSInbox
        End Select

        If Not oMes Is Nothing Then
            Dim da As New C_Data(M_Settings.MySettings.ConnectionString, _
                                 M_Settings.MySettings.User, "SMSInbox", "MessageID")
            Dim sSQL As String = "SELECT * FROM SMSInbox WHERE 1=0"
            Dim ds As DataSet = da.Fetch(sSQL)

            Dim m As Message
            Dim dr As DataRow
            ' Each message becomes a new row, and all of them are written by the single Update
            ' after the loop.
            For Each m In oMes
                dr = ds.Tables(0).NewRow
                dr.Item("Number") = m.Number
                dr.Item("Message") = m.Message
                dr.Item("smsDate") = m.MessageDate
                ds.Tables(0).Rows.Add(dr)

                Try
                    ' ToUpper makes "stop" and "Stop" match, but surrounding spaces are not
                    ' trimmed. The contact is looked up with a plus added in front of the number,
                    ' and any failure is swallowed so the inbox rows are still stored.
                    If m.Message.ToUpper = "STOP" Then
                        Dim oCo As New C_Contact
                        If oCo.FindByMobileNumber("+" & m.Number) Then
                            oCo.SetValue("sendSMS", 0)
                            oCo.Save()
                        End If

                        oCo = Nothing
                    End If
                Catch ex As Exception

                End Try
            Next

            da.Update(ds)
        End If

        Return oMes
    End Function

    Function GetSMSCredits() As Decimal
        ' MobilePhone reports zero, MyMobile asks the provider, and any other transport reaches
        ' End Function and yields the Decimal default of 0.
        Select Case _Transport

            Case SMSTransportEnum.MobilePhone
                Return 0

            Case SMSTransportEnum.MyMobile
                Dim oMM As New C_MyMobile
                Return oMM.GetSMSCredits



        End Select
    End Function


End Class
