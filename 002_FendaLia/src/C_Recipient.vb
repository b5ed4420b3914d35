''' <summary>
''' Holds one message recipient: a numeric ID, a name, an address and a Sent flag that starts as
''' False. The ID is stored as an Integer but exposed as a String, so setting it goes through CInt,
''' which turns "2.5" into 2 and throws on text that is not numeric.
''' </summary>
Public Class C_Recipient

    Private _ID As Integer
    Private _Name As String
    Private _Address As String
    Private _Sent As Boolean = False

    Public Property ID As String
        Get
            Return _ID
        End Get
        Set(value As String)
            _ID = CInt(value)
        End Set
    End Property

    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property

    Public Property Address As String
        Get
            Return _Address
        End Get
        Set(value As String)
            _Address = value
        End Set
    End Property

    Public Property Sent As Boolean
        Get
            Return _Sent
        End Get
        Set(value As Boolean)
            _Sent = value
        End Set
    End Property

    Sub New(ByVal ID As Integer, ByVal Name As String, ByVal Address As String)
        _ID = ID
        _Name = Name
        _Address = Address
        _Sent = False
    End Sub
End Class
