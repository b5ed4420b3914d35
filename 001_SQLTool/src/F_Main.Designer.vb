<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Main))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.link = New System.Windows.Forms.LinkLabel
        Me.cboServers = New System.Windows.Forms.ComboBox
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.grpAuthentication = New System.Windows.Forms.GroupBox
        Me.optWindows = New System.Windows.Forms.RadioButton
        Me.optSQL = New System.Windows.Forms.RadioButton
        Me.txtUsername = New System.Windows.Forms.TextBox
        Me.cmdConnect = New System.Windows.Forms.Button
        Me.lblPassword = New System.Windows.Forms.Label
        Me.lblUsername = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.tvDB = New System.Windows.Forms.TreeView
        Me.cmdInfo = New System.Windows.Forms.Button
        Me.cmdRestore = New System.Windows.Forms.Button
        Me.cmdAttach = New System.Windows.Forms.Button
        Me.cmdDrop = New System.Windows.Forms.Button
        Me.cmdBackup = New System.Windows.Forms.Button
        Me.cmdDetach = New System.Windows.Forms.Button
        Me.mnuTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTreeTables = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTreeViews = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdRunScript = New System.Windows.Forms.Button
        Me.cmdCommander = New System.Windows.Forms.Button
        Me.cmdQuit = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.grpAuthentication.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.mnuTree.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.link)
        Me.GroupBox1.Controls.Add(Me.cboServers)
        Me.GroupBox1.Controls.Add(Me.txtPassword)
        Me.GroupBox1.Controls.Add(Me.grpAuthentication)
        Me.GroupBox1.Controls.Add(Me.txtUsername)
        Me.GroupBox1.Controls.Add(Me.cmdConnect)
        Me.GroupBox1.Controls.Add(Me.lblPassword)
        Me.GroupBox1.Controls.Add(Me.lblUsername)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(282, 23)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 171)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        '
        'link
        '
        Me.link.AutoSize = True
        Me.link.Location = New System.Drawing.Point(12, 149)
        Me.link.Name = "link"
        Me.link.Size = New System.Drawing.Size(115, 13)
        Me.link.TabIndex = 31
        Me.link.TabStop = True
        Me.link.Text = "Copy connection string"
        '
        'cboServers
        '
        Me.cboServers.FormattingEnabled = True
        Me.cboServers.Location = New System.Drawing.Point(68, 16)
        Me.cboServers.Name = "cboServers"
        Me.cboServers.Size = New System.Drawing.Size(196, 21)
        Me.cboServers.TabIndex = 29
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(68, 113)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(196, 20)
        Me.txtPassword.TabIndex = 26
        '
        'grpAuthentication
        '
        Me.grpAuthentication.Controls.Add(Me.optWindows)
        Me.grpAuthentication.Controls.Add(Me.optSQL)
        Me.grpAuthentication.Location = New System.Drawing.Point(68, 43)
        Me.grpAuthentication.Name = "grpAuthentication"
        Me.grpAuthentication.Size = New System.Drawing.Size(168, 40)
        Me.grpAuthentication.TabIndex = 23
        Me.grpAuthentication.TabStop = False
        Me.grpAuthentication.Text = "Authentication"
        '
        'optWindows
        '
        Me.optWindows.AutoSize = True
        Me.optWindows.Checked = True
        Me.optWindows.Location = New System.Drawing.Point(6, 17)
        Me.optWindows.Name = "optWindows"
        Me.optWindows.Size = New System.Drawing.Size(69, 17)
        Me.optWindows.TabIndex = 21
        Me.optWindows.TabStop = True
        Me.optWindows.Text = "Windows"
        Me.optWindows.UseVisualStyleBackColor = True
        '
        'optSQL
        '
        Me.optSQL.AutoSize = True
        Me.optSQL.Location = New System.Drawing.Point(82, 17)
        Me.optSQL.Name = "optSQL"
        Me.optSQL.Size = New System.Drawing.Size(80, 17)
        Me.optSQL.TabIndex = 22
        Me.optSQL.Text = "SQL Server"
        Me.optSQL.UseVisualStyleBackColor = True
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(68, 89)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(196, 20)
        Me.txtUsername.TabIndex = 25
        '
        'cmdConnect
        '
        Me.cmdConnect.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdConnect.Location = New System.Drawing.Point(188, 141)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(78, 23)
        Me.cmdConnect.TabIndex = 28
        Me.cmdConnect.Text = "C&onnect"
        Me.cmdConnect.UseVisualStyleBackColor = False
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(8, 117)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(53, 13)
        Me.lblPassword.TabIndex = 24
        Me.lblPassword.Tag = ""
        Me.lblPassword.Text = "Password"
        '
        'lblUsername
        '
        Me.lblUsername.AutoSize = True
        Me.lblUsername.Location = New System.Drawing.Point(6, 93)
        Me.lblUsername.Name = "lblUsername"
        Me.lblUsername.Size = New System.Drawing.Size(55, 13)
        Me.lblUsername.TabIndex = 23
        Me.lblUsername.Tag = ""
        Me.lblUsername.Text = "Username"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Server"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.tvDB)
        Me.GroupBox2.Controls.Add(Me.cmdInfo)
        Me.GroupBox2.Controls.Add(Me.cmdRestore)
        Me.GroupBox2.Controls.Add(Me.cmdAttach)
        Me.GroupBox2.Controls.Add(Me.cmdDrop)
        Me.GroupBox2.Controls.Add(Me.cmdBackup)
        Me.GroupBox2.Controls.Add(Me.cmdDetach)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(264, 248)
        Me.GroupBox2.TabIndex = 32
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Databases"
        '
        'tvDB
        '
        Me.tvDB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvDB.Location = New System.Drawing.Point(6, 16)
        Me.tvDB.Name = "tvDB"
        Me.tvDB.Size = New System.Drawing.Size(248, 166)
        Me.tvDB.TabIndex = 37
        '
        'cmdInfo
        '
        Me.cmdInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdInfo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdInfo.Enabled = False
        Me.cmdInfo.Location = New System.Drawing.Point(176, 216)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(78, 23)
        Me.cmdInfo.TabIndex = 36
        Me.cmdInfo.Text = "Info"
        Me.cmdInfo.UseVisualStyleBackColor = False
        '
        'cmdRestore
        '
        Me.cmdRestore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdRestore.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdRestore.Enabled = False
        Me.cmdRestore.Location = New System.Drawing.Point(92, 216)
        Me.cmdRestore.Name = "cmdRestore"
        Me.cmdRestore.Size = New System.Drawing.Size(78, 23)
        Me.cmdRestore.TabIndex = 35
        Me.cmdRestore.Text = "Restore"
        Me.cmdRestore.UseVisualStyleBackColor = False
        '
        'cmdAttach
        '
        Me.cmdAttach.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAttach.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdAttach.Enabled = False
        Me.cmdAttach.Location = New System.Drawing.Point(8, 216)
        Me.cmdAttach.Name = "cmdAttach"
        Me.cmdAttach.Size = New System.Drawing.Size(78, 23)
        Me.cmdAttach.TabIndex = 34
        Me.cmdAttach.Text = "Attach"
        Me.cmdAttach.UseVisualStyleBackColor = False
        '
        'cmdDrop
        '
        Me.cmdDrop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDrop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdDrop.Enabled = False
        Me.cmdDrop.Location = New System.Drawing.Point(176, 188)
        Me.cmdDrop.Name = "cmdDrop"
        Me.cmdDrop.Size = New System.Drawing.Size(78, 23)
        Me.cmdDrop.TabIndex = 33
        Me.cmdDrop.Text = "Drop"
        Me.cmdDrop.UseVisualStyleBackColor = False
        '
        'cmdBackup
        '
        Me.cmdBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdBackup.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdBackup.Enabled = False
        Me.cmdBackup.Location = New System.Drawing.Point(92, 188)
        Me.cmdBackup.Name = "cmdBackup"
        Me.cmdBackup.Size = New System.Drawing.Size(78, 23)
        Me.cmdBackup.TabIndex = 32
        Me.cmdBackup.Text = "Backup"
        Me.cmdBackup.UseVisualStyleBackColor = False
        '
        'cmdDetach
        '
        Me.cmdDetach.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDetach.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdDetach.Enabled = False
        Me.cmdDetach.Location = New System.Drawing.Point(8, 188)
        Me.cmdDetach.Name = "cmdDetach"
        Me.cmdDetach.Size = New System.Drawing.Size(78, 23)
        Me.cmdDetach.TabIndex = 31
        Me.cmdDetach.Text = "Detach"
        Me.cmdDetach.UseVisualStyleBackColor = False
        '
        'mnuTree
        '
        Me.mnuTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTreeTables, Me.mnuTreeViews})
        Me.mnuTree.Name = "mnuTree"
        Me.mnuTree.Size = New System.Drawing.Size(153, 70)
        '
        'mnuTreeTables
        '
        Me.mnuTreeTables.Name = "mnuTreeTables"
        Me.mnuTreeTables.Size = New System.Drawing.Size(152, 22)
        Me.mnuTreeTables.Text = "Show tables"
        '
        'mnuTreeViews
        '
        Me.mnuTreeViews.Name = "mnuTreeViews"
        Me.mnuTreeViews.Size = New System.Drawing.Size(152, 22)
        Me.mnuTreeViews.Text = "Show views"
        '
        'cmdRunScript
        '
        Me.cmdRunScript.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRunScript.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdRunScript.Enabled = False
        Me.cmdRunScript.Location = New System.Drawing.Point(282, 229)
        Me.cmdRunScript.Name = "cmdRunScript"
        Me.cmdRunScript.Size = New System.Drawing.Size(100, 23)
        Me.cmdRunScript.TabIndex = 36
        Me.cmdRunScript.Text = "Run script"
        Me.cmdRunScript.UseVisualStyleBackColor = False
        '
        'cmdCommander
        '
        Me.cmdCommander.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCommander.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdCommander.Enabled = False
        Me.cmdCommander.Location = New System.Drawing.Point(282, 200)
        Me.cmdCommander.Name = "cmdCommander"
        Me.cmdCommander.Size = New System.Drawing.Size(100, 23)
        Me.cmdCommander.TabIndex = 38
        Me.cmdCommander.Text = "SQL Commander"
        Me.cmdCommander.UseVisualStyleBackColor = False
        '
        'cmdQuit
        '
        Me.cmdQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdQuit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdQuit.Location = New System.Drawing.Point(470, 229)
        Me.cmdQuit.Name = "cmdQuit"
        Me.cmdQuit.Size = New System.Drawing.Size(88, 34)
        Me.cmdQuit.TabIndex = 39
        Me.cmdQuit.Text = "Quit"
        Me.cmdQuit.UseVisualStyleBackColor = False
        '
        'F_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ClientSize = New System.Drawing.Size(567, 275)
        Me.Controls.Add(Me.cmdRunScript)
        Me.Controls.Add(Me.cmdQuit)
        Me.Controls.Add(Me.cmdCommander)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(583, 313)
        Me.Name = "F_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SQL Tool"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpAuthentication.ResumeLayout(False)
        Me.grpAuthentication.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.mnuTree.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboServers As System.Windows.Forms.ComboBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents grpAuthentication As System.Windows.Forms.GroupBox
    Friend WithEvents optWindows As System.Windows.Forms.RadioButton
    Friend WithEvents optSQL As System.Windows.Forms.RadioButton
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents lblUsername As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRunScript As System.Windows.Forms.Button
    Friend WithEvents cmdRestore As System.Windows.Forms.Button
    Friend WithEvents cmdAttach As System.Windows.Forms.Button
    Friend WithEvents cmdDrop As System.Windows.Forms.Button
    Friend WithEvents cmdBackup As System.Windows.Forms.Button
    Friend WithEvents cmdDetach As System.Windows.Forms.Button
    Friend WithEvents cmdCommander As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents cmdInfo As System.Windows.Forms.Button
    Friend WithEvents link As System.Windows.Forms.LinkLabel
    Friend WithEvents tvDB As System.Windows.Forms.TreeView
    Friend WithEvents mnuTree As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTreeTables As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTreeViews As System.Windows.Forms.ToolStripMenuItem

End Class
