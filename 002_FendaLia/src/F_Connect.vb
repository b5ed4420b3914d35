' Lets the user pick a SQL Server database that contains an SMSInbox table and stores a connection
' string for it in the application settings. The Connect button opens master with either SQL or
' Windows authentication, lists every database except tempdb, and keeps only those whose
' sysobjects include SMSInbox. OK can be used only after a scan finds at least one match. OK then
' builds the final connection string, test-opens it, saves the settings and closes the dialog. The
' shared oCon field carries the scan's connection until OK, Cancel or a new scan closes it, and
' Attach runs OSQL.exe with a script kept beside the executable.
Imports System.IO

Public Class F_Connect

    ''' <summary>
    ''' Stays Nothing until the first scan, so the close attempts in OK and Cancel sit inside Try
    ''' blocks that absorb the failure.
    ''' </summary>
    Dim oCon As SqlClient.SqlConnection

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            oCon.Close()
            oCon = Nothing
        Catch ex As Exception

        End Try
        If cboDatabases.Items.Count > 0 Then
            ' Uses the same authentication choice as the scan: a username and password when optSQL
            ' is checked, otherwise Windows integrated security.
            If optSQL.Checked Then
                M_Settings.MySettings.ConnectionString = _
                "Server=" & txtServer.Text & ";Database=" & cboDatabases.Text & _
                ";Trusted_Connection=false;User ID=" & txtUsername.Text & _
                ";Password=" & txtPassword.Text & ";Persist Security Info=False"
            Else
                M_Settings.MySettings.ConnectionString = _
                "Server=" & txtServer.Text & ";Database=" & cboDatabases.Text & _
                ";Trusted_Connection=true;Persist Security Info=False"
            End If
            Try
                ' If the open throws, the empty Catch leaves the dialog open and the settings
                ' unsaved.
                oCon = New SqlClient.SqlConnection(M_Settings.MySettings.ConnectionString)
                oCon.Open()
                If oCon Is Nothing Then
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                    Me.Close()
                    Exit Sub
                End If
                oCon.Close()
                oCon = Nothing
                ' Settings are saved only after the chosen database has opened successfully.
                M_Settings.MySettings.Save()
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Catch ex As Exception

            End Try

        Else
            MessageBox.Show("No database selected", "Connection", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try
            oCon.Close()
            oCon = Nothing
        Catch ex As Exception

        End Try
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        Dim oDs As New DataSet
        Dim oRow As DataRow
        Dim oDsDb As New DataSet

        Me.Cursor = Cursors.WaitCursor
        ' A rescan disables OK until the new scan finds a matching database again.
        If Not oCon Is Nothing Then
            oCon.Close()
            oCon = Nothing
            OK_Button.Enabled = False
        End If
        Dim sMyCon As String
        If optSQL.Checked Then
            ' The scan connects to master because that is where sysdatabases is read.
            sMyCon = "Server=" & txtServer.Text & ";Database=master" & _
            ";Trusted_Connection=false;User ID=" & txtUsername.Text & _
            ";Password=" & txtPassword.Text & ";Persist Security Info=False"
        Else
            sMyCon = "Server=" & txtServer.Text & ";Database=master" & _
            ";Trusted_Connection=true;Persist Security Info=False"
        End If

        oCon = New SqlClient.SqlConnection(sMyCon)
        Dim oCmd As SqlClient.SqlCommand
        Dim oDa As SqlClient.SqlDataAdapter
        cboDatabases.Items.Clear()
        cboDatabases.Enabled = False

        Try
            oCon.Open()
            oCmd = New SqlClient.SqlCommand("USE Master", oCon)
            oCmd.ExecuteNonQuery()
            cmdAttach.Enabled = True

            ' For example, with databases master, model, SMSData and tempdb, tempdb is skipped and
            ' the other three are each queried, but only SMSData is listed if it has an SMSInbox
            ' object.
            oDa = New SqlClient.SqlDataAdapter("SELECT name FROM sysdatabases ORDER BY name", oCon)
            oDa.Fill(oDs, "DATABASES")
            For Each oRow In oDs.Tables("DATABASES").Rows
                If Not oRow("name").ToString = "tempdb" Then
                    ' Any ] in the name is doubled, so a database named a]b becomes
                    ' [a]]b].dbo.sysobjects.
                    oDa = New SqlClient.SqlDataAdapter("SELECT name FROM [" & oRow("name").ToString.Replace("]", "]]") & "].dbo.sysobjects", oCon)
                    ' The DataSet is reused for each database, so it is cleared to keep the
                    ' previous database's rows from matching.
                    oDsDb.Clear()
                    Try
                        oDa.Fill(oDsDb, "TABLES")
                    Catch ex As SqlClient.SqlException
                        ' A database that is offline or closed to this login is not listed; the scan goes on.
                        Continue For
                    End Try
                    Dim oRowDb As DataRow
                    For Each oRowDb In oDsDb.Tables("TABLES").Rows
                        ' The comparison is an exact, case-sensitive .NET string match.
                        If oRowDb("name").ToString = "SMSInbox" Then
                            cboDatabases.Items.Add(oRow("name").ToString)
                        End If
                    Next
                End If
            Next
            If cboDatabases.Items.Count = 0 Then
                MsgBox("No suitable databases found", MsgBoxStyle.Critical, "Connect")
            Else
                cboDatabases.Enabled = True
                cboDatabases.SelectedIndex = 0
                OK_Button.Enabled = True
            End If
            Me.Cursor = Cursors.Default
        Catch
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Connect")
            OK_Button.Enabled = False
            cmdAttach.Enabled = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub optSQL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSQL.CheckedChanged
        ' The username and password boxes are enabled only for SQL authentication.
        If optSQL.Checked Then
            txtUsername.Enabled = True
            txtPassword.Enabled = True
        Else
            txtUsername.Enabled = False
            txtPassword.Enabled = False
        End If
    End Sub

    Private Sub F_Connect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' OK starts disabled so that no connection string can be saved before a scan.
        OK_Button.Enabled = False
        cboDatabases.Enabled = False
        cboDatabases.Items.Clear()
        cboDatabases.Text = ""
    End Sub


    Private Sub cmdAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttach.Click
        Try
            Dim oDir As New System.IO.DirectoryInfo("C:\MaxiDB")
            Dim oP As Process
            ' Creates the C:\MaxiDB folder if it is missing, before the script runs.
            If oDir.Exists = False Then System.IO.Directory.CreateDirectory("C:\MaxiDB")

            Dim sPgm, sPara As String
            sPgm = """" & M_Utility.PathOnlyFromFullPath(Application.ExecutablePath) & "\OSQL.exe"""
            ' OSQL is given the server with -S, uses Windows authentication through -E and reads
            ' its script through -i. Double quotes are removed from the server name so it stays
            ' inside its own quoted argument.
            sPara = " -S """ & txtServer.Text.Replace("""", "") & """ -E -i """ & _
            M_Utility.PathOnlyFromFullPath(Application.ExecutablePath) & "\FendaLia.sql"""
            oP = System.Diagnostics.Process.Start(sPgm, sPara)
            ' Keeps the handler busy until OSQL has finished.
            Do Until oP.HasExited
            Loop
        Catch ex As Exception
            ' Any failure to start the tool is reported with this one message.
            MsgBox("Unable to connect to server", MsgBoxStyle.Critical, "Attach")
            Exit Sub

        End Try
       
    End Sub

End Class
