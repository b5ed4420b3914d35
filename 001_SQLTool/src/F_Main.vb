''' <summary>
''' Main window for administering a database server: the user picks a server and login, connects
''' through the shared M_Common.Connection object, and gets that server's databases listed in a
''' tree. Each root node keeps its C_Database in Tag. Its child nodes keep C_Table or C_View
''' objects, which are loaded on demand from the tree's context menu. Selecting or double-clicking a
''' node sets CurrentDB, which the detach, drop, backup, commander and link handlers act on.
''' CommandState switches two groups of buttons. Wait brackets long calls by showing the wait cursor
''' and disabling the form, so every Wait(True) needs a later Wait(False) or a Finally that restores
''' both.
''' </summary>
Public Class F_Main
    ''' <summary>
    ''' Database that owns the most recently selected or double-clicked tree node. It is Nothing
    ''' until a node is chosen, and it is not cleared when the tree is rebuilt.
    ''' </summary>
    Dim CurrentDB As C_Database


    Private Sub F_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Populate server list
        Dim intCount As Integer

        ' Servers are added as strings, so LastServer can only be selected if it matches one of
        ' those strings.
        For intCount = 0 To M_Common.Settings.Servers.Count - 1
            cboServers.Items.Add(M_Common.Settings.Servers(intCount).ToString)
        Next
        If M_Common.Settings.LastServer <> String.Empty Then
            cboServers.SelectedItem = M_Common.Settings.LastServer
        End If
        ' All commands start disabled because nothing is connected yet.
        CommandState(False, False)
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        End
    End Sub


    ''' <summary>
    ''' Database enables commands that need a chosen database (detach, backup, drop, info, the
    ''' connection-string link). Other enables server-level commands that only need a live
    ''' connection.
    ''' </summary>
    Private Sub CommandState(ByVal Database As Boolean, ByVal Other As Boolean)
        cmdDetach.Enabled = Database
        cmdBackup.Enabled = Database
        cmdDrop.Enabled = Database
        cmdInfo.Enabled = Database
        link.Enabled = Database
        cmdAttach.Enabled = Other
        cmdRestore.Enabled = Other
        cmdCommander.Enabled = Other
        cmdRunScript.Enabled = Other
    End Sub


    ''' <summary>
    ''' Pumps the message queue 16 times (11 in the loop plus 5 more) so the cursor repaints before
    ''' the form is disabled and the caller blocks on a long call.
    ''' </summary>
    Private Sub Wait(ByVal State As Boolean)
        If State Then
            Me.Cursor = Cursors.WaitCursor
        Else
            Me.Cursor = Cursors.Default
        End If

        'Allow the cursor time to change
        Dim Count As Integer

        For Count = 0 To 10
            Windows.Forms.Application.DoEvents()
        Next
        Windows.Forms.Application.DoEvents()
        Windows.Forms.Application.DoEvents()
        Windows.Forms.Application.DoEvents()
        Windows.Forms.Application.DoEvents()
        Windows.Forms.Application.DoEvents()

        'Disable the form
        Me.Enabled = Not (State)
    End Sub


    ''' <summary>
    ''' Credentials are cleared on every switch, so values typed for a SQL login never carry over to
    ''' a Windows login. The fields are shown only for SQL login.
    ''' </summary>
    Private Sub optWindows_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWindows.CheckedChanged
        txtUsername.Text = String.Empty
        txtPassword.Text = String.Empty
        txtUsername.Visible = Not (optWindows.Checked)
        lblUsername.Visible = txtUsername.Visible
        txtPassword.Visible = txtUsername.Visible
        lblPassword.Visible = txtUsername.Visible
    End Sub


    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        Me.Cursor = Cursors.WaitCursor

        If cboServers.Text = String.Empty Then
            ' The cursor was set to waiting at the start, so each early exit must reset it.
            Me.Cursor = Cursors.Default
            MessageBox.Show("No server selected", "Connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Connection.Database is set before connecting, so every new connection starts on the
        ' master database.
        M_Common.Connection.Database = "Master"

        If optSQL.Checked Then
            ' Either field left empty blocks a SQL login. Both operands of Or are evaluated, which
            ' does no harm here.
            If txtUsername.Text = String.Empty Or txtPassword.Text = String.Empty Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("Username and password is required", "Connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            M_Common.Connection.ConnectToServer(cboServers.Text, txtUsername.Text, txtPassword.Text)
        Else
            M_Common.Connection.ConnectToServer(cboServers.Text)
        End If

        ' Database commands stay off until a database is selected in the tree.
        CommandState(False, M_Common.Connection.isConnected)
        ' Runs even if the connect failed. In that case getDatabases only refreshes the button
        ' state from isConnected.
        getDatabases()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub getDatabases()
        'Display the curret databases and tables
        Wait(True)

        ' A Nothing list leaves the previous tree untouched, while a rebuild clears it first so
        ' databases are not listed twice.
        If M_Common.Connection.Databases Is Nothing Then
            CommandState(False, M_Common.Connection.isConnected)
        Else
            Dim CurDatabase As C_Database
            Dim NewNode As TreeNode


            tvDB.Nodes.Clear()

            For Each CurDatabase In M_Common.Connection.Databases
                NewNode = tvDB.Nodes.Add(CurDatabase.DatabaseName, CurDatabase.DatabaseName)
                ' Tag carries the database object, and the tree handlers read it back from the
                ' node itself or from the node's parent.
                NewNode.Tag = CurDatabase
            Next
            ' The database commands follow whether a node is still selected after the rebuild.
            CommandState(tvDB.SelectedNode IsNot Nothing, M_Common.Connection.isConnected)
        End If

        tvDB.ContextMenuStrip = Nothing
        ' The Tables/Views context menu is attached only when there is at least one database node
        ' to act on.
        If tvDB.Nodes.Count > 0 Then tvDB.ContextMenuStrip = mnuTree
        Wait(False)
    End Sub


    ''' <summary>
    ''' Root nodes are databases. Deeper nodes are the tables or views added by mnuTree_Click, so
    ''' their Parent is the database node.
    ''' </summary>
    Private Sub tvDB_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvDB.AfterSelect
        'Set the current database
        If e.Node.Level = 0 Then
            CurrentDB = e.Node.Tag
        Else
            CurrentDB = e.Node.Parent.Tag
        End If
        CommandState(tvDB.Nodes.Count > 0, M_Common.Connection.isConnected)
    End Sub


    Private Sub tvDB_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvDB.NodeMouseDoubleClick
        If e.Node.Level = 0 Then
            CurrentDB = e.Node.Tag
            Dim F As New F_Display(CurrentDB.DBInfo, "Database information", MessageBoxIcon.Information)
            F.ShowDialog()
        Else
            'Set the current database
            CurrentDB = e.Node.Parent.Tag

            ' Children are tagged either C_Table or C_View, so anything that is not a table opens
            ' the view form, given the database name and the node text.
            If TypeOf (e.Node.Tag) Is C_Table Then
                Dim F As New F_Columns(CurrentDB.DatabaseName, e.Node.Text)

                F.ShowDialog()
                F.Dispose()
            Else
                Dim F As New F_View(CurrentDB.DatabaseName, e.Node.Text)

                F.ShowDialog()
                F.Dispose()
            End If
        End If
    End Sub


    ''' <summary>
    ''' One handler serves both menu items, and sender picks which list to load.
    ''' </summary>
    Private Sub mnuTree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTreeTables.Click, mnuTreeViews.Click
        Dim CurNode As TreeNode = Nothing

        ' A right-click does not select a node, so the menu may open while none is selected.
        If tvDB.SelectedNode Is Nothing Then Exit Sub
        ' Works from the database node whether a database or one of its children was selected.
        If tvDB.SelectedNode.Level = 0 Then
            CurNode = tvDB.SelectedNode
        Else
            CurNode = tvDB.SelectedNode.Parent
        End If

        If sender Is mnuTreeTables Then
            Dim CurObject As C_Table
            Dim NewNode As TreeNode

            ' Clearing first makes each click replace the child list. Choosing Views after Tables
            ' swaps table nodes for view nodes rather than adding to them.
            CurNode.Nodes.Clear()
            For Each CurObject In CType(CurNode.Tag, C_Database).Tables
                NewNode = CurNode.Nodes.Add(CurObject.TableName, CurObject.TableName)
                NewNode.Tag = CurObject
            Next
            CurNode.Expand()
        ElseIf sender Is mnuTreeViews Then
            Dim CurObject As C_View
            Dim NewNode As TreeNode

            CurNode.Nodes.Clear()
            For Each CurObject In CType(CurNode.Tag, C_Database).Views
                NewNode = CurNode.Nodes.Add(CurObject.ViewName, CurObject.ViewName)
                NewNode.Tag = CurObject
            Next
            CurNode.Expand()
        End If

        CurNode = Nothing


    End Sub


    Private Sub cmdDetach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetach.Click
        Dim Message As String

        Try
            ' The message is built before the detach, from the selected database's data file name.
            ' If CurrentDB is Nothing, the exception is caught below and shown as a failed detach.
            Message = "Database detached: " & CurrentDB.DataFileName
            If M_Common.Connection.isConnected Then
                If MessageBox.Show("Ok to detach " & CurrentDB.DatabaseName, "Detach database", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Wait(True)

                    ' A False result skips the refresh and the confirmation, but Wait(False) still
                    ' runs.
                    If M_Common.Connection.Detach(CurrentDB.DatabaseName) Then
                        getDatabases()
                        Dim F As New F_Display(Message, "Detach database", MessageBoxIcon.Information)
                        F.ShowDialog()
                    End If

                    Wait(False)
                End If
            Else
                M_Common.Connection.ConnectedMessage()
            End If
        Catch EX As Exception
            MessageBox.Show("Detach failed" & vbCrLf & EX.Message, "Detach database", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttach.Click
        Dim FileName As String

        Try
            If M_Common.Connection.isConnected Then
                Dim F As New OpenFileDialog


                F.Title = "Select database to attach"
                F.Filter = "Databases (*.mdf)|*.mdf"

                If F.ShowDialog = Windows.Forms.DialogResult.OK Then

                    ' InputBox returns an empty string on Cancel or blank input, and either one
                    ' skips the attach.
                    FileName = InputBox("Enter the name for the database", "Attach database")

                    If FileName <> "" Then
                        Wait(True)

                        ' Attach is given the new database name and the chosen .mdf path.
                        If M_Common.Connection.Attach(FileName, F.FileName) Then
                            getDatabases()
                            MessageBox.Show("Database attached", "Attach database", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        Wait(False)
                    End If
                End If
            Else
                M_Common.Connection.ConnectedMessage()
            End If
        Catch EX As Exception
            MessageBox.Show("Attach failed" & vbCrLf & EX.Message, "Attach database", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdDrop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrop.Click
        Dim Message As String

        Try
            If M_Common.Connection.isConnected Then
                If MessageBox.Show("Dropping a database will destroy it - Are you sure?", "Drop database", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' A second step after Yes: the drop runs only when the typed text equals DROP,
                    ' and anything else silently cancels.
                    Message = InputBox("Please type the word 'DROP' to drop " & CurrentDB.DatabaseName, "Drop database")
                    If Message = "DROP" Then
                        Wait(True)

                        If M_Common.Connection.Drop(CurrentDB.DatabaseName) Then
                            getDatabases()
                            MessageBox.Show("Database dropped", "Drop database", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        Wait(False)
                    End If
                End If
            Else
                M_Common.Connection.ConnectedMessage()
            End If
        Catch EX As Exception
            MessageBox.Show("Drop failed" & vbCrLf & EX.Message, "Drop database", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackup.Click
        Try
            If M_Common.Connection.isConnected Then
                Dim F As New SaveFileDialog


                F.Title = "Backup file name"
                F.Filter = "Backups (*.bak)|*.bak"
                ' Lets the dialog confirm before an existing backup file is overwritten.
                F.OverwritePrompt = True

                If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Wait(True)

                    If M_Common.Connection.Backup(CurrentDB.DatabaseName, F.FileName) Then
                        MessageBox.Show("Backup complete", "Backup database", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    Wait(False)
                End If
            Else
                M_Common.Connection.ConnectedMessage()
            End If
        Catch EX As Exception
            MessageBox.Show("Backup failed" & vbCrLf & EX.Message, "Backup database", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restores the form and cursor even when Backup throws, because the Wait(False) in the
            ' Try is skipped on that path.
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub cmdRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRestore.Click
        Try
            If M_Common.Connection.isConnected Then
                Dim DBName As String

                ' The name is asked first, so an empty answer exits before any file dialog. The
                ' Exit Sub still runs the Finally block.
                DBName = InputBox("Please enter a name for the database", "Restore database", String.Empty)
                If DBName = String.Empty Then Exit Sub

                Dim F As New OpenFileDialog

                F.Title = "Backup file name"
                F.Filter = "Backups (*.bak)|*.bak"
                F.CheckFileExists = True

                If F.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' The chosen folder is passed to Restore together with the name and the .bak
                    ' path.
                    Dim FB As New FolderBrowserDialog

                    If FB.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Wait(True)

                        If M_Common.Connection.Restore(DBName, F.FileName, FB.SelectedPath) Then
                            getDatabases()
                            MessageBox.Show("Restore complete", "Restore database", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        Wait(False)
                    End If
                End If
            Else
                M_Common.Connection.ConnectedMessage()
            End If
        Catch EX As Exception
            MessageBox.Show("Restore failed" & vbCrLf & EX.Message, "Restore database", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Same recovery as in cmdBackup_Click: the form is re-enabled even if Restore throws.
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    Private Sub cmdCommander_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCommander.Click
        Dim F As New F_Command

        ' Hands over the current database, which is Nothing if no tree node has been selected yet.
        F.Database = CurrentDB
        F.ShowDialog()
    End Sub


    Private Sub cmdRunScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRunScript.Click
        Dim F As New OpenFileDialog

        F.Title = "Select script to use"
        F.Filter = "SQL Scripts (*.sql)|*.sql"

        If F.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' No connection check here. The button is enabled only through the Other flag of
            ' CommandState, which follows isConnected.
            M_Common.Connection.RunScript(F.FileName)
        End If
    End Sub


    ''' <summary>
    ''' Puts the server's connection string, pointed at CurrentDB, on the clipboard. The link is
    ''' enabled only together with the other database commands.
    ''' </summary>
    Private Sub link_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles link.LinkClicked
        ' Only the database that the connection string names is replaced, so a server, login or
        ' password that holds the word master keeps it.
        Clipboard.SetText(M_Common.Connection.ConnectionString.Replace("Database=master", "Database=" & CurrentDB.DatabaseName))
    End Sub


    Private Sub cmdInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInfo.Click
        ' Reads the database again from the selected node instead of relying on CurrentDB. The
        ' button is enabled only once AfterSelect has run, so a node is selected.
        If tvDB.SelectedNode.Level = 0 Then
            CurrentDB = tvDB.SelectedNode.Tag
        Else
            CurrentDB = tvDB.SelectedNode.Parent.Tag
        End If
        Dim F As New F_Display(CurrentDB.DBInfo, "Database information", MessageBoxIcon.Information)
        F.ShowDialog()
    End Sub
End Class
