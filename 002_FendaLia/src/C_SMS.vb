''' <summary>
''' Sends one SMS through the transport read from the global settings when the object is built.
''' SendMessage keeps the address and text in fields for SendByMyMobile and returns that call's
''' result for the MyMobile transport, or "OK" for any other. Any exception comes back as its
''' message text.
''' </summary>
Public Class C_SMS
    Private _Transport As C_Messaging.SMSTransportEnum
    Private _Address As String
    Private _Message As String

    Public Sub New()
        MyBase.New()
        _Transport = M_Settings.MySettings.SMSTransport
    End Sub

    ' Send Message
    Public Function SendMessage(Address As String, Message As String, SendTime As Date) As String
        Try
            _Address = Address
            _Message = Message
            If _Transport = C_Messaging.SMSTransportEnum.MyMobile Then
                Return SendByMyMobile(SendTime)
            End If


            Return "OK"
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    Private Function SendByMyMobile(SendTime As Date) As String
        Try
            Dim MyMobile As New C_MyMobile
            Return MyMobile.Send(_Address, _Message, SendTime)
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function


End Class
