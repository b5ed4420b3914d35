<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Transaction
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtDate = New System.Windows.Forms.DateTimePicker()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.txtDocNo = New System.Windows.Forms.TextBox()
        Me.numAmount = New System.Windows.Forms.NumericUpDown()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.numAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Text = "Date"
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(12, 41)
        Me.Label2.Text = "Type"
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(12, 67)
        Me.Label3.Text = "Document no"
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(12, 93)
        Me.Label4.Text = "Amount"
        '
        Me.dtDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtDate.Location = New Point(100, 12)
        Me.dtDate.Name = "dtDate"
        Me.dtDate.Size = New Size(110, 20)
        Me.dtDate.TabIndex = 0
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Items.AddRange(New Object() {"Payment"})
        Me.cboType.Location = New Point(100, 38)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New Size(110, 21)
        Me.cboType.TabIndex = 1
        '
        Me.txtDocNo.Location = New Point(100, 64)
        Me.txtDocNo.MaxLength = 30
        Me.txtDocNo.Name = "txtDocNo"
        Me.txtDocNo.Size = New Size(110, 20)
        Me.txtDocNo.TabIndex = 2
        '
        Me.numAmount.DecimalPlaces = 2
        Me.numAmount.Location = New Point(100, 90)
        Me.numAmount.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.numAmount.Name = "numAmount"
        Me.numAmount.Size = New Size(110, 20)
        Me.numAmount.TabIndex = 3
        Me.numAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        Me.OK_Button.Location = New Point(62, 124)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New Size(72, 23)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Text = "OK"
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(138, 124)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New Size(72, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Cancel"
        '
        'F_Transaction
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = Color.FromArgb(164, 195, 235)
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(222, 158)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.dtDate, Me.cboType, Me.txtDocNo, Me.numAmount, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_Transaction"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transaction"
        CType(Me.numAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents txtDocNo As System.Windows.Forms.TextBox
    Friend WithEvents numAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
