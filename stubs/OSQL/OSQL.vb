' Stands in for SQL Server's command-line client OSQL.exe: -S server, -U login, -P password, -E (trusted),
' -d database, -i script file; runs the script's GO batches on one connection and prints the errors.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

Module Program

    Function Main(ByVal args() As String) As Integer
        Dim opt As New Dictionary(Of Char, String)
        Dim i As Integer = 0
        While i < args.Length
            Dim a As String = args(i)
            If a.Length >= 2 AndAlso (a(0) = "-"c OrElse a(0) = "/"c) Then
                Dim k As Char = Char.ToUpperInvariant(a(1))
                If k = "E"c Then
                    opt(k) = ""
                ElseIf a.Length > 2 Then
                    opt(k) = a.Substring(2)
                ElseIf i + 1 < args.Length Then
                    i += 1 : opt(k) = args(i)
                End If
            End If
            i += 1
        End While
        If Not opt.ContainsKey("I"c) Then
            Console.Error.WriteLine("usage: OSQL [-S server] [-U login -P password | -E] [-d database] -i file")
            Return 1
        End If

        Dim cs As New SqlConnectionStringBuilder
        cs.DataSource = If(opt.ContainsKey("S"c), opt("S"c), "localhost")
        If opt.ContainsKey("D"c) Then cs.InitialCatalog = opt("D"c)
        If opt.ContainsKey("U"c) Then
            cs.UserID = opt("U"c)
            cs.Password = If(opt.ContainsKey("P"c), opt("P"c), "")
        Else
            cs.IntegratedSecurity = True
        End If

        Dim failed As Boolean = False
        Try
            Using cn As New SqlConnection(cs.ConnectionString)
                cn.Open()
                Dim batch As New StringBuilder
                For Each line As String In File.ReadAllLines(opt("I"c)).Concat({"GO"})
                    If line.Trim.Equals("GO", StringComparison.OrdinalIgnoreCase) Then
                        If batch.ToString.Trim <> "" Then failed = Not Run(cn, batch.ToString) Or failed
                        batch.Clear()
                    Else
                        batch.AppendLine(line)
                    End If
                Next
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
        Return If(failed, 1, 0)
    End Function

    Private Function Run(ByVal cn As SqlConnection, ByVal sql As String) As Boolean
        Try
            Using cmd As New SqlCommand(sql, cn)
                cmd.CommandTimeout = 0
                ' Batches run without reading their results, so selected rows and row counts are
                ' never printed, unlike osql.
                cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As SqlException
            For Each e As SqlError In ex.Errors
                Console.WriteLine("Msg {0}, Level {1}, State {2}, Server {3}, Line {4}", e.Number, e.Class, e.State, e.Server, e.LineNumber)
                Console.WriteLine(e.Message)
            Next
            Return False
        End Try
    End Function

End Module
