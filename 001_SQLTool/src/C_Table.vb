''' <summary>
''' Holds one table's name, set by the constructor and read-only afterwards; C_Database keys its
''' table collection by it.
''' </summary>
Public Class C_Table
    Private _TableName As String

    Public Sub New(ByVal TableName As String)
        _TableName = TableName
    End Sub

    Public ReadOnly Property TableName() As String
        Get
            Return _TableName
        End Get
    End Property

End Class
