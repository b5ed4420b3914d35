Public Module M_Utility

    ''' <summary>
    ''' The folder part of a path, without the last separator.
    ''' </summary>
    Public Function PathOnlyFromFullPath(ByVal FullPath As String) As String
        Dim i As Integer = FullPath.LastIndexOfAny(New Char() {"\"c, "/"c})
        Return If(i < 0, "", FullPath.Substring(0, i))
    End Function

    ''' <summary>
    ''' Format is the index of F_Settings' list "No", "MM/No", "MMM/No", "yyyy/No", "yyyy/MM/No" (the
    ''' date parts from today); the number is padded with zeros to Padding digits.
    ''' </summary>
    Public Function FormatInvoiceNumber(ByVal Number As Integer, ByVal Format As Integer, ByVal Padding As Integer) As String
        Dim Prefix() As String = {"", "MM/", "MMM/", "yyyy/", "yyyy/MM/"}
        If Format < 0 OrElse Format >= Prefix.Length Then Format = 0
        Dim Part As String = If(Format = 0, "", Now.ToString(Prefix(Format), Globalization.CultureInfo.InvariantCulture))
        Return Part & Number.ToString("D" & Math.Max(Padding, 0))
    End Function

End Module
