' Loads one SQL Server database's details in the constructor. sp_helpDB supplies the size, the
' status and the first two file names, then sys.Tables and sys.Views fill name-keyed collections
' of C_Table and C_View. Any failure leaves size "0", empty file names and status "ERROR". DBInfo
' and ToString only format the stored fields, and nothing queries the server again.
Imports System.Text

Public Class C_Database
    Private _DatabaseName As String
    Private _DataFileName As String
    Private _LogFileName As String
    Private _Size As String
    Private _Status As String
    Private _Tables As New Collection
    Private _Views As New Collection

    Public Sub New(ByVal DatabaseName As String)
        _DatabaseName = DatabaseName

        ' Get database properties
        Dim ds As DataSet
        Try
            ' Doubling ']' keeps a name such as a]b inside the brackets as [a]]b].
            ds = M_Common.Connection.Fetch("EXEC sp_helpDB [" & Replace(_DatabaseName, "]", "]]") & "]")
            ' On this path _Tables and _Views stay empty.
            If ds Is Nothing Then
                _Size = "0"
                _DataFileName = String.Empty
                _LogFileName = String.Empty
                _Status = "ERROR"
                Return
            End If
            ' sp_helpDB's first result set has one row for the database; column 1 holds its size
            ' and column 5 a status list.
            _Size = ds.Tables(0).Rows(0)(1).ToString
            _Status = ds.Tables(0).Rows(0)(5).ToString
            ' Keeps the text from character 7 up to the first comma, so "Status=ONLINE,
            ' Updateability=..." becomes "ONLINE". With no comma the length goes negative, the
            ' call throws, and the Catch sets ERROR.
            _Status = _Status.Substring(7, _Status.IndexOf(",") - 7)
            ' The second result set lists the files, and rows 0 and 1 are read as the data and log
            ' file. Fewer than two rows throws into the Catch.
            _DataFileName = ds.Tables(1).Rows(0)(2).ToString
            _LogFileName = ds.Tables(1).Rows(1)(2).ToString

            ' Get database objects
            _Tables = New Collection
            _Views = New Collection
            Dim dt As DataTable
            Dim dr As DataRow
            Dim tbl As C_Table
            Dim vw As C_View
            dt = M_Common.Connection.Fetch("SELECT name FROM [" & Replace(DatabaseName, "]", "]]") _
                & "].sys.Tables  ORDER BY name").Tables(0)
            For Each dr In dt.Rows
                tbl = New C_Table(dr("name").ToString)
                ' Collection keys must be unique and are compared without case, so a repeated name
                ' throws and lands in the Catch.
                _Tables.Add(tbl, tbl.TableName)
            Next

            ' List Views
            dt = M_Common.Connection.Fetch("SELECT name FROM [" & Replace(DatabaseName, "]", "]]") _
                            & "].sys.Views ORDER BY name").Tables(0)
            For Each dr In dt.Rows
                vw = New C_View(dr("name").ToString)
                _Views.Add(vw, vw.ViewName)
            Next


        Catch ex As Exception
            ' This is reached on any failure above. If the view query fails, _Tables keeps the
            ' tables already added while the status becomes ERROR.
            _Size = "0"
            _DataFileName = String.Empty
            _LogFileName = String.Empty
            _Status = "ERROR"
        End Try
    End Sub

    ''' <summary>
    ''' Setting this only renames the object; size, status, file names and collections are not
    ''' reloaded.
    ''' </summary>
    Public Property DatabaseName() As String
        Get
            Return _DatabaseName
        End Get
        Set(ByVal Value As String)
            _DatabaseName = Value
        End Set
    End Property



    Public Property DataFileName() As String
        Get
            Return _DataFileName
        End Get
        Set(ByVal Value As String)
            _DataFileName = Value
        End Set
    End Property


    Public Property LogFileName() As String
        Get
            Return _LogFileName
        End Get
        Set(ByVal Value As String)
            _LogFileName = Value
        End Set
    End Property


    Public ReadOnly Property Size() As String
        Get
            Return _Size

        End Get

    End Property

    ''' <summary>
    ''' Builds one label, tab and value line per field, each ended by CRLF; views are not counted.
    ''' </summary>
    Public ReadOnly Property DBInfo() As String
        Get
            Dim sb As New StringBuilder
            sb.Append("Database name: " & vbTab & _DatabaseName & vbCrLf)
            sb.Append("Database size: " & vbTab & _Size.Trim & vbCrLf)
            sb.Append("Database status: " & vbTab & _Status.Trim & vbCrLf)
            sb.Append("Datafile filename: " & vbTab & _DataFileName & vbCrLf)
            sb.Append("Logfile filename:  " & vbTab & _LogFileName & vbCrLf)

            ' Counts 0 when the constructor did not reach the object queries.
            sb.Append("# of tables:  " & vbTab & _Tables.Count & _
                       vbCrLf)

            Return sb.ToString
        End Get
    End Property

    Public Overrides Function ToString() As String
        ' For example "master (ONLINE)", or "x (ERROR)" after a failed load.
        Return _DatabaseName & " (" & _Status & ")"
    End Function

    Public ReadOnly Property Tables() As Collection
        Get
            Return _Tables
        End Get
    End Property
    Public ReadOnly Property Views() As Collection
        Get
            Return _Views
        End Get
    End Property

End Class
