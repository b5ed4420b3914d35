<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_SMS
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmdTemplate = New System.Windows.Forms.Button()
        Me.dtDOB = New C1.Win.C1Input.C1DateEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboMerge = New System.Windows.Forms.ComboBox()
        Me.txtBody = New System.Windows.Forms.TextBox()
        Me.cmdSaveTemplate = New System.Windows.Forms.Button()
        CType(Me.dtDOB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(60, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Body"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button.Location = New System.Drawing.Point(347, 196)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 25)
        Me.OK_Button.TabIndex = 12
        Me.OK_Button.Text = "Send"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(423, 196)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 25)
        Me.Cancel_Button.TabIndex = 13
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'cmdTemplate
        '
        Me.cmdTemplate.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdTemplate.Location = New System.Drawing.Point(355, 9)
        Me.cmdTemplate.Name = "cmdTemplate"
        Me.cmdTemplate.Size = New System.Drawing.Size(136, 24)
        Me.cmdTemplate.TabIndex = 15
        Me.cmdTemplate.Text = "Use template"
        Me.cmdTemplate.UseVisualStyleBackColor = False
        '
        'dtDOB
        '
        Me.dtDOB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtDOB.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.dtDOB.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDOB.DisplayFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDOB.DisplayFormat.NullText = "Not Set"
        Me.dtDOB.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDOB.EditFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDOB.EditFormat.NullText = "Not Set"
        Me.dtDOB.EmptyAsNull = True
        Me.dtDOB.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        Me.dtDOB.Location = New System.Drawing.Point(145, 197)
        Me.dtDOB.MinShortYear = 1
        Me.dtDOB.Name = "dtDOB"
        Me.dtDOB.NullText = "Unknown"
        Me.dtDOB.Size = New System.Drawing.Size(137, 20)
        Me.dtDOB.TabIndex = 36
        Me.dtDOB.Tag = Nothing
        Me.dtDOB.UseColumnStyles = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 200)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 13)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Send date and time"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(344, 132)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(58, 13)
        Me.lblCount.TabIndex = 40
        Me.lblCount.Text = "At x of 160"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = "Insert merge field"
        '
        'cboMerge
        '
        Me.cboMerge.FormattingEnabled = True
        Me.cboMerge.Location = New System.Drawing.Point(127, 12)
        Me.cboMerge.Name = "cboMerge"
        Me.cboMerge.Size = New System.Drawing.Size(187, 21)
        Me.cboMerge.TabIndex = 42
        '
        'txtBody
        '
        Me.txtBody.Location = New System.Drawing.Point(127, 39)
        Me.txtBody.Multiline = True
        Me.txtBody.Name = "txtBody"
        Me.txtBody.Size = New System.Drawing.Size(339, 90)
        Me.txtBody.TabIndex = 43
        '
        'cmdSaveTemplate
        '
        Me.cmdSaveTemplate.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdSaveTemplate.Location = New System.Drawing.Point(314, 158)
        Me.cmdSaveTemplate.Name = "cmdSaveTemplate"
        Me.cmdSaveTemplate.Size = New System.Drawing.Size(176, 24)
        Me.cmdSaveTemplate.TabIndex = 44
        Me.cmdSaveTemplate.Text = "Save as template"
        Me.cmdSaveTemplate.UseVisualStyleBackColor = False
        '
        'F_SMS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(502, 233)
        Me.Controls.Add(Me.cmdSaveTemplate)
        Me.Controls.Add(Me.dtDOB)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtBody)
        Me.Controls.Add(Me.cboMerge)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.cmdTemplate)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_SMS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SMS Message"
        CType(Me.dtDOB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmdTemplate As System.Windows.Forms.Button
    Friend WithEvents dtDOB As C1.Win.C1Input.C1DateEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboMerge As System.Windows.Forms.ComboBox
    Friend WithEvents txtBody As System.Windows.Forms.TextBox
    Friend WithEvents cmdSaveTemplate As System.Windows.Forms.Button

End Class
