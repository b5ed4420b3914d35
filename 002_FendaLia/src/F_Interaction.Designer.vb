<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Interaction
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Interaction))
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtContact = New System.Windows.Forms.TextBox
        Me.dtDate = New C1.Win.C1Input.C1DateEdit
        Me.cboAgent = New System.Windows.Forms.ComboBox
        Me.cboType = New System.Windows.Forms.ComboBox
        Me.tgProds = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.txtDetail = New System.Windows.Forms.TextBox
        Me.cmdProdAdd = New System.Windows.Forms.Button
        Me.cmdProdEdit = New System.Windows.Forms.Button
        Me.cmdProdDelete = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtActionDate = New System.Windows.Forms.TextBox
        Me.cmdAppointment = New System.Windows.Forms.Button
        Me.txtAction = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdDocEdit = New System.Windows.Forms.Button
        Me.tgDocuments = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.cmdDocDelete = New System.Windows.Forms.Button
        Me.cmdDocAdd = New System.Windows.Forms.Button
        Me.cmdInvoice = New System.Windows.Forms.Button
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tgProds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.tgDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button.Location = New System.Drawing.Point(582, 442)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(85, 29)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "&Save"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(582, 477)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(85, 29)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(487, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Agent"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Contact"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(487, 35)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Type"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Detail"
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(81, 6)
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(198, 20)
        Me.txtContact.TabIndex = 0
        '
        'dtDate
        '
        Me.dtDate.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.LongDate
        Me.dtDate.DisplayFormat.Inherit = CType(((((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) _
                    Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull) _
                    Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
                    Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.LongDate
        Me.dtDate.EditFormat.Inherit = CType(((((C1.Win.C1Input.FormatInfoInheritFlags.CustomFormat Or C1.Win.C1Input.FormatInfoInheritFlags.NullText) _
                    Or C1.Win.C1Input.FormatInfoInheritFlags.EmptyAsNull) _
                    Or C1.Win.C1Input.FormatInfoInheritFlags.TrimStart) _
                    Or C1.Win.C1Input.FormatInfoInheritFlags.TrimEnd), C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDate.Location = New System.Drawing.Point(81, 32)
        Me.dtDate.Name = "dtDate"
        Me.dtDate.Size = New System.Drawing.Size(114, 20)
        Me.dtDate.TabIndex = 1
        Me.dtDate.Tag = Nothing
        '
        'cboAgent
        '
        Me.cboAgent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAgent.FormattingEnabled = True
        Me.cboAgent.Location = New System.Drawing.Point(546, 5)
        Me.cboAgent.Name = "cboAgent"
        Me.cboAgent.Size = New System.Drawing.Size(121, 21)
        Me.cboAgent.TabIndex = 2
        '
        'cboType
        '
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(546, 31)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(121, 21)
        Me.cboType.TabIndex = 3
        '
        'tgProds
        '
        Me.tgProds.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgProds.Images.Add(CType(resources.GetObject("tgProds.Images"), System.Drawing.Image))
        Me.tgProds.Location = New System.Drawing.Point(10, 19)
        Me.tgProds.Name = "tgProds"
        Me.tgProds.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgProds.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgProds.PreviewInfo.ZoomFactor = 75
        Me.tgProds.PrintInfo.PageSettings = CType(resources.GetObject("tgProds.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgProds.Size = New System.Drawing.Size(584, 88)
        Me.tgProds.TabIndex = 17
        Me.tgProds.Text = "C1TrueDBGrid1"
        Me.tgProds.PropBag = resources.GetString("tgProds.PropBag")
        '
        'txtDetail
        '
        Me.txtDetail.Location = New System.Drawing.Point(81, 58)
        Me.txtDetail.Multiline = True
        Me.txtDetail.Name = "txtDetail"
        Me.txtDetail.Size = New System.Drawing.Size(586, 63)
        Me.txtDetail.TabIndex = 4
        '
        'cmdProdAdd
        '
        Me.cmdProdAdd.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdProdAdd.Location = New System.Drawing.Point(600, 19)
        Me.cmdProdAdd.Name = "cmdProdAdd"
        Me.cmdProdAdd.Size = New System.Drawing.Size(54, 24)
        Me.cmdProdAdd.TabIndex = 0
        Me.cmdProdAdd.Text = "Add"
        Me.cmdProdAdd.UseVisualStyleBackColor = False
        '
        'cmdProdEdit
        '
        Me.cmdProdEdit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdProdEdit.Location = New System.Drawing.Point(600, 49)
        Me.cmdProdEdit.Name = "cmdProdEdit"
        Me.cmdProdEdit.Size = New System.Drawing.Size(54, 24)
        Me.cmdProdEdit.TabIndex = 1
        Me.cmdProdEdit.Text = "Edit"
        Me.cmdProdEdit.UseVisualStyleBackColor = False
        '
        'cmdProdDelete
        '
        Me.cmdProdDelete.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdProdDelete.Location = New System.Drawing.Point(600, 79)
        Me.cmdProdDelete.Name = "cmdProdDelete"
        Me.cmdProdDelete.Size = New System.Drawing.Size(54, 24)
        Me.cmdProdDelete.TabIndex = 2
        Me.cmdProdDelete.Text = "Delete"
        Me.cmdProdDelete.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtActionDate)
        Me.GroupBox1.Controls.Add(Me.cmdAppointment)
        Me.GroupBox1.Controls.Add(Me.txtAction)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 383)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(573, 123)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Follow-up"
        '
        'txtActionDate
        '
        Me.txtActionDate.Location = New System.Drawing.Point(54, 24)
        Me.txtActionDate.Multiline = True
        Me.txtActionDate.Name = "txtActionDate"
        Me.txtActionDate.ReadOnly = True
        Me.txtActionDate.Size = New System.Drawing.Size(203, 19)
        Me.txtActionDate.TabIndex = 33
        '
        'cmdAppointment
        '
        Me.cmdAppointment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAppointment.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdAppointment.Location = New System.Drawing.Point(433, 16)
        Me.cmdAppointment.Name = "cmdAppointment"
        Me.cmdAppointment.Size = New System.Drawing.Size(134, 26)
        Me.cmdAppointment.TabIndex = 32
        Me.cmdAppointment.Text = "Followup appointment"
        Me.cmdAppointment.UseVisualStyleBackColor = False
        '
        'txtAction
        '
        Me.txtAction.Location = New System.Drawing.Point(54, 48)
        Me.txtAction.Multiline = True
        Me.txtAction.Name = "txtAction"
        Me.txtAction.ReadOnly = True
        Me.txtAction.Size = New System.Drawing.Size(513, 64)
        Me.txtAction.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Action"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 27)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(30, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Date"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdProdEdit)
        Me.GroupBox2.Controls.Add(Me.tgProds)
        Me.GroupBox2.Controls.Add(Me.cmdProdDelete)
        Me.GroupBox2.Controls.Add(Me.cmdProdAdd)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 127)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(664, 119)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Products / Services rendred"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdDocEdit)
        Me.GroupBox3.Controls.Add(Me.tgDocuments)
        Me.GroupBox3.Controls.Add(Me.cmdDocDelete)
        Me.GroupBox3.Controls.Add(Me.cmdDocAdd)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 258)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(661, 119)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Documents (Double-click to view)"
        '
        'cmdDocEdit
        '
        Me.cmdDocEdit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdDocEdit.Location = New System.Drawing.Point(597, 49)
        Me.cmdDocEdit.Name = "cmdDocEdit"
        Me.cmdDocEdit.Size = New System.Drawing.Size(54, 24)
        Me.cmdDocEdit.TabIndex = 1
        Me.cmdDocEdit.Text = "Edit"
        Me.cmdDocEdit.UseVisualStyleBackColor = False
        '
        'tgDocuments
        '
        Me.tgDocuments.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgDocuments.Images.Add(CType(resources.GetObject("tgDocuments.Images"), System.Drawing.Image))
        Me.tgDocuments.Location = New System.Drawing.Point(10, 19)
        Me.tgDocuments.Name = "tgDocuments"
        Me.tgDocuments.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgDocuments.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgDocuments.PreviewInfo.ZoomFactor = 75
        Me.tgDocuments.PrintInfo.PageSettings = CType(resources.GetObject("tgDocuments.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgDocuments.Size = New System.Drawing.Size(581, 88)
        Me.tgDocuments.TabIndex = 17
        Me.tgDocuments.Text = "C1TrueDBGrid2"
        Me.tgDocuments.PropBag = resources.GetString("tgDocuments.PropBag")
        '
        'cmdDocDelete
        '
        Me.cmdDocDelete.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdDocDelete.Location = New System.Drawing.Point(597, 79)
        Me.cmdDocDelete.Name = "cmdDocDelete"
        Me.cmdDocDelete.Size = New System.Drawing.Size(54, 24)
        Me.cmdDocDelete.TabIndex = 2
        Me.cmdDocDelete.Text = "Delete"
        Me.cmdDocDelete.UseVisualStyleBackColor = False
        '
        'cmdDocAdd
        '
        Me.cmdDocAdd.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdDocAdd.Location = New System.Drawing.Point(597, 19)
        Me.cmdDocAdd.Name = "cmdDocAdd"
        Me.cmdDocAdd.Size = New System.Drawing.Size(54, 24)
        Me.cmdDocAdd.TabIndex = 0
        Me.cmdDocAdd.Text = "Add"
        Me.cmdDocAdd.UseVisualStyleBackColor = False
        '
        'cmdInvoice
        '
        Me.cmdInvoice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInvoice.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdInvoice.Location = New System.Drawing.Point(582, 394)
        Me.cmdInvoice.Name = "cmdInvoice"
        Me.cmdInvoice.Size = New System.Drawing.Size(85, 29)
        Me.cmdInvoice.TabIndex = 30
        Me.cmdInvoice.Text = "Invoice"
        Me.cmdInvoice.UseVisualStyleBackColor = False
        '
        'F_Interaction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(679, 513)
        Me.Controls.Add(Me.cmdInvoice)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtDetail)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.cboAgent)
        Me.Controls.Add(Me.dtDate)
        Me.Controls.Add(Me.txtContact)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Name = "F_Interaction"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Interaction detail"
        CType(Me.dtDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tgProds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.tgDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents dtDate As C1.Win.C1Input.C1DateEdit
    Friend WithEvents cboAgent As System.Windows.Forms.ComboBox
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents tgProds As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents txtDetail As System.Windows.Forms.TextBox
    Friend WithEvents cmdProdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdProdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdProdDelete As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tgDocuments As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cmdDocDelete As System.Windows.Forms.Button
    Friend WithEvents cmdDocAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDocEdit As System.Windows.Forms.Button
    Friend WithEvents cmdInvoice As System.Windows.Forms.Button
    Friend WithEvents cmdAppointment As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtAction As System.Windows.Forms.TextBox
    Friend WithEvents txtActionDate As System.Windows.Forms.TextBox
End Class
