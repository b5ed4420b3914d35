''' <summary>
''' Writes values as T-SQL literals. With Comma True the literal is followed by ", ", ready for the
''' next value of a list.
''' </summary>
Public Module M_SQLFormatting

    Private Function Quote(ByVal Text As String, ByVal Comma As Boolean) As String
        Return "'" & Replace(Text, "'", "''") & "'" & If(Comma, ", ", "")
    End Function

    ''' <summary>
    ''' Braces are left off; text that is not a GUID is quoted as it is.
    ''' </summary>
    Public Function SQLGUID(ByVal Value As Object, Optional ByVal Comma As Boolean = False) As String
        Return Quote(Convert.ToString(Value).Trim("{"c, "}"c), Comma)
    End Function

    Public Function SQLString(ByVal Value As String, Optional ByVal Comma As Boolean = False) As String
        Return Quote(Value & "", Comma)
    End Function

    ''' <summary>
    ''' Keeps the time of day.
    ''' </summary>
    Public Function SQLDate(ByVal Value As Date, Optional ByVal Comma As Boolean = False) As String
        Return SQLDateTime(Value, Comma)
    End Function

    Public Function SQLDateOnly(ByVal Value As Date, Optional ByVal Comma As Boolean = False) As String
        Return Quote(Value.ToString("dd MMM yyyy", Globalization.CultureInfo.InvariantCulture), Comma)
    End Function

    Public Function SQLDateTime(ByVal Value As Date, ByVal Comma As Boolean) As String
        Return Quote(Value.ToString("dd MMM yyyy HH:mm:ss.fff", Globalization.CultureInfo.InvariantCulture), Comma)
    End Function

End Module
