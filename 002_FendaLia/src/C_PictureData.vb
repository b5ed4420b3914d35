''' <summary>
''' Pairs a content ID with the image file it refers to.
''' </summary>
Public Class C_PictureData
    Public contentID As String
    Public imgFileInfo As System.IO.FileInfo
End Class
