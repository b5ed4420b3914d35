''' <summary>
''' Runs SQL scripts against one database through its own connection. Database must be set before
''' the form loads, because loading copies the shared connection string with "Database=master"
''' replaced by that name. Running splits the text on lines that hold only GO, adding a final GO
''' when needed, and drops lines starting with "--". Each batch that starts with SELECT, or any
''' batch when the recordset box is checked, goes to Fetch and fills the grid with its first table;
''' other batches go to Execute. Load and Save move the editor text to and from .sql files.
''' </summary>
Public Class F_Command
    Private _DB As C_Database
    Private oCon As New C_Connection

    Public WriteOnly Property Database() As C_Database
        Set(ByVal Value As C_Database)
            _DB = Value

        End Set
    End Property

    Private Sub F_Command_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = "SQL Commander - Database: " & _DB.DatabaseName
            ' Connect to the new database
            oCon.ConnectionString = M_Common.Connection.ConnectionString.Replace("Database=master", "Database=" & _DB.DatabaseName)
            oCon.ConnectToDB()
        Catch ex As Exception
            MessageBox.Show("Please select a database", "SQL Script", MessageBoxButtons.OK, _
                MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdGO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGO.Click
        Me.Cursor = Cursors.WaitCursor
        Me.Enabled = False
        Dim sb As New System.Text.StringBuilder
        Dim sbTemp As System.Text.StringBuilder
        Try
            ' Adds a final GO so the last batch also runs, unless the last line that is not blank
            ' is one.
            If Not System.Text.RegularExpressions.Regex.IsMatch(txtCommand.Text, "(^|\n)\s*GO\s*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase) Then

                txtCommand.Text = txtCommand.Text & vbCrLf & "GO"
            End If

            ' Extract GO statements and execute as separate script
            Dim Line As String

            For Each Line In txtCommand.Lines
                ' Skip over tab characters
                sbTemp = New System.Text.StringBuilder(Line)
                sbTemp.Replace(vbTab, " ")

                ' Only a line that is GO, in any case and with any spaces around it, splits the
                ' script. "GO 5" stays in the batch.
                If sbTemp.ToString.Trim.ToUpper = "GO" Then
                    ' Execute statements so far
                    Application.DoEvents()
                    If sb.ToString.ToUpper.Trim.StartsWith("SELECT") Or chkRecordset.Checked Then
                        ' Try return a recordset
                        Try
                            Grid.DataSource = oCon.Fetch(sb.ToString.Trim).Tables(0)
                        Catch ex As Exception
                            MessageBox.Show("Unable to cast as recordset", "SQL Script", MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                        End Try

                    Else
                        ' Executer
                        If oCon.Execute(sb.ToString.Trim) Then
                            MessageBox.Show("Executed OK", "SQL Script", MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                        End If
                    End If


                    ' Restart builder
                    sb = New System.Text.StringBuilder
                Else
                    ' Add to script
                    If Not sbTemp.ToString.StartsWith("--") Then
                        Application.DoEvents()
                        ' Lines are joined with a line break, so a -- comment ends with its line.
                        sb.Append(vbCrLf & sbTemp.ToString)
                    End If
                End If

            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "SQL Script", MessageBoxButtons.OK, _
                   MessageBoxIcon.Error)
        End Try
        Me.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click
        Dim dlg As New OpenFileDialog
        dlg.Title = "Load script"
        dlg.Filter = "SQL Scripts (*.sql)|*.sql"
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim oRead As IO.StreamReader = Nothing

            Try
                oRead = New IO.StreamReader(dlg.FileName)
                txtCommand.Text = oRead.ReadToEnd
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Load script", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
            Finally
                If oRead IsNot Nothing Then oRead.Close()
            End Try
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim dlg As New SaveFileDialog
        dlg.OverwritePrompt = True
        dlg.Title = "Save script"
        dlg.Filter = "SQL Scripts (*.sql)|*.sql"
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim oWrite As IO.StreamWriter = Nothing

            Try
                oWrite = New IO.StreamWriter(dlg.FileName)
                oWrite.Write(txtCommand.Text)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Load script", MessageBoxButtons.OK, _
                        MessageBoxIcon.Error)
            Finally
                If oWrite IsNot Nothing Then oWrite.Close()
            End Try
        End If

    End Sub
End Class
