''' <summary>
''' Holds one view's name, set by the constructor and used by C_Database as its collection key; SQL
''' returns an empty string.
''' </summary>
Public Class C_View

    Private _ViewName As String


    Public Sub New(ByVal ViewName As String)
        _ViewName = ViewName
    End Sub

    Public ReadOnly Property ViewName() As String
        Get
            Return _ViewName
        End Get
    End Property
    Public ReadOnly Property SQL() As String
        Get
            Return String.Empty
        End Get
    End Property
End Class
