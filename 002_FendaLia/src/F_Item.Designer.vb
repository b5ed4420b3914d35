<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Item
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
        Me.lblProduct = New System.Windows.Forms.Label
        Me.lblUnits = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.numCost = New C1.Win.C1Input.C1NumericEdit
        Me.numQty = New System.Windows.Forms.NumericUpDown
        Me.cmdProdAdd = New System.Windows.Forms.Button
        Me.lblDoq = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.chkBillable = New System.Windows.Forms.CheckBox
        CType(Me.numCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button.Location = New System.Drawing.Point(386, 85)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(85, 29)
        Me.OK_Button.TabIndex = 7
        Me.OK_Button.Text = "&OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(477, 85)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(85, 29)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Product / Service"
        '
        'lblProduct
        '
        Me.lblProduct.AutoEllipsis = True
        Me.lblProduct.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProduct.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProduct.Location = New System.Drawing.Point(124, 9)
        Me.lblProduct.Name = "lblProduct"
        Me.lblProduct.Size = New System.Drawing.Size(378, 18)
        Me.lblProduct.TabIndex = 9
        Me.lblProduct.Text = "Product / Service"
        '
        'lblUnits
        '
        Me.lblUnits.AutoSize = True
        Me.lblUnits.Location = New System.Drawing.Point(13, 58)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(39, 13)
        Me.lblUnits.TabIndex = 10
        Me.lblUnits.Text = "# units"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Unit cost"
        '
        'numCost
        '
        Me.numCost.FormatType = C1.Win.C1Input.FormatTypeEnum.GeneralNumber
        Me.numCost.Location = New System.Drawing.Point(124, 30)
        Me.numCost.Name = "numCost"
        Me.numCost.Size = New System.Drawing.Size(132, 20)
        Me.numCost.TabIndex = 12
        Me.numCost.Tag = Nothing
        Me.numCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCost.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'numQty
        '
        Me.numQty.Location = New System.Drawing.Point(169, 56)
        Me.numQty.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numQty.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numQty.Name = "numQty"
        Me.numQty.Size = New System.Drawing.Size(67, 20)
        Me.numQty.TabIndex = 13
        Me.numQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numQty.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdProdAdd
        '
        Me.cmdProdAdd.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdProdAdd.Location = New System.Drawing.Point(508, 4)
        Me.cmdProdAdd.Name = "cmdProdAdd"
        Me.cmdProdAdd.Size = New System.Drawing.Size(54, 24)
        Me.cmdProdAdd.TabIndex = 14
        Me.cmdProdAdd.Text = "Browse"
        Me.cmdProdAdd.UseVisualStyleBackColor = False
        '
        'lblDoq
        '
        Me.lblDoq.AutoSize = True
        Me.lblDoq.Location = New System.Drawing.Point(262, 33)
        Me.lblDoq.Name = "lblDoq"
        Me.lblDoq.Size = New System.Drawing.Size(12, 13)
        Me.lblDoq.TabIndex = 15
        Me.lblDoq.Text = "/"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Total"
        '
        'lblTotal
        '
        Me.lblTotal.AutoEllipsis = True
        Me.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(104, 84)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(118, 18)
        Me.lblTotal.TabIndex = 17
        Me.lblTotal.Text = "R 0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkBillable
        '
        Me.chkBillable.AutoSize = True
        Me.chkBillable.Checked = True
        Me.chkBillable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBillable.Location = New System.Drawing.Point(228, 85)
        Me.chkBillable.Name = "chkBillable"
        Me.chkBillable.Size = New System.Drawing.Size(59, 17)
        Me.chkBillable.TabIndex = 18
        Me.chkBillable.Text = "Billable"
        Me.chkBillable.UseVisualStyleBackColor = True
        '
        'F_Item
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(574, 126)
        Me.Controls.Add(Me.chkBillable)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblDoq)
        Me.Controls.Add(Me.cmdProdAdd)
        Me.Controls.Add(Me.numQty)
        Me.Controls.Add(Me.numCost)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.lblProduct)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Name = "F_Item"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Item detail"
        CType(Me.numCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblProduct As System.Windows.Forms.Label
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents numCost As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents numQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdProdAdd As System.Windows.Forms.Button
    Friend WithEvents lblDoq As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents chkBillable As System.Windows.Forms.CheckBox

End Class
