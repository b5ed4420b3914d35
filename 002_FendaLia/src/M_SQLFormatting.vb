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

    ''' <summary>
    ''' Invariant text, so a decimal comma never reaches the SQL.
    ''' </summary>
    Public Function SQLNumber(ByVal Value As Object, Optional ByVal Comma As Boolean = False) As String
        Return Convert.ToString(Value, Globalization.CultureInfo.InvariantCulture) & If(Comma, ", ", "")
    End Function

    ''' <summary>
    ''' A byte array as a 0x hex literal; a single byte as its number.
    ''' </summary>
    Public Function SQLBinary(ByVal Value As Object, Optional ByVal Comma As Boolean = False) As String
        If Not TypeOf Value Is Byte() Then Return SQLNumber(Value, Comma)
        Return "0x" & BitConverter.ToString(CType(Value, Byte())).Replace("-", "") & If(Comma, ", ", "")
    End Function

    ''' <summary>
    ''' A time of day as hh:mm:ss with its fraction.
    ''' </summary>
    Public Function SQLTime(ByVal Value As TimeSpan, Optional ByVal Comma As Boolean = False) As String
        Return Quote(Value.ToString("hh\:mm\:ss\.fffffff", Globalization.CultureInfo.InvariantCulture), Comma)
    End Function

End Module
