<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Import
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblRows = New System.Windows.Forms.Label()
        Me.txtDSN = New System.Windows.Forms.TextBox()
        Me.cmdDSN = New System.Windows.Forms.Button()
        Me.cboTable = New System.Windows.Forms.ComboBox()
        Me.cmdRead = New System.Windows.Forms.Button()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.colContacts = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSource = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(8, 13)
        Me.Label1.Text = "Data source"
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(8, 39)
        Me.Label2.Text = "Table"
        '
        Me.lblRows.Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Left, AnchorStyles)
        Me.lblRows.AutoSize = True
        Me.lblRows.Location = New Point(8, 369)
        Me.lblRows.Name = "lblRows"
        '
        Me.txtDSN.Location = New Point(80, 10)
        Me.txtDSN.Name = "txtDSN"
        Me.txtDSN.ReadOnly = True
        Me.txtDSN.Size = New Size(200, 20)
        Me.txtDSN.TabIndex = 0
        '
        Me.cmdDSN.Location = New Point(286, 8)
        Me.cmdDSN.Name = "cmdDSN"
        Me.cmdDSN.Size = New Size(30, 23)
        Me.cmdDSN.TabIndex = 1
        Me.cmdDSN.Text = "..."
        '
        Me.cboTable.Location = New Point(80, 36)
        Me.cboTable.Name = "cboTable"
        Me.cboTable.Size = New Size(200, 21)
        Me.cboTable.TabIndex = 2
        '
        Me.cmdRead.Location = New Point(286, 35)
        Me.cmdRead.Name = "cmdRead"
        Me.cmdRead.Size = New Size(60, 23)
        Me.cmdRead.TabIndex = 3
        Me.cmdRead.Text = "Read"
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.Anchor = CType(AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, AnchorStyles)
        Me.Grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Grid.Columns.AddRange(New DataGridViewColumn() {Me.colContacts, Me.colSource})
        Me.Grid.Location = New Point(8, 64)
        Me.Grid.Name = "Grid"
        Me.Grid.RowHeadersVisible = False
        Me.Grid.Size = New Size(356, 290)
        Me.Grid.TabIndex = 4
        '
        Me.colContacts.HeaderText = "Contacts column"
        Me.colContacts.Name = "colContacts"
        Me.colContacts.ReadOnly = True
        '
        Me.colSource.HeaderText = "Source column"
        Me.colSource.Name = "colSource"
        '
        Me.cmdImport.Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Right, AnchorStyles)
        Me.cmdImport.Location = New Point(214, 364)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New Size(72, 23)
        Me.cmdImport.TabIndex = 5
        Me.cmdImport.Text = "Import"
        '
        Me.Cancel_Button.Anchor = CType(AnchorStyles.Bottom Or AnchorStyles.Right, AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(292, 364)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New Size(72, 23)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Close"
        '
        'F_Import
        '
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = Color.FromArgb(164, 195, 235)
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(372, 396)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.Label2, Me.lblRows, Me.txtDSN, Me.cmdDSN, Me.cboTable, Me.cmdRead, Me.Grid, Me.cmdImport, Me.Cancel_Button})
        Me.MinimizeBox = False
        Me.Name = "F_Import"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import contacts"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblRows As System.Windows.Forms.Label
    Friend WithEvents txtDSN As System.Windows.Forms.TextBox
    Friend WithEvents cmdDSN As System.Windows.Forms.Button
    Friend WithEvents cboTable As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRead As System.Windows.Forms.Button
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents colContacts As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSource As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
