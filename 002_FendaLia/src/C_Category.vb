''' <summary>
''' Pairs a category id with its description, which ToString returns for display.
''' </summary>
Public Class C_Category

    Public CatID As Integer
    Public CatDescription As String

    Public Overrides Function ToString() As String
        Return CatDescription
    End Function

End Class
