<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Products
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Grid = New System.Windows.Forms.DataGridView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.numCost = New System.Windows.Forms.NumericUpDown()
        Me.txtDoq = New System.Windows.Forms.TextBox()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdSelect = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        Me.Grid.AllowUserToAddRows = False
        Me.Grid.AllowUserToDeleteRows = False
        Me.Grid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.Grid.Location = New Point(8, 8)
        Me.Grid.MultiSelect = False
        Me.Grid.Name = "Grid"
        Me.Grid.ReadOnly = True
        Me.Grid.RowHeadersVisible = False
        Me.Grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Grid.Size = New Size(456, 220)
        Me.Grid.TabIndex = 0
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(8, 241)
        Me.Label1.Text = "Code"
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(8, 267)
        Me.Label2.Text = "Description"
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(8, 293)
        Me.Label3.Text = "Unit cost"
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(190, 293)
        Me.Label4.Text = "per"
        '
        Me.txtCode.Location = New Point(80, 238)
        Me.txtCode.MaxLength = 20
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New Size(100, 20)
        Me.txtCode.TabIndex = 1
        '
        Me.txtDescription.Location = New Point(80, 264)
        Me.txtDescription.MaxLength = 200
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New Size(250, 20)
        Me.txtDescription.TabIndex = 2
        '
        Me.numCost.DecimalPlaces = 2
        Me.numCost.Location = New Point(80, 290)
        Me.numCost.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.numCost.Name = "numCost"
        Me.numCost.Size = New Size(100, 20)
        Me.numCost.TabIndex = 3
        Me.numCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        Me.txtDoq.Location = New Point(220, 290)
        Me.txtDoq.MaxLength = 20
        Me.txtDoq.Name = "txtDoq"
        Me.txtDoq.Size = New Size(110, 20)
        Me.txtDoq.TabIndex = 4
        '
        Me.cmdNew.Location = New Point(392, 236)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New Size(72, 23)
        Me.cmdNew.TabIndex = 5
        Me.cmdNew.Text = "New"
        '
        Me.cmdSave.Location = New Point(392, 262)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New Size(72, 23)
        Me.cmdSave.TabIndex = 6
        Me.cmdSave.Text = "Save"
        '
        Me.cmdDelete.Location = New Point(392, 288)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New Size(72, 23)
        Me.cmdDelete.TabIndex = 7
        Me.cmdDelete.Text = "Delete"
        '
        Me.cmdSelect.Location = New Point(314, 324)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New Size(72, 23)
        Me.cmdSelect.TabIndex = 8
        Me.cmdSelect.Text = "Select"
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(392, 324)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New Size(72, 23)
        Me.Cancel_Button.TabIndex = 9
        Me.Cancel_Button.Text = "Close"
        '
        'F_Products
        '
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = Color.FromArgb(164, 195, 235)
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(472, 356)
        Me.Controls.AddRange(New Control() {Me.Grid, Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.txtCode, Me.txtDescription, Me.numCost, Me.txtDoq, Me.cmdNew, Me.cmdSave, Me.cmdDelete, Me.cmdSelect, Me.Cancel_Button})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_Products"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Products and services"
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents numCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtDoq As System.Windows.Forms.TextBox
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
