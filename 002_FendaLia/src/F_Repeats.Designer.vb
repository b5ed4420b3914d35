<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Repeats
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Repeats))
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSend = New System.Windows.Forms.Button
        Me.tgMessages = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.pBar = New System.Windows.Forms.ProgressBar
        CType(Me.tgMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(399, 239)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(57, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSend
        '
        Me.cmdSend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSend.Location = New System.Drawing.Point(336, 239)
        Me.cmdSend.Name = "cmdSend"
        Me.cmdSend.Size = New System.Drawing.Size(57, 23)
        Me.cmdSend.TabIndex = 4
        Me.cmdSend.Text = "Send"
        Me.cmdSend.UseVisualStyleBackColor = True
        '
        'tgMessages
        '
        Me.tgMessages.AllowColMove = False
        Me.tgMessages.AllowColSelect = False
        Me.tgMessages.AllowFilter = False
        Me.tgMessages.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.tgMessages.AllowSort = False
        Me.tgMessages.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tgMessages.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgMessages.Images.Add(CType(resources.GetObject("tgMessages.Images"), System.Drawing.Image))
        Me.tgMessages.Location = New System.Drawing.Point(12, 12)
        Me.tgMessages.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.tgMessages.Name = "tgMessages"
        Me.tgMessages.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgMessages.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgMessages.PreviewInfo.ZoomFactor = 75
        Me.tgMessages.PrintInfo.PageSettings = CType(resources.GetObject("tgMessages.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgMessages.Size = New System.Drawing.Size(444, 221)
        Me.tgMessages.TabIndex = 3
        Me.tgMessages.Text = "C1TrueDBGrid1"
        Me.tgMessages.PropBag = resources.GetString("tgMessages.PropBag")
        '
        'pBar
        '
        Me.pBar.Location = New System.Drawing.Point(12, 248)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(307, 14)
        Me.pBar.TabIndex = 6
        Me.pBar.Visible = False
        '
        'F_Repeats
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 274)
        Me.Controls.Add(Me.pBar)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSend)
        Me.Controls.Add(Me.tgMessages)
        Me.Name = "F_Repeats"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Repeating messages due"
        CType(Me.tgMessages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSend As System.Windows.Forms.Button
    Friend WithEvents tgMessages As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents pBar As System.Windows.Forms.ProgressBar
End Class
