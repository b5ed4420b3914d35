' Wraps a single SQL Server connection for a Windows Forms tool. It connects with a Windows or SQL
' login, runs statements and queries, runs GO-separated script files, and issues drop, attach,
' detach, backup and restore commands. A ConnectToServer overload must succeed first, because the
' other operations check the _Connected flag, and only a successful test open and close sets it.
' The one SqlConnection stays closed between calls: Execute, Fetch and RunScript each open it, do
' their work and close it again, on failure too. Errors are shown in message boxes rather than
' thrown, so callers see only False or Nothing.
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO

Public Class C_Connection
    ''' <summary>
    ''' Set True only after a test open and close succeeds; any connection failure resets it to
    ''' False together with _Con and _Databases.
    ''' </summary>
    Private _Connected As Boolean
    Private _ConnectionString As String
    Private _Server As String
    Private _Database As String
    ''' <summary>
    ''' Rebuilt on every read of Databases and cleared when a connection attempt fails.
    ''' </summary>
    Private _Databases As Collection = Nothing
    Private _ConnectionSecurity As String
    ''' <summary>
    ''' Kept closed between calls; each operation opens it only for its own work.
    ''' </summary>
    Private _Con As SqlConnection = Nothing
    Private _LastError As String

    ReadOnly Property isConnected() As Boolean
        Get
            Return _Connected
        End Get
    End Property

    Property ConnectionString() As String
        Get
            Return _ConnectionString
        End Get
        Set(ByVal value As String)
            _ConnectionString = value
        End Set
    End Property

    ''' <summary>
    ''' Runs sp_helpdb through Fetch on each read and builds a new collection with one C_Database
    ''' per returned row. If Fetch fails it shows its own message and returns Nothing, so reading
    ''' its rows throws into the Catch here, which shows a second message and returns Nothing.
    ''' </summary>
    ReadOnly Property Databases() As Collection
        Get
            If _Connected = True Then
                Try
                    Dim dontGetThese As String = "master,tempdb,model,msdb"
                    Dim dr As Object
                    Dim ds As DataSet
                    Dim db As C_Database
                    _Databases = New Collection
                    ds = Fetch("EXEC sp_helpdb")
                    For Each dr In ds.Tables(0).Rows
                        ' Whole names are compared, so only the four system databases are dropped.
                        If Array.IndexOf(dontGetThese.Split(","c), dr("name").ToString) = -1 Then
                            db = New C_Database(dr("name").ToString)
                            _Databases.Add(db)
                        End If
                    Next
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Get databases", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return Nothing
                End Try
                Return _Databases
            Else
                MessageBox.Show("Not connected", "Get databases", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' No shown method reads _Database: queries go to whatever database ConnectionString names,
    ''' which is master after ConnectToServer.
    ''' </summary>
    Property Database() As String
        Get
            Return _Database
        End Get
        Set(ByVal value As String)
            _Database = value
        End Set
    End Property

    ReadOnly Property LastError() As String
        Get
            Return _LastError
        End Get
    End Property

    ''' <summary>
    ''' Starts disconnected, with Database set to master to match the connection strings that
    ''' ConnectToServer builds.
    ''' </summary>
    Public Sub New()
        _Connected = False
        _Database = "master"
    End Sub

    ''' <summary>
    ''' Windows authentication. Returns the connected flag boxed as Object; on success _Connect has
    ''' already recorded the server in the settings.
    ''' </summary>
    Public Function ConnectToServer(ByVal Server As String) As Object
        _Server = Server
        'Connection, no ambiguity admitted.
        'Always use square brackets to set db objects identifiers
        _ConnectionSecurity = ";Trusted_Connection=true;Persist Security Info=False"
        _ConnectionString = "Server=" & Server & ";Database=master" & _ConnectionSecurity
        _Connect()
        Return _Connected
    End Function

    ''' <summary>
    ''' Same path as the Windows overload, but the SQL login's user name and password are placed in
    ''' the connection string.
    ''' </summary>
    Public Function ConnectToServer(ByVal Server As String, ByVal UserName As String, ByVal Password As String) As Object
        _Server = Server
        'Connection, no ambiguity admitted.
        'Always use square brackets to set db objects identifiers
        _ConnectionSecurity = ";Trusted_Connection=false;User ID=" & UserName & ";Password=" & Password & ";Persist Security Info=False"
        _ConnectionString = "Server=" & Server & ";Database=master" & _ConnectionSecurity
        _Connect()
        Return _Connected
    End Function

    ''' <summary>
    ''' Tests whatever ConnectionString currently holds, for example one a caller set through the
    ''' property. It uses the same open and close check as _Connect, but it does not record the
    ''' server in the settings.
    ''' </summary>
    Public Sub ConnectToDB()
        Try
            If _Con IsNot Nothing Then
                _Con.Close()
            End If

            _Con = New SqlConnection(_ConnectionString)
            _Con.Open()
            _Con.Close()

            _Connected = True
        Catch ex As Exception
            Try
                _Con.Close()
            Catch
            End Try

            _Databases = Nothing
            _Con = Nothing
            _Connected = False
            MessageBox.Show(ex.Message, "Connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes any earlier connection, then opens and closes a new one to prove the string works. On
    ''' success it stores the server as LastServer, adds it to Servers only if not already listed,
    ''' and saves the settings.
    ''' </summary>
    Private Sub _Connect()
        Try
            If _Con IsNot Nothing Then
                _Con.Close()
            End If

            _Con = New SqlConnection(_ConnectionString)
            _Con.Open()
            _Con.Close()

            _Connected = True
            M_Common.Settings.LastServer = _Server
            If M_Common.Settings.Servers.Contains(_Server) = False Then
                M_Common.Settings.Servers.Add(_Server)
            End If
            M_Common.Settings.Save()
        Catch ex As Exception
            ' _Con may be Nothing here, for example when the SqlConnection constructor rejects the
            ' string and no earlier connection existed; the empty Catch stops that Close from
            ' escaping this handler.
            Try
                _Con.Close()
            Catch
            End Try

            _Databases = Nothing
            _Con = Nothing
            _Connected = False
            MessageBox.Show(ex.Message, "Connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs one non-query batch and returns True on success. It returns False after showing a
    ''' message if the batch fails or if not connected; in that case ConnectedMessage takes its "Not
    ''' connected" branch.
    ''' </summary>
    Public Function Execute(ByVal SQLString As String) As Boolean
        If _Connected Then
            'Connection exists
            Try
                _Con.Open()
                Dim SQLcmd As New SqlCommand(SQLString, _Con)
                SQLcmd.ExecuteNonQuery()
                _Con.Close()

                Return True
            Catch ex As Exception
                Try
                    _Con.Close()
                Catch
                End Try
                MessageBox.Show(ex.Message, "Execute", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        Else
            ConnectedMessage()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads the script line by line and sends each batch collected between GO lines over one
    ''' connection that stays open for the whole run. The desktop error log is deleted first and
    ''' then deleted again if no batch failed. Returns True only when every batch succeeded.
    ''' </summary>
    Public Function RunScript(ByVal Filename As String) As Boolean
        Dim linenumber As Integer = 1
        Dim errcount As Integer, errfile As String
        Dim errmsg As New System.Text.StringBuilder()
        errfile = My.Computer.FileSystem.SpecialDirectories.Desktop & "\ScriptErrors.log"
        errcount = 0
        Dim AskIfContinueOnError As Boolean = False
        Dim fatalError As Boolean = False
        If _Connected Then
            If File.Exists(errfile) Then File.Delete(errfile)
            Dim writer As New StreamWriter(errfile, True)
            Dim SQL As New StringBuilder
            Dim cmd As New SqlCommand
            Try
                cmd.Connection = _Con
                _Con.Open()
                Dim sread As New StreamReader(Filename)
                ' The end of the file ends the last batch as a GO line does.
                While Not sread.EndOfStream OrElse SQL.ToString.Trim <> String.Empty
                    ' Lets the form repaint and handle input during a long script running on the
                    ' UI thread.
                    Application.DoEvents()
                    Dim line As String = If(sread.EndOfStream, "GO", sread.ReadLine())
                    line = line.Replace(vbTab, " ")
                    line = line.Trim
                    ' Besides the end of the file, a batch ends only at a line that is exactly GO,
                    ' in any case, after tabs become spaces and the line is trimmed. A line such as
                    ' "GO 5" is added to the SQL instead.
                    If line.ToUpper = "GO" Then
                        Application.DoEvents()
                        cmd.CommandText = SQL.ToString
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As Exception
                            ' linenumber counts every line read from 1, blank and comment lines
                            ' included. The number logged is the line of the GO that ended the
                            ' failing batch, or the line after the last for the batch that the end
                            ' of the file ended.
                            writer.WriteLine("Error at line: " & linenumber & " - " & ex.Message)
                            writer.WriteLine(SQL)
                            writer.WriteLine()
                            errcount += 1
                            ' Only the first failure asks. Yes suppresses the question for all
                            ' later failures; No sets fatalError, which stops the loop. Example:
                            ' batches 2 and 5 fail and the user answers Yes once: both are logged,
                            ' errcount is 2, and the function returns False.
                            If AskIfContinueOnError = False Then
                                If MessageBox.Show("A error occurred in the script" & vbNewLine & "Do you want to continue?", "Run script", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                    AskIfContinueOnError = True
                                Else
                                    fatalError = True
                                End If
                            End If
                        Finally
                            ' The batch is cleared whether it ran or failed, so a failed batch is
                            ' never resent with the next one.
                            SQL = New StringBuilder
                        End Try
                    ElseIf line.StartsWith("--") = False Then
                        Application.DoEvents()
                        ' The leading line break keeps the last word of one line from joining the
                        ' first word of the next, and ends a -- comment with its line.
                        SQL.Append(vbCrLf & line)
                        errmsg = New StringBuilder(line)
                    End If
                    linenumber += 1
                    ' Checked after the counter advances, so a No answer stops the script right
                    ' after the failing batch.
                    If fatalError = True Then Exit While
                End While
                _Con.Close()
                sread.Close()
                writer.Close()

                If errcount = 0 Then
                    If File.Exists(errfile) Then File.Delete(errfile)
                    MessageBox.Show("Script completed without errors", "Run script", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return True
                Else
                    MessageBox.Show("Script completed with " & errcount & " errors" & vbNewLine & "See ScriptErrors.log on your desktop", "Run script", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return False
                End If
            Catch ex As Exception
                Try
                    _Con.Close()
                Catch
                End Try
                writer.Close()
                MessageBox.Show("Fatal error at line: " & linenumber & vbNewLine & ex.Message, "Run script", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        Else
            ConnectedMessage()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills a new DataSet with one table per result set the query returns. Returns Nothing after a
    ''' message when the query fails or when not connected.
    ''' </summary>
    Public Function Fetch(ByVal SQLString As String) As DataSet
        If _Connected Then
            Try
                Dim ds As New DataSet
                _Con.Open()
                Dim da As New SqlDataAdapter(SQLString, _Con)
                da.Fill(ds)
                _Con.Close()

                Return ds
            Catch ex As Exception
                Try
                    _Con.Close()
                Catch
                End Try
                MessageBox.Show(ex.Message, "Fetch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            End Try
        Else
            MessageBox.Show("Not connected", "Fetch", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Execute and RunScript call this only when not connected, so from them it always shows "Not
    ''' connected".
    ''' </summary>
    Public Sub ConnectedMessage()
        If _Connected Then
            MessageBox.Show("Connected to: " & _Server, "Connection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            MessageBox.Show("Not connected", "Connection", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside an N'...' literal: O'Brien becomes
    ''' O''Brien.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Doubles closing brackets so the value can sit inside [ ]: a]b becomes [a]]b].
    ''' </summary>
    Private Shared Function SqlName(ByVal value As String) As String
        Return Replace(value, "]", "]]")
    End Function

    Public Function Drop(ByVal DBName As String) As Boolean
        Return Execute("DROP DATABASE [" & SqlName(DBName) & "]")
    End Function

    Public Function Attach(ByVal DBName As String, ByVal MDFFile As String)
        Return Execute("sp_attach_db @dbname = N'" & SqlText(DBName) & "', @filename1 = N'" & SqlText(MDFFile) & "'")
    End Function

    Public Function Detach(ByVal DBName As String)
        Return Execute("sp_detach_db @dbname = N'" & SqlText(DBName) & "'")
    End Function

    ''' <summary>
    ''' NOINIT appends to an existing backup file instead of overwriting it, and STATS = 10 reports
    ''' progress every ten percent. The backup set is named after the database followed by " -Full
    ''' Database Backup".
    ''' </summary>
    Public Function Backup(ByVal DBName As String, ByVal Backupfile As String) As Boolean
        Return Execute("BACKUP DATABASE [" & SqlName(DBName) & "] TO  DISK = N'" & SqlText(Backupfile) & "' WITH NOFORMAT, NOINIT,  NAME = N'" & SqlText(DBName) & " -Full Database Backup', SKIP, NOREWIND, NOUNLOAD, STATS = 10")
    End Function

    ''' <summary>
    ''' Reads the logical file names stored in the backup with FILELISTONLY, then restores with both
    ''' files moved into RestoreFolder. REPLACE overwrites an existing database of the same name,
    ''' and RECOVERY leaves it online. Any exception, including a failed Fetch returning Nothing,
    ''' ends with a message and False.
    ''' </summary>
    Public Function Restore(ByVal DBName As String, ByVal BackupFile As String, ByVal RestoreFolder As String)
        Try
            Dim datarow As DataRow
            Dim logrow As DataRow
            Dim dataname As String
            Dim logname As String
            Beep()
            'First run Restore Filelist Only from Disk
            Dim RestoreSQL As New System.Text.StringBuilder("RESTORE FILELISTONLY FROM DISK = '" & SqlText(BackupFile) & "'")

            ' The same FILELISTONLY query runs twice, taking row 0 as the data file and row 1 as
            ' the log. Example: rows Sales and Sales_log give RestoreFolder\Sales.mdf and
            ' RestoreFolder\Sales_log.log.
            datarow = Fetch(RestoreSQL.ToString).Tables(0).Rows(0)
            logrow = Fetch(RestoreSQL.ToString).Tables(0).Rows(1)

            dataname = datarow("LogicalName").ToString
            logname = logrow("LogicalName").ToString

            RestoreSQL = New System.Text.StringBuilder()

            RestoreSQL.Append("RESTORE DATABASE [" & SqlName(DBName) & "] FROM DISK = '" & SqlText(BackupFile) & "' WITH FILE = 1, ")
            RestoreSQL.Append(" MOVE N'" & SqlText(dataname) & "' TO N'" & SqlText(RestoreFolder) & "\" & SqlText(dataname) & ".mdf', ")
            RestoreSQL.Append(" MOVE N'" & SqlText(logname) & "' TO N'" & SqlText(RestoreFolder) & "\" & SqlText(logname) & ".log', ")
            RestoreSQL.Append(" NOUNLOAD, Replace, RECOVERY")
            Return Execute(RestoreSQL.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Restore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
