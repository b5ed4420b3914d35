' Stands in for Microsoft SQL Server: the catalogue in master, databases as SQLite files, the
' system procedures, backup and restore, and running translated statements.
Public Module Engine
  Public ReadOnly Lock As New Object
  Private ReadOnly Conns As New Dictionary(Of String, SqliteConnection)(StringComparer.OrdinalIgnoreCase)
  Private Const UserObj = " name NOT LIKE 'sqlite!_%' ESCAPE '!' AND name NOT LIKE '!_!_%' ESCAPE '!'"

  Public Sub Init()
    Directory.CreateDirectory(DataDir)
    Dim isNew = Not File.Exists(Path.Combine(DataDir, "master.mdf"))
    Conns("master") = Open(Path.Combine(DataDir, "master.mdf"))
    Run(Master, "CREATE TABLE IF NOT EXISTS __databases(name nvarchar_128 COLLATE NOCASE PRIMARY KEY, filename nvarchar_260, dbid int, crdate datetime)")
    Run(Master, "CREATE TABLE IF NOT EXISTS __logins(name nvarchar_128 COLLATE NOCASE PRIMARY KEY, password nvarchar_128, dbname nvarchar_128)")
    If isNew Then
      Run(Master, "INSERT INTO __databases VALUES ('master', 'master.mdf', 1, @d)", "@d", Fn.Canon(Now))
      Run(Master, "INSERT INTO __logins VALUES ('sa', @p, 'master')", "@p", SaPassword)
    End If
  End Sub

  Private Function Open(f As String) As SqliteConnection
    Dim c As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = f, .Pooling = False}.ToString())
    c.Open()
    Fn.Register(c)
    Run(c, "CREATE TABLE IF NOT EXISTS __sql(name nvarchar_128 COLLATE NOCASE PRIMARY KEY, type nvarchar_2, text nvarchar_max)")
    Return c
  End Function

  Public Function QuoteName(n As String) As String
    Return "`" & n.Replace("`", "``") & "`"
  End Function

  Private Function Cmd(c As SqliteConnection, sql As String, kv As IEnumerable(Of KeyValuePair(Of String, Object))) As SqliteCommand
    Dim r = c.CreateCommand()
    r.CommandText = sql
    For Each p In kv
      r.Parameters.AddWithValue(p.Key, If(p.Value, DBNull.Value))
    Next
    Return r
  End Function
  Private Function Pairs(kv As Object()) As IEnumerable(Of KeyValuePair(Of String, Object))
    Return Enumerable.Range(0, kv.Length \ 2).Select(Function(k) New KeyValuePair(Of String, Object)(CStr(kv(2 * k)), kv(2 * k + 1)))
  End Function
  Public Function Run(c As SqliteConnection, sql As String, ParamArray kv As Object()) As Integer
    Using x = Cmd(c, sql, Pairs(kv))
      Return x.ExecuteNonQuery()
    End Using
  End Function
  Private Function Rows(c As SqliteConnection, sql As String, ParamArray kv As Object()) As List(Of Object())
    Dim l As New List(Of Object())
    Using x = Cmd(c, sql, Pairs(kv)), r = x.ExecuteReader()
      While r.Read()
        Dim a(r.FieldCount - 1) As Object
        r.GetValues(a) : l.Add(a.Select(Function(v) If(TypeOf v Is DBNull, Nothing, v)).ToArray())
      End While
    End Using
    Return l
  End Function
  Public Function Scalar(c As SqliteConnection, sql As String, ParamArray kv As Object()) As Object
    Dim r = Rows(c, sql, kv)
    Return If(r.Count > 0, r(0)(0), Nothing)
  End Function

  ' ---- databases and logins
  Private ReadOnly Property Master As SqliteConnection
    Get
      Return Conns("master")
    End Get
  End Property
  Public Function DbName(n As String) As String
    Return CStr(Scalar(Master, "SELECT name FROM __databases WHERE name = @n", "@n", n))
  End Function
  Private Function Need(n As String) As String
    Dim r = DbName(n)
    If r Is Nothing Then Throw New SqlErr(911, "Database '" & n & "' does not exist. Make sure that the name is entered correctly.")
    Return r
  End Function
  Public Function DbFile(n As String) As String
    Return Path.Combine(DataDir, CStr(Scalar(Master, "SELECT filename FROM __databases WHERE name = @n", "@n", n)))
  End Function
  Private Function LogFile(f As String) As String
    Return Path.Combine(Path.GetDirectoryName(f), Path.GetFileNameWithoutExtension(f) & "_log.ldf")
  End Function
  Public Function CheckLogin(u As String, p As String) As String
    Dim r = Rows(Master, "SELECT password, dbname FROM __logins WHERE name = @n", "@n", u)
    Return If(r.Count = 1 AndAlso CStr(r(0)(0)) = p, CStr(r(0)(1)), Nothing)
  End Function
  Public Sub CreateLogin(s As Session, n As String, p As String, db As String)
    If Scalar(Master, "SELECT 1 FROM __logins WHERE name = @n", "@n", n) IsNot Nothing Then Throw New SqlErr(15025, "The server principal '" & n & "' already exists.")
    Run(Master, "INSERT INTO __logins VALUES (@n, @p, @d)", "@n", n, "@p", p, "@d", If(db, "master"))
    s.SendDone()
  End Sub

  Public Function Conn(db As String) As SqliteConnection
    If Not Conns.ContainsKey(db) Then Conns(db) = Open(DbFile(Need(db)))
    Return Conns(db)
  End Function
  Private Sub Close(db As String)
    If db <> "master" AndAlso Conns.ContainsKey(db) Then Conns(db).Dispose() : Conns.Remove(db)
  End Sub

  ' Schema name under which db is seen from the session's connection (attached until the batch ends);
  ' SQLite keeps the names main and temp for itself, so those two get a prefix.
  Public Function AttachDb(s As Session, db As String) As String
    Dim r = Online(Need(db)), c = Conn(s.Db)
    If r.Equals(s.Db, StringComparison.OrdinalIgnoreCase) Then Return "main"
    Conn(r)
    Dim n = If(r.Equals("main", StringComparison.OrdinalIgnoreCase) OrElse r.Equals("temp", StringComparison.OrdinalIgnoreCase), "db " & r, r)
    If Not s.Attached.Any(Function(a) a.Item1 Is c AndAlso a.Item2 = n) Then
      Run(c, "ATTACH DATABASE @f AS " & QuoteName(n), "@f", DbFile(r))
      s.Attached.Add(Tuple.Create(c, n))
    End If
    Return n
  End Function
  Public Sub DetachAll(s As Session)
    For Each a In s.Attached
      Try
        Run(a.Item1, "DETACH DATABASE " & QuoteName(a.Item2))
      Catch
      End Try
    Next
    s.Attached.Clear()
  End Sub

  ' Databases set OFFLINE (kept until the stand-in stops): USE and queries into them fail with error 942.
  Private ReadOnly Offline As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
  Public Sub SetOffline(s As Session, n As String, off As Boolean)
    Dim r = Need(n)
    If off Then Close(r) : Offline.Add(r) Else Offline.Remove(r)
    s.SendDone()
  End Sub
  Private Function Online(n As String) As String
    If Offline.Contains(n) Then Throw New SqlErr(942, "Database '" & n & "' cannot be opened because it is offline.", 14)
    Return n
  End Function

  Public Sub UseDb(s As Session, n As String)
    Dim r = Online(Need(n)), old = s.Db
    s.Db = r : s.EnvDb(r, old) : s.SendDone()
  End Sub

  Private Function DupDb(n As String) As SqlErr
    Return New SqlErr(1801, "Database '" & n & "' already exists. Choose a different database name.")
  End Function
  Private Function NoDb(n As String) As SqlErr
    Return New SqlErr(15010, "The database '" & n & "' does not exist. Supply a valid database name. To see available databases, use sys.databases.")
  End Function
  Public Sub CreateDb(s As Session, n As String, f As String)
    If DbName(n) IsNot Nothing Then Throw DupDb(n)
    f = MapPath(If(f, n & ".mdf"))
    ' A file whose folder does not exist is silently put in the data folder; SQL Server fails such
    ' a CREATE DATABASE instead.
    If Not Directory.Exists(Path.GetDirectoryName(f)) Then f = Path.Combine(DataDir, Path.GetFileName(f))
    If File.Exists(f) Then Throw New SqlErr(5170, "Cannot create file '" & f & "' because it already exists. Change the file path or the file name, and retry the operation.")
    ' Only the data file is made; no _log.ldf is created beside it, unlike SQL Server's CREATE
    ' DATABASE.
    Open(f).Dispose()
    Register(n, f) : s.SendDone()
  End Sub
  Private Sub Register(n As String, f As String)
    Run(Master, "INSERT INTO __databases VALUES (@n, @f, (SELECT max(dbid) + 1 FROM __databases), @d)", "@n", n,
      "@f", If(Path.GetDirectoryName(f) = DataDir, Path.GetFileName(f), f), "@d", Fn.Canon(Now))
  End Sub
  Private Sub Unregister(n As String)
    Run(Master, "DELETE FROM __databases WHERE name = @n", "@n", n)
  End Sub
  Public Sub DropDb(s As Session, n As String)
    Dim r = DbName(n)
    If r Is Nothing Then Throw New SqlErr(3701, "Cannot drop the database '" & n & "', because it does not exist or you do not have permission.")
    If r = "master" Then Throw New SqlErr(3708, "Cannot drop the database 'master' because it is a system database.")
    Dim f = DbFile(r)
    Close(r) : File.Delete(f) : Unregister(r) : s.SendDone()
  End Sub

  ' A client's Windows path (backslashes) is read with slashes; a relative one is in the data folder.
  Public Function MapPath(p As String) As String
    Return Path.GetFullPath(Path.Combine(DataDir, p.Replace("\", "/")))
  End Function

  ' ---- statements
  Private Function MakeCmd(s As Session, sql As String) As SqliteCommand
    Return Cmd(Conn(s.Db), sql, s.Params)
  End Function
  Public Function Exec(s As Session, sql As String) As Integer
    Using c = MakeCmd(s, sql)
      Return c.ExecuteNonQuery()
    End Using
  End Function
  Public Function Truth(s As Session, cond As String) As Boolean
    Using c = MakeCmd(s, "SELECT CASE WHEN " & cond & " THEN 1 ELSE 0 END")
      Return CLng(c.ExecuteScalar()) = 1
    End Using
  End Function

  ' Declared SQLite type (the T-SQL type with _ for brackets and commas) back to the T-SQL type.
  Public Function Decl(t As String) As String
    t = If(t, "").Trim().ToLowerInvariant()
    Select Case t
      Case "integer" : Return "int identity"
      Case "real" : Return "float"
      Case "text" : Return "nvarchar"
      Case "", "blob", "numeric" : Return ""
    End Select
    Dim m = Regex.Match(t, "^([a-z0-9]+)_(.+)$")
    Return If(m.Success, m.Groups(1).Value & "(" & m.Groups(2).Value.Replace("_", ",") & ")", t)
  End Function
  Public Function Enc(t As String) As String
    Return Regex.Replace(t.ToLowerInvariant().Replace(" ", ""), "\((.*)\)", Function(x) "_" & x.Groups(1).Value.Replace(",", "_"))
  End Function
  Public Function IsText(b As String) As Boolean
    Return {"char", "varchar", "nchar", "nvarchar", "text", "ntext", "uniqueidentifier", "xml"}.Contains(b)
  End Function

  Public Function ColType(s As Session, pre As String, tbl As String, col As String) As String
    Return Decl(CStr(Scalar(Conn(s.Db), "SELECT type FROM pragma_table_info(@t, @s) WHERE name = @c COLLATE NOCASE", "@t", tbl, "@s", pre, "@c", col)))
  End Function

  ' Runs a query; a column's type is its marked type, else its declared type, else read from its values.
  Public Function Query(s As Session, sql As String) As RS
    Dim r As New RS
    Using c = MakeCmd(s, sql), rd = c.ExecuteReader()
      Dim n = rd.FieldCount, has = rd.Read()
      For k = 0 To n - 1
        Dim nm = rd.GetName(k).Split(ChrW(1)), t = ""
        Try
          t = If(nm.Length > 1, nm(1), Decl(rd.GetDataTypeName(k)))
        Catch
        End Try
        r.Col(nm(0), t)
      Next
      While has
        Dim row(n - 1) As Object
        rd.GetValues(row) : r.Rows.Add(row) : has = rd.Read()
      End While
    End Using
    For k = 0 To r.Names.Count - 1
      If r.Types(k) <> "" Then Continue For
      Dim v = r.Rows.Select(Function(x) x(k)).ToList(), f = v.FirstOrDefault(Function(x) Not TypeOf x Is DBNull)
      ' A column without a marked or declared type takes the type of its first non-null value, and
      ' one holding only nulls becomes nvarchar, whereas SQL Server types a result column from its
      ' expression.
      r.Types(k) = If(TypeOf f Is Double, "float", If(TypeOf f Is Byte(), "varbinary", If(Not TypeOf f Is Long, "nvarchar",
        If(v.All(Function(x) Not TypeOf x Is Long OrElse Math.Abs(CLng(x)) <= Integer.MaxValue), "int", "bigint"))))
    Next
    Return r
  End Function

  ' SELECT ... INTO: the result's columns and types make the new table, then its rows go in.
  Public Sub SelectInto(s As Session, sql As String, pre As String, tbl As String)
    Dim r = Query(s, sql), c = Conn(s.Db), t = QuoteName(pre) & "." & QuoteName(tbl), idn = False
    If ObjType(s, pre, tbl) IsNot Nothing Then Throw New SqlErr(2714, "There is already an object named '" & tbl & "' in the database.")
    Dim cols = r.Names.Select(Function(n, k)
                   Dim ty = r.Types(k)
                   If ty.EndsWith(" identity") AndAlso Not idn Then idn = True : Return QuoteName(n) & " INTEGER PRIMARY KEY AUTOINCREMENT"
                   ty = ty.Replace(" identity", "")
                   Return QuoteName(n) & " " & Enc(ty) & If(IsText(Fn.BaseType(ty)), " COLLATE NOCASE", "")
                 End Function)
    Run(c, "CREATE TABLE " & t & " (" & String.Join(", ", cols) & ")")
    Run(c, "BEGIN")
    Try
      For Each row In r.Rows
        Run(c, "INSERT INTO " & t & " VALUES (" & String.Join(", ", row.Select(Function(v, k) "@c" & k)) & ")", row.SelectMany(Function(v, k) {"@c" & k, v}).ToArray())
      Next
    Finally
      Run(c, "COMMIT")
    End Try
    s.SendDone(&HC1, r.Rows.Count)
  End Sub

  Public Function ObjType(s As Session, pre As String, n As String) As String
    Return CStr(If(Scalar(Conn(s.Db), "SELECT type FROM " & QuoteName(pre) & ".sqlite_master WHERE name = @n COLLATE NOCASE", "@n", n),
           Scalar(Conn(s.Db), "SELECT type FROM " & QuoteName(pre) & ".__sql WHERE name = @n", "@n", n)))
  End Function
  Private Function Dup(n As String) As SqlErr
    Return New SqlErr(2714, "There is already an object named '" & n & "' in the database.")
  End Function
  Public Sub CreateView(s As Session, pre As String, n As String, sql As String, text As String)
    If ObjType(s, pre, n) IsNot Nothing Then Throw Dup(n)
    Exec(s, sql)
    Run(Conn(s.Db), "INSERT INTO " & QuoteName(pre) & ".__sql VALUES (@n, 'V', @t)", "@n", n, "@t", text)
    s.SendDone()
  End Sub
  Public Sub SaveObj(s As Session, n As String, type As String, text As String)
    If ObjType(s, "main", n) IsNot Nothing Then Throw Dup(n)
    Run(Conn(s.Db), "INSERT INTO __sql VALUES (@n, @y, @t)", "@n", n, "@y", type, "@t", text)
    s.SendDone()
  End Sub
  Public Sub DropObj(s As Session, pre As String, n As String, kind As String, ifEx As Boolean)
    Dim t = ObjType(s, If(pre, "main"), n), c = Conn(s.Db)
    If t <> Choose(Array.IndexOf({"TABLE", "VIEW", "FUNCTION", "TRIGGER", "PROC"}, kind) + 1, "table", "view", "FN", "TR", "P") Then
      If ifEx Then Return
      Throw New SqlErr(3701, "Cannot drop the " & If(kind = "PROC", "procedure", kind.ToLowerInvariant()) & " '" & n & "', because it does not exist or you do not have permission.")
    End If
    If t = "table" OrElse t = "view" Then Run(c, "DROP " & t & " " & QuoteName(pre) & "." & QuoteName(n))
    Run(c, "DELETE FROM " & QuoteName(pre) & ".__sql WHERE name = @n", "@n", n)
    s.SendDone()
  End Sub

  ' ---- system procedures
  Private Function NewRS(cols As String) As RS
    Dim r As New RS
    For Each c In cols.Split(";"c)
      r.Col(c.Split("|"c)(0), c.Split("|"c)(1))
    Next
    Return r
  End Function
  Private Function SizeOf(f As String) As Long
    Return If(File.Exists(f), New FileInfo(f).Length, 0L)
  End Function
  Private Function ObjName(n As String) As String
    Return If(n, "").Split("."c).Last().Trim("["c, "]"c)
  End Function

  Public Sub Proc(s As Session, name As String, a As List(Of Object), na As Dictionary(Of String, Object))
    Dim arg = Function(k As Integer, n As String) CStr(If(na.ContainsKey(n), na(n), If(k < a.Count, a(k), Nothing)))
    Select Case name.ToLowerInvariant()
      Case "sp_helpdb" : HelpDb(s, arg(0, "@dbname"))
      Case "sp_help" : Help(s, ObjName(arg(0, "@objname")))
      Case "sp_helptext" : HelpText(s, ObjName(arg(0, "@objname")))
      Case "sp_databases"
        Dim r = NewRS("DATABASE_NAME|nvarchar(128);DATABASE_SIZE|int;REMARKS|varchar(254)")
        For Each d In Rows(Master, "SELECT name FROM __databases ORDER BY name")
          r.Rows.Add({d(0), SizeOf(DbFile(CStr(d(0)))) \ 1024, Nothing})
        Next
        s.SendRS(r)
      Case "sp_attach_db"
        Dim n = arg(0, "@dbname"), f = MapPath(arg(1, "@filename1"))
        If DbName(n) IsNot Nothing Then Throw DupDb(n)
        If Not File.Exists(f) Then Throw New SqlErr(5120, "Unable to open the physical file """ & f & """. Operating system error 2: ""2(The system cannot find the file specified.)"".")
        Try
          Using c = Open(f)
          End Using
        Catch ex As Exception
          Throw New SqlErr(5172, "The header for file '" & f & "' is not a valid database file header.")
        End Try
        Register(n, f) : s.SendDone()
      Case "sp_detach_db"
        Dim r = DbName(arg(0, "@dbname"))
        If r Is Nothing OrElse r = "master" Then Throw NoDb(arg(0, "@dbname"))
        Close(r) : Unregister(r) : s.SendDone()
      ' Only the six procedures above are known here; any other, such as sp_who or sp_tables,
      ' which SQL Server has, gives error 2812.
      Case Else : Throw New SqlErr(2812, "Could not find stored procedure '" & name & "'.")
    End Select
  End Sub

  Private Sub HelpDb(s As Session, n As String)
    Dim r = NewRS("name|nvarchar(128);db_size|nvarchar(13);owner|nvarchar(128);dbid|smallint;created|nvarchar(11);status|nvarchar(600);compatibility_level|tinyint")
    For Each d In Rows(Master, "SELECT name, dbid, crdate FROM __databases WHERE @n IS NULL OR name = @n ORDER BY name", "@n", n)
      ' Owner, status text and compatibility level are the same fixed values for every database,
      ' one set OFFLINE included, where SQL Server reports each database's own.
      r.Rows.Add({d(0), (SizeOf(DbFile(CStr(d(0)))) / 1048576.0).ToString("0.00", CultureInfo.InvariantCulture).PadLeft(10) & " MB", "sa", d(1),
            Fn.Conv(d(2), "nvarchar(11)", Nothing, ""), "Status=ONLINE, Updateability=READ_WRITE, UserAccess=MULTI_USER, Recovery=SIMPLE, Version=706, " &
            "Collation=SQL_Latin1_General_CP1_CI_AS, SQLSortOrder=52, IsAutoCreateStatistics, IsAutoUpdateStatistics", 110L})
    Next
    If n IsNot Nothing AndAlso r.Rows.Count = 0 Then Throw NoDb(n)
    s.SendRS(r)
    If n Is Nothing Then Return
    Dim fr = NewRS("name|nvarchar(128);fileid|smallint;filename|nvarchar(260);filegroup|nvarchar(128);size|nvarchar(18);maxsize|nvarchar(18);growth|nvarchar(18);usage|varchar(9)")
    Dim f = DbFile(CStr(r.Rows(0)(0)))
    fr.Rows.Add({r.Rows(0)(0), 1L, f, "PRIMARY", (SizeOf(f) \ 1024) & " KB", "Unlimited", "1024 KB", "data only"})
    ' The log row names a _log.ldf beside the data file, with a size, maximum and growth fixed
    ' here rather than read from any file.
    fr.Rows.Add({r.Rows(0)(0) & "_log", 2L, LogFile(f), Nothing, "0 KB", "2147483648 KB", "10%", "log only"})
    s.SendRS(fr)
  End Sub

  Private Function NoObj(s As Session, n As String) As SqlErr
    Return New SqlErr(15009, "The object '" & n & "' does not exist in database '" & s.Db & "' or is invalid for this operation.")
  End Function

  ' sp_help: the object, its columns (Type, Length, Prec, Scale, Nullable, ...) and its identity column.
  Private Sub Help(s As Session, n As String)
    Dim c = Conn(s.Db), t = CStr(Scalar(c, "SELECT type FROM sqlite_master WHERE name = @n COLLATE NOCASE AND" & UserObj, "@n", n)), idn As Object = Nothing
    ' Only tables and views are found, from sqlite_master; procedures, functions and triggers kept
    ' as text give error 15009 here, while SQL Server's sp_help describes them.
    If t Is Nothing Then Throw NoObj(s, n)
    Dim r = NewRS("Name|nvarchar(128);Owner|nvarchar(128);Type|nvarchar(31);Created_datetime|datetime")
    ' The created time is that of the database's data file, the same for every object, not the
    ' object's own creation time.
    r.Rows.Add({n, "dbo", If(t = "view", "view", "user table"), Fn.Canon(File.GetCreationTime(DbFile(s.Db)))})
    s.SendRS(r)
    r = NewRS("Column_name|nvarchar(128);Type|nvarchar(128);Computed|nvarchar(35);Length|int;Prec|char(5);Scale|char(5);Nullable|nvarchar(35);TrimTrailingBlanks|nvarchar(35);FixedLenNullInSource|nvarchar(35);Collation|nvarchar(128)")
    For Each col In Rows(c, "SELECT name, type, ""notnull"" FROM pragma_table_info(@n)", "@n", n)
      Dim ty = Decl(CStr(col(1))), b = Fn.BaseType(ty), a = Fn.TypeArg(ty, 0), txt = IsText(b) AndAlso b <> "uniqueidentifier", dec = b = "decimal" OrElse b = "numeric"
      If ty.EndsWith(" identity") Then idn = col(0)
      Dim k = Array.IndexOf({"tinyint", "bit", "smallint", "int", "real", "smallmoney", "smalldatetime", "uniqueidentifier", "bigint", "float", "money"}, b)
      Dim prec = If(dec, CInt(Val(Fn.TypeArg(ty, 0, "18"))), If(k < 0, 0, {3, 0, 5, 10, 24, 10, 0, 0, 19, 53, 19}(k)))
      Dim len = If(txt, If(a = "max" OrElse a = "" OrElse b.EndsWith("text"), -1, CInt(Val(a)) * If(b.StartsWith("n"), 2, 1)),
            If(dec, If(prec <= 9, 5, If(prec <= 19, 9, If(prec <= 28, 13, 17))), If(k < 0, 8, {1, 1, 2, 4, 4, 4, 4, 16, 8, 8, 8}(k))))
      Dim sc = If(b = "money" OrElse b = "smallmoney", "4", If(dec, Fn.TypeArg(ty, 1, "0"), If(prec > 0 AndAlso b <> "float" AndAlso b <> "real", "0", "")))
      r.Rows.Add({col(0), If(b = "", "sql_variant", b), "no", CLng(len), If(prec > 0, CStr(prec), ""), sc, If(CLng(col(2)) = 1 OrElse ty.EndsWith(" identity"), "no", "yes"),
            If(IsText(b), "no", "(n/a)"), If(IsText(b), "no", "(n/a)"), If(txt, "SQL_Latin1_General_CP1_CI_AS", Nothing)})
    Next
    s.SendRS(r)
    r = NewRS("Identity|nvarchar(128);Seed|numeric(38,0);Increment|numeric(38,0);Not For Replication|int")
    ' Seed and increment are always given as 1 and 1, while SQL Server reports the values the
    ' column was declared with.
    r.Rows.Add(If(idn Is Nothing, {"No identity column defined.", Nothing, Nothing, Nothing}, {idn, 1L, 1L, 0L}))
    s.SendRS(r)
  End Sub

  Private Sub HelpText(s As Session, n As String)
    Dim c = Conn(s.Db), t = CStr(Scalar(c, "SELECT text FROM __sql WHERE name = @n", "@n", n))
    If t Is Nothing AndAlso Scalar(c, "SELECT 1 FROM sqlite_master WHERE name = @n COLLATE NOCASE AND" & UserObj, "@n", n) IsNot Nothing Then Throw New SqlErr(15197, "There is no text for object '" & n & "'.")
    If t Is Nothing Then Throw NoObj(s, n)
    Dim r = NewRS("Text|nvarchar(255)")
    r.Rows.AddRange(Regex.Split(t, "(?<=\n)").Where(Function(l) l <> "").Select(Function(l) New Object() {l}))
    s.SendRS(r)
  End Sub

  ' Text of a catalogue view seen through the schema pre (main or an attached database), or Nothing.
  Public Function Catalog(n As String, sch As String, pre As String, db As String, s As Session) As String
    Dim p = QuoteName(pre) & ".", u = n.ToUpperInvariant(), sc = sch.ToUpperInvariant(), vu = "CASE type WHEN 'view' THEN 'V' ELSE 'U' END"
    ' Keys, constraints and defaults, which SQL Server lists in sys.objects as objects of their
    ' own, have no rows here.
    Dim objs = "SELECT name, rowid AS id, rowid AS object_id, " & vu & " AS xtype, " & vu & " AS type, CASE type WHEN 'view' THEN 'VIEW' ELSE 'USER_TABLE' END AS type_desc, 1 AS uid, 1 AS schema_id FROM " & p &
         "sqlite_master WHERE type IN ('table', 'view') AND" & UserObj & " UNION ALL SELECT name, 1000000 + rowid, 1000000 + rowid, type, type, type, 1, 1 FROM " & p & "__sql WHERE type <> 'V'"
    Dim info = "SELECT " & Lit(db) & " AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, "
    If u = "SYSOBJECTS" OrElse (sc = "SYS" AndAlso u = "OBJECTS") Then Return "(" & objs & ")"
    If sc = "SYS" AndAlso (u = "TABLES" OrElse u = "VIEWS") Then Return "(SELECT * FROM (" & objs & ") WHERE type = '" & u(0).ToString().Replace("T", "U") & "')"
    If u = "SYSDATABASES" OrElse (sc = "SYS" AndAlso u = "DATABASES") Then
      ' state_desc is ONLINE for every database here, even one set OFFLINE, unlike SQL Server's
      ' sys.databases.
      Return "(SELECT name, dbid, dbid AS database_id, filename, crdate, crdate AS create_date, 'ONLINE' AS state_desc FROM " & QuoteName(AttachDb(s, "master")) & ".__databases)"
    End If
    If sc = "INFORMATION_SCHEMA" AndAlso u = "TABLES" Then Return "(" & info & "CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM " & p & "sqlite_master WHERE type IN ('table', 'view') AND" & UserObj & ")"
    If sc = "INFORMATION_SCHEMA" AndAlso u = "VIEWS" Then Return "(" & info & "text AS VIEW_DEFINITION FROM " & p & "__sql WHERE type = 'V')"
    Return Nothing
  End Function

  ' ---- backup and restore: a .bak is a list of sets, each a header line and the SQLite file's bytes.
  Public Sub Backup(s As Session, db As String, p As String, init As Boolean, name As String)
    Dim r = Need(db), f = MapPath(p), tmp = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".tmp")
    If Not Directory.Exists(Path.GetDirectoryName(f)) Then Throw New SqlErr(3201, "Cannot open backup device '" & p & "'. Operating system error 3(The system cannot find the path specified.).")
    Run(Conn(r), "VACUUM main INTO @f", "@f", tmp)
    Dim b = File.ReadAllBytes(tmp), h = Encoding.UTF8.GetBytes(String.Join(vbTab, {"SQLBAK1", r, name, Fn.Canon(Now), DbFile(r), CStr(b.Length)}) & vbLf)
    File.Delete(tmp)
    Using fs As New FileStream(f, If(init, FileMode.Create, FileMode.Append))
      fs.Write(h, 0, h.Length) : fs.Write(b, 0, b.Length)
    End Using
    s.SendDone()
  End Sub

  ' Backup set n of file p: header {tag, database, name, date, data file, length} and the bytes.
  Private Function GetSet(p As String, n As Integer, ByRef data As Byte()) As String()
    Dim f = MapPath(p)
    If Not File.Exists(f) Then Throw New SqlErr(3201, "Cannot open backup device '" & p & "'. Operating system error 2(The system cannot find the file specified.).")
    Dim all = File.ReadAllBytes(f), pos = 0, k = 0
    While pos < all.Length
      Dim e = Array.IndexOf(all, CByte(10), pos)
      Dim h = If(e > pos, Encoding.UTF8.GetString(all, pos, e - pos).Split(ControlChars.Tab), {""})
      If h(0) <> "SQLBAK1" OrElse h.Length < 6 Then Exit While
      k += 1
      If k = n Then data = all.Skip(e + 1).Take(CInt(h(5))).ToArray() : Return h
      pos = e + 1 + CInt(h(5))
    End While
    Throw New SqlErr(3013, If(k = 0, "The media family on device '" & p & "' is incorrectly formed. SQL Server cannot process this media family.", "Cannot find file ID " & n & " on device '" & p & "'."))
  End Function

  Public Function FileList(p As String, n As Integer) As RS
    Dim d As Byte() = Nothing, h = GetSet(p, n, d)
    Dim r = NewRS("LogicalName|nvarchar(128);PhysicalName|nvarchar(260);Type|char(1);FileGroupName|nvarchar(128);Size|numeric(20,0);MaxSize|numeric(20,0);FileId|bigint")
    r.Rows.Add({h(1), h(4), "D", "PRIMARY", CLng(d.Length), 35184372080640L, 1L})
    r.Rows.Add({h(1) & "_log", LogFile(h(4)), "L", Nothing, 0L, 2199023255552L, 2L})
    Return r
  End Function

  Public Sub Restore(s As Session, db As String, p As String, n As Integer, moves As Dictionary(Of String, String), replace As Boolean)
    Dim d As Byte() = Nothing, h = GetSet(p, n, d), r = DbName(db), target As String = Nothing
    If r IsNot Nothing AndAlso Not replace AndAlso Not r.Equals(h(1), StringComparison.OrdinalIgnoreCase) Then
      Throw New SqlErr(3154, "The backup set holds a backup of a database other than the existing '" & db & "' database.")
    End If
    ' A MOVE whose logical name is not the backed-up database's is still used, for the first
    ' target not ending in .ldf or .log; SQL Server rejects a MOVE naming a logical file the
    ' backup lacks.
    If Not moves.TryGetValue(h(1), target) Then target = moves.Values.FirstOrDefault(Function(v) Not Regex.IsMatch(v, "\.(ldf|log)$", RegexOptions.IgnoreCase))
    ' With no MOVE and no existing database, the file goes to the data folder as the database name
    ' plus .mdf, whereas SQL Server restores to the physical path recorded in the backup.
    target = If(target IsNot Nothing, MapPath(target), If(r IsNot Nothing, DbFile(r), MapPath(db & ".mdf")))
    If Not Directory.Exists(Path.GetDirectoryName(target)) Then Throw New SqlErr(5133, "Directory lookup for the file """ & target & """ failed with the operating system error 3(The system cannot find the path specified.).")
    If r IsNot Nothing Then Close(r) : Unregister(r)
    File.WriteAllBytes(target, d)
    Register(If(r, db), target) : s.SendDone()
  End Sub

  ' ---- errors: SQLite's messages as SQL Server's numbers and texts
  Public Function MapErr(ex As Exception) As SqlErr
    If TypeOf ex Is SqlErr Then Return CType(ex, SqlErr)
    Dim m = ex.Message, x = Regex.Match(m, "'(.*)'\.?$", RegexOptions.Singleline)
    If TypeOf ex Is SqliteException AndAlso x.Success Then m = x.Groups(1).Value
    If SqlErr.Last IsNot Nothing AndAlso m.Contains(SqlErr.Last.Message) Then Return SqlErr.Last
    Dim g = Function(p As String) Regex.Match(m, p).Groups(1).Value.Split("."c).Last()
    If m.StartsWith("no such table") Then Return New SqlErr(208, "Invalid object name '" & g("table: (.*)") & "'.")
    If m.StartsWith("no such column") Then Return New SqlErr(207, "Invalid column name '" & g("column: (.*)") & "'.")
    If m.StartsWith("no such function") Then Return New SqlErr(195, "'" & g("function: (.*)") & "' is not a recognized built-in function name.")
    If m.Contains("already exists") Then Return Dup(g("\w+ (.*) already exists"))
    ' Every UNIQUE failure is reported as error 2627 on a PRIMARY KEY named PK_ and the table,
    ' including a unique index, for which SQL Server gives error 2601.
    If m.StartsWith("UNIQUE constraint") Then Return New SqlErr(2627, "Violation of PRIMARY KEY constraint 'PK_" & g("failed: (\w+)") & "'. Cannot insert duplicate key in object 'dbo." & g("failed: (\w+)") & "'.")
    If m.StartsWith("NOT NULL constraint") Then Return New SqlErr(515, "Cannot insert the value NULL into column '" & g("failed: (.*)") & "', table '" & g("failed: (\w+)") & "'; column does not allow nulls. INSERT fails.")
    If m.StartsWith("ambiguous column") Then Return New SqlErr(209, "Ambiguous column name '" & g("name: (.*)") & "'.")
    If m.StartsWith("duplicate column") Then Return New SqlErr(2705, "Column names in each table must be unique. Column name '" & g("name: (.*)") & "' is specified more than once.")
    If m.Contains("values were supplied") OrElse m.Contains("values for") Then Return New SqlErr(213, "Column name or number of supplied values does not match table definition.")
    If m.Contains("syntax error") Then Return New SqlErr(102, "Incorrect syntax near '" & g("near ""(.*)"": syntax") & "'.")
    ' Messages not matched above keep SQLite's text under error 50000, the number SQL Server uses
    ' for RAISERROR with a message text.
    Return New SqlErr(50000, m)
  End Function
End Module
