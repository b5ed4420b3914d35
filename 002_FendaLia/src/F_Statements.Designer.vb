<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Statements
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
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.rbAll = New System.Windows.Forms.RadioButton
        Me.rbNonZero = New System.Windows.Forms.RadioButton
        Me.rbDebit = New System.Windows.Forms.RadioButton
        Me.rbCredit = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.dtFrom = New C1.Win.C1Input.C1DateEdit
        Me.dtTo = New C1.Win.C1Input.C1DateEdit
        CType(Me.dtFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.Location = New System.Drawing.Point(217, 104)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(67, 24)
        Me.cmdOK.TabIndex = 15
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(290, 104)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(67, 24)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "Cancel"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'rbAll
        '
        Me.rbAll.AutoSize = True
        Me.rbAll.Location = New System.Drawing.Point(12, 8)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Size = New System.Drawing.Size(82, 17)
        Me.rbAll.TabIndex = 16
        Me.rbAll.TabStop = True
        Me.rbAll.Text = "All balances"
        Me.rbAll.UseVisualStyleBackColor = True
        '
        'rbNonZero
        '
        Me.rbNonZero.AutoSize = True
        Me.rbNonZero.Location = New System.Drawing.Point(12, 31)
        Me.rbNonZero.Name = "rbNonZero"
        Me.rbNonZero.Size = New System.Drawing.Size(126, 17)
        Me.rbNonZero.TabIndex = 17
        Me.rbNonZero.TabStop = True
        Me.rbNonZero.Text = "All non-zero balances"
        Me.rbNonZero.UseVisualStyleBackColor = True
        '
        'rbDebit
        '
        Me.rbDebit.AutoSize = True
        Me.rbDebit.Checked = True
        Me.rbDebit.Location = New System.Drawing.Point(12, 54)
        Me.rbDebit.Name = "rbDebit"
        Me.rbDebit.Size = New System.Drawing.Size(118, 17)
        Me.rbDebit.TabIndex = 18
        Me.rbDebit.TabStop = True
        Me.rbDebit.Text = "Debit balances only"
        Me.rbDebit.UseVisualStyleBackColor = True
        '
        'rbCredit
        '
        Me.rbCredit.AutoSize = True
        Me.rbCredit.Location = New System.Drawing.Point(12, 77)
        Me.rbCredit.Name = "rbCredit"
        Me.rbCredit.Size = New System.Drawing.Size(120, 17)
        Me.rbCredit.TabIndex = 19
        Me.rbCredit.TabStop = True
        Me.rbCredit.Text = "Credit balances only"
        Me.rbCredit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(174, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "From"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(174, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "To"
        '
        'dtFrom
        '
        Me.dtFrom.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtFrom.DisplayFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtFrom.DisplayFormat.NullText = "Not Set"
        Me.dtFrom.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtFrom.EditFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtFrom.EditFormat.NullText = "Not Set"
        Me.dtFrom.EmptyAsNull = True
        Me.dtFrom.Location = New System.Drawing.Point(217, 31)
        Me.dtFrom.MinShortYear = 1
        Me.dtFrom.Name = "dtFrom"
        Me.dtFrom.NullText = "Unknown"
        Me.dtFrom.Size = New System.Drawing.Size(144, 20)
        Me.dtFrom.TabIndex = 22
        Me.dtFrom.Tag = Nothing
        Me.dtFrom.UseColumnStyles = False
        '
        'dtTo
        '
        Me.dtTo.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtTo.DisplayFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtTo.DisplayFormat.NullText = "Not Set"
        Me.dtTo.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtTo.EditFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtTo.EditFormat.NullText = "Not Set"
        Me.dtTo.EmptyAsNull = True
        Me.dtTo.Location = New System.Drawing.Point(217, 56)
        Me.dtTo.MinShortYear = 1
        Me.dtTo.Name = "dtTo"
        Me.dtTo.NullText = "Unknown"
        Me.dtTo.Size = New System.Drawing.Size(144, 20)
        Me.dtTo.TabIndex = 23
        Me.dtTo.Tag = Nothing
        Me.dtTo.UseColumnStyles = False
        '
        'F_Statements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(369, 140)
        Me.ControlBox = False
        Me.Controls.Add(Me.dtTo)
        Me.Controls.Add(Me.dtFrom)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rbCredit)
        Me.Controls.Add(Me.rbDebit)
        Me.Controls.Add(Me.rbNonZero)
        Me.Controls.Add(Me.rbAll)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_Statements"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select statement type"
        CType(Me.dtFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbNonZero As System.Windows.Forms.RadioButton
    Friend WithEvents rbDebit As System.Windows.Forms.RadioButton
    Friend WithEvents rbCredit As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtFrom As C1.Win.C1Input.C1DateEdit
    Friend WithEvents dtTo As C1.Win.C1Input.C1DateEdit
End Class
