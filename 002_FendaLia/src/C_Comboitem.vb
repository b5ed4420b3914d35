''' <summary>
''' Pairs a key with a description; ToString shows the description in lists.
''' </summary>
Public Class C_Comboitem
    Public Key As String
    Public Description As String

    Public Overrides Function ToString() As String
        Return Description
    End Function

End Class
