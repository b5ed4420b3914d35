' Reads a table into a DataSet and writes a DataSet's changes back to SQL Server one row at a
' time. The INSERT, UPDATE and DELETE statements are built from each row's state, against the
' table and key column held by the object. Each database call opens its own connection through
' GetConnection and closes it afterwards. The public methods report failure by returning False or
' Nothing, with the message left in LastError. Update drives the private UpdateRow, InsertRow and
' DeleteRow by row state, while Exec, LogComment and LogCommand each add an entry to the LOGS
' table under the object's user name.
Imports System.Data.SqlClient

Public Class C_Data

    Private _Connectionstring As String
    Private _Username As String
    ''' <summary>
    ''' Each call that reaches the database clears this first, through GetConnection or directly, so
    ''' it describes only the latest call.
    ''' </summary>
    Private _LastError As String
    Private _TableName As String
    Private _KeyColumn As String

    Public Sub New(ByVal Connectionstring As String, ByVal Username As String, ByVal TableName As String, ByVal KeyColumn As String)
        _Connectionstring = Connectionstring
        _Username = Username
        _TableName = TableName
        _KeyColumn = KeyColumn
    End Sub

    Public Property TableName() As String
        Get
            Return _TableName
        End Get
        Set(ByVal value As String)
            _TableName = value
        End Set
    End Property

    Public ReadOnly Property LastError() As String
        Get
            Return _LastError
        End Get
    End Property

    Public WriteOnly Property UserName() As String
        Set(ByVal value As String)
            _Username = value
        End Set
    End Property

    Public WriteOnly Property KeyColumn() As String
        Set(ByVal value As String)
            _KeyColumn = value
        End Set
    End Property

    Public WriteOnly Property Connectionstring() As String
        Set(ByVal value As String)
            _Connectionstring = value
        End Set
    End Property

    ''' <summary>
    ''' Hands back through oCon either an opened connection with True, or Nothing with False and the
    ''' server's message in LastError. The callers here go on to use oCon, so a failed open surfaces
    ''' as an error on their next step, which their own handlers catch.
    ''' </summary>
    Private Function GetConnection(ByRef oCon As SqlConnection) As Boolean

        _LastError = ""

        Try
            oCon = New SqlConnection(_Connectionstring)
            oCon.Open()
            Return True
        Catch
            _LastError = Err.Description
            oCon = Nothing
            Return False
        End Try

    End Function

    Public Function Fetch(ByVal SelectionString As String) As DataSet

        Dim oCon As New SqlConnection

        Dim ds As New DataSet

        Try
            Call GetConnection(oCon)

            Dim da As New SqlDataAdapter(SelectionString, oCon)

            ' Fill names the resulting table after _TableName. A select that matches no rows still
            ' yields a table carrying the columns, which is how callers get an empty schema.
            da.Fill(ds, _TableName)

            Return ds
        Catch
            _LastError = Err.Description
            ds.Dispose()
            Return Nothing
        Finally
            ' When GetConnection left oCon as Nothing, Close raises an error that this inner Try
            ' absorbs.
            Try
                oCon.Close()
                oCon.Dispose()
            Catch ex As Exception
            Finally
                oCon = Nothing
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Returns True only if every changed row in every table was written. Every table is written to
    ''' the single _TableName and matched on the single _KeyColumn held by this object.
    ''' </summary>
    Public Function Update(ByVal ds As DataSet) As Boolean

        Dim Dr As DataRow
        Dim dt As DataTable
        Dim Written As Boolean
        Dim FirstError As String = ""

        Update = True

        _LastError = ""

        For Each dt In ds.Tables
            ' A copy of the rows, as accepting a deleted row removes it from the table.
            Dim Rows(dt.Rows.Count - 1) As DataRow
            dt.Rows.CopyTo(Rows, 0)
            For Each Dr In Rows
                Written = True
                ' Unchanged rows keep Written as True, so AcceptChanges on them changes nothing.
                If Dr.RowState = DataRowState.Modified Then
                    Written = UpdateRow(Dr)
                ElseIf Dr.RowState = DataRowState.Added Then
                    Written = InsertRow(Dr)
                ElseIf Dr.RowState = DataRowState.Deleted Then
                    ' A deleted row's values cannot be read, so RejectChanges restores them for
                    ' DeleteRow to read the key; DeleteRow marks the row deleted again before
                    ' sending the delete.
                    Dr.RejectChanges()
                    Written = DeleteRow(Dr)
                End If
                ' Clears the row state once the row is written; a deleted row leaves the table here.
                ' A row that failed keeps its change for the next Update, and the first failure
                ' decides the result and LastError.
                If Written Then
                    Dr.AcceptChanges()
                ElseIf Update Then
                    Update = False
                    FirstError = _LastError
                End If
            Next
        Next

        _LastError = FirstError

    End Function

    ''' <summary>
    ''' Runs CommandString on its own connection and, when LogIt is True, then records it in LOGS on
    ''' the same connection. The entry is written only after the command succeeds, and a failed log
    ''' insert returns False even though the command already ran.
    ''' </summary>
    Public Function Exec(ByVal CommandString As String, Optional ByVal LogIt As Boolean = True) As Boolean

        Dim oCon As New SqlConnection
        Dim oCmd As SqlCommand

        _LastError = ""

        Try
            GetConnection(oCon)

            oCmd = New SqlCommand(CommandString, oCon)
            oCmd.ExecuteNonQuery()

            If LogIt Then
                ' Reusing oCmd replaces its text. The entry time is put into the text through
                ' SQLDateTime, while user and command go as parameters, which the first command
                ' text did not use.
                oCmd.CommandText = "INSERT INTO LOGS (EntryTime, UserName, Command) VALUES (" & SQLDateTime(Now, True) & "@UserName, @Command)"
                oCmd.Parameters.AddWithValue("@UserName", _Username & "")
                oCmd.Parameters.AddWithValue("@Command", CommandString & "")
                oCmd.ExecuteNonQuery()
            End If

            Return True
        Catch
            _LastError = Err.Description
            Return False
        Finally
            ' GetConnection leaves oCon as Nothing when the server cannot be reached.
            If oCon IsNot Nothing Then
                oCon.Close()
                oCon.Dispose()
            End If
            oCon = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes a LOGS entry whose Command text is the comment with "--" in front, so it reads as a
    ''' SQL comment among the logged commands.
    ''' </summary>
    Public Function LogComment(ByVal Comment As String) As Boolean

        Dim oCon As New SqlConnection

        Dim oCmd As SqlCommand

        Dim CommandString As String

        _LastError = ""

        Try
            CommandString = "INSERT INTO LOGS (EntryTime, UserName, Command) VALUES (" & SQLDateTime(Now, True) & "@UserName, @Command)"

            'Open the connection, execute and close
            GetConnection(oCon)
            oCmd = New SqlCommand(CommandString, oCon)
            oCmd.Parameters.AddWithValue("@UserName", _Username & "")
            oCmd.Parameters.AddWithValue("@Command", "--" & Comment)
            oCmd.ExecuteNonQuery()

            Return True
        Catch
            LogComment = False
            _LastError = Err.Description
            Exit Function
        Finally
            If oCon IsNot Nothing Then
                oCon.Close()
                oCon.Dispose()
            End If
            oCon = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Records a command in LOGS without running it, unlike Exec.
    ''' </summary>
    Public Function LogCommand(ByVal Command As String) As Boolean

        Dim oCon As New SqlConnection

        Dim oCmd As SqlCommand

        Dim CommandString As String

        _LastError = ""

        Try
            CommandString = "INSERT INTO LOGS (EntryTime, UserName, Command) VALUES (" & SQLDateTime(Now, True) & "@UserName, @Command)"

            'Open the connection, execute and close
            GetConnection(oCon)
            oCmd = New SqlCommand(CommandString, oCon)
            oCmd.Parameters.AddWithValue("@UserName", _Username & "")
            oCmd.Parameters.AddWithValue("@Command", Command & "")
            oCmd.ExecuteNonQuery()

            Return True
        Catch
            LogCommand = False
            _LastError = Err.Description
            Exit Function
        Finally
            If oCon IsNot Nothing Then
                oCon.Close()
                oCon.Dispose()
            End If
            oCon = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds an UPDATE that sets only the columns whose current value differs from the original,
    ''' formats each one by the column's data type, and matches the row on the key column.
    ''' </summary>
    Private Function UpdateRow(ByVal Row As DataRow) As Boolean

        Dim i As Integer

        Dim oCon As New SqlConnection

        Dim oCmd As SqlCommand

        Dim Updates As String = ""
        Dim CommandString As String = "UPDATE " & _TableName & " SET "

        oCmd = New SqlCommand()

        _LastError = ""

        ' An error on any column returns False before anything is sent to the server.
        For i = 0 To Row.Table.Columns.Count - 1
            Try
                ' A byte array's text is its type name, so a new array counts as a change.
                If Row(i, DataRowVersion.Original).ToString <> Row(i, DataRowVersion.Current).ToString OrElse (TypeOf Row(i) Is Byte() AndAlso Row(i, DataRowVersion.Original) IsNot Row(i)) Then
                    Updates = Updates & Row.Table.Columns(i).ColumnName & " = "
                    ' Empty text, which a DBNull value also gives, writes NULL whatever the column
                    ' type.
                    If Row(i).ToString = "" Then
                        Updates = Updates & "NULL, "
                    Else
                        ' Mid from position 8 drops the 7-character "System." prefix, so
                        ' System.Int32 becomes Int32 and System.Byte[] becomes Byte[]. Strings and
                        ' GUIDs go as parameters named after the column index; for example, column
                        ' 3 becomes @p3.
                        Select Case Mid(Row.Table.Columns(i).DataType.ToString, 8)
                            Case "String", "Guid"
                                Updates = Updates & "@p" & i & ", "
                                oCmd.Parameters.AddWithValue("@p" & i, Row(i).ToString)

                            Case "Decimal", "Double", "Int16", "Int32", "Int64", "Single", "UInt16", "UInt32", "UInt64"
                                Updates = Updates & SQLNumber(Row(i), True)

                            Case "Boolean"
                                If Row(i).ToString = "False" Then
                                    Updates = Updates & "0, "
                                Else
                                    Updates = Updates & "1, "
                                End If

                            Case "Byte", "Byte[]"
                                Updates = Updates & SQLBinary(Row(i), True)

                            Case "TimeSpan"
                                Updates = Updates & SQLTime(Row(i), True)

                            Case "DateTime"
                                Updates = Updates & SQLDate(CDate(Row(i)), True)
                        End Select

                    End If
                End If
            Catch
                _LastError = Err.Description
                Return False
            End Try
        Next

        ' With no changed column, Updates stays empty and the row counts as written without any
        ' server call.
        If Len(Updates) > 2 Then

            Try

                'Strip last comma
                Updates = Left(Updates, Len(Updates) - 2)

                CommandString = CommandString & Updates & " WHERE " & _KeyColumn & " = @Key"
                ' The key is passed as the text of its current value.
                oCmd.Parameters.AddWithValue("@Key", Row(_KeyColumn).ToString)

                'Open the connection, execute and close
                GetConnection(oCon)
                oCmd.CommandText = CommandString
                oCmd.Connection = oCon
                oCmd.ExecuteNonQuery()

                Return True
            Catch
                _LastError = Err.Description
                Return False
            Finally
                If oCon IsNot Nothing Then
                    oCon.Close()
                    oCon.Dispose()
                End If
                oCon = Nothing
            End Try
        End If

        Return True

    End Function

    ''' <summary>
    ''' Builds an INSERT naming only the columns whose value has non-empty text, so null or empty
    ''' values are left out of the statement for the table to fill. The values are formatted by
    ''' column type as in UpdateRow.
    ''' </summary>
    Private Function InsertRow(ByVal Row As DataRow) As Boolean

        Dim i As Integer

        Dim oCon As New SqlConnection

        Dim oCmd As SqlCommand

        Dim Inserts As String = ""
        Dim Values As String = ""

        Dim CommandString As String = "INSERT INTO " & _TableName & " "

        oCmd = New SqlCommand()

        _LastError = ""

        For i = 0 To Row.Table.Columns.Count - 1
            Try
                If Row(i).ToString <> "" Then
                    Inserts = Inserts & Row.Table.Columns(i).ColumnName & ", "
                    Select Case Mid(Row.Table.Columns(i).DataType.ToString, 8)
                        Case "String", "Guid"
                            Values = Values & "@p" & i & ", "
                            oCmd.Parameters.AddWithValue("@p" & i, Row(i).ToString)

                        Case "Decimal", "Double", "Int16", "Int32", "Int64", "Single", "UInt16", "UInt32", "UInt64"
                            Values = Values & SQLNumber(Row(i), True)

                        Case "Boolean"
                            If Row(i).ToString = "False" Then
                                Values = Values & "0, "
                            Else
                                Values = Values & "1, "
                            End If

                        Case "Byte", "Byte[]"
                            Values = Values & SQLBinary(Row(i), True)

                        Case "TimeSpan"
                            Values = Values & SQLTime(Row(i), True)

                        Case "DateTime"
                            ' A date equal to DateTime's default value, which Nothing stands for
                            ' here, is inserted as NULL.
                            If CDate(Row(i)) = Nothing Then 'Blank date
                                Values = Values & "NULL, "
                            Else
                                Values = Values & SQLDateTime(CDate(Row(i)), True)
                            End If
                    End Select
                End If
            Catch
                _LastError = Err.Description
                Return False
            End Try
        Next

        Try
            ' With no column filled, Len - 2 is negative, so Left raises an error and the row
            ' fails with that message in LastError.
            Inserts = "(" & Left(Inserts, Len(Inserts) - 2) & ") VALUES "
            Values = "(" & Left(Values, Len(Values) - 2) & ")"
            CommandString = CommandString & Inserts & Values

            'Open the connection, execute and close
            GetConnection(oCon)
            oCmd.CommandText = CommandString
            oCmd.Connection = oCon
            oCmd.ExecuteNonQuery()
            Return True
        Catch
            _LastError = Err.Description
            Return False
        Finally
            If oCon IsNot Nothing Then
                oCon.Close()
                oCon.Dispose()
            End If
            oCon = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Reads the key before marking the row deleted, since a deleted row's values can no longer be
    ''' read. If the server delete fails, the row stays marked deleted, so the next Update tries it
    ''' again.
    ''' </summary>
    Private Function DeleteRow(ByVal dr As DataRow) As Boolean

        Dim oCon As New SqlConnection

        Dim oCmd As SqlCommand

        Dim CommandString As String


        _LastError = ""
        Try
            CommandString = "DELETE FROM " & _TableName & " WHERE " & _KeyColumn & " = @Key"
            oCmd = New SqlCommand(CommandString)
            oCmd.Parameters.AddWithValue("@Key", dr(_KeyColumn).ToString)

            dr.Delete()


            'Open the connection, execute and close
            GetConnection(oCon)
            oCmd.Connection = oCon
            oCmd.ExecuteNonQuery()
            DeleteRow = True
        Catch
            _LastError = Err.Description
            DeleteRow = False
            Exit Function
        Finally
            If oCon IsNot Nothing Then
                oCon.Close()
                oCon.Dispose()
            End If
            oCon = Nothing
        End Try

    End Function

End Class
