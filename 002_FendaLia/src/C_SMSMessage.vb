' Holds one SMS (contact, number, text, send date) and sends it through C_MyMobile, keeping the
' gateway's reply as LastError when it is not "OK".
Imports System.Windows.Forms
Imports C1.Win.C1TrueDBGrid
Imports MSDN.Html.Editor
Public Class C_SMSMessage

    Dim _LastError As String
    Public ReadOnly Property LastError() As String
        Get
            Return _LastError
        End Get
    End Property
    Public ContactGUID As String
    Public Recipient As String
    Public Message As String
    Public SendDate As Date
    Public MsgID As Integer

    ''' <summary>
    ''' Returns True only on an exact "OK" reply, which also clears LastError.
    ''' </summary>
    Public Function Send() As Boolean
        Dim mm As New C_MyMobile
        Dim s As String = mm.Send(Recipient, Message, SendDate)
        If s = "OK" Then
            _LastError = String.Empty
            Return True
        Else
            _LastError = s
            Return False
        End If
    End Function
End Class
