<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_MessageFilter
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblNumber = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.dtFrom = New System.Windows.Forms.DateTimePicker()
        Me.dtTo = New System.Windows.Forms.DateTimePicker()
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Text = "From"
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(12, 41)
        Me.Label2.Text = "To"
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Location = New Point(12, 67)
        Me.lblNumber.Name = "lblNumber"
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(12, 93)
        Me.Label3.Text = "Message contains"
        '
        Me.lblType.AutoSize = True
        Me.lblType.Location = New Point(12, 119)
        Me.lblType.Name = "lblType"
        Me.lblType.Text = "Type"
        '
        Me.dtFrom.Checked = False
        Me.dtFrom.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtFrom.Location = New Point(130, 12)
        Me.dtFrom.Name = "dtFrom"
        Me.dtFrom.ShowCheckBox = True
        Me.dtFrom.Size = New Size(130, 20)
        Me.dtFrom.TabIndex = 0
        '
        Me.dtTo.Checked = False
        Me.dtTo.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtTo.Location = New Point(130, 38)
        Me.dtTo.Name = "dtTo"
        Me.dtTo.ShowCheckBox = True
        Me.dtTo.Size = New Size(130, 20)
        Me.dtTo.TabIndex = 1
        '
        Me.txtNumber.Location = New Point(130, 64)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New Size(200, 20)
        Me.txtNumber.TabIndex = 2
        '
        Me.txtMessage.Location = New Point(130, 90)
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.Size = New Size(200, 20)
        Me.txtMessage.TabIndex = 3
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Items.AddRange(New Object() {"", "SMS", "e-Mail"})
        Me.cboType.Location = New Point(130, 116)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New Size(100, 21)
        Me.cboType.TabIndex = 4
        '
        Me.OK_Button.Location = New Point(182, 150)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New Size(72, 23)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "OK"
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(258, 150)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New Size(72, 23)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "Cancel"
        '
        'F_MessageFilter
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = Color.FromArgb(164, 195, 235)
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(342, 184)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.Label2, Me.Label3, Me.lblNumber, Me.lblType, Me.dtFrom, Me.dtTo, Me.txtNumber, Me.txtMessage, Me.cboType, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_MessageFilter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filter messages"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents dtFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
