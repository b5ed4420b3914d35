' Stands in for Microsoft SQL Server: T-SQL's conversions, date functions, + operator and the
' dbo.Birthday function, registered as SQLite functions on every database connection.
Public Module Fn
  Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
  Private ReadOnly CanonRx As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$")
  Private ReadOnly LitRx As New Regex("^\s*(\d{1,2}[ -/][a-z]{3,9}[ -/,]+\d{4}|[a-z]{3,9}\.? +\d{1,2},? +\d{4}|\d{4}-\d{1,2}-\d{1,2})([ t]+\d{1,2}:\d\d(:\d\d([.:]\d{1,7})?)?\s*([ap]m)?)?\s*$", RegexOptions.IgnoreCase)
  Private ReadOnly Styles As New Dictionary(Of Integer, String) From {{1, "MM/dd/yy"}, {3, "dd/MM/yy"}, {101, "MM/dd/yyyy"},
    {103, "dd/MM/yyyy"}, {104, "dd.MM.yyyy"}, {105, "dd-MM-yyyy"}, {106, "dd MMM yyyy"}, {108, "HH:mm:ss"}, {111, "yyyy/MM/dd"},
    {112, "yyyyMMdd"}, {120, "yyyy-MM-dd HH:mm:ss"}, {121, "yyyy-MM-dd HH:mm:ss.fff"}, {126, "yyyy-MM-ddTHH:mm:ss.fff"}}

  Public Function Lit(v As String) As String
    Return "'" & v.Replace("'", "''") & "'"
  End Function

  Public Function Canon(d As DateTime) As String
    Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
  End Function

  Public Function IsCanon(v As Object) As Boolean
    Return TypeOf v Is String AndAlso CanonRx.IsMatch(CStr(v))
  End Function

  ' A string literal that reads as a date becomes the stored datetime text, so it compares as a date.
  Public Function DateLiteral(s As String) As String
    Dim d As DateTime
    If LitRx.IsMatch(s) AndAlso DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return Canon(d)
    Return s
  End Function

  Public Function ParseDate(s As String) As DateTime
    Dim d As DateTime
    s = s.Trim()
    If s = "" Then Return New DateTime(1900, 1, 1)
    If DateTime.TryParseExact(s, {"yyyy-MM-dd HH:mm:ss.fff", "yyyyMMdd", "yyyyMMdd HH:mm:ss"}, Inv, DateTimeStyles.None, d) OrElse
     DateTime.TryParse(s, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then Return d
    Throw New SqlErr(241, "Conversion failed when converting date and/or time from character string.")
  End Function

  Private Function AsDate(v As Object) As DateTime
    Return ParseDate(CStr(Conv(v, "datetime", Nothing, "")))
  End Function

  Public Function BaseType(t As String) As String
    Dim m = Regex.Match(If(t, ""), "^\s*([a-z0-9]+)", RegexOptions.IgnoreCase)
    Dim b = m.Groups(1).Value.ToLowerInvariant()
    Return If(b = "integer", "int", If(b = "sysname", "nvarchar", b))
  End Function

  Public Function TypeArg(t As String, k As Integer, Optional def As String = "") As String
    Dim m = Regex.Match(If(t, ""), "\(([^)]*)\)")
    If Not m.Success Then Return def
    Dim a = m.Groups(1).Value.Split(","c)
    Return If(k < a.Length, a(k).Trim().ToLowerInvariant(), def)
  End Function

  Private Function IsNum(v As Object) As Boolean
    Return TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Integer OrElse TypeOf v Is Decimal
  End Function

  Private Function Fail(n As Integer, v As Object, t As String) As SqlErr
    If n = 245 Then Return New SqlErr(245, "Conversion failed when converting the nvarchar value '" & CStr(v) & "' to data type " & t & ".")
    Return New SqlErr(8114, "Error converting data type nvarchar to " & t & ".")
  End Function

  ' CAST / CONVERT: v to T-SQL type t with CONVERT style; src is the type of the source when known.
  Public Function Conv(v As Object, t As String, style As Object, src As String) As Object
    If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
    Dim b = BaseType(t), s = TryCast(v, String), l As Long, d As Double
    If TypeOf v Is Boolean Then v = If(CBool(v), 1L, 0L)
    Select Case b
      Case "int", "bigint", "smallint", "tinyint"
        ' No range check is made for int, smallint or tinyint. 3000000000 comes back as a Long,
        ' where SQL Server raises an arithmetic overflow error.
        If IsNum(v) Then Return CLng(Math.Truncate(CDbl(v)))
        If s.Trim() = "" Then Return 0L
        If Long.TryParse(s.Trim(), NumberStyles.AllowLeadingSign, Inv, l) Then Return l
        Throw Fail(245, s, b)
      Case "bit"
        If IsNum(v) Then Return If(CDbl(v) <> 0, 1L, 0L)
        If s.Trim().Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1L
        If s.Trim().Equals("false", StringComparison.OrdinalIgnoreCase) Then Return 0L
        If Double.TryParse(s, NumberStyles.Float, Inv, d) Then Return If(d <> 0, 1L, 0L)
        Throw Fail(245, s, b)
      Case "float", "real", "decimal", "numeric", "money", "smallmoney"
        If IsNum(v) Then
          d = CDbl(v)
        ElseIf Not Double.TryParse(s.Trim(), NumberStyles.Float, Inv, d) Then
          Throw Fail(8114, s, b)
        End If
        ' Only the scale is applied. decimal(5,2) of 12345.678 gives 12345.68 instead of SQL
        ' Server's overflow error, and money is not rounded to four places.
        If b = "decimal" OrElse b = "numeric" Then d = Math.Round(CDec(d), CInt(Val(TypeArg(t, 1, "0"))), MidpointRounding.AwayFromZero)
        Return d
      Case "datetime", "smalldatetime", "date", "datetime2"
        ' The CONVERT style is ignored when reading text as a date, so style 103 still reads 01/02
        ' month first. SQL Server reads it day first.
        Dim dt = If(IsNum(v), New DateTime(1900, 1, 1).AddDays(CDbl(v)), ParseDate(s))
        Return Canon(If(b = "date", dt.Date, dt))
      Case "uniqueidentifier"
        Dim g As Guid
        If s IsNot Nothing AndAlso Guid.TryParse(s, g) Then Return g.ToString().ToUpperInvariant()
        Throw New SqlErr(8169, "Conversion failed when converting from a character string to uniqueidentifier.")
      Case "varbinary", "binary", "image"
        Return v
      Case Else
        Dim r = ToStr(v, style, src), n = TypeArg(t, 0)
        If n <> "" AndAlso n <> "max" Then
          If r.Length > CInt(n) Then r = r.Substring(0, CInt(n))
          If b = "char" OrElse b = "nchar" Then r = r.PadRight(CInt(n))
        End If
        Return r
    End Select
  End Function

  Private Function ToStr(v As Object, style As Object, src As String) As String
    Dim st = If(style Is Nothing OrElse TypeOf style Is DBNull, 0, CInt(style)), sb = BaseType(src)
    If TypeOf v Is String Then
      If Not IsCanon(v) OrElse sb.Contains("char") OrElse sb.Contains("text") Then Return CStr(v)
      Dim d = ParseDate(CStr(v))
      If Styles.ContainsKey(st) Then Return d.ToString(Styles(st), Inv)
      Return d.ToString("MMM", Inv) & " " & d.Day.ToString().PadLeft(2) & " " & d.Year & " " &
         (If(d.Hour Mod 12 = 0, 12, d.Hour Mod 12)).ToString().PadLeft(2) & ":" & d.ToString("mmtt", Inv)
    End If
    If TypeOf v Is Byte() Then Return "0x" & Convert.ToHexString(CType(v, Byte()))
    If sb = "money" OrElse sb = "smallmoney" Then Return CDbl(v).ToString(If(st = 1, "#,##0.00", If(st = 2, "0.0000", "0.00")), Inv)
    If sb = "decimal" OrElse sb = "numeric" Then Return CDbl(v).ToString("F" & TypeArg(src, 1, "0"), Inv)
    ' With no style, a float keeps up to 15 significant digits. SQL Server's style 0 shows at most
    ' six, giving 1.23457e+006 for 1234567.
    If TypeOf v Is Double Then Return CDbl(v).ToString("G15", Inv)
    Return Convert.ToString(v, Inv)
  End Function

  ' T-SQL +: numbers add, strings concatenate, a string beside a number is read as a number.
  Public Function Plus(a As Object, b As Object) As Object
    If a Is Nothing OrElse TypeOf a Is DBNull OrElse b Is Nothing OrElse TypeOf b Is DBNull Then Return Nothing
    Dim an = IsNum(a), bn = IsNum(b)
    If an AndAlso bn Then Return If(TypeOf a Is Long AndAlso TypeOf b Is Long, CObj(CLng(a) + CLng(b)), CDbl(a) + CDbl(b))
    If Not an AndAlso Not bn Then Return CStr(a) & CStr(b)
    Dim s = If(an, b, a), n = If(an, a, b)
    If IsCanon(s) Then Return Canon(ParseDate(CStr(s)).AddDays(CDbl(n)))
    Return Plus(n, Conv(s, If(TypeOf n Is Long, "int", "float"), Nothing, ""))
  End Function

  Private Function Part(p As String) As String
    Select Case p.ToLowerInvariant()
      Case "yy", "yyyy", "year" : Return "year"
      Case "qq", "q", "quarter" : Return "quarter"
      Case "mm", "m", "month" : Return "month"
      Case "dy", "y", "dayofyear" : Return "dayofyear"
      Case "dd", "d", "day" : Return "day"
      Case "wk", "ww", "week" : Return "week"
      Case "dw", "w", "weekday" : Return "weekday"
      Case "hh", "hour" : Return "hour"
      Case "mi", "n", "minute" : Return "minute"
      Case "ss", "s", "second" : Return "second"
      Case "ms", "millisecond" : Return "ms"
    End Select
    Throw New SqlErr(155, "'" & p & "' is not a recognized datepart option.")
  End Function

  Public Function DateAdd(p As String, n As Object, v As Object) As Object
    If v Is Nothing OrElse TypeOf v Is DBNull OrElse n Is Nothing OrElse TypeOf n Is DBNull Then Return Nothing
    ' The count's fraction is not dropped: a day count of 1.5 adds a day and a half, and CInt
    ' rounds year and month counts. SQL Server truncates the count first.
    Dim d = AsDate(v), k = CDbl(n)
    Select Case Part(p)
      Case "year" : d = d.AddYears(CInt(k))
      Case "quarter" : d = d.AddMonths(3 * CInt(k))
      Case "month" : d = d.AddMonths(CInt(k))
      Case "week" : d = d.AddDays(7 * k)
      Case "hour" : d = d.AddHours(k)
      Case "minute" : d = d.AddMinutes(k)
      Case "second" : d = d.AddSeconds(k)
      Case "ms" : d = d.AddMilliseconds(k)
      Case Else : d = d.AddDays(k)
    End Select
    Return Canon(d)
  End Function

  Public Function DatePart(p As String, v As Object) As Object
    If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
    Dim d = AsDate(v)
    Select Case Part(p)
      Case "year" : Return CLng(d.Year)
      Case "quarter" : Return CLng((d.Month + 2) \ 3)
      Case "month" : Return CLng(d.Month)
      Case "dayofyear" : Return CLng(d.DayOfYear)
      Case "week" : Return CLng((d.DayOfYear + CInt(New DateTime(d.Year, 1, 1).DayOfWeek) - 1) \ 7 + 1)
      ' Sunday is always 1 here, and SET DATEFIRST has no effect, unlike in SQL Server.
      Case "weekday" : Return CLng(d.DayOfWeek) + 1
      Case "hour" : Return CLng(d.Hour)
      Case "minute" : Return CLng(d.Minute)
      Case "second" : Return CLng(d.Second)
      Case "ms" : Return CLng(d.Millisecond)
      Case Else : Return CLng(d.Day)
    End Select
  End Function

  Public Function DateDiff(p As String, a As Object, b As Object) As Object
    If a Is Nothing OrElse TypeOf a Is DBNull OrElse b Is Nothing OrElse TypeOf b Is DBNull Then Return Nothing
    Dim x = AsDate(a), y = AsDate(b)
    Dim tr = Function(u As Long) Math.Floor(y.Ticks / u) - Math.Floor(x.Ticks / u)
    Select Case Part(p)
      Case "year" : Return CLng(y.Year - x.Year)
      Case "quarter" : Return CLng(y.Year * 4 + (y.Month - 1) \ 3 - x.Year * 4 - (x.Month - 1) \ 3)
      Case "month" : Return CLng(y.Year * 12 + y.Month - x.Year * 12 - x.Month)
      Case "week" : Return CLng((y.Date.AddDays(-CInt(y.DayOfWeek)) - x.Date.AddDays(-CInt(x.DayOfWeek))).Days \ 7)
      Case "hour" : Return CLng(tr(TimeSpan.TicksPerHour))
      Case "minute" : Return CLng(tr(TimeSpan.TicksPerMinute))
      Case "second" : Return CLng(tr(TimeSpan.TicksPerSecond))
      Case "ms" : Return CLng(tr(TimeSpan.TicksPerMillisecond))
      Case Else : Return CLng((y.Date - x.Date).Days)
    End Select
  End Function

  ' dbo.Birthday(@DOB, @From, @To): 1 when DOB's month and day fall in [From, To] ignoring the years;
  ' a From whose month and day come after To's wraps over New Year.
  Public Function Birthday(dob As Object, f As Object, t As Object) As Object
    If dob Is Nothing OrElse TypeOf dob Is DBNull OrElse f Is Nothing OrElse TypeOf f Is DBNull OrElse t Is Nothing OrElse TypeOf t Is DBNull Then Return 0L
    Dim d = AsDate(dob), a = AsDate(f), b = AsDate(t)
    Dim md = d.Month * 100 + d.Day, ma = a.Month * 100 + a.Day, mb = b.Month * 100 + b.Day
    Return If(If(ma <= mb, md >= ma AndAlso md <= mb, md >= ma OrElse md <= mb), 1L, 0L)
  End Function

  Public Sub Register(c As SqliteConnection)
    c.CreateFunction(Of Object, Object, Object)("tplus", AddressOf Plus, True)
    c.CreateFunction(Of Object, String, Object, String, Object)("tconv", Function(v, t, st, src) Conv(v, t, st, src), True)
    c.CreateFunction(Of String, Object, Object, Object)("tdateadd", AddressOf DateAdd, True)
    c.CreateFunction(Of String, Object, Object, Object)("tdatediff", AddressOf DateDiff, True)
    c.CreateFunction(Of String, Object, Object)("tdatepart", AddressOf DatePart, True)
    c.CreateFunction(Of Object, Object, Object, Object)("tbirthday", AddressOf Birthday, True)
    c.CreateFunction("tgetdate", Function() Canon(DateTime.Now), False)
    c.CreateFunction("tnewid", Function() Guid.NewGuid().ToString().ToUpperInvariant(), False)
  End Sub
End Module
