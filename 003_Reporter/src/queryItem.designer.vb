<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class queryItem
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.cboCondition = New System.Windows.Forms.ComboBox()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.dtDate1 = New System.Windows.Forms.DateTimePicker()
        Me.dtDate2 = New System.Windows.Forms.DateTimePicker()
        Me.lblAnd = New System.Windows.Forms.Label()
        Me.cmdClear = New System.Windows.Forms.Button()
        Me.txtNo1 = New System.Windows.Forms.TextBox()
        Me.txtNo2 = New System.Windows.Forms.TextBox()
        Me.cboPickList = New CodeCombo(Me.components)
        Me.lblColumnName = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cboCondition
        '
        Me.cboCondition.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboCondition.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCondition.FormattingEnabled = True
        Me.cboCondition.Location = New System.Drawing.Point(57, 1)
        Me.cboCondition.Name = "cboCondition"
        Me.cboCondition.Size = New System.Drawing.Size(127, 21)
        Me.cboCondition.TabIndex = 1
        '
        'txtText
        '
        Me.txtText.Location = New System.Drawing.Point(190, 28)
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(203, 20)
        Me.txtText.TabIndex = 2
        '
        'dtDate1
        '
        Me.dtDate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtDate1.Location = New System.Drawing.Point(190, 2)
        Me.dtDate1.Name = "dtDate1"
        Me.dtDate1.Size = New System.Drawing.Size(83, 20)
        Me.dtDate1.TabIndex = 3
        '
        'dtDate2
        '
        Me.dtDate2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtDate2.Location = New System.Drawing.Point(310, 2)
        Me.dtDate2.Name = "dtDate2"
        Me.dtDate2.Size = New System.Drawing.Size(83, 20)
        Me.dtDate2.TabIndex = 4
        '
        'lblAnd
        '
        Me.lblAnd.Location = New System.Drawing.Point(275, 4)
        Me.lblAnd.Name = "lblAnd"
        Me.lblAnd.Size = New System.Drawing.Size(29, 16)
        Me.lblAnd.TabIndex = 5
        Me.lblAnd.Text = "en|and"
        Me.lblAnd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdClear
        '
        Me.cmdClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdClear.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.Location = New System.Drawing.Point(3, 0)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(49, 21)
        Me.cmdClear.TabIndex = 6
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'txtNo1
        '
        Me.txtNo1.Location = New System.Drawing.Point(190, 81)
        Me.txtNo1.Name = "txtNo1"
        Me.txtNo1.Size = New System.Drawing.Size(83, 20)
        Me.txtNo1.TabIndex = 8
        Me.txtNo1.Visible = False
        '
        'txtNo2
        '
        Me.txtNo2.Location = New System.Drawing.Point(310, 81)
        Me.txtNo2.Name = "txtNo2"
        Me.txtNo2.Size = New System.Drawing.Size(83, 20)
        Me.txtNo2.TabIndex = 9
        Me.txtNo2.Visible = False
        '
        'cboPickList
        '
        Me.cboPickList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.cboPickList.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboPickList.Category = Nothing
        Me.cboPickList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPickList.FormattingEnabled = True
        Me.cboPickList.Location = New System.Drawing.Point(190, 54)
        Me.cboPickList.Name = "cboPickList"
        Me.cboPickList.Size = New System.Drawing.Size(203, 21)
        Me.cboPickList.TabIndex = 7
        '
        'lblColumnName
        '
        Me.lblColumnName.AutoSize = True
        Me.lblColumnName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColumnName.Location = New System.Drawing.Point(7, 35)
        Me.lblColumnName.Name = "lblColumnName"
        Me.lblColumnName.Size = New System.Drawing.Size(45, 13)
        Me.lblColumnName.TabIndex = 10
        Me.lblColumnName.Text = "Label1"
        '
        'queryItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblColumnName)
        Me.Controls.Add(Me.txtNo2)
        Me.Controls.Add(Me.txtNo1)
        Me.Controls.Add(Me.cboPickList)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.lblAnd)
        Me.Controls.Add(Me.dtDate2)
        Me.Controls.Add(Me.dtDate1)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.cboCondition)
        Me.MaximumSize = New System.Drawing.Size(398, 22)
        Me.MinimumSize = New System.Drawing.Size(398, 22)
        Me.Name = "queryItem"
        Me.Size = New System.Drawing.Size(398, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboCondition As System.Windows.Forms.ComboBox
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents dtDate1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtDate2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAnd As System.Windows.Forms.Label
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cboPickList As Reporter.CodeCombo
    Friend WithEvents txtNo1 As System.Windows.Forms.TextBox
    Friend WithEvents txtNo2 As System.Windows.Forms.TextBox
    Friend WithEvents lblColumnName As System.Windows.Forms.Label

End Class
