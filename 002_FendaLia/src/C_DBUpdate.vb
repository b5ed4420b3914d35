' Runs a SQL script file against the configured database one batch at a time, splitting it at
' lines that read GO in any letter case and dropping lines that begin with "--". The lines of a
' batch are joined with spaces. A batch that fails on the server is skipped, so the result is True
' whenever the connection opens and the file reads through. Only those two failures show a message
' and return False.
Imports System.Data.SqlClient

Public Class C_DBUpdate

    Function Update(ByVal updateFileName As String) As Boolean

        Dim oCon As New SqlConnection(M_Settings.MySettings.ConnectionString)
        Dim scriptSB As New System.Text.StringBuilder
        Dim cmd As New SqlCommand
        ' The reader opens before the Try, so a missing file raises to the caller instead of
        ' showing the message box.
        Dim sr As New System.IO.StreamReader(updateFileName)

        Update = False

        Try

            'Set the SqlCommand object connectection and open connection
            cmd.Connection = oCon
            oCon.Open()

            ' The end of the file ends the last batch as a GO line does.
            Do While sr.EndOfStream = False OrElse scriptSB.ToString.Trim <> ""
                Application.DoEvents()

                Dim line As String = If(sr.EndOfStream, "GO", sr.ReadLine)
                line = line.Replace(ControlChars.Tab, " ")
                line = line.Trim

                If line.ToUpper = "GO" Then
                    Application.DoEvents()

                    cmd.CommandText = scriptSB.ToString

                    Try
                        cmd.ExecuteNonQuery()

                    Catch
                    End Try

                    scriptSB = Nothing
                    scriptSB = New System.Text.StringBuilder

                ElseIf line.StartsWith("--") = False Then
                    Application.DoEvents()

                    scriptSB.Append(" " & line)

                End If
            Loop

            Update = True

        Catch ex As Exception

            MessageBox.Show("Error during database update" & ControlChars.NewLine & ex.Message, "Database update", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Update = False

        Finally

            oCon.Close()
            oCon = Nothing

            sr.Close()
            sr.Dispose()
            sr = Nothing

        End Try

    End Function

End Class
