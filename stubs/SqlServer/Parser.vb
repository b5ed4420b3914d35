' Stands in for Microsoft SQL Server: reads T-SQL as tokens and turns each statement into SQLite SQL
' or a catalogue action. Statements run one by one, so a later one sees what an earlier one made.
' Types travel with expressions: a select column that is an expression is named "alias" & Chr(1) & type;
' a column's type not known yet is written Chr(2) & "table.column" & Chr(2) until its FROM is read.
Public Class Token
  Public Kind As Char, Text As String, Upper As String, Pos As Integer
End Class

Public Class Parser
  Private ReadOnly s As Session, src As String, tokens As New List(Of Token)
  Private i As Integer, first As Boolean = True, inView As Boolean, into As List(Of String), refSchema As String, refName As String
  Private Const Placeholder As Char = ChrW(2)
  Private Shared ReadOnly Starters As New HashSet(Of String)("SELECT INSERT UPDATE DELETE CREATE DROP ALTER USE EXEC EXECUTE IF ELSE BEGIN END SET DECLARE PRINT BACKUP RESTORE GO TRUNCATE COMMIT ROLLBACK RETURN".Split(" "c))
  Private Shared ReadOnly Reserved As New HashSet(Of String)(("FROM WHERE GROUP ORDER HAVING UNION EXCEPT INTERSECT ON JOIN INNER LEFT RIGHT FULL OUTER CROSS INTO AS AND OR NOT " &
    "IS IN LIKE BETWEEN WITH WHEN THEN CASE VALUES FOR OPTION COLLATE ASC DESC").Split(" "c).Concat(Starters))

  Public Sub New(ses As Session, sql As String)
    s = ses : src = sql
    Dim p = 0, n = sql.Length
    While p < n
      Dim c = sql(p), st = p, k = "o"c, t As String
      If Char.IsWhiteSpace(c) Then p += 1 : Continue While
      If c = "-"c AndAlso p + 1 < n AndAlso sql(p + 1) = "-"c Then
        While p < n AndAlso sql(p) <> vbLf : p += 1 : End While
        Continue While
      End If
      If c = "/"c AndAlso p + 1 < n AndAlso sql(p + 1) = "*"c Then p = sql.IndexOf("*/", p + 2) : p = If(p < 0, n, p + 2) : Continue While
      If (c = "N"c OrElse c = "n"c) AndAlso p + 1 < n AndAlso sql(p + 1) = "'"c Then p += 1 : c = "'"c
      If c = "'"c OrElse c = "["c OrElse c = """"c Then
        Dim cl = If(c = "["c, "]"c, c), sb As New StringBuilder
        p += 1
        Do
          If p >= n Then Throw New SqlErr(105, "Unclosed quotation mark after the character string '" & sb.ToString() & "'.")
          If sql(p) = cl AndAlso p + 1 < n AndAlso sql(p + 1) = cl Then
            sb.Append(cl) : p += 2
          ElseIf sql(p) = cl Then
            p += 1 : Exit Do
          Else
            sb.Append(sql(p)) : p += 1
          End If
        Loop
        k = If(c = "'"c, "s"c, "q"c) : t = sb.ToString()
      ElseIf c = "0"c AndAlso p + 1 < n AndAlso Char.ToUpperInvariant(sql(p + 1)) = "X"c Then
        p += 2
        While p < n AndAlso Uri.IsHexDigit(sql(p)) : p += 1 : End While
        k = "b"c : t = sql.Substring(st + 2, p - st - 2)
      ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso p + 1 < n AndAlso Char.IsDigit(sql(p + 1))) Then
        While p < n AndAlso (Char.IsDigit(sql(p)) OrElse sql(p) = "."c) : p += 1 : End While
        Dim m = Regex.Match(sql.Substring(p), "^[eE][-+]?\d+")
        p += m.Length : k = "n"c : t = sql.Substring(st, p - st)
      ElseIf Char.IsLetter(c) OrElse "_@#".Contains(c) Then
        p += 1
        While p < n AndAlso (Char.IsLetterOrDigit(sql(p)) OrElse "_@#$".Contains(sql(p))) : p += 1 : End While
        k = If(c = "@"c, "v"c, "i"c) : t = sql.Substring(st, p - st)
      Else
        Dim two = If(p + 1 < n, sql.Substring(p, 2), "")
        t = If({"<>", "!=", "<=", ">=", "!<", "!>"}.Contains(two), two, c.ToString()) : p += t.Length
      End If
      tokens.Add(New Token With {.Kind = k, .Text = t, .Upper = t.ToUpperInvariant(), .Pos = st})
    End While
    tokens.Add(New Token With {.Kind = "e"c, .Text = "", .Upper = "", .Pos = n})
  End Sub

  ' ---- tokens
  Private Function Peek(Optional o As Integer = 0) As Token
    Return tokens(Math.Min(i + o, tokens.Count - 1))
  End Function
  Private Function Nxt() As Token
    i += 1 : Return tokens(Math.Min(i - 1, tokens.Count - 1))
  End Function
  Private Function IsKeyword(w As String, Optional o As Integer = 0) As Boolean
    Return Peek(o).Kind = "i"c AndAlso Peek(o).Upper = w
  End Function
  Private Function IsOp(w As String, Optional o As Integer = 0) As Boolean
    Return Peek(o).Kind = "o"c AndAlso Peek(o).Text = w
  End Function
  Private Function IsName(Optional o As Integer = 0) As Boolean
    Return Peek(o).Kind = "i"c OrElse Peek(o).Kind = "q"c
  End Function
  Private Function Accept(ParamArray w As String()) As Boolean
    If w.Any(Function(x) IsKeyword(x) OrElse IsOp(x)) Then i += 1 : Return True
    Return False
  End Function
  Private Sub Expect(ParamArray w As String())
    For Each x In w
      If Not Accept(x) Then Throw Syn()
    Next
  End Sub
  Private Function Syn() As SqlErr
    Return New SqlErr(102, "Incorrect syntax near '" & If(Peek().Kind = "e"c AndAlso i > 0, tokens(i - 1).Text, Peek().Text) & "'.")
  End Function
  Private Function Ident() As String
    If Not IsName() Then Throw Syn()
    Return Nxt().Text
  End Function
  Private Function Parts() As List(Of String)
    Dim r As New List(Of String) From {Ident()}
    While Accept(".")
      r.Add(If(IsOp("."), "", If(Accept("*"), "*", Ident())))
    End While
    Return r
  End Function
  Private Sub SkipParens()
    Expect("(")
    Dim d = 1
    While d > 0
      If Peek().Kind = "e"c Then Throw Syn()
      d += If(IsOp("("), 1, If(IsOp(")"), -1, 0)) : i += 1
    End While
  End Sub
  Private Function AtStmtEnd() As Boolean
    Return Peek().Kind = "e"c OrElse IsOp(";") OrElse (Peek().Kind = "i"c AndAlso Starters.Contains(Peek().Upper))
  End Function
  ' f() repeated while a comma follows, joined with ", "
  Private Function List(f As Func(Of String)) As String
    Dim l As New List(Of String)
    Do : l.Add(f()) : Loop While Accept(",")
    Return String.Join(", ", l)
  End Function

  Private Shared Function Emb(h As String) As String
    Return If(h IsNot Nothing AndAlso h.StartsWith("col:"), Placeholder & h.Substring(4) & Placeholder, h)
  End Function
  Private Shared Function Clean(sql As String) As String
    Return Regex.Replace(sql, Placeholder & "[^" & Placeholder & "]*" & Placeholder, "")
  End Function
  Private Shared Function Kind(h As String) As Integer ' 1 number, 2 string, 0 unknown
    If h Is Nothing OrElse h.StartsWith("col:") OrElse h.Contains(Placeholder) Then Return 0
    Dim b = Fn.BaseType(h)
    If {"int", "bigint", "smallint", "tinyint", "bit", "float", "real", "decimal", "numeric", "money", "smallmoney"}.Contains(b) Then Return 1
    Return If({"char", "varchar", "nchar", "nvarchar", "text", "ntext"}.Contains(b), 2, 0)
  End Function
  Private Shared Function Arith(a As String, b As String) As String
    If Kind(a) <> 1 OrElse Kind(b) <> 1 Then Return Nothing
    For Each t In {"float", "real", "money", "decimal", "numeric", "bigint"}
      If Fn.BaseType(a) = t OrElse Fn.BaseType(b) = t Then Return If(t = "real", "float", If(t = "numeric" OrElse t = "decimal", "decimal(38,6)", t))
    Next
    Return "int"
  End Function
  Private Function Ddl(sql As String) As Action
    Return Sub()
         Engine.Exec(s, sql) : s.SendDone()
       End Sub
  End Function

  ' ---- statements
  Public Function AtEnd() As Boolean
    While Accept(";") : End While
    Return Peek().Kind = "e"c
  End Function

  Public Function Statement() As Action
    Dim t = Peek(), wasFirst = first
    first = False
    If IsOp("(") Then Return SelectStmt()
    If t.Kind <> "i"c Then Throw Syn()
    Select Case t.Upper
      Case "SELECT" : Return SelectStmt()
      Case "INSERT" : Return InsertStmt()
      Case "UPDATE", "DELETE", "TRUNCATE" : Return ChangeStmt()
      Case "CREATE" : Return CreateStmt()
      Case "DROP" : Return DropStmt()
      Case "ALTER" : Return AlterStmt()
      Case "USE"
        i += 1
        Dim n = Ident()
        Return Sub() Engine.UseDb(s, n)
      Case "EXEC", "EXECUTE" : i += 1 : Return ExecStmt()
      Case "IF" : Return IfStmt()
      Case "BEGIN" : Return BeginStmt()
      Case "SET" : Return SetStmt()
      Case "BACKUP", "RESTORE" : Return BackupStmt()
      ' PRINT only parses its expression and sends no message to the client. SQL Server sends the
      ' printed text as an informational message.
      Case "PRINT" : i += 1 : Expr(Nothing) : Return Nothing
      Case "GO" : i += 1 : Return Nothing
      Case "COMMIT", "ROLLBACK"
        ' BEGIN TRAN, COMMIT and ROLLBACK do nothing here, and each statement takes effect at
        ' once. A ROLLBACK therefore leaves earlier changes in place, whereas SQL Server undoes
        ' them.
        i += 1 : Accept("TRAN", "TRANSACTION", "WORK") : Return Nothing
    End Select
    If wasFirst Then Return ExecStmt()
    Throw Syn()
  End Function

  Private Function SelectStmt() As Action
    into = Nothing
    Dim q = Clean(Query(True))
    If into Is Nothing Then Return Sub() s.SendRS(Engine.Query(s, q))
    TableRef(into)
    Dim pre = refSchema, nm = refName
    Return Sub() Engine.SelectInto(s, q, pre, nm)
  End Function

  Private Function InsertStmt() As Action
    i += 1 : Accept("INTO")
    Dim sb As New StringBuilder("INSERT INTO " & TableRef(Parts()))
    If IsOp("(") AndAlso Not IsKeyword("SELECT", 1) Then
      i += 1 : sb.Append(" (" & List(Function() QuoteName(Parts().Last())) & ")") : Expect(")")
    End If
    If Accept("VALUES") Then
      sb.Append(" VALUES " & List(Function()
                      Expect("(")
                      Dim v = List(Function() Expr(Nothing))
                      Expect(")") : Return "(" & v & ")"
                    End Function))
    ElseIf IsKeyword("SELECT") OrElse IsOp("(") Then
      sb.Append(" " & Query(False))
    Else
      Expect("DEFAULT", "VALUES") : sb.Append(" DEFAULT VALUES")
    End If
    Dim sql = Clean(sb.ToString())
    Return Sub() s.SendDone(&HC3, Engine.Exec(s, sql))
  End Function

  ' UPDATE, DELETE and TRUNCATE TABLE
  Private Function ChangeStmt() As Action
    Dim k = Nxt().Upper, sb As New StringBuilder
    If k = "TRUNCATE" Then Expect("TABLE")
    If k = "DELETE" Then Accept("FROM")
    sb.Append(If(k = "UPDATE", "UPDATE ", "DELETE FROM ") & TableRef(Parts()))
    Dim al As New List(Of String()) From {New String() {refName, refSchema, refName}}
    If k = "UPDATE" Then
      Expect("SET")
      sb.Append(" SET " & List(Function()
                    Dim c = Parts().Last()
                    Expect("=") : Return QuoteName(c) & " = " & Expr(Nothing)
                  End Function))
      If Accept("FROM") Then sb.Append(" FROM " & FromClause(al))
    End If
    If Accept("WHERE") Then sb.Append(" WHERE " & Expr(Nothing))
    Dim sql = Clean(Resolve(sb.ToString(), al))
    Return Sub() s.SendDone(If(k = "UPDATE", &HC5, &HC4), Engine.Exec(s, sql))
  End Function

  Private Function CreateStmt() As Action
    Dim st = Peek().Pos
    i += 1
    Dim uq = Accept("UNIQUE")
    Accept("CLUSTERED", "NONCLUSTERED")
    Select Case Nxt().Upper
      Case "TABLE" : Return CreateTable()
      Case "VIEW"
        Dim tr = TableRef(Parts()), pre = refSchema, nm = refName
        If IsOp("(") Then SkipParens()
        Expect("AS")
        inView = True ' a view names its tables without a schema: SQLite reads them in the view's own
        Dim q = Clean(Query(False)), text = src.Substring(st, Peek().Pos - st).Trim()
        Return Sub() Engine.CreateView(s, pre, nm, "CREATE VIEW " & tr & " AS " & q, text)
      Case "FUNCTION", "PROCEDURE", "PROC", "TRIGGER"
        Dim ty = If(tokens(i - 1).Upper = "FUNCTION", "FN", If(tokens(i - 1).Upper = "TRIGGER", "TR", "P")), nm = Parts().Last(), text = src.Substring(st).Trim()
        i = tokens.Count - 1
        Return Sub() Engine.SaveObj(s, nm, ty, text)
      Case "INDEX"
        Dim ix = Ident()
        Expect("ON") : TableRef(Parts()) : Expect("(")
        Dim sql = "CREATE " & If(uq, "UNIQUE ", "") & "INDEX " & QuoteName(refSchema) & "." & QuoteName(ix) & " ON " & QuoteName(refName) & " (" & List(Function()
                                                                Dim c = QuoteName(Ident()) & If(Accept("DESC"), " DESC", "")
                                                                Accept("ASC") : Return c
                                                              End Function) & ")"
        Expect(")") : SkipOptions()
        Return Ddl(sql)
      Case "DATABASE"
        Dim n = Ident(), f As String = Nothing
        While Accept("ON", "LOG", "PRIMARY", ",")
          If Accept("(") Then
            While Not Accept(")")
              If Peek().Kind = "e"c Then Throw Syn()
              If Accept("FILENAME") Then Expect("=") : f = If(f, Nxt().Text) Else i += 1
            End While
          End If
        End While
        If Accept("COLLATE") Then i += 1
        Return Sub() Engine.CreateDb(s, n, f)
      Case "LOGIN"
        Dim n = Ident(), o As New Dictionary(Of String, String)
        Expect("WITH")
        Do
          Dim k = Nxt().Upper
          Expect("=") : o(k) = Nxt().Text : Accept("MUST_CHANGE")
        Loop While Accept(",")
        Return Sub() Engine.CreateLogin(s, n, o.GetValueOrDefault("PASSWORD", ""), o.GetValueOrDefault("DEFAULT_DATABASE"))
    End Select
    Throw Syn()
  End Function

  Private Sub SkipOptions()
    Do
      If IsKeyword("WITH") AndAlso IsOp("(", 1) Then
        i += 1 : SkipParens()
      ElseIf Accept("ON", "TEXTIMAGE_ON") Then
        i += 1
      Else
        Exit Do
      End If
    Loop
  End Sub
  Private Sub SkipRefs()
    Parts()
    If IsOp("(") Then SkipParens()
    While IsKeyword("ON") AndAlso (IsKeyword("DELETE", 1) OrElse IsKeyword("UPDATE", 1))
      i += 2
      If Accept("NO", "SET") Then i += 1 Else Accept("CASCADE")
    End While
  End Sub

  Private Function CreateTable() As Action
    Dim tr = TableRef(Parts()), defs As New List(Of String), pks As New List(Of String()), idn As String = Nothing
    Expect("(")
    Do
      If Accept("CONSTRAINT") Then Ident()
      If IsKeyword("PRIMARY") OrElse IsKeyword("UNIQUE") OrElse IsKeyword("FOREIGN") OrElse IsKeyword("CHECK") Then
        Dim k = Nxt().Upper
        ' CHECK constraints, and FOREIGN KEY constraints a few lines below, are skipped and never
        ' enforced. SQL Server rejects rows that break them.
        If k = "CHECK" Then SkipParens() : Continue Do
        If k <> "UNIQUE" Then Expect("KEY")
        Accept("CLUSTERED", "NONCLUSTERED") : Expect("(")
        Dim c = List(Function()
                Dim x = QuoteName(Ident())
                Accept("ASC", "DESC") : Return x
              End Function)
        Expect(")")
        If k = "FOREIGN" Then Expect("REFERENCES") : SkipRefs() Else pks.Add({k, c})
        SkipOptions()
      Else
        Dim c = ColDef()
        If c(2) = "1" Then idn = QuoteName(c(0))
        defs.Add(c(1))
      End If
    Loop While Accept(",")
    Expect(")") : SkipOptions()
    For Each c In pks ' with an identity column (SQLite's INTEGER PRIMARY KEY) another key becomes UNIQUE
      If c(0) = "PRIMARY" AndAlso idn IsNot Nothing AndAlso c(1).Equals(idn, StringComparison.OrdinalIgnoreCase) Then Continue For
      defs.Add(If(c(0) = "PRIMARY" AndAlso idn Is Nothing, "PRIMARY KEY", "UNIQUE") & " (" & c(1) & ")")
    Next
    Return Ddl("CREATE TABLE " & tr & " (" & String.Join(", ", defs) & ")")
  End Function

  ' Column definition: returns {name, SQLite text, identity "1"/"0"}
  Private Function ColDef() As String()
    Dim n = Ident(), ty = TypeName(False), opts As New StringBuilder, isId = False, pk = False
    Do
      If Accept("IDENTITY") Then
        isId = True
        ' The seed and increment of IDENTITY(seed, increment) are skipped. The column becomes
        ' SQLite's AUTOINCREMENT key, which starts at 1 and steps by 1 whatever the declaration
        ' says.
        If IsOp("(") Then SkipParens()
      ElseIf Accept("NOT") Then
        Expect("NULL") : opts.Append(" NOT NULL")
      ElseIf Accept("CONSTRAINT") OrElse Accept("COLLATE") Then
        i += 1
      ElseIf Accept("PRIMARY") Then
        Expect("KEY") : pk = True : Accept("CLUSTERED", "NONCLUSTERED")
      ElseIf Accept("UNIQUE") Then
        opts.Append(" UNIQUE") : Accept("CLUSTERED", "NONCLUSTERED")
      ElseIf Accept("DEFAULT") Then
        opts.Append(" DEFAULT (" & Clean(Expr(Nothing)) & ")")
      ElseIf Accept("REFERENCES") Then
        SkipRefs()
      ElseIf Accept("CHECK") Then
        SkipParens()
      ElseIf Not Accept("NULL", "ROWGUIDCOL", "SPARSE") Then
        Exit Do
      End If
    Loop
    Dim t = If(isId, "INTEGER PRIMARY KEY AUTOINCREMENT", Engine.Enc(ty) & If(pk, " PRIMARY KEY", ""))
    Return {n, QuoteName(n) & " " & t & opts.ToString() & If(Engine.IsText(Fn.BaseType(ty)), " COLLATE NOCASE", ""), If(isId, "1", "0")}
  End Function

  Private Function TypeName(Optional defLen As Boolean = True) As String
    Dim b = Ident().ToLowerInvariant()
    If Accept("(") Then
      Dim a = List(Function() Nxt().Text.ToLowerInvariant())
      Expect(")") : Return b & "(" & a.Replace(" ", "") & ")"
    End If
    Return If(defLen AndAlso {"char", "varchar", "nchar", "nvarchar"}.Contains(b), b & "(30)", b)
  End Function

  Private Function DropStmt() As Action
    i += 1
    Dim k = Nxt().Upper, ifEx = IsKeyword("IF") AndAlso IsKeyword("EXISTS", 1), acts As New List(Of Action)
    If ifEx Then i += 2
    Do
      Dim p = Parts()
      Select Case k
        Case "DATABASE" : acts.Add(Sub() Engine.DropDb(s, p.Last()))
        Case "TABLE", "VIEW", "FUNCTION", "PROCEDURE", "PROC", "TRIGGER"
          TableRef(p)
          Dim pre = refSchema, nm = refName
          acts.Add(Sub() Engine.DropObj(s, pre, nm, If(k = "PROCEDURE", "PROC", k), ifEx))
        Case "INDEX"
          If Accept("ON") Then Parts()
          acts.Add(Ddl("DROP INDEX " & If(ifEx, "IF EXISTS ", "") & QuoteName(p.Last())))
        Case Else : Throw Syn()
      End Select
    Loop While Accept(",")
    Return Sub() acts.ForEach(Sub(a) a())
  End Function

  Private Function AlterStmt() As Action
    i += 1
    If Accept("DATABASE") Then
      ' ALTER DATABASE name SET OFFLINE | ONLINE [WITH ...]
      Dim n = Ident() : Expect("SET")
      Dim off = Accept("OFFLINE")
      If Not off Then Expect("ONLINE")
      If Accept("WITH") Then
        While Not AtStmtEnd() : i += 1 : End While
      End If
      Return Sub() Engine.SetOffline(s, n, off)
    End If
    Expect("TABLE")
    Dim tr = TableRef(Parts()), sqls As New List(Of String)
    If Accept("WITH") Then i += 1
    If Accept("CHECK", "NOCHECK") Then Expect("CONSTRAINT") : Ident() : Return Nothing
    If Accept("ADD") Then
      Do
        If Accept("CONSTRAINT") OrElse IsKeyword("PRIMARY") OrElse IsKeyword("FOREIGN") OrElse IsKeyword("UNIQUE") OrElse IsKeyword("DEFAULT") OrElse IsKeyword("CHECK") Then
          ' constraints added later change nothing here (no foreign keys; defaults stay as created)
          While Not (IsOp(",") OrElse AtStmtEnd())
            If IsOp("(") Then SkipParens() Else i += 1
          End While
        Else
          sqls.Add("ALTER TABLE " & tr & " ADD COLUMN " & ColDef()(1))
        End If
      Loop While Accept(",")
    Else
      Expect("DROP") : Accept("COLUMN")
      Do : sqls.Add("ALTER TABLE " & tr & " DROP COLUMN " & QuoteName(Ident())) : Loop While Accept(",")
    End If
    Return Sub()
         sqls.ForEach(Sub(x) Engine.Exec(s, x))
         s.SendDone()
       End Sub
  End Function

  ' A constant argument: a literal, a parameter's value or a bare word.
  Private Function ConstVal() As Object
    Dim t = Nxt()
    If t.Kind = "v"c Then
      If Not s.Params.ContainsKey(t.Text) Then Throw New SqlErr(137, "Must declare the scalar variable """ & t.Text & """.")
      Return s.Params(t.Text)
    End If
    If t.Kind = "o"c AndAlso t.Text = "-" Then Return "-" & Nxt().Text
    If t.Kind = "o"c Then Throw Syn()
    Return If(t.Upper = "NULL" AndAlso t.Kind = "i"c, Nothing, t.Text)
  End Function

  Private Function ExecStmt() As Action
    If Accept("(") Then
      Dim sb As New StringBuilder
      Do : sb.Append(ConstVal()) : Loop While Accept("+")
      Expect(")")
      Dim sql = sb.ToString()
      Return Sub()
           Dim ps As New Parser(s, sql)
           While Not ps.AtEnd()
             Dim a = ps.Statement()
             If a IsNot Nothing Then a()
           End While
         End Sub
    End If
    If Peek().Kind = "v"c AndAlso IsOp("=", 1) Then i += 2
    Dim name = Parts().Last(), pos As New List(Of Object), named As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    If Not AtStmtEnd() Then
      Do
        If Peek().Kind = "v"c AndAlso IsOp("=", 1) Then
          Dim pn = Nxt().Text
          i += 1 : named(pn) = ConstVal()
        Else
          pos.Add(ConstVal())
        End If
        Accept("OUTPUT", "OUT")
      Loop While Accept(",")
    End If
    Return Sub() Engine.Proc(s, name, pos, named)
  End Function

  Private Function IfStmt() As Action
    i += 1
    Dim c = Clean(Expr(Nothing)), a = Statement(), b = If(Accept("ELSE"), Statement(), Nothing)
    Return Sub()
         Dim r = If(Engine.Truth(s, c), a, b)
         If r IsNot Nothing Then r()
       End Sub
  End Function

  Private Function BeginStmt() As Action
    i += 1
    If Accept("TRAN", "TRANSACTION") Then Return Nothing
    Dim l As New List(Of Action)
    While Not Accept("END")
      If Peek().Kind = "e"c Then Throw Syn()
      If Not AtEnd() Then l.Add(Statement())
    End While
    Return Sub()
         For Each a In l
           If a IsNot Nothing Then a()
         Next
       End Sub
  End Function

  Private Function SetStmt() As Action
    i += 1
    ' Any SET @variable raises error 137 here, even when the variable is in s.Params. SQL Server
    ' assigns a declared variable.
    If Peek().Kind = "v"c Then Throw New SqlErr(137, "Must declare the scalar variable """ & Peek().Text & """.")
    Select Case Ident().ToUpperInvariant()
      ' These options, and IDENTITY_INSERT below, are read and ignored, unlike in SQL Server. SET
      ' ROWCOUNT does not limit rows, and SET DATEFORMAT does not change how date text is read.
      Case "DATEFORMAT", "LANGUAGE", "ROWCOUNT", "LOCK_TIMEOUT", "TEXTSIZE", "DEADLOCK_PRIORITY" : i += 1
      Case "TRANSACTION"
        While Not AtStmtEnd() : i += 1 : End While
      Case "IDENTITY_INSERT" : Parts() : i += 1
      Case Else
        While Accept(",") : Ident() : End While
        If Not Accept("ON") Then Expect("OFF")
    End Select
    Return Nothing
  End Function

  ' BACKUP DATABASE and RESTORE DATABASE / FILELISTONLY
  Private Function BackupStmt() As Action
    Dim bk = Nxt().Upper = "BACKUP", k = Nxt().Upper, db = If(k = "DATABASE" OrElse k = "LOG", Ident(), Nothing)
    Expect(If(bk, "TO", "FROM"), "DISK", "=")
    Dim p = CStr(ConstVal()), n = 1, o As New Dictionary(Of String, Object), moves As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    If Accept("WITH") Then
      Do
        Dim w = Nxt().Upper
        If w = "MOVE" Then
          Dim a = CStr(ConstVal())
          Expect("TO") : moves(a) = CStr(ConstVal())
        Else
          o(w) = If(Accept("="), ConstVal(), "")
        End If
      Loop While Accept(",")
    End If
    If o.ContainsKey("FILE") Then n = CInt(o("FILE"))
    If bk Then Return Sub() Engine.Backup(s, db, p, o.ContainsKey("INIT") OrElse o.ContainsKey("FORMAT"), CStr(o.GetValueOrDefault("NAME", "")))
    If k = "FILELISTONLY" Then Return Sub() s.SendRS(Engine.FileList(p, n))
    If k <> "DATABASE" Then Throw Syn()
    Return Sub() Engine.Restore(s, db, p, n, moves, o.ContainsKey("REPLACE"))
  End Function

  ' ---- queries
  ' A table or catalogue view; sets refSchema (schema, Nothing for a catalogue view) and refName (name).
  Private Function TableRef(p As List(Of String)) As String
    refName = p.Last()
    Dim sch = If(p.Count >= 2, p(p.Count - 2), ""), db = If(p.Count >= 3, p(p.Count - 3), "")
    refSchema = If(db = "", "main", Engine.AttachDb(s, db))
    Dim cat = Engine.Catalog(refName, sch, refSchema, If(db = "", s.Db, db), s)
    If cat IsNot Nothing Then refSchema = Nothing : Return cat
    Return If(inView AndAlso refSchema = "main", "", QuoteName(refSchema) & ".") & QuoteName(refName)
  End Function

  Private Function AliasName() As String
    If Accept("AS") OrElse Peek().Kind = "s"c OrElse Peek().Kind = "q"c OrElse (Peek().Kind = "i"c AndAlso Not Reserved.Contains(Peek().Upper)) Then Return Nxt().Text
    Return Nothing
  End Function

  Private Function Source(al As List(Of String())) As String
    Dim sql As String
    refSchema = Nothing : refName = Nothing
    If Accept("(") Then
      sql = "(" & Query(False) & ")" : Expect(")")
    Else
      sql = TableRef(Parts())
    End If
    Dim a = AliasName()
    If IsKeyword("WITH") AndAlso IsOp("(", 1) Then i += 1 : SkipParens()
    If a Is Nothing AndAlso refSchema Is Nothing Then a = refName
    al.Add({If(a, refName), refSchema, refName})
    Return sql & If(a IsNot Nothing, " AS " & QuoteName(a), "")
  End Function

  Private Function FromClause(al As List(Of String())) As String
    Dim sb As New StringBuilder(Source(al))
    Do
      If Accept(",") Then sb.Append(", " & Source(al)) : Continue Do
      Dim j = ""
      If Accept("INNER") Then
        j = "INNER "
      ElseIf IsKeyword("LEFT") OrElse IsKeyword("RIGHT") OrElse IsKeyword("FULL") OrElse IsKeyword("CROSS") Then
        j = Nxt().Upper & If(Accept("OUTER"), " OUTER ", " ")
      ElseIf Not IsKeyword("JOIN") Then
        Exit Do
      End If
      Expect("JOIN") : sb.Append(" " & j & "JOIN " & Source(al))
      If Accept("ON") Then sb.Append(" ON " & Expr(Nothing))
    Loop
    Return sb.ToString()
  End Function

  ' Fills in the types of columns named Chr(2) & "alias.column" & Chr(2) from the FROM list al.
  Private Function Resolve(sql As String, al As List(Of String())) As String
    Return Regex.Replace(sql, Placeholder & "([^" & Placeholder & "]*)" & Placeholder,
      Function(m)
        Dim v = m.Groups(1).Value, k = v.LastIndexOf("."c), a = v.Substring(0, k)
        For Each f In al
          If f(1) Is Nothing OrElse (a <> "" AndAlso Not a.Equals(f(0), StringComparison.OrdinalIgnoreCase)) Then Continue For
          Dim t = Engine.ColType(s, f(1), f(2), v.Substring(k + 1))
          If t <> "" Then Return t.Replace(" identity", "")
        Next
        Return m.Value
      End Function)
  End Function

  Private Function Query(mark As Boolean) As String
    If Accept("(") Then
      Dim inner = Query(mark)
      Expect(")") : Return inner
    End If
    Dim aliases As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase), top As String = Nothing, al As List(Of String()) = Nothing
    Dim sb As New StringBuilder(Core(mark, aliases, top, al))
    While IsKeyword("UNION") OrElse IsKeyword("EXCEPT") OrElse IsKeyword("INTERSECT")
      sb.Append(" " & Nxt().Upper & If(Accept("ALL"), " ALL ", " ") & Core(False, Nothing, Nothing, Nothing))
    End While
    If Accept("ORDER") Then
      Expect("BY")
      sb.Append(" ORDER BY " & Resolve(List(Function()
                           Dim h As String = Nothing, e As String
                           If IsName() AndAlso aliases.ContainsKey(Peek().Text) AndAlso Not IsOp(".", 1) AndAlso Not IsOp("(", 1) Then
                             Dim a = aliases(Nxt().Text)
                             e = a(0) : h = a(1)
                           Else
                             e = Expr(h)
                           End If
                           If Kind(h) = 2 Then e &= " COLLATE NOCASE"
                           If IsKeyword("ASC") OrElse IsKeyword("DESC") Then e &= " " & Nxt().Upper
                           Return e
                         End Function), al))
    End If
    Return sb.ToString() & If(top IsNot Nothing, " LIMIT " & top, "")
  End Function

  Private Function Core(mark As Boolean, aliases As Dictionary(Of String, String()), ByRef top As String, ByRef al As List(Of String())) As String
    Expect("SELECT")
    Dim sb As New StringBuilder("SELECT ")
    If Accept("DISTINCT") Then sb.Append("DISTINCT ") Else Accept("ALL")
    If Accept("TOP") Then
      top = If(Accept("("), Expr(Nothing), Nxt().Text)
      Accept(")")
      ' TOP n PERCENT drops the limit altogether, so every row comes back. SQL Server returns that
      ' percentage of the rows.
      If Accept("PERCENT") Then top = Nothing
    End If
    sb.Append(List(Function() SelItem(mark, aliases)))
    If mark AndAlso Accept("INTO") Then into = Parts()
    al = New List(Of String())
    If Accept("FROM") Then sb.Append(" FROM " & FromClause(al))
    If Accept("WHERE") Then sb.Append(" WHERE " & Expr(Nothing))
    If Accept("GROUP") Then Expect("BY") : sb.Append(" GROUP BY " & List(Function() Expr(Nothing)))
    If Accept("HAVING") Then sb.Append(" HAVING " & Expr(Nothing))
    Return Resolve(sb.ToString(), al)
  End Function

  Private Function SelItem(mark As Boolean, aliases As Dictionary(Of String, String())) As String
    If Accept("*") Then Return "*"
    If IsName() AndAlso IsOp(".", 1) Then
      Dim j = i, p = Parts()
      If p.Last() = "*" Then Return QuoteName(p(p.Count - 2)) & ".*"
      i = j
    End If
    Dim al As String = Nothing, h As String = Nothing
    If IsName() AndAlso IsOp("=", 1) Then al = Nxt().Text : i += 1
    Dim e = Expr(h)
    If al Is Nothing Then al = AliasName()
    If Not mark OrElse (h IsNot Nothing AndAlso h.StartsWith("col:")) Then
      If al Is Nothing Then Return e
      If mark Then aliases(al) = {QuoteName(al), h}
      Return e & " AS " & QuoteName(al)
    End If
    Dim emitted = QuoteName(If(al, "") & ChrW(1) & If(h, ""))
    If al IsNot Nothing Then aliases(al) = {emitted, h}
    Return e & " AS " & emitted
  End Function

  ' ---- expressions: each returns SQLite text and sets h to its T-SQL type when known
  Private Function Expr(ByRef h As String) As String
    Dim r = AndExpr(h)
    While Accept("OR") : r &= " OR " & AndExpr(Nothing) : End While
    Return r
  End Function
  Private Function AndExpr(ByRef h As String) As String
    Dim r = NotExpr(h)
    While Accept("AND") : r &= " AND " & NotExpr(Nothing) : End While
    Return r
  End Function
  Private Function NotExpr(ByRef h As String) As String
    Return If(Accept("NOT"), "NOT " & NotExpr(h), Pred(h))
  End Function
  Private Function Pred(ByRef h As String) As String
    If Accept("EXISTS") Then
      Expect("(")
      Dim q = Query(False)
      Expect(")") : Return "EXISTS (" & q & ")"
    End If
    Dim l = Add(h), neg = ""
    If IsKeyword("NOT") AndAlso (IsKeyword("LIKE", 1) OrElse IsKeyword("IN", 1) OrElse IsKeyword("BETWEEN", 1)) Then i += 1 : neg = "NOT "
    If Peek().Kind = "o"c AndAlso {"=", "<>", "!=", "<", ">", "<=", ">=", "!<", "!>"}.Contains(Peek().Text) Then
      Dim o = Nxt().Text
      Return l & " " & If(o = "!<", ">=", If(o = "!>", "<=", o)) & " " & Add(Nothing)
    ElseIf Accept("LIKE") Then
      ' The pattern goes to SQLite's LIKE, which has no [ ] character classes. So '[a-c]%' matches
      ' text that begins with the literal characters [a-c], not SQL Server's range of first
      ' letters.
      Return l & " " & neg & "LIKE " & Add(Nothing) & If(Accept("ESCAPE"), " ESCAPE " & Add(Nothing), "")
    ElseIf Accept("IN") Then
      Expect("(")
      Dim r = If(IsKeyword("SELECT"), Query(False), List(Function() Expr(Nothing)))
      Expect(")") : Return l & " " & neg & "IN (" & r & ")"
    ElseIf Accept("BETWEEN") Then
      Dim a = Add(Nothing)
      Expect("AND") : Return l & " " & neg & "BETWEEN " & a & " AND " & Add(Nothing)
    ElseIf Accept("IS") Then
      Dim n = Accept("NOT")
      Expect("NULL") : Return l & " IS " & If(n, "NOT ", "") & "NULL"
    End If
    Return l
  End Function
  ' + adds numbers and joins strings: decided here when both types are known, else by tplus at run time
  Private Function Add(ByRef h As String) As String
    Dim r = Mul(h)
    While IsOp("+") OrElse IsOp("-")
      Dim o = Nxt().Text, h2 As String = Nothing, r2 = Mul(h2)
      If o = "-" OrElse (Kind(h) = 1 AndAlso Kind(h2) = 1) Then
        r = "(" & r & " " & o & " " & r2 & ")" : h = Arith(h, h2)
      ElseIf Kind(h) = 2 AndAlso Kind(h2) = 2 Then
        r = "(" & r & " || " & r2 & ")" : h = "nvarchar(4000)"
      Else
        r = "tplus(" & r & ", " & r2 & ")" : h = If(Kind(h) = 1, h, If(Kind(h2) = 1, h2, If(Kind(h) = 2 OrElse Kind(h2) = 2, "nvarchar(4000)", Nothing)))
      End If
    End While
    Return r
  End Function
  Private Function Mul(ByRef h As String) As String
    Dim r = Unary(h)
    While IsOp("*") OrElse IsOp("/") OrElse IsOp("%")
      Dim o = Nxt().Text, h2 As String = Nothing
      r = "(" & r & " " & o & " " & Unary(h2) & ")" : h = Arith(h, h2)
    End While
    Return r
  End Function
  Private Function Unary(ByRef h As String) As String
    If IsOp("-") OrElse IsOp("~") Then Return Nxt().Text & Unary(h)
    If Accept("+") Then Return Unary(h)
    Return Prim(h)
  End Function

  Private Function Prim(ByRef h As String) As String
    Dim t = Nxt()
    Select Case t.Kind
      Case "n"c
        h = If(t.Upper.Contains("E"), "float", If(t.Text.Contains("."), "decimal(38," & (t.Text.Length - t.Text.IndexOf("."c) - 1) & ")",
          If(t.Text.Length > 9 AndAlso CDec(t.Text) > Integer.MaxValue, "bigint", "int")))
        Return t.Text
      Case "b"c
        ' A binary literal: 0x and its hex digits, padded to whole bytes as SQL Server does.
        h = "varbinary(" & Math.Max(1, (t.Text.Length + 1) \ 2) & ")"
        Return "X'" & If(t.Text.Length Mod 2 = 1, "0", "") & t.Text & "'"
      Case "s"c
        h = "varchar(" & Math.Max(1, t.Text.Length) & ")"
        ' A string literal in yyyy-mm-dd form is rewritten as stored datetime text, so selecting
        ' it returns the text with 00:00:00.000 appended. SQL Server returns the string as
        ' written.
        Return Lit(Fn.DateLiteral(t.Text))
      Case "v"c
        Select Case t.Upper
          Case "@@VERSION" : h = "nvarchar(300)" : Return Lit("Microsoft SQL Server 2012 - 11.0.2100.60 (stand-in on SQLite)")
          Case "@@IDENTITY" : h = "int" : Return "last_insert_rowid()"
          ' changes() counts only rows changed by the last INSERT, UPDATE or DELETE. After a
          ' SELECT, @@ROWCOUNT does not give the number of rows returned, as it does in SQL
          ' Server.
          Case "@@ROWCOUNT" : h = "int" : Return "changes()"
          Case "@@SERVERNAME" : h = "nvarchar(128)" : Return Lit(Environment.MachineName)
          ' @@SPID is always 51 here, whereas SQL Server gives each session its own id.
          Case "@@SPID" : h = "int" : Return "51"
        End Select
        ' Every other @@ function reads as the int 0, so @@TRANCOUNT and @@ERROR are always 0,
        ' unlike in SQL Server.
        If t.Text.StartsWith("@@") Then h = "int" : Return "0"
        If Not s.Params.ContainsKey(t.Text) Then Throw New SqlErr(137, "Must declare the scalar variable """ & t.Text & """.")
        h = s.PTypes.GetValueOrDefault(t.Text)
        Return t.Text
      Case "o"c
        If t.Text <> "(" Then i -= 1 : Throw Syn()
        Dim e = If(IsKeyword("SELECT"), Query(False), Expr(h))
        Expect(")") : Return "(" & e & ")"
      Case "i"c, "q"c
        If t.Kind = "i"c AndAlso t.Upper = "NULL" Then Return "NULL"
        If t.Kind = "i"c AndAlso t.Upper = "CASE" Then Return CaseExpr(h)
        If t.Kind = "i"c AndAlso t.Upper = "CURRENT_TIMESTAMP" Then h = "datetime" : Return "tgetdate()"
        i -= 1
        Dim p = Parts()
        If IsOp("(") AndAlso t.Kind = "i"c Then Return Func(p.Last().ToUpperInvariant(), h)
        h = "col:" & If(p.Count >= 2, p(p.Count - 2), "") & "." & p.Last()
        Return If(p.Count >= 2, QuoteName(p(p.Count - 2)) & ".", "") & QuoteName(p.Last())
    End Select
    i -= 1 : Throw Syn()
  End Function

  Private Function CaseExpr(ByRef h As String) As String
    Dim sb As New StringBuilder("CASE")
    If Not IsKeyword("WHEN") Then sb.Append(" " & Expr(Nothing))
    While Accept("WHEN")
      Dim th As String = Nothing
      sb.Append(" WHEN " & Expr(Nothing)) : Expect("THEN") : sb.Append(" THEN " & Expr(th))
      If h Is Nothing Then h = Emb(th)
    End While
    If Accept("ELSE") Then sb.Append(" ELSE " & Expr(Nothing))
    Expect("END") : Return sb.Append(" END").ToString()
  End Function

  Private Function Func(n As String, ByRef h As String) As String
    Expect("(")
    Select Case n
      Case "COUNT", "COUNT_BIG"
        h = If(n = "COUNT", "int", "bigint")
        If Accept("*") Then Expect(")") : Return "count(*)"
      Case "CAST", "TRY_CAST", "CONVERT", "TRY_CONVERT"
        Dim hs As String = Nothing, ty As String, e As String, st = "NULL"
        If n.EndsWith("CAST") Then
          e = Expr(hs) : Expect("AS") : ty = TypeName()
        Else
          ty = TypeName() : Expect(",") : e = Expr(hs)
          If Accept(",") Then st = Expr(Nothing)
        End If
        Expect(")") : h = ty
        Return "tconv(" & e & ", " & Lit(ty) & ", " & st & ", " & Lit(If(Emb(hs), "")) & ")"
      Case "DATEADD", "DATEDIFF", "DATEPART"
        Dim pt = Lit(Nxt().Text), a = ""
        Do : Expect(",") : a &= ", " & Expr(Nothing) : Loop Until IsOp(")")
        Expect(")") : h = If(n = "DATEADD", "datetime", "int")
        Return "t" & n.ToLowerInvariant() & "(" & pt & a & ")"
      Case "OBJECT_ID", "DB_ID"
        Dim v = CStr(ConstVal())
        If Accept(",") Then ConstVal()
        Expect(")") : h = "int"
        If n = "DB_ID" Then Return "(SELECT dbid FROM " & QuoteName(Engine.AttachDb(s, "master")) & ".__databases WHERE name = " & Lit(v) & ")"
        Return "(SELECT id FROM " & Engine.Catalog("sysobjects", "", "main", s.Db, s) & " WHERE name = " & Lit(v.Split("."c).Last().Trim("["c, "]"c)) & " COLLATE NOCASE)"
    End Select
    Dim dist = If(Accept("DISTINCT"), "DISTINCT ", ""), args As New List(Of String), hs0 As String = Nothing
    Accept("ALL")
    If Not IsOp(")") Then
      Do
        Dim ah As String = Nothing
        args.Add(Expr(ah))
        If args.Count = 1 Then hs0 = Emb(ah)
      Loop While Accept(",")
    End If
    Expect(")")
    Dim arg = Function(k As Integer) If(k < args.Count, args(k), "NULL"), all = dist & String.Join(", ", args)
    Select Case n
      Case "COUNT", "COUNT_BIG" : Return "count(" & all & ")"
      ' AVG goes to SQLite's avg, which returns a float. AVG over an int column holding 2 and 3
      ' gives 2.5 here, where SQL Server returns the int 2.
      Case "SUM", "MIN", "MAX", "AVG", "ABS", "ROUND", "COALESCE", "NULLIF" : h = hs0 : Return n.ToLowerInvariant() & "(" & all & ")"
      Case "ISNULL" : h = hs0 : Return "ifnull(" & all & ")"
      Case "UPPER", "LOWER", "LTRIM", "RTRIM", "REPLACE" : h = "nvarchar(4000)" : Return n.ToLowerInvariant() & "(" & all & ")"
      ' SQLite's substr counts a negative start from the end. SUBSTRING('abc', -1, 3) gives 'c'
      ' here but 'a' in SQL Server.
      Case "SUBSTRING" : h = "nvarchar(4000)" : Return "substr(" & all & ")"
      Case "LEFT" : h = "nvarchar(4000)" : Return "substr(" & arg(0) & ", 1, " & arg(1) & ")"
      Case "RIGHT" : h = "nvarchar(4000)" : Return "substr(" & arg(0) & ", -(" & arg(1) & "))"
      Case "LEN" : h = "int" : Return "length(rtrim(" & arg(0) & "))"
      ' A third argument, the start position, is dropped, so CHARINDEX always searches from the
      ' first character, unlike in SQL Server.
      Case "CHARINDEX" : h = "int" : Return "instr(" & arg(1) & ", " & arg(0) & ")"
      Case "YEAR", "MONTH", "DAY" : h = "int" : Return "tdatepart('" & n & "', " & arg(0) & ")"
      ' GETUTCDATE gives local time here, the same as GETDATE. SQL Server returns UTC.
      Case "GETDATE", "SYSDATETIME", "GETUTCDATE" : h = "datetime" : Return "tgetdate()"
      Case "NEWID" : h = "uniqueidentifier" : Return "tnewid()"
      ' Both give the connection's last inserted rowid, and IDENT_CURRENT's table argument is
      ' ignored. SQL Server reports the last identity of the named table.
      Case "SCOPE_IDENTITY", "IDENT_CURRENT" : h = "int" : Return "last_insert_rowid()"
      Case "BIRTHDAY" ' FendaLia.sql's function, computed here as its definition says
        If Engine.ObjType(s, "main", "Birthday") <> "FN" Then Throw New SqlErr(4121, "Cannot find either column ""dbo"" or the user-defined function or aggregate ""dbo.Birthday"", or the name is ambiguous.")
        h = "bit" : Return "tbirthday(" & arg(0) & ", " & arg(1) & ", " & arg(2) & ")"
      ' Any argument to DB_NAME is ignored and the current database's name is returned. SQL Server
      ' names the database with the given id.
      Case "DB_NAME" : h = "nvarchar(128)" : Return Lit(s.Db)
      Case "SUSER_SNAME", "SUSER_NAME", "USER_NAME" : h = "nvarchar(128)" : Return Lit(s.User)
      Case "OBJECTPROPERTY"
        h = "int"
        Return "(SELECT count(*) FROM " & Engine.Catalog("sysobjects", "", "main", s.Db, s) & " WHERE id = " & arg(0) & " AND xtype = CASE lower(" & arg(1) &
          ") WHEN 'isusertable' THEN 'U' WHEN 'isview' THEN 'V' WHEN 'isprocedure' THEN 'P' ELSE 'FN' END)"
    End Select
    Return n.ToLowerInvariant() & "(" & all & ")"
  End Function
End Class
