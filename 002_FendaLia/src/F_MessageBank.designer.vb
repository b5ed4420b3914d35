<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_MessageBank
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_MessageBank))
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lblSubject = New System.Windows.Forms.Label
        Me.txtCategoryName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tgMessages = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.cmdAddMessage = New System.Windows.Forms.Button
        Me.cmdEditMessage = New System.Windows.Forms.Button
        Me.cmdDeleteMessage = New System.Windows.Forms.Button
        CType(Me.tgMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button.Location = New System.Drawing.Point(491, 310)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 50
        Me.OK_Button.Text = "&Save"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(491, 339)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 51
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'lblSubject
        '
        Me.lblSubject.AutoSize = True
        Me.lblSubject.Location = New System.Drawing.Point(9, 15)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(78, 13)
        Me.lblSubject.TabIndex = 48
        Me.lblSubject.Text = "Category name"
        '
        'txtCategoryName
        '
        Me.txtCategoryName.Location = New System.Drawing.Point(93, 12)
        Me.txtCategoryName.Name = "txtCategoryName"
        Me.txtCategoryName.Size = New System.Drawing.Size(365, 20)
        Me.txtCategoryName.TabIndex = 46
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "Messages"
        '
        'tgMessages
        '
        Me.tgMessages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tgMessages.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgMessages.Images.Add(CType(resources.GetObject("tgMessages.Images"), System.Drawing.Image))
        Me.tgMessages.Location = New System.Drawing.Point(93, 39)
        Me.tgMessages.Name = "tgMessages"
        Me.tgMessages.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgMessages.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgMessages.PreviewInfo.ZoomFactor = 75
        Me.tgMessages.PrintInfo.PageSettings = CType(resources.GetObject("tgMessages.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgMessages.Size = New System.Drawing.Size(385, 297)
        Me.tgMessages.TabIndex = 54
        Me.tgMessages.Text = "C1TrueDBGrid1"
        Me.tgMessages.PropBag = resources.GetString("tgMessages.PropBag")
        '
        'cmdAddMessage
        '
        Me.cmdAddMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAddMessage.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdAddMessage.Location = New System.Drawing.Point(93, 342)
        Me.cmdAddMessage.Name = "cmdAddMessage"
        Me.cmdAddMessage.Size = New System.Drawing.Size(67, 23)
        Me.cmdAddMessage.TabIndex = 55
        Me.cmdAddMessage.Text = "Add"
        Me.cmdAddMessage.UseVisualStyleBackColor = False
        '
        'cmdEditMessage
        '
        Me.cmdEditMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdEditMessage.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdEditMessage.Location = New System.Drawing.Point(166, 342)
        Me.cmdEditMessage.Name = "cmdEditMessage"
        Me.cmdEditMessage.Size = New System.Drawing.Size(67, 23)
        Me.cmdEditMessage.TabIndex = 56
        Me.cmdEditMessage.Text = "Edit"
        Me.cmdEditMessage.UseVisualStyleBackColor = False
        '
        'cmdDeleteMessage
        '
        Me.cmdDeleteMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDeleteMessage.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdDeleteMessage.Location = New System.Drawing.Point(239, 342)
        Me.cmdDeleteMessage.Name = "cmdDeleteMessage"
        Me.cmdDeleteMessage.Size = New System.Drawing.Size(67, 23)
        Me.cmdDeleteMessage.TabIndex = 57
        Me.cmdDeleteMessage.Text = "Delete"
        Me.cmdDeleteMessage.UseVisualStyleBackColor = False
        '
        'F_MessageBank
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(570, 374)
        Me.Controls.Add(Me.cmdDeleteMessage)
        Me.Controls.Add(Me.cmdEditMessage)
        Me.Controls.Add(Me.cmdAddMessage)
        Me.Controls.Add(Me.tgMessages)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.lblSubject)
        Me.Controls.Add(Me.txtCategoryName)
        Me.Name = "F_MessageBank"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Message bank"
        CType(Me.tgMessages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents txtCategoryName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tgMessages As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cmdAddMessage As System.Windows.Forms.Button
    Friend WithEvents cmdEditMessage As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteMessage As System.Windows.Forms.Button

End Class
