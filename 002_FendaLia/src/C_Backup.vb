Imports System.Data.SqlClient

''' <summary>
''' Backs up and restores the FendaLia SQL Server database with T-SQL commands, choosing the file
''' through a dialog. Both methods return False when the user cancels or anything fails, after
''' showing the error, and True only once the command has completed.
''' </summary>
Public Class C_Backup

    Public Sub New()

    End Sub
    Public Function MakeBackup() As Boolean

        Try
            Dim FolderDlg As New FolderBrowserDialog
            If (FolderDlg.ShowDialog() <> DialogResult.OK) Then
                Return False
            End If

            Using SqlConn As New SqlConnection, SqlCmd As New SqlCommand
                SqlConn.ConnectionString = M_Settings.MySettings.ConnectionString
                SqlConn.Open()
                SqlCmd.Connection = SqlConn
                ' NOINIT appends a new backup set to an existing file instead of overwriting it,
                ' so repeated backups to one folder grow the same FendaLia.bak.
                SqlCmd.CommandText = "BACKUP DATABASE [FendaLia] TO  DISK = @Path WITH NOFORMAT, NOINIT,  NAME = N'FendaLia-Full Database Backup', SKIP, NOREWIND, NOUNLOAD,  STATS = 10"
                ' SQL Server resolves this path on its own machine, so the chosen folder must be
                ' writable there.
                SqlCmd.Parameters.AddWithValue("@Path", FolderDlg.SelectedPath & "\FendaLia.bak")
                SqlCmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Make backup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Public Function RestoreDB() As Boolean

        Try
            Dim OpenDlg As OpenFileDialog = New OpenFileDialog
            If (OpenDlg.ShowDialog() <> DialogResult.OK) Then Return False
            If MessageBox.Show("OK to restore?", "Restore backup", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Return False
            End If
            Dim SqlConn As New SqlConnection
            SqlConn.ConnectionString = M_Settings.MySettings.ConnectionString
            SqlConn.Open()
            Dim SqlCmd As New SqlCommand
            SqlCmd.Connection = SqlConn
            ' The connection moves to master first, since SQL Server cannot restore a database
            ' that the connection is still using.
            SqlCmd.CommandText = "USE MASTER"
            SqlCmd.ExecuteNonQuery()
            ' FILE = 1 restores the first backup set in the file, so after several appended
            ' backups the oldest one is used; REPLACE overwrites the existing database.
            SqlCmd.CommandText = "RESTORE DATABASE [FendaLia] FROM  DISK = @Path WITH  FILE = 1,  NOUNLOAD,  STATS = 10, replace"
            SqlCmd.Parameters.AddWithValue("@Path", OpenDlg.FileName)
            SqlCmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Restore backup", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function
End Class
