' Stands in for Microsoft SQL Server: one client connection speaking TDS 7.x (PRELOGIN, LOGIN7,
' SQL batch, RPC sp_executesql, attention, reset-connection) and writing results as TDS tokens.

Public Class SqlErr
  Inherits Exception
  Public Number As Integer, Cls As Byte
  Public Shared Last As SqlErr ' the last one made, found again when SQLite reports it from a function
  Public Sub New(n As Integer, msg As String, Optional c As Byte = 16)
    MyBase.New(msg) : Number = n : Cls = c : Last = Me
  End Sub
End Class

' One result set: names, T-SQL type names and the rows (raw SQLite or .NET values).
Public Class RS
  Public Names As New List(Of String), Types As New List(Of String), Rows As New List(Of Object())
  Public Sub Col(n As String, t As String)
    Names.Add(n) : Types.Add(t)
  End Sub
End Class

Public Class Session
  Private ReadOnly cli As TcpClient, ns As NetworkStream
  Private output As New MemoryStream, packetSize As Integer = 4096, tdsVer As UInteger, inRpc As Boolean
  Public Db As String = "master", LoginDb As String = "master", User As String = ""
  Public Params As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase), PTypes As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
  Public Attached As New List(Of Tuple(Of SqliteConnection, String))
  Private Shared ReadOnly Collation As Byte() = {9, 4, &HD0, 0, &H34} ' SQL_Latin1_General_CP1_CI_AS

  Public Sub New(c As TcpClient)
    cli = c : ns = c.GetStream()
  End Sub

  Public Sub Run()
    Try
      Do
        Dim typ As Byte, st As Byte, m = ReadMsg(typ, st)
        If m Is Nothing Then Exit Do
        Select Case typ
          Case 18 ' PRELOGIN: version 11.0.2100, encryption not supported, no MARS
            Write(0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF, 11, 0, 8, 52, 0, 0, 2, 0, 0) : Flush()
          Case 16 : If Not Login(m) Then Exit Do
          Case 1, 3
            ' On a reset the stub only returns to the login database, while SQL Server also
            ' discards the rest of the session's state, such as temporary tables and SET options.
            If (st And &H18) <> 0 Then Db = LoginDb ' reset connection
            Params.Clear() : PTypes.Clear()
            Dim p = If(tdsVer >= &H72000000UI, CInt(BitConverter.ToUInt32(m, 0)), 0) ' ALL_HEADERS
            inRpc = typ = 3
            If inRpc Then Rpc(m, p) Else Exec(Encoding.Unicode.GetString(m, p, m.Length - p))
          Case 6 : Done(&HFD, &H20, 0, 0) : Flush() ' attention
          Case Else : Exit Do
        End Select
      Loop
    Catch ex As Exception
    End Try
    cli.Close()
  End Sub

  Private Function ReadMsg(ByRef typ As Byte, ByRef st As Byte) As Byte()
    Dim body As New MemoryStream, h(7) As Byte
    Do
      If Not Fill(h) Then Return Nothing
      If body.Length = 0 Then typ = h(0) : st = h(1)
      Dim b(((CInt(h(2)) << 8) Or h(3)) - 9) As Byte
      If Not Fill(b) Then Return Nothing
      body.Write(b, 0, b.Length)
    Loop While (h(1) And 1) = 0
    Return body.ToArray()
  End Function

  Private Function Fill(b As Byte()) As Boolean
    Dim n = 0, r = 1
    While n < b.Length AndAlso r > 0
      r = ns.Read(b, n, b.Length - n) : n += r
    End While
    Return n = b.Length
  End Function

  Private Sub Flush()
    Dim d = output.ToArray(), p = 0, id = 1
    output = New MemoryStream
    Do
      Dim n = Math.Min(packetSize - 8, d.Length - p)
      ns.Write({4, CByte(If(p + n >= d.Length, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 51, CByte(id And 255), 0}, 0, 8)
      ns.Write(d, p, n) : p += n : id += 1
    Loop While p < d.Length
  End Sub

  ' ---- writing
  Private Sub Write(ParamArray b As Byte())
    output.Write(b, 0, b.Length)
  End Sub
  Private Sub Write16(v As Integer)
    Write(CByte(v And 255), CByte((v >> 8) And 255))
  End Sub
  Private Sub Write32(v As Long)
    Write(BitConverter.GetBytes(CUInt(v And &HFFFFFFFFL)))
  End Sub
  Private Shared Function BVarChar(s As String) As Byte() ' B_VARCHAR
    Return {CByte(s.Length)}.Concat(Encoding.Unicode.GetBytes(s)).ToArray()
  End Function
  Private Sub Tok(t As Byte, ParamArray parts As Byte()()) ' a token with a USHORT length
    Dim b = parts.SelectMany(Function(x) x).ToArray()
    Write(t) : Write16(b.Length) : Write(b)
  End Sub
  Public Sub EnvDb(newDb As String, old As String)
    Tok(&HE3, {1}, BVarChar(newDb), BVarChar(old))
  End Sub
  Private Sub Done(t As Byte, st As Integer, cmd As Integer, n As Long)
    Write(t) : Write16(st) : Write16(cmd) : Write(BitConverter.GetBytes(n))
  End Sub
  Public Sub SendDone(Optional cmd As Integer = 0, Optional n As Long = -1)
    Done(If(inRpc, &HFF, &HFD), If(n >= 0, &H11, 1), cmd, Math.Max(n, 0))
  End Sub
  Private Sub SendErr(e As SqlErr)
    ' The server name in every error is the fixed text SQLSTANDIN, and the line number is always
    ' 1; SQL Server reports its own name and the line of the batch that failed.
    Tok(&HAA, BitConverter.GetBytes(e.Number), {1, e.Cls}, BitConverter.GetBytes(CShort(e.Message.Length)), Encoding.Unicode.GetBytes(e.Message), BVarChar("SQLSTANDIN"), {0}, BitConverter.GetBytes(1))
  End Sub

  ' LOGIN7: the SQL login checked against master, then the database, collation, packet size and LOGINACK.
  Private Function Login(m As Byte()) As Boolean
    tdsVer = BitConverter.ToUInt32(m, 4)
    packetSize = Math.Max(512, Math.Min(32767, BitConverter.ToInt32(m, 8)))
    Dim fld = Function(k As Integer) Encoding.Unicode.GetString(m, BitConverter.ToUInt16(m, 36 + 4 * k), 2 * BitConverter.ToUInt16(m, 38 + 4 * k))
    Dim pw = Encoding.Unicode.GetString(m.Skip(BitConverter.ToUInt16(m, 44)).Take(2 * BitConverter.ToUInt16(m, 46)).Select(Function(b) CByte((((b Xor &HA5) << 4) Or ((b Xor &HA5) >> 4)) And 255)).ToArray())
    User = fld(1)
    Dim want = fld(8), e As SqlErr = Nothing
    SyncLock Engine.Lock
      Dim def = Engine.CheckLogin(User, pw)
      If def IsNot Nothing Then
        Db = Engine.DbName(If(want = "", def, want))
        If Db Is Nothing Then SendErr(New SqlErr(4060, "Cannot open database """ & If(want = "", def, want) & """ requested by the login. The login failed.", 11))
      End If
      If def Is Nothing OrElse Db Is Nothing Then e = New SqlErr(18456, "Login failed for user '" & User & "'.", 14)
    End SyncLock
    If e IsNot Nothing Then SendErr(e) : Done(&HFD, 2, 0, 0) : Flush() : Return False
    LoginDb = Db
    EnvDb(Db, "master")
    Tok(&HE3, {7, 5}, Collation, {0})
    Tok(&HE3, {4}, BVarChar(CStr(packetSize)), BVarChar("4096"))
    Dim v = BitConverter.GetBytes(Math.Min(tdsVer, &H74000004UI)).Reverse().ToArray()
    Tok(&HAD, {1}, v, BVarChar("Microsoft SQL Server"), {11, 0, 8, 52})
    Done(&HFD, 0, 0, 0) : Flush()
    Return True
  End Function

  ' RPC: sp_executesql (by name or id 10) runs its statement with the named parameters; another
  ' procedure runs as EXEC name with its parameters.
  Private Sub Rpc(m As Byte(), p As Integer)
    Dim nl = BitConverter.ToUInt16(m, p), name = If(nl = &HFFFF, "proc" & BitConverter.ToUInt16(m, p + 2), Encoding.Unicode.GetString(m, p + 2, nl * 2))
    p += If(nl = &HFFFF, 6, 4 + nl * 2)
    If name = "proc10" Then name = "sp_executesql"
    Dim vals As New List(Of Object), names As New List(Of String)
    While p < m.Length AndAlso m(p) <> &H80 AndAlso m(p) <> &HFF
      Dim pn = Encoding.Unicode.GetString(m, p + 1, m(p) * 2), h As String = Nothing
      p += 2 + m(p) * 2
      names.Add(If(pn = "", "@p__" & names.Count, pn)) : vals.Add(ReadVal(m, p, h)) : PTypes(names.Last()) = h
    End While
    Dim exe = name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) AndAlso vals.Count > 0
    For k = If(exe, 2, 0) To vals.Count - 1
      Params(names(k)) = vals(k)
    Next
    Exec(If(exe, CStr(vals(0)), "EXEC [" & name.Replace("]", "]]") & "] " & String.Join(", ", names.Select(Function(n) n & " = " & n))))
  End Sub

  ' A parameter's TYPE_INFO and value, as SqlClient sends them: the nullable fixed types (INTN, BITN,
  ' FLTN, MONEYN, DATETIMN, GUID), DECIMALN/NUMERICN and the USHORT-length types (max ones as PLP).
  Private Function ReadVal(m As Byte(), ByRef p As Integer, ByRef h As String) As Object
    Dim t = m(p), l = 0, sc = 0
    h = If(t = &H26, {"tinyint", "smallint", "int", "int", "bigint"}(Math.Min(4, m(p + 1) \ 2)), If(t = &H68, "bit", If(t = &H6D, "float", If(t = &H6E, "money",
      If(t = &H6A OrElse t = &H6C, "decimal(38," & m(p + 3) & ")", If(t = &H6F, "datetime", If(t = &H24, "uniqueidentifier", If(t = &HA5, "varbinary", "nvarchar(4000)"))))))))
    If t = &H6A OrElse t = &H6C Then sc = m(p + 3) : p += 4 Else If t >= &HA5 Then l = BitConverter.ToUInt16(m, p + 1) : p += 3 + If(t = &HA5 OrElse t = &HAD, 0, 5) Else p += 2
    Dim data As Byte(), n As Integer
    If l = &HFFFF Then
      If BitConverter.ToInt64(m, p) = -1 Then p += 8 : Return DBNull.Value
      Dim ms As New MemoryStream
      p += 8
      Do
        n = BitConverter.ToInt32(m, p) : p += 4
        ms.Write(m, p, n) : p += n
      Loop While n > 0
      data = ms.ToArray()
    Else
      If t >= &HA5 Then n = BitConverter.ToUInt16(m, p) : p += 2 Else n = m(p) : p += 1
      If n = &HFFFF OrElse (n = 0 AndAlso t < &HA5) Then Return DBNull.Value
      data = m.Skip(p).Take(n).ToArray() : p += n
    End If
    Select Case t
      Case &H26 : Return If(n = 1, data(0), If(n = 2, BitConverter.ToInt16(data, 0), If(n = 4, BitConverter.ToInt32(data, 0), BitConverter.ToInt64(data, 0)))) * 1L
      Case &H68 : Return CLng(If(data(0) <> 0, 1, 0))
      Case &H6D : Return If(n = 4, CDbl(BitConverter.ToSingle(data, 0)), BitConverter.ToDouble(data, 0))
      Case &H6E : Return If(n = 4, CLng(BitConverter.ToInt32(data, 0)), (CLng(BitConverter.ToInt32(data, 0)) << 32) Or BitConverter.ToUInt32(data, 4)) / 10000.0
      Case &H6A, &H6C : Return CDbl(New BigInteger(data.Skip(1).Concat({CByte(0)}).ToArray())) / Math.Pow(10, sc) * If(data(0) = 0, -1, 1)
      Case &H6F
        If n = 4 Then Return Fn.Canon(New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(data, 0)).AddMinutes(BitConverter.ToUInt16(data, 2)))
        Return Fn.Canon(New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(data, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(data, 4) * 10 / 3.0)))
      Case &H24 : Return New Guid(data).ToString().ToUpperInvariant()
      Case &HE7, &HEF : Return Encoding.Unicode.GetString(data)
      Case &HA7, &HAF : Return Encoding.Latin1.GetString(data)
      Case Else : Return data
    End Select
  End Function

  ' Runs one batch; the first error ends it.
  Private Sub Exec(sql As String)
    SyncLock Engine.Lock
      Try
        Dim ps As New Parser(Me, sql)
        While Not ps.AtEnd()
          Dim a = ps.Statement()
          If a IsNot Nothing Then a()
        End While
        If inRpc Then Write(&H79) : Write32(0) ' RETURNSTATUS 0
        Done(If(inRpc, &HFE, &HFD), 0, 0, 0)
      Catch ex As Exception
        SendErr(Engine.MapErr(ex))
        Done(If(inRpc, &HFE, &HFD), 2, 0, 0)
      Finally
        Engine.DetachAll(Me)
      End Try
    End SyncLock
    Flush()
  End Sub

  ' ---- results: COLMETADATA, ROWs and DONE; strings over 4000 characters or of max size go as PLP
  Public Sub SendRS(r As RS)
    Dim n = r.Names.Count, start = output.Position, ty = r.Types.Select(AddressOf Fn.BaseType).ToArray(), ml(n - 1) As Integer
    Write(&H81) : Write16(n)
    For c = 0 To n - 1
      Dim a = Fn.TypeArg(r.Types(c), 0), k = c
      ml(c) = If(a = "max" OrElse ty(c).EndsWith("text") OrElse ty(c) = "xml", 4001, Math.Max(If(a = "", 1, CInt(Val(a))), r.Rows.Select(Function(x) If(TypeOf x(k) Is String, CStr(x(k)).Length, 0)).DefaultIfEmpty(0).Max()))
      Write32(0) : Write16(1)
      Select Case ty(c)
        Case "tinyint", "smallint", "int", "bigint" : Write(&H26, CByte({1, 2, 4, 8}(Array.IndexOf({"tinyint", "smallint", "int", "bigint"}, ty(c)))))
        Case "bit" : Write(&H68, 1)
        ' real and smallmoney columns are widened to 8-byte FLTN and MONEYN here, whereas SQL
        ' Server declares both with length 4.
        Case "float", "real" : Write(&H6D, 8)
        Case "money", "smallmoney" : Write(&H6E, 8)
        ' Every decimal or numeric column is declared with precision 38 and a 17-byte length; SQL
        ' Server sends the column's own precision and a length that fits it.
        Case "decimal", "numeric" : Write(&H6A, 17, 38, CByte(Val(Fn.TypeArg(r.Types(c), 1, "0"))))
        ' date, smalldatetime and datetime2 all go out as 8-byte DATETIMN here. SQL Server sends
        ' date and datetime2 as DATEN and DATETIME2N to clients of TDS 7.3 or later, and sends
        ' smalldatetime as 4-byte DATETIMN.
        Case "datetime", "smalldatetime", "date", "datetime2" : Write(&H6F, 8)
        Case "uniqueidentifier" : Write(&H24, 16)
        ' binary, varbinary(max) and image are all declared as varbinary of length 8000, unlike
        ' SQL Server, which uses BIGBINARY, PLP and IMAGE for them.
        Case "varbinary", "binary", "image" : Write(&HA5) : Write16(8000)
        Case "time" : Write(&H29, 7)
        ' Every other type, char and varchar included, is declared as NVARCHAR, whereas SQL Server
        ' keeps char and varchar as single-byte types such as BIGVARCHR.
        Case Else : Write(&HE7) : Write16(If(ml(c) > 4000, &HFFFF, ml(c) * 2)) : Write(Collation)
      End Select
      Write(BVarChar(r.Names(c)))
    Next
    Try
      For Each row In r.Rows
        Write(&HD1)
        For c = 0 To n - 1
          WriteValue(ty(c), Fn.TypeArg(r.Types(c), 1, "0"), ml(c) > 4000, If(TypeOf row(c) Is DBNull, Nothing, row(c)))
        Next
      Next
    Catch
      output.SetLength(start) : Throw
    End Try
    SendDone(&HC1, r.Rows.Count)
  End Sub

  Private Sub WriteValue(t As String, scale As String, plp As Boolean, v As Object)
    Dim cv = Function(ty As String) Fn.Conv(v, ty, Nothing, "")
    Select Case t
      Case "tinyint", "smallint", "int", "bigint"
        Dim sz = {1, 2, 4, 8}(Array.IndexOf({"tinyint", "smallint", "int", "bigint"}, t))
        If v Is Nothing Then Write(0) Else Write(CByte(sz)) : output.Write(BitConverter.GetBytes(CLng(cv("bigint"))), 0, sz)
      Case "bit" : If v Is Nothing Then Write(0) Else Write(1, CByte(cv("bit")))
      Case "float", "real" : If v Is Nothing Then Write(0) Else Write(8) : Write(BitConverter.GetBytes(CDbl(cv("float"))))
      Case "money", "smallmoney"
        If v Is Nothing Then Write(0) : Return
        Dim x = CLng(Math.Round(CDec(cv("float")) * 10000D, MidpointRounding.AwayFromZero))
        Write(8) : Write32(x >> 32) : Write32(x)
      Case "decimal", "numeric"
        If v Is Nothing Then Write(0) : Return
        Dim d = Math.Round(CDec(cv("float")), CInt(scale), MidpointRounding.AwayFromZero), b(15) As Byte, mag = New BigInteger(Math.Abs(d) * CDec(Math.Pow(10, CInt(scale)))).ToByteArray()
        Array.Copy(mag, b, Math.Min(16, mag.Length))
        Write(17, CByte(If(d < 0, 0, 1))) : Write(b)
      Case "datetime", "smalldatetime", "date", "datetime2"
        If v Is Nothing Then Write(0) : Return
        Dim d = Fn.ParseDate(CStr(cv("datetime")))
        Write(8) : Write32((d.Date - New DateTime(1900, 1, 1)).Days) : Write32(CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3)))
      Case "uniqueidentifier"
        If v Is Nothing Then Write(0) Else Write(16) : Write(Guid.Parse(CStr(cv("uniqueidentifier"))).ToByteArray())
      Case "time"
        ' TIMEN of scale 7: five bytes of 100-nanosecond units since midnight.
        If v Is Nothing Then Write(0) Else Write(5) : Write(BitConverter.GetBytes(TimeSpan.Parse(CStr(cv("nvarchar")), CultureInfo.InvariantCulture).Ticks).Take(5).ToArray())
      Case "varbinary", "binary", "image"
        Dim b = If(TypeOf v Is Byte(), CType(v, Byte()), Encoding.UTF8.GetBytes(CStr(If(v, ""))))
        If v Is Nothing Then Write16(&HFFFF) Else Write16(b.Length) : Write(b)
      Case Else
        Dim b = If(v Is Nothing, Nothing, Encoding.Unicode.GetBytes(CStr(cv("nvarchar"))))
        If Not plp Then
          If b Is Nothing Then Write16(&HFFFF) Else Write16(b.Length) : Write(b)
        ElseIf b Is Nothing Then
          Write(BitConverter.GetBytes(-1L))
        Else
          Write(BitConverter.GetBytes(CLng(b.Length)))
          If b.Length > 0 Then Write32(b.Length) : Write(b)
          Write32(0)
        End If
    End Select
  End Sub
End Class
