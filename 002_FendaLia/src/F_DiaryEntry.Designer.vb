<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_DiaryEntry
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
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkReminder = New System.Windows.Forms.CheckBox
        Me.lblNumber = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtApptDate = New C1.Win.C1Input.C1DateEdit
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtContact = New System.Windows.Forms.TextBox
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.txtNumber = New System.Windows.Forms.TextBox
        Me.txtMessage = New System.Windows.Forms.TextBox
        Me.txtReminderDate = New C1.Win.C1Input.C1DateEdit
        Me.cmdTemplate = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.txtApptDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtReminderDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button.Location = New System.Drawing.Point(372, 479)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(445, 479)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Appointment with"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(72, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "on"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(60, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "about"
        '
        'chkReminder
        '
        Me.chkReminder.AutoSize = True
        Me.chkReminder.Location = New System.Drawing.Point(100, 192)
        Me.chkReminder.Name = "chkReminder"
        Me.chkReminder.Size = New System.Drawing.Size(94, 17)
        Me.chkReminder.TabIndex = 6
        Me.chkReminder.Text = "Send reminder"
        Me.chkReminder.UseVisualStyleBackColor = True
        '
        'lblNumber
        '
        Me.lblNumber.AutoSize = True
        Me.lblNumber.Location = New System.Drawing.Point(36, 257)
        Me.lblNumber.Name = "lblNumber"
        Me.lblNumber.Size = New System.Drawing.Size(58, 13)
        Me.lblNumber.TabIndex = 7
        Me.lblNumber.Text = "To number"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(41, 311)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Message"
        '
        'txtApptDate
        '
        Me.txtApptDate.Calendar.DayNameLength = 2
        Me.txtApptDate.Calendar.DayNamesFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtApptDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtApptDate.Calendar.TitleFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtApptDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.txtApptDate.FormatType = CType(24, C1.Win.C1Input.FormatTypeEnum)
        Me.txtApptDate.Location = New System.Drawing.Point(100, 28)
        Me.txtApptDate.Name = "txtApptDate"
        Me.txtApptDate.Size = New System.Drawing.Size(168, 20)
        Me.txtApptDate.TabIndex = 9
        Me.txtApptDate.Tag = Nothing
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(76, 224)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "on"
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(100, 4)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(260, 20)
        Me.txtContact.TabIndex = 12
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(100, 52)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(260, 20)
        Me.txtSubject.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(44, 84)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Notes"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(100, 80)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(260, 100)
        Me.txtNotes.TabIndex = 15
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(100, 253)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(260, 20)
        Me.txtNumber.TabIndex = 16
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(100, 311)
        Me.txtMessage.MaxLength = 155
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.ShortcutsEnabled = False
        Me.txtMessage.Size = New System.Drawing.Size(408, 157)
        Me.txtMessage.TabIndex = 17
        '
        'txtReminderDate
        '
        Me.txtReminderDate.Calendar.DayNameLength = 2
        Me.txtReminderDate.Calendar.DayNamesFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtReminderDate.Calendar.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtReminderDate.Calendar.TitleFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.txtReminderDate.Calendar.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2007Blue
        Me.txtReminderDate.FormatType = CType(24, C1.Win.C1Input.FormatTypeEnum)
        Me.txtReminderDate.Location = New System.Drawing.Point(100, 221)
        Me.txtReminderDate.Name = "txtReminderDate"
        Me.txtReminderDate.Size = New System.Drawing.Size(168, 20)
        Me.txtReminderDate.TabIndex = 18
        Me.txtReminderDate.Tag = Nothing
        '
        'cmdTemplate
        '
        Me.cmdTemplate.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdTemplate.Location = New System.Drawing.Point(420, 281)
        Me.cmdTemplate.Name = "cmdTemplate"
        Me.cmdTemplate.Size = New System.Drawing.Size(88, 24)
        Me.cmdTemplate.TabIndex = 19
        Me.cmdTemplate.Text = "Use template"
        Me.cmdTemplate.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Yellow
        Me.Label4.Location = New System.Drawing.Point(101, 295)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(285, 13)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Right click on message to insert appointment date and time"
        '
        'F_DiaryEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(520, 510)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdTemplate)
        Me.Controls.Add(Me.txtReminderDate)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtSubject)
        Me.Controls.Add(Me.txtContact)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtApptDate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblNumber)
        Me.Controls.Add(Me.chkReminder)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_DiaryEntry"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Diary entry"
        CType(Me.txtApptDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtReminderDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkReminder As System.Windows.Forms.CheckBox
    Friend WithEvents lblNumber As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtApptDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents txtReminderDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents cmdTemplate As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
