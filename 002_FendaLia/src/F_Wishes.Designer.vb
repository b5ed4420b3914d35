<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Wishes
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

    'Required by the Windows Forms Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.txtBody = New System.Windows.Forms.TextBox
        Me.mnuColumns = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.cmdTemplate = New System.Windows.Forms.Button
        Me.txtTime = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtEnd = New C1.Win.C1Input.C1DateEdit
        Me.Label5 = New System.Windows.Forms.Label
        Me.dtStart = New C1.Win.C1Input.C1DateEdit
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboMerge = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.lblRecordCount = New System.Windows.Forms.Label
        CType(Me.txtTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtBody
        '
        Me.txtBody.ContextMenuStrip = Me.mnuColumns
        Me.txtBody.Location = New System.Drawing.Point(106, 145)
        Me.txtBody.MaxLength = 160
        Me.txtBody.Multiline = True
        Me.txtBody.Name = "txtBody"
        Me.txtBody.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBody.Size = New System.Drawing.Size(349, 134)
        Me.txtBody.TabIndex = 2
        '
        'mnuColumns
        '
        Me.mnuColumns.Name = "mnuColumns"
        Me.mnuColumns.Size = New System.Drawing.Size(61, 4)
        Me.mnuColumns.Text = "Insert field"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 145)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Body"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button.Location = New System.Drawing.Point(312, 300)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 12
        Me.OK_Button.Text = "&Send"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(388, 300)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 13
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'cmdTemplate
        '
        Me.cmdTemplate.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdTemplate.Location = New System.Drawing.Point(367, 115)
        Me.cmdTemplate.Name = "cmdTemplate"
        Me.cmdTemplate.Size = New System.Drawing.Size(88, 24)
        Me.cmdTemplate.TabIndex = 15
        Me.cmdTemplate.Text = "Use template"
        Me.cmdTemplate.UseVisualStyleBackColor = False
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(106, 92)
        Me.txtTime.Maximum = New Decimal(New Integer() {22, 0, 0, 0})
        Me.txtTime.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(45, 20)
        Me.txtTime.TabIndex = 51
        Me.txtTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtTime.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(157, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "'o clock on birthday"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 13)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Send messages at "
        '
        'dtEnd
        '
        Me.dtEnd.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtEnd.DisplayFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEnd.DisplayFormat.NullText = "Not Set"
        Me.dtEnd.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtEnd.EditFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtEnd.EditFormat.NullText = "Not Set"
        Me.dtEnd.EmptyAsNull = True
        Me.dtEnd.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtEnd.Location = New System.Drawing.Point(354, 12)
        Me.dtEnd.MinShortYear = 1
        Me.dtEnd.Name = "dtEnd"
        Me.dtEnd.NullText = "Unknown"
        Me.dtEnd.Size = New System.Drawing.Size(101, 20)
        Me.dtEnd.TabIndex = 48
        Me.dtEnd.Tag = Nothing
        Me.dtEnd.UseColumnStyles = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(198, 32)
        Me.Label5.TabIndex = 47
        Me.Label5.Text = "Schedule messages to be sent to recipents having their birthday between"
        '
        'dtStart
        '
        Me.dtStart.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtStart.DisplayFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStart.DisplayFormat.NullText = "Not Set"
        Me.dtStart.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtStart.EditFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtStart.EditFormat.NullText = "Not Set"
        Me.dtStart.EmptyAsNull = True
        Me.dtStart.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtStart.Location = New System.Drawing.Point(216, 12)
        Me.dtStart.MinShortYear = 1
        Me.dtStart.Name = "dtStart"
        Me.dtStart.NullText = "Unknown"
        Me.dtStart.Size = New System.Drawing.Size(101, 20)
        Me.dtStart.TabIndex = 46
        Me.dtStart.Tag = Nothing
        Me.dtStart.UseColumnStyles = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(323, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(25, 13)
        Me.Label6.TabIndex = 45
        Me.Label6.Text = "and"
        '
        'cboMerge
        '
        Me.cboMerge.FormattingEnabled = True
        Me.cboMerge.Location = New System.Drawing.Point(106, 118)
        Me.cboMerge.Name = "cboMerge"
        Me.cboMerge.Size = New System.Drawing.Size(187, 21)
        Me.cboMerge.TabIndex = 53
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 121)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "Insert merge field"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(103, 282)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(58, 13)
        Me.lblCount.TabIndex = 54
        Me.lblCount.Text = "At x of 160"
        '
        'lblRecordCount
        '
        Me.lblRecordCount.AutoSize = True
        Me.lblRecordCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecordCount.Location = New System.Drawing.Point(103, 56)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(173, 16)
        Me.lblRecordCount.TabIndex = 55
        Me.lblRecordCount.Text = "0 messages will be sent"
        '
        'F_Wishes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(467, 331)
        Me.Controls.Add(Me.lblRecordCount)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.cboMerge)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtTime)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dtEnd)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dtStart)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.cmdTemplate)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.txtBody)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_Wishes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Send birthday wishes"
        CType(Me.txtTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtBody As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents mnuColumns As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmdTemplate As System.Windows.Forms.Button
    Friend WithEvents txtTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtEnd As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtStart As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboMerge As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblRecordCount As System.Windows.Forms.Label

End Class
