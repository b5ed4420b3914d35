<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_DSN
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.tcDSN = New System.Windows.Forms.TabControl
        Me.tpUser = New System.Windows.Forms.TabPage
        Me.lstUser = New System.Windows.Forms.ListBox
        Me.tpSystem = New System.Windows.Forms.TabPage
        Me.lstSystem = New System.Windows.Forms.ListBox
        Me.tcDSN.SuspendLayout()
        Me.tpUser.SuspendLayout()
        Me.tpSystem.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(57, 258)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(133, 258)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'tcDSN
        '
        Me.tcDSN.Controls.Add(Me.tpUser)
        Me.tcDSN.Controls.Add(Me.tpSystem)
        Me.tcDSN.Location = New System.Drawing.Point(4, 4)
        Me.tcDSN.Name = "tcDSN"
        Me.tcDSN.SelectedIndex = 0
        Me.tcDSN.Size = New System.Drawing.Size(196, 248)
        Me.tcDSN.TabIndex = 1
        '
        'tpUser
        '
        Me.tpUser.Controls.Add(Me.lstUser)
        Me.tpUser.Location = New System.Drawing.Point(4, 22)
        Me.tpUser.Name = "tpUser"
        Me.tpUser.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUser.Size = New System.Drawing.Size(188, 222)
        Me.tpUser.TabIndex = 0
        Me.tpUser.Text = "User DSN"
        Me.tpUser.UseVisualStyleBackColor = True
        '
        'lstUser
        '
        Me.lstUser.FormattingEnabled = True
        Me.lstUser.Location = New System.Drawing.Point(4, 4)
        Me.lstUser.Name = "lstUser"
        Me.lstUser.Size = New System.Drawing.Size(180, 212)
        Me.lstUser.TabIndex = 0
        '
        'tpSystem
        '
        Me.tpSystem.Controls.Add(Me.lstSystem)
        Me.tpSystem.Location = New System.Drawing.Point(4, 22)
        Me.tpSystem.Name = "tpSystem"
        Me.tpSystem.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSystem.Size = New System.Drawing.Size(188, 222)
        Me.tpSystem.TabIndex = 1
        Me.tpSystem.Text = "System DSN"
        Me.tpSystem.UseVisualStyleBackColor = True
        '
        'lstSystem
        '
        Me.lstSystem.FormattingEnabled = True
        Me.lstSystem.Location = New System.Drawing.Point(4, 4)
        Me.lstSystem.Name = "lstSystem"
        Me.lstSystem.Size = New System.Drawing.Size(180, 212)
        Me.lstSystem.TabIndex = 1
        '
        'F_DSN
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(205, 285)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.tcDSN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_DSN"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Datasources"
        Me.tcDSN.ResumeLayout(False)
        Me.tpUser.ResumeLayout(False)
        Me.tpSystem.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents tcDSN As System.Windows.Forms.TabControl
    Friend WithEvents tpUser As System.Windows.Forms.TabPage
    Friend WithEvents tpSystem As System.Windows.Forms.TabPage
    Friend WithEvents lstUser As System.Windows.Forms.ListBox
    Friend WithEvents lstSystem As System.Windows.Forms.ListBox

End Class
