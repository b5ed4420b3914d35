<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Contact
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Contact))
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.txtSurname = New System.Windows.Forms.TextBox
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtHome = New System.Windows.Forms.TextBox
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.txtBus = New System.Windows.Forms.TextBox
        Me.lblPicturePath = New System.Windows.Forms.Label
        Me.PicPhoto = New System.Windows.Forms.PictureBox
        Me.dtDOB = New C1.Win.C1Input.C1DateEdit
        Me.TabControl = New System.Windows.Forms.TabControl
        Me.tbAddress = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtSAdr1 = New System.Windows.Forms.TextBox
        Me.txtSAdr2 = New System.Windows.Forms.TextBox
        Me.txtSAdr4 = New System.Windows.Forms.TextBox
        Me.txtSAdr3 = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtPAdr1 = New System.Windows.Forms.TextBox
        Me.txtPAdr2 = New System.Windows.Forms.TextBox
        Me.txtPAdr3 = New System.Windows.Forms.TextBox
        Me.txtPAdr4 = New System.Windows.Forms.TextBox
        Me.tpInteractions = New System.Windows.Forms.TabPage
        Me.cmdInteractionDelete = New System.Windows.Forms.Button
        Me.cmdInteractionEdit = New System.Windows.Forms.Button
        Me.cmdInteractionAdd = New System.Windows.Forms.Button
        Me.tgInteractions = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.tpAccount = New System.Windows.Forms.TabPage
        Me.cmdInvoiceDelete = New System.Windows.Forms.Button
        Me.cmdInvoiceAdd = New System.Windows.Forms.Button
        Me.tgAccount = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.tpGroups = New System.Windows.Forms.TabPage
        Me.cmdRemoveMembership = New System.Windows.Forms.Button
        Me.cmdAddMembership = New System.Windows.Forms.Button
        Me.tgGroups = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.tpUser = New System.Windows.Forms.TabPage
        Me.txtUser12 = New System.Windows.Forms.TextBox
        Me.txtUser7 = New System.Windows.Forms.TextBox
        Me.txtUser11 = New System.Windows.Forms.TextBox
        Me.txtUser10 = New System.Windows.Forms.TextBox
        Me.txtUser9 = New System.Windows.Forms.TextBox
        Me.lblUser7 = New System.Windows.Forms.Label
        Me.txtUser8 = New System.Windows.Forms.TextBox
        Me.lblUser8 = New System.Windows.Forms.Label
        Me.lblUser9 = New System.Windows.Forms.Label
        Me.lblUser12 = New System.Windows.Forms.Label
        Me.lblUser10 = New System.Windows.Forms.Label
        Me.lblUser11 = New System.Windows.Forms.Label
        Me.txtUser6 = New System.Windows.Forms.TextBox
        Me.txtUser1 = New System.Windows.Forms.TextBox
        Me.txtUser5 = New System.Windows.Forms.TextBox
        Me.txtUser4 = New System.Windows.Forms.TextBox
        Me.txtUser3 = New System.Windows.Forms.TextBox
        Me.lblUser1 = New System.Windows.Forms.Label
        Me.txtUser2 = New System.Windows.Forms.TextBox
        Me.lblUser2 = New System.Windows.Forms.Label
        Me.lblUser3 = New System.Windows.Forms.Label
        Me.lblUser6 = New System.Windows.Forms.Label
        Me.lblUser4 = New System.Windows.Forms.Label
        Me.lblUser5 = New System.Windows.Forms.Label
        Me.tpMedical = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cboMedicalAid = New System.Windows.Forms.ComboBox
        Me.txtMBFReferredReason = New System.Windows.Forms.TextBox
        Me.txtMBFReferredBy = New System.Windows.Forms.TextBox
        Me.txtMBFDoctorName = New System.Windows.Forms.TextBox
        Me.txtMBFDependantCode = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtMBFMemberNO = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdClearMBFMM = New System.Windows.Forms.Button
        Me.cmdCopyMBFMM = New System.Windows.Forms.Button
        Me.txtMBFMMEmplTel = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtMBFMMEmpl = New System.Windows.Forms.TextBox
        Me.txtMBFMMSurname = New System.Windows.Forms.TextBox
        Me.txtMBFMMId = New System.Windows.Forms.TextBox
        Me.txtMBFMMCell = New System.Windows.Forms.TextBox
        Me.txtMBFMMTel = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtMBFMMNames = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.tpRemarks = New System.Windows.Forms.TabPage
        Me.txtRemarks = New System.Windows.Forms.TextBox
        Me.tpRepeatingMessages = New System.Windows.Forms.TabPage
        Me.cmdDeleteMessage = New System.Windows.Forms.Button
        Me.cmdEditMessage = New System.Windows.Forms.Button
        Me.cmdAddMessage = New System.Windows.Forms.Button
        Me.tgMessages = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtDocument = New System.Windows.Forms.TextBox
        Me.cmdAddDoc = New System.Windows.Forms.Button
        Me.cmdViewDoc = New System.Windows.Forms.Button
        Me.chkSMS = New System.Windows.Forms.CheckBox
        Me.chkEMail = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.cboTitle = New System.Windows.Forms.ComboBox
        Me.cboMaritalStatus = New System.Windows.Forms.ComboBox
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.txtIDNumber = New System.Windows.Forms.TextBox
        Me.optMale = New System.Windows.Forms.RadioButton
        Me.optFemale = New System.Windows.Forms.RadioButton
        CType(Me.PicPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtDOB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.tbAddress.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpInteractions.SuspendLayout()
        CType(Me.tgInteractions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpAccount.SuspendLayout()
        CType(Me.tgAccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGroups.SuspendLayout()
        CType(Me.tgGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpUser.SuspendLayout()
        Me.tpMedical.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tpRemarks.SuspendLayout()
        Me.tpRepeatingMessages.SuspendLayout()
        CType(Me.tgMessages, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button.Location = New System.Drawing.Point(675, 448)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "&Save"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(675, 477)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(91, 15)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(144, 20)
        Me.txtSurname.TabIndex = 2
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(91, 41)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(144, 20)
        Me.txtFirstName.TabIndex = 3
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(91, 67)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(144, 20)
        Me.txtMobile.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(32, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Surname"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(29, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Firstname"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Mobile no"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(51, 97)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "DOB"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(399, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "eMail"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(441, 12)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(283, 20)
        Me.txtEmail.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(380, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Company"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(441, 117)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(217, 20)
        Me.txtCompany.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(396, 94)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 13)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Home"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(407, 67)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Fax"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(382, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Business"
        '
        'txtHome
        '
        Me.txtHome.Location = New System.Drawing.Point(441, 90)
        Me.txtHome.Name = "txtHome"
        Me.txtHome.Size = New System.Drawing.Size(144, 20)
        Me.txtHome.TabIndex = 14
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(441, 64)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(144, 20)
        Me.txtFax.TabIndex = 13
        '
        'txtBus
        '
        Me.txtBus.Location = New System.Drawing.Point(441, 38)
        Me.txtBus.Name = "txtBus"
        Me.txtBus.Size = New System.Drawing.Size(144, 20)
        Me.txtBus.TabIndex = 12
        '
        'lblPicturePath
        '
        Me.lblPicturePath.AutoSize = True
        Me.lblPicturePath.Location = New System.Drawing.Point(282, 171)
        Me.lblPicturePath.Name = "lblPicturePath"
        Me.lblPicturePath.Size = New System.Drawing.Size(31, 13)
        Me.lblPicturePath.TabIndex = 26
        Me.lblPicturePath.Text = "aaaa"
        Me.lblPicturePath.Visible = False
        '
        'PicPhoto
        '
        Me.PicPhoto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicPhoto.InitialImage = CType(resources.GetObject("PicPhoto.InitialImage"), System.Drawing.Image)
        Me.PicPhoto.Location = New System.Drawing.Point(252, 12)
        Me.PicPhoto.Name = "PicPhoto"
        Me.PicPhoto.Size = New System.Drawing.Size(121, 147)
        Me.PicPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicPhoto.TabIndex = 27
        Me.PicPhoto.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicPhoto, "Click to select picture")
        '
        'dtDOB
        '
        Me.dtDOB.DisplayFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDOB.DisplayFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDOB.DisplayFormat.NullText = "Not Set"
        Me.dtDOB.EditFormat.FormatType = CType(18, C1.Win.C1Input.FormatTypeEnum)
        Me.dtDOB.EditFormat.Inherit = CType(212, C1.Win.C1Input.FormatInfoInheritFlags)
        Me.dtDOB.EditFormat.NullText = "Not Set"
        Me.dtDOB.EmptyAsNull = True
        Me.dtDOB.Location = New System.Drawing.Point(91, 93)
        Me.dtDOB.MinShortYear = 1
        Me.dtDOB.Name = "dtDOB"
        Me.dtDOB.NullText = "Unknown"
        Me.dtDOB.Size = New System.Drawing.Size(144, 20)
        Me.dtDOB.TabIndex = 5
        Me.dtDOB.Tag = Nothing
        Me.dtDOB.UseColumnStyles = False
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.tbAddress)
        Me.TabControl.Controls.Add(Me.tpInteractions)
        Me.TabControl.Controls.Add(Me.tpAccount)
        Me.TabControl.Controls.Add(Me.tpGroups)
        Me.TabControl.Controls.Add(Me.tpUser)
        Me.TabControl.Controls.Add(Me.tpMedical)
        Me.TabControl.Controls.Add(Me.tpRemarks)
        Me.TabControl.Controls.Add(Me.tpRepeatingMessages)
        Me.TabControl.Location = New System.Drawing.Point(19, 223)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(640, 277)
        Me.TabControl.TabIndex = 21
        '
        'tbAddress
        '
        Me.tbAddress.Controls.Add(Me.GroupBox2)
        Me.tbAddress.Controls.Add(Me.GroupBox1)
        Me.tbAddress.Location = New System.Drawing.Point(4, 22)
        Me.tbAddress.Name = "tbAddress"
        Me.tbAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.tbAddress.Size = New System.Drawing.Size(632, 251)
        Me.tbAddress.TabIndex = 1
        Me.tbAddress.Text = "Address"
        Me.tbAddress.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSAdr1)
        Me.GroupBox2.Controls.Add(Me.txtSAdr2)
        Me.GroupBox2.Controls.Add(Me.txtSAdr4)
        Me.GroupBox2.Controls.Add(Me.txtSAdr3)
        Me.GroupBox2.Location = New System.Drawing.Point(305, 21)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(275, 133)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Physical address"
        '
        'txtSAdr1
        '
        Me.txtSAdr1.Location = New System.Drawing.Point(13, 19)
        Me.txtSAdr1.Name = "txtSAdr1"
        Me.txtSAdr1.Size = New System.Drawing.Size(244, 20)
        Me.txtSAdr1.TabIndex = 36
        '
        'txtSAdr2
        '
        Me.txtSAdr2.Location = New System.Drawing.Point(13, 45)
        Me.txtSAdr2.Name = "txtSAdr2"
        Me.txtSAdr2.Size = New System.Drawing.Size(244, 20)
        Me.txtSAdr2.TabIndex = 37
        '
        'txtSAdr4
        '
        Me.txtSAdr4.Location = New System.Drawing.Point(13, 97)
        Me.txtSAdr4.Name = "txtSAdr4"
        Me.txtSAdr4.Size = New System.Drawing.Size(244, 20)
        Me.txtSAdr4.TabIndex = 39
        '
        'txtSAdr3
        '
        Me.txtSAdr3.Location = New System.Drawing.Point(13, 71)
        Me.txtSAdr3.Name = "txtSAdr3"
        Me.txtSAdr3.Size = New System.Drawing.Size(244, 20)
        Me.txtSAdr3.TabIndex = 38
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtPAdr1)
        Me.GroupBox1.Controls.Add(Me.txtPAdr2)
        Me.GroupBox1.Controls.Add(Me.txtPAdr3)
        Me.GroupBox1.Controls.Add(Me.txtPAdr4)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(270, 133)
        Me.GroupBox1.TabIndex = 40
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Postal address"
        '
        'txtPAdr1
        '
        Me.txtPAdr1.Location = New System.Drawing.Point(12, 19)
        Me.txtPAdr1.Name = "txtPAdr1"
        Me.txtPAdr1.Size = New System.Drawing.Size(244, 20)
        Me.txtPAdr1.TabIndex = 32
        '
        'txtPAdr2
        '
        Me.txtPAdr2.Location = New System.Drawing.Point(12, 45)
        Me.txtPAdr2.Name = "txtPAdr2"
        Me.txtPAdr2.Size = New System.Drawing.Size(244, 20)
        Me.txtPAdr2.TabIndex = 33
        '
        'txtPAdr3
        '
        Me.txtPAdr3.Location = New System.Drawing.Point(12, 71)
        Me.txtPAdr3.Name = "txtPAdr3"
        Me.txtPAdr3.Size = New System.Drawing.Size(244, 20)
        Me.txtPAdr3.TabIndex = 34
        '
        'txtPAdr4
        '
        Me.txtPAdr4.Location = New System.Drawing.Point(12, 97)
        Me.txtPAdr4.Name = "txtPAdr4"
        Me.txtPAdr4.Size = New System.Drawing.Size(244, 20)
        Me.txtPAdr4.TabIndex = 35
        '
        'tpInteractions
        '
        Me.tpInteractions.Controls.Add(Me.cmdInteractionDelete)
        Me.tpInteractions.Controls.Add(Me.cmdInteractionEdit)
        Me.tpInteractions.Controls.Add(Me.cmdInteractionAdd)
        Me.tpInteractions.Controls.Add(Me.tgInteractions)
        Me.tpInteractions.Location = New System.Drawing.Point(4, 22)
        Me.tpInteractions.Name = "tpInteractions"
        Me.tpInteractions.Size = New System.Drawing.Size(632, 251)
        Me.tpInteractions.TabIndex = 6
        Me.tpInteractions.Text = "Interactions"
        Me.tpInteractions.UseVisualStyleBackColor = True
        '
        'cmdInteractionDelete
        '
        Me.cmdInteractionDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInteractionDelete.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdInteractionDelete.Location = New System.Drawing.Point(174, 225)
        Me.cmdInteractionDelete.Name = "cmdInteractionDelete"
        Me.cmdInteractionDelete.Size = New System.Drawing.Size(67, 23)
        Me.cmdInteractionDelete.TabIndex = 3
        Me.cmdInteractionDelete.Text = "Delete"
        Me.cmdInteractionDelete.UseVisualStyleBackColor = False
        '
        'cmdInteractionEdit
        '
        Me.cmdInteractionEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInteractionEdit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdInteractionEdit.Location = New System.Drawing.Point(76, 225)
        Me.cmdInteractionEdit.Name = "cmdInteractionEdit"
        Me.cmdInteractionEdit.Size = New System.Drawing.Size(67, 23)
        Me.cmdInteractionEdit.TabIndex = 2
        Me.cmdInteractionEdit.Text = "Edit"
        Me.cmdInteractionEdit.UseVisualStyleBackColor = False
        '
        'cmdInteractionAdd
        '
        Me.cmdInteractionAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInteractionAdd.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdInteractionAdd.Location = New System.Drawing.Point(3, 225)
        Me.cmdInteractionAdd.Name = "cmdInteractionAdd"
        Me.cmdInteractionAdd.Size = New System.Drawing.Size(67, 23)
        Me.cmdInteractionAdd.TabIndex = 1
        Me.cmdInteractionAdd.Text = "Add"
        Me.cmdInteractionAdd.UseVisualStyleBackColor = False
        '
        'tgInteractions
        '
        Me.tgInteractions.AllowColMove = False
        Me.tgInteractions.AllowColSelect = False
        Me.tgInteractions.AllowFilter = False
        Me.tgInteractions.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.tgInteractions.AllowUpdate = False
        Me.tgInteractions.AllowUpdateOnBlur = False
        Me.tgInteractions.AlternatingRows = True
        Me.tgInteractions.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgInteractions.Images.Add(CType(resources.GetObject("tgInteractions.Images"), System.Drawing.Image))
        Me.tgInteractions.Location = New System.Drawing.Point(3, 6)
        Me.tgInteractions.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.tgInteractions.MultiSelect = C1.Win.C1TrueDBGrid.MultiSelectEnum.None
        Me.tgInteractions.Name = "tgInteractions"
        Me.tgInteractions.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgInteractions.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgInteractions.PreviewInfo.ZoomFactor = 75
        Me.tgInteractions.PrintInfo.PageSettings = CType(resources.GetObject("tgInteractions.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgInteractions.RecordSelectors = False
        Me.tgInteractions.Size = New System.Drawing.Size(626, 213)
        Me.tgInteractions.TabIndex = 0
        Me.tgInteractions.Text = "C1TrueDBGrid1"
        Me.tgInteractions.PropBag = resources.GetString("tgInteractions.PropBag")
        '
        'tpAccount
        '
        Me.tpAccount.Controls.Add(Me.cmdInvoiceDelete)
        Me.tpAccount.Controls.Add(Me.cmdInvoiceAdd)
        Me.tpAccount.Controls.Add(Me.tgAccount)
        Me.tpAccount.Location = New System.Drawing.Point(4, 22)
        Me.tpAccount.Name = "tpAccount"
        Me.tpAccount.Size = New System.Drawing.Size(632, 251)
        Me.tpAccount.TabIndex = 7
        Me.tpAccount.Text = "Account"
        Me.tpAccount.UseVisualStyleBackColor = True
        '
        'cmdInvoiceDelete
        '
        Me.cmdInvoiceDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInvoiceDelete.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdInvoiceDelete.Location = New System.Drawing.Point(78, 223)
        Me.cmdInvoiceDelete.Name = "cmdInvoiceDelete"
        Me.cmdInvoiceDelete.Size = New System.Drawing.Size(67, 23)
        Me.cmdInvoiceDelete.TabIndex = 7
        Me.cmdInvoiceDelete.Text = "Delete"
        Me.cmdInvoiceDelete.UseVisualStyleBackColor = False
        '
        'cmdInvoiceAdd
        '
        Me.cmdInvoiceAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInvoiceAdd.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdInvoiceAdd.Location = New System.Drawing.Point(3, 223)
        Me.cmdInvoiceAdd.Name = "cmdInvoiceAdd"
        Me.cmdInvoiceAdd.Size = New System.Drawing.Size(67, 23)
        Me.cmdInvoiceAdd.TabIndex = 5
        Me.cmdInvoiceAdd.Text = "Add"
        Me.cmdInvoiceAdd.UseVisualStyleBackColor = False
        '
        'tgAccount
        '
        Me.tgAccount.AllowColMove = False
        Me.tgAccount.AllowColSelect = False
        Me.tgAccount.AllowFilter = False
        Me.tgAccount.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.tgAccount.AllowUpdate = False
        Me.tgAccount.AllowUpdateOnBlur = False
        Me.tgAccount.AlternatingRows = True
        Me.tgAccount.ColumnFooters = True
        Me.tgAccount.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgAccount.Images.Add(CType(resources.GetObject("tgAccount.Images"), System.Drawing.Image))
        Me.tgAccount.Location = New System.Drawing.Point(3, 4)
        Me.tgAccount.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.tgAccount.Name = "tgAccount"
        Me.tgAccount.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgAccount.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgAccount.PreviewInfo.ZoomFactor = 75
        Me.tgAccount.PrintInfo.PageSettings = CType(resources.GetObject("tgAccount.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgAccount.RecordSelectors = False
        Me.tgAccount.Size = New System.Drawing.Size(626, 204)
        Me.tgAccount.TabIndex = 4
        Me.tgAccount.Text = "C1TrueDBGrid1"
        Me.tgAccount.PropBag = resources.GetString("tgAccount.PropBag")
        '
        'tpGroups
        '
        Me.tpGroups.Controls.Add(Me.cmdRemoveMembership)
        Me.tpGroups.Controls.Add(Me.cmdAddMembership)
        Me.tpGroups.Controls.Add(Me.tgGroups)
        Me.tpGroups.Location = New System.Drawing.Point(4, 22)
        Me.tpGroups.Name = "tpGroups"
        Me.tpGroups.Size = New System.Drawing.Size(632, 251)
        Me.tpGroups.TabIndex = 2
        Me.tpGroups.Text = "Group memberships"
        Me.tpGroups.UseVisualStyleBackColor = True
        '
        'cmdRemoveMembership
        '
        Me.cmdRemoveMembership.Location = New System.Drawing.Point(400, 121)
        Me.cmdRemoveMembership.Name = "cmdRemoveMembership"
        Me.cmdRemoveMembership.Size = New System.Drawing.Size(68, 23)
        Me.cmdRemoveMembership.TabIndex = 41
        Me.cmdRemoveMembership.Text = "Remove"
        Me.cmdRemoveMembership.UseVisualStyleBackColor = True
        '
        'cmdAddMembership
        '
        Me.cmdAddMembership.Location = New System.Drawing.Point(400, 93)
        Me.cmdAddMembership.Name = "cmdAddMembership"
        Me.cmdAddMembership.Size = New System.Drawing.Size(68, 23)
        Me.cmdAddMembership.TabIndex = 40
        Me.cmdAddMembership.Text = "Add"
        Me.cmdAddMembership.UseVisualStyleBackColor = True
        '
        'tgGroups
        '
        Me.tgGroups.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgGroups.Images.Add(CType(resources.GetObject("tgGroups.Images"), System.Drawing.Image))
        Me.tgGroups.Location = New System.Drawing.Point(111, 49)
        Me.tgGroups.Name = "tgGroups"
        Me.tgGroups.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgGroups.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgGroups.PreviewInfo.ZoomFactor = 75
        Me.tgGroups.PrintInfo.PageSettings = CType(resources.GetObject("tgGroups.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgGroups.Size = New System.Drawing.Size(268, 146)
        Me.tgGroups.TabIndex = 39
        Me.tgGroups.Text = "C1TrueDBGrid1"
        Me.tgGroups.PropBag = resources.GetString("tgGroups.PropBag")
        '
        'tpUser
        '
        Me.tpUser.Controls.Add(Me.txtUser12)
        Me.tpUser.Controls.Add(Me.txtUser7)
        Me.tpUser.Controls.Add(Me.txtUser11)
        Me.tpUser.Controls.Add(Me.txtUser10)
        Me.tpUser.Controls.Add(Me.txtUser9)
        Me.tpUser.Controls.Add(Me.lblUser7)
        Me.tpUser.Controls.Add(Me.txtUser8)
        Me.tpUser.Controls.Add(Me.lblUser8)
        Me.tpUser.Controls.Add(Me.lblUser9)
        Me.tpUser.Controls.Add(Me.lblUser12)
        Me.tpUser.Controls.Add(Me.lblUser10)
        Me.tpUser.Controls.Add(Me.lblUser11)
        Me.tpUser.Controls.Add(Me.txtUser6)
        Me.tpUser.Controls.Add(Me.txtUser1)
        Me.tpUser.Controls.Add(Me.txtUser5)
        Me.tpUser.Controls.Add(Me.txtUser4)
        Me.tpUser.Controls.Add(Me.txtUser3)
        Me.tpUser.Controls.Add(Me.lblUser1)
        Me.tpUser.Controls.Add(Me.txtUser2)
        Me.tpUser.Controls.Add(Me.lblUser2)
        Me.tpUser.Controls.Add(Me.lblUser3)
        Me.tpUser.Controls.Add(Me.lblUser6)
        Me.tpUser.Controls.Add(Me.lblUser4)
        Me.tpUser.Controls.Add(Me.lblUser5)
        Me.tpUser.Location = New System.Drawing.Point(4, 22)
        Me.tpUser.Name = "tpUser"
        Me.tpUser.Padding = New System.Windows.Forms.Padding(3)
        Me.tpUser.Size = New System.Drawing.Size(632, 251)
        Me.tpUser.TabIndex = 3
        Me.tpUser.Text = "User defined"
        Me.tpUser.UseVisualStyleBackColor = True
        '
        'txtUser12
        '
        Me.txtUser12.Location = New System.Drawing.Point(426, 171)
        Me.txtUser12.MaxLength = 200
        Me.txtUser12.Name = "txtUser12"
        Me.txtUser12.Size = New System.Drawing.Size(196, 20)
        Me.txtUser12.TabIndex = 85
        '
        'txtUser7
        '
        Me.txtUser7.Location = New System.Drawing.Point(426, 51)
        Me.txtUser7.MaxLength = 200
        Me.txtUser7.Name = "txtUser7"
        Me.txtUser7.Size = New System.Drawing.Size(197, 20)
        Me.txtUser7.TabIndex = 80
        '
        'txtUser11
        '
        Me.txtUser11.Location = New System.Drawing.Point(426, 147)
        Me.txtUser11.MaxLength = 200
        Me.txtUser11.Name = "txtUser11"
        Me.txtUser11.Size = New System.Drawing.Size(197, 20)
        Me.txtUser11.TabIndex = 84
        '
        'txtUser10
        '
        Me.txtUser10.Location = New System.Drawing.Point(426, 123)
        Me.txtUser10.MaxLength = 200
        Me.txtUser10.Name = "txtUser10"
        Me.txtUser10.Size = New System.Drawing.Size(197, 20)
        Me.txtUser10.TabIndex = 83
        '
        'txtUser9
        '
        Me.txtUser9.Location = New System.Drawing.Point(426, 99)
        Me.txtUser9.MaxLength = 200
        Me.txtUser9.Name = "txtUser9"
        Me.txtUser9.Size = New System.Drawing.Size(197, 20)
        Me.txtUser9.TabIndex = 82
        '
        'lblUser7
        '
        Me.lblUser7.AutoSize = True
        Me.lblUser7.Location = New System.Drawing.Point(329, 55)
        Me.lblUser7.Name = "lblUser7"
        Me.lblUser7.Size = New System.Drawing.Size(94, 13)
        Me.lblUser7.TabIndex = 74
        Me.lblUser7.Text = "User defined fields"
        '
        'txtUser8
        '
        Me.txtUser8.Location = New System.Drawing.Point(426, 75)
        Me.txtUser8.MaxLength = 200
        Me.txtUser8.Name = "txtUser8"
        Me.txtUser8.Size = New System.Drawing.Size(197, 20)
        Me.txtUser8.TabIndex = 81
        '
        'lblUser8
        '
        Me.lblUser8.AutoSize = True
        Me.lblUser8.Location = New System.Drawing.Point(329, 79)
        Me.lblUser8.Name = "lblUser8"
        Me.lblUser8.Size = New System.Drawing.Size(94, 13)
        Me.lblUser8.TabIndex = 75
        Me.lblUser8.Text = "User defined fields"
        '
        'lblUser9
        '
        Me.lblUser9.AutoSize = True
        Me.lblUser9.Location = New System.Drawing.Point(329, 103)
        Me.lblUser9.Name = "lblUser9"
        Me.lblUser9.Size = New System.Drawing.Size(94, 13)
        Me.lblUser9.TabIndex = 76
        Me.lblUser9.Text = "User defined fields"
        '
        'lblUser12
        '
        Me.lblUser12.AutoSize = True
        Me.lblUser12.Location = New System.Drawing.Point(329, 175)
        Me.lblUser12.Name = "lblUser12"
        Me.lblUser12.Size = New System.Drawing.Size(94, 13)
        Me.lblUser12.TabIndex = 79
        Me.lblUser12.Text = "User defined fields"
        '
        'lblUser10
        '
        Me.lblUser10.AutoSize = True
        Me.lblUser10.Location = New System.Drawing.Point(329, 127)
        Me.lblUser10.Name = "lblUser10"
        Me.lblUser10.Size = New System.Drawing.Size(94, 13)
        Me.lblUser10.TabIndex = 77
        Me.lblUser10.Text = "User defined fields"
        '
        'lblUser11
        '
        Me.lblUser11.AutoSize = True
        Me.lblUser11.Location = New System.Drawing.Point(329, 151)
        Me.lblUser11.Name = "lblUser11"
        Me.lblUser11.Size = New System.Drawing.Size(94, 13)
        Me.lblUser11.TabIndex = 78
        Me.lblUser11.Text = "User defined fields"
        '
        'txtUser6
        '
        Me.txtUser6.Location = New System.Drawing.Point(114, 171)
        Me.txtUser6.MaxLength = 200
        Me.txtUser6.Name = "txtUser6"
        Me.txtUser6.Size = New System.Drawing.Size(196, 20)
        Me.txtUser6.TabIndex = 73
        '
        'txtUser1
        '
        Me.txtUser1.Location = New System.Drawing.Point(114, 51)
        Me.txtUser1.MaxLength = 200
        Me.txtUser1.Name = "txtUser1"
        Me.txtUser1.Size = New System.Drawing.Size(197, 20)
        Me.txtUser1.TabIndex = 68
        '
        'txtUser5
        '
        Me.txtUser5.Location = New System.Drawing.Point(114, 147)
        Me.txtUser5.MaxLength = 200
        Me.txtUser5.Name = "txtUser5"
        Me.txtUser5.Size = New System.Drawing.Size(197, 20)
        Me.txtUser5.TabIndex = 72
        '
        'txtUser4
        '
        Me.txtUser4.Location = New System.Drawing.Point(114, 123)
        Me.txtUser4.MaxLength = 200
        Me.txtUser4.Name = "txtUser4"
        Me.txtUser4.Size = New System.Drawing.Size(197, 20)
        Me.txtUser4.TabIndex = 71
        '
        'txtUser3
        '
        Me.txtUser3.Location = New System.Drawing.Point(114, 99)
        Me.txtUser3.MaxLength = 200
        Me.txtUser3.Name = "txtUser3"
        Me.txtUser3.Size = New System.Drawing.Size(197, 20)
        Me.txtUser3.TabIndex = 70
        '
        'lblUser1
        '
        Me.lblUser1.AutoSize = True
        Me.lblUser1.Location = New System.Drawing.Point(17, 55)
        Me.lblUser1.Name = "lblUser1"
        Me.lblUser1.Size = New System.Drawing.Size(94, 13)
        Me.lblUser1.TabIndex = 62
        Me.lblUser1.Text = "User defined fields"
        '
        'txtUser2
        '
        Me.txtUser2.Location = New System.Drawing.Point(114, 75)
        Me.txtUser2.MaxLength = 200
        Me.txtUser2.Name = "txtUser2"
        Me.txtUser2.Size = New System.Drawing.Size(197, 20)
        Me.txtUser2.TabIndex = 69
        '
        'lblUser2
        '
        Me.lblUser2.AutoSize = True
        Me.lblUser2.Location = New System.Drawing.Point(17, 79)
        Me.lblUser2.Name = "lblUser2"
        Me.lblUser2.Size = New System.Drawing.Size(94, 13)
        Me.lblUser2.TabIndex = 63
        Me.lblUser2.Text = "User defined fields"
        '
        'lblUser3
        '
        Me.lblUser3.AutoSize = True
        Me.lblUser3.Location = New System.Drawing.Point(17, 103)
        Me.lblUser3.Name = "lblUser3"
        Me.lblUser3.Size = New System.Drawing.Size(94, 13)
        Me.lblUser3.TabIndex = 64
        Me.lblUser3.Text = "User defined fields"
        '
        'lblUser6
        '
        Me.lblUser6.AutoSize = True
        Me.lblUser6.Location = New System.Drawing.Point(17, 175)
        Me.lblUser6.Name = "lblUser6"
        Me.lblUser6.Size = New System.Drawing.Size(94, 13)
        Me.lblUser6.TabIndex = 67
        Me.lblUser6.Text = "User defined fields"
        '
        'lblUser4
        '
        Me.lblUser4.AutoSize = True
        Me.lblUser4.Location = New System.Drawing.Point(17, 127)
        Me.lblUser4.Name = "lblUser4"
        Me.lblUser4.Size = New System.Drawing.Size(94, 13)
        Me.lblUser4.TabIndex = 65
        Me.lblUser4.Text = "User defined fields"
        '
        'lblUser5
        '
        Me.lblUser5.AutoSize = True
        Me.lblUser5.Location = New System.Drawing.Point(17, 151)
        Me.lblUser5.Name = "lblUser5"
        Me.lblUser5.Size = New System.Drawing.Size(94, 13)
        Me.lblUser5.TabIndex = 66
        Me.lblUser5.Text = "User defined fields"
        '
        'tpMedical
        '
        Me.tpMedical.Controls.Add(Me.GroupBox4)
        Me.tpMedical.Controls.Add(Me.GroupBox3)
        Me.tpMedical.Location = New System.Drawing.Point(4, 22)
        Me.tpMedical.Name = "tpMedical"
        Me.tpMedical.Size = New System.Drawing.Size(632, 251)
        Me.tpMedical.TabIndex = 8
        Me.tpMedical.Text = "Medical"
        Me.tpMedical.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cboMedicalAid)
        Me.GroupBox4.Controls.Add(Me.txtMBFReferredReason)
        Me.GroupBox4.Controls.Add(Me.txtMBFReferredBy)
        Me.GroupBox4.Controls.Add(Me.txtMBFDoctorName)
        Me.GroupBox4.Controls.Add(Me.txtMBFDependantCode)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.txtMBFMemberNO)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.Label27)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 28)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(313, 204)
        Me.GroupBox4.TabIndex = 112
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Medical Aid"
        '
        'cboMedicalAid
        '
        Me.cboMedicalAid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMedicalAid.FormattingEnabled = True
        Me.cboMedicalAid.Location = New System.Drawing.Point(110, 35)
        Me.cboMedicalAid.Name = "cboMedicalAid"
        Me.cboMedicalAid.Size = New System.Drawing.Size(197, 21)
        Me.cboMedicalAid.TabIndex = 122
        '
        'txtMBFReferredReason
        '
        Me.txtMBFReferredReason.Location = New System.Drawing.Point(110, 154)
        Me.txtMBFReferredReason.MaxLength = 200
        Me.txtMBFReferredReason.Name = "txtMBFReferredReason"
        Me.txtMBFReferredReason.Size = New System.Drawing.Size(196, 20)
        Me.txtMBFReferredReason.TabIndex = 121
        '
        'txtMBFReferredBy
        '
        Me.txtMBFReferredBy.Location = New System.Drawing.Point(110, 130)
        Me.txtMBFReferredBy.MaxLength = 200
        Me.txtMBFReferredBy.Name = "txtMBFReferredBy"
        Me.txtMBFReferredBy.Size = New System.Drawing.Size(197, 20)
        Me.txtMBFReferredBy.TabIndex = 120
        '
        'txtMBFDoctorName
        '
        Me.txtMBFDoctorName.Location = New System.Drawing.Point(110, 106)
        Me.txtMBFDoctorName.MaxLength = 200
        Me.txtMBFDoctorName.Name = "txtMBFDoctorName"
        Me.txtMBFDoctorName.Size = New System.Drawing.Size(197, 20)
        Me.txtMBFDoctorName.TabIndex = 119
        '
        'txtMBFDependantCode
        '
        Me.txtMBFDependantCode.Location = New System.Drawing.Point(110, 82)
        Me.txtMBFDependantCode.MaxLength = 200
        Me.txtMBFDependantCode.Name = "txtMBFDependantCode"
        Me.txtMBFDependantCode.Size = New System.Drawing.Size(197, 20)
        Me.txtMBFDependantCode.TabIndex = 118
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(13, 38)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(35, 13)
        Me.Label22.TabIndex = 111
        Me.Label22.Text = "Name"
        '
        'txtMBFMemberNO
        '
        Me.txtMBFMemberNO.Location = New System.Drawing.Point(110, 58)
        Me.txtMBFMemberNO.MaxLength = 200
        Me.txtMBFMemberNO.Name = "txtMBFMemberNO"
        Me.txtMBFMemberNO.Size = New System.Drawing.Size(197, 20)
        Me.txtMBFMemberNO.TabIndex = 117
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(13, 62)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(62, 13)
        Me.Label23.TabIndex = 112
        Me.Label23.Text = "Member No"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(13, 86)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(88, 13)
        Me.Label24.TabIndex = 113
        Me.Label24.Text = "Dependant Code"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(13, 158)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(88, 13)
        Me.Label25.TabIndex = 116
        Me.Label25.Text = "Referred Reason"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(13, 110)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(73, 13)
        Me.Label26.TabIndex = 114
        Me.Label26.Text = "House Doctor"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(13, 134)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(63, 13)
        Me.Label27.TabIndex = 115
        Me.Label27.Text = "Referred By"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdClearMBFMM)
        Me.GroupBox3.Controls.Add(Me.cmdCopyMBFMM)
        Me.GroupBox3.Controls.Add(Me.txtMBFMMEmplTel)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.txtMBFMMEmpl)
        Me.GroupBox3.Controls.Add(Me.txtMBFMMSurname)
        Me.GroupBox3.Controls.Add(Me.txtMBFMMId)
        Me.GroupBox3.Controls.Add(Me.txtMBFMMCell)
        Me.GroupBox3.Controls.Add(Me.txtMBFMMTel)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtMBFMMNames)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Location = New System.Drawing.Point(323, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(307, 229)
        Me.GroupBox3.TabIndex = 111
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Main Member"
        '
        'cmdClearMBFMM
        '
        Me.cmdClearMBFMM.Location = New System.Drawing.Point(184, 16)
        Me.cmdClearMBFMM.Name = "cmdClearMBFMM"
        Me.cmdClearMBFMM.Size = New System.Drawing.Size(115, 25)
        Me.cmdClearMBFMM.TabIndex = 125
        Me.cmdClearMBFMM.Text = "Clear Main Members  info"
        Me.cmdClearMBFMM.UseVisualStyleBackColor = True
        '
        'cmdCopyMBFMM
        '
        Me.cmdCopyMBFMM.Location = New System.Drawing.Point(6, 16)
        Me.cmdCopyMBFMM.Name = "cmdCopyMBFMM"
        Me.cmdCopyMBFMM.Size = New System.Drawing.Size(115, 25)
        Me.cmdCopyMBFMM.TabIndex = 124
        Me.cmdCopyMBFMM.Text = "Copy Contact's info"
        Me.cmdCopyMBFMM.UseVisualStyleBackColor = True
        '
        'txtMBFMMEmplTel
        '
        Me.txtMBFMMEmplTel.Location = New System.Drawing.Point(103, 193)
        Me.txtMBFMMEmplTel.MaxLength = 200
        Me.txtMBFMMEmplTel.Name = "txtMBFMMEmplTel"
        Me.txtMBFMMEmplTel.Size = New System.Drawing.Size(196, 20)
        Me.txtMBFMMEmplTel.TabIndex = 123
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(6, 197)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(68, 13)
        Me.Label28.TabIndex = 122
        Me.Label28.Text = "Employer Tel"
        '
        'txtMBFMMEmpl
        '
        Me.txtMBFMMEmpl.Location = New System.Drawing.Point(104, 167)
        Me.txtMBFMMEmpl.MaxLength = 200
        Me.txtMBFMMEmpl.Name = "txtMBFMMEmpl"
        Me.txtMBFMMEmpl.Size = New System.Drawing.Size(196, 20)
        Me.txtMBFMMEmpl.TabIndex = 121
        '
        'txtMBFMMSurname
        '
        Me.txtMBFMMSurname.Location = New System.Drawing.Point(104, 47)
        Me.txtMBFMMSurname.MaxLength = 200
        Me.txtMBFMMSurname.Name = "txtMBFMMSurname"
        Me.txtMBFMMSurname.Size = New System.Drawing.Size(197, 20)
        Me.txtMBFMMSurname.TabIndex = 116
        '
        'txtMBFMMId
        '
        Me.txtMBFMMId.Location = New System.Drawing.Point(104, 143)
        Me.txtMBFMMId.MaxLength = 200
        Me.txtMBFMMId.Name = "txtMBFMMId"
        Me.txtMBFMMId.Size = New System.Drawing.Size(197, 20)
        Me.txtMBFMMId.TabIndex = 120
        '
        'txtMBFMMCell
        '
        Me.txtMBFMMCell.Location = New System.Drawing.Point(104, 119)
        Me.txtMBFMMCell.MaxLength = 200
        Me.txtMBFMMCell.Name = "txtMBFMMCell"
        Me.txtMBFMMCell.Size = New System.Drawing.Size(197, 20)
        Me.txtMBFMMCell.TabIndex = 119
        '
        'txtMBFMMTel
        '
        Me.txtMBFMMTel.Location = New System.Drawing.Point(104, 95)
        Me.txtMBFMMTel.MaxLength = 200
        Me.txtMBFMMTel.Name = "txtMBFMMTel"
        Me.txtMBFMMTel.Size = New System.Drawing.Size(197, 20)
        Me.txtMBFMMTel.TabIndex = 118
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 51)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 13)
        Me.Label16.TabIndex = 110
        Me.Label16.Text = "Surname"
        '
        'txtMBFMMNames
        '
        Me.txtMBFMMNames.Location = New System.Drawing.Point(104, 71)
        Me.txtMBFMMNames.MaxLength = 200
        Me.txtMBFMMNames.Name = "txtMBFMMNames"
        Me.txtMBFMMNames.Size = New System.Drawing.Size(197, 20)
        Me.txtMBFMMNames.TabIndex = 117
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 75)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(59, 13)
        Me.Label17.TabIndex = 111
        Me.Label17.Text = "Full Names"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 99)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(75, 13)
        Me.Label18.TabIndex = 112
        Me.Label18.Text = "Telephone No"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 171)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(50, 13)
        Me.Label19.TabIndex = 115
        Me.Label19.Text = "Employer"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(7, 123)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 13)
        Me.Label20.TabIndex = 113
        Me.Label20.Text = "CellPhone No"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(7, 147)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(35, 13)
        Me.Label21.TabIndex = 114
        Me.Label21.Text = "ID No"
        '
        'tpRemarks
        '
        Me.tpRemarks.Controls.Add(Me.txtRemarks)
        Me.tpRemarks.Location = New System.Drawing.Point(4, 22)
        Me.tpRemarks.Name = "tpRemarks"
        Me.tpRemarks.Size = New System.Drawing.Size(632, 251)
        Me.tpRemarks.TabIndex = 4
        Me.tpRemarks.Text = "Remarks"
        Me.tpRemarks.UseVisualStyleBackColor = True
        '
        'txtRemarks
        '
        Me.txtRemarks.Location = New System.Drawing.Point(3, 3)
        Me.txtRemarks.Multiline = True
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRemarks.Size = New System.Drawing.Size(517, 156)
        Me.txtRemarks.TabIndex = 7
        '
        'tpRepeatingMessages
        '
        Me.tpRepeatingMessages.Controls.Add(Me.cmdDeleteMessage)
        Me.tpRepeatingMessages.Controls.Add(Me.cmdEditMessage)
        Me.tpRepeatingMessages.Controls.Add(Me.cmdAddMessage)
        Me.tpRepeatingMessages.Controls.Add(Me.tgMessages)
        Me.tpRepeatingMessages.Location = New System.Drawing.Point(4, 22)
        Me.tpRepeatingMessages.Name = "tpRepeatingMessages"
        Me.tpRepeatingMessages.Size = New System.Drawing.Size(632, 251)
        Me.tpRepeatingMessages.TabIndex = 5
        Me.tpRepeatingMessages.Text = "Repeating SMS"
        Me.tpRepeatingMessages.UseVisualStyleBackColor = True
        '
        'cmdDeleteMessage
        '
        Me.cmdDeleteMessage.Location = New System.Drawing.Point(463, 150)
        Me.cmdDeleteMessage.Name = "cmdDeleteMessage"
        Me.cmdDeleteMessage.Size = New System.Drawing.Size(57, 23)
        Me.cmdDeleteMessage.TabIndex = 3
        Me.cmdDeleteMessage.Text = "Delete"
        Me.cmdDeleteMessage.UseVisualStyleBackColor = True
        '
        'cmdEditMessage
        '
        Me.cmdEditMessage.Location = New System.Drawing.Point(400, 150)
        Me.cmdEditMessage.Name = "cmdEditMessage"
        Me.cmdEditMessage.Size = New System.Drawing.Size(57, 23)
        Me.cmdEditMessage.TabIndex = 2
        Me.cmdEditMessage.Text = "Edit"
        Me.cmdEditMessage.UseVisualStyleBackColor = True
        '
        'cmdAddMessage
        '
        Me.cmdAddMessage.Location = New System.Drawing.Point(337, 150)
        Me.cmdAddMessage.Name = "cmdAddMessage"
        Me.cmdAddMessage.Size = New System.Drawing.Size(57, 23)
        Me.cmdAddMessage.TabIndex = 1
        Me.cmdAddMessage.Text = "Add"
        Me.cmdAddMessage.UseVisualStyleBackColor = True
        '
        'tgMessages
        '
        Me.tgMessages.AllowColMove = False
        Me.tgMessages.AllowColSelect = False
        Me.tgMessages.AllowFilter = False
        Me.tgMessages.AllowRowSizing = C1.Win.C1TrueDBGrid.RowSizingEnum.None
        Me.tgMessages.AllowSort = False
        Me.tgMessages.AllowUpdate = False
        Me.tgMessages.GroupByCaption = "Drag a column header here to group by that column"
        Me.tgMessages.Images.Add(CType(resources.GetObject("tgMessages.Images"), System.Drawing.Image))
        Me.tgMessages.Location = New System.Drawing.Point(3, 3)
        Me.tgMessages.MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
        Me.tgMessages.Name = "tgMessages"
        Me.tgMessages.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.tgMessages.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.tgMessages.PreviewInfo.ZoomFactor = 75
        Me.tgMessages.PrintInfo.PageSettings = CType(resources.GetObject("tgMessages.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.tgMessages.Size = New System.Drawing.Size(517, 141)
        Me.tgMessages.TabIndex = 0
        Me.tgMessages.Text = "C1TrueDBGrid1"
        Me.tgMessages.PropBag = resources.GetString("tgMessages.PropBag")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(379, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(56, 13)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "Document"
        '
        'txtDocument
        '
        Me.txtDocument.Location = New System.Drawing.Point(440, 143)
        Me.txtDocument.Name = "txtDocument"
        Me.txtDocument.Size = New System.Drawing.Size(219, 20)
        Me.txtDocument.TabIndex = 16
        '
        'cmdAddDoc
        '
        Me.cmdAddDoc.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdAddDoc.Location = New System.Drawing.Point(665, 142)
        Me.cmdAddDoc.Name = "cmdAddDoc"
        Me.cmdAddDoc.Size = New System.Drawing.Size(28, 20)
        Me.cmdAddDoc.TabIndex = 43
        Me.cmdAddDoc.Text = "..."
        Me.cmdAddDoc.UseVisualStyleBackColor = False
        '
        'cmdViewDoc
        '
        Me.cmdViewDoc.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdViewDoc.Location = New System.Drawing.Point(697, 142)
        Me.cmdViewDoc.Name = "cmdViewDoc"
        Me.cmdViewDoc.Size = New System.Drawing.Size(44, 20)
        Me.cmdViewDoc.TabIndex = 44
        Me.cmdViewDoc.Text = "View"
        Me.cmdViewDoc.UseVisualStyleBackColor = False
        '
        'chkSMS
        '
        Me.chkSMS.AutoSize = True
        Me.chkSMS.Location = New System.Drawing.Point(440, 171)
        Me.chkSMS.Name = "chkSMS"
        Me.chkSMS.Size = New System.Drawing.Size(117, 17)
        Me.chkSMS.TabIndex = 17
        Me.chkSMS.Text = "Allow SMS sending"
        Me.chkSMS.UseVisualStyleBackColor = True
        '
        'chkEMail
        '
        Me.chkEMail.AutoSize = True
        Me.chkEMail.Location = New System.Drawing.Point(603, 171)
        Me.chkEMail.Name = "chkEMail"
        Me.chkEMail.Size = New System.Drawing.Size(122, 17)
        Me.chkEMail.TabIndex = 18
        Me.chkEMail.Text = "Allow e-Mail sending"
        Me.chkEMail.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(54, 122)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 51
        Me.Label11.Text = "Title"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(376, 194)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 13)
        Me.Label12.TabIndex = 50
        Me.Label12.Text = "Language"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 199)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 13)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "Marital status"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(23, 174)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(58, 13)
        Me.Label14.TabIndex = 48
        Me.Label14.Text = "ID Number"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(39, 147)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 13)
        Me.Label15.TabIndex = 47
        Me.Label15.Text = "Gender"
        '
        'cboTitle
        '
        Me.cboTitle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTitle.FormattingEnabled = True
        Me.cboTitle.Location = New System.Drawing.Point(91, 119)
        Me.cboTitle.Name = "cboTitle"
        Me.cboTitle.Size = New System.Drawing.Size(77, 21)
        Me.cboTitle.TabIndex = 6
        '
        'cboMaritalStatus
        '
        Me.cboMaritalStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaritalStatus.FormattingEnabled = True
        Me.cboMaritalStatus.Location = New System.Drawing.Point(91, 196)
        Me.cboMaritalStatus.Name = "cboMaritalStatus"
        Me.cboMaritalStatus.Size = New System.Drawing.Size(144, 21)
        Me.cboMaritalStatus.TabIndex = 10
        '
        'cboLanguage
        '
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.FormattingEnabled = True
        Me.cboLanguage.Location = New System.Drawing.Point(441, 191)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(144, 21)
        Me.cboLanguage.TabIndex = 19
        '
        'txtIDNumber
        '
        Me.txtIDNumber.Location = New System.Drawing.Point(91, 171)
        Me.txtIDNumber.Name = "txtIDNumber"
        Me.txtIDNumber.Size = New System.Drawing.Size(144, 20)
        Me.txtIDNumber.TabIndex = 9
        '
        'optMale
        '
        Me.optMale.AutoSize = True
        Me.optMale.Checked = True
        Me.optMale.Location = New System.Drawing.Point(166, 148)
        Me.optMale.Name = "optMale"
        Me.optMale.Size = New System.Drawing.Size(48, 17)
        Me.optMale.TabIndex = 7
        Me.optMale.TabStop = True
        Me.optMale.Text = "Male"
        Me.optMale.UseVisualStyleBackColor = True
        '
        'optFemale
        '
        Me.optFemale.AutoSize = True
        Me.optFemale.Location = New System.Drawing.Point(91, 148)
        Me.optFemale.Name = "optFemale"
        Me.optFemale.Size = New System.Drawing.Size(59, 17)
        Me.optFemale.TabIndex = 8
        Me.optFemale.Text = "Female"
        Me.optFemale.UseVisualStyleBackColor = True
        '
        'F_Contact
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(749, 508)
        Me.Controls.Add(Me.optFemale)
        Me.Controls.Add(Me.optMale)
        Me.Controls.Add(Me.txtIDNumber)
        Me.Controls.Add(Me.cboLanguage)
        Me.Controls.Add(Me.cboMaritalStatus)
        Me.Controls.Add(Me.cboTitle)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.chkEMail)
        Me.Controls.Add(Me.chkSMS)
        Me.Controls.Add(Me.cmdViewDoc)
        Me.Controls.Add(Me.cmdAddDoc)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtDocument)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.dtDOB)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.PicPhoto)
        Me.Controls.Add(Me.lblPicturePath)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtHome)
        Me.Controls.Add(Me.txtFax)
        Me.Controls.Add(Me.txtBus)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtMobile)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.txtSurname)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_Contact"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Contact Information"
        CType(Me.PicPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtDOB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.tbAddress.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpInteractions.ResumeLayout(False)
        CType(Me.tgInteractions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpAccount.ResumeLayout(False)
        CType(Me.tgAccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGroups.ResumeLayout(False)
        CType(Me.tgGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpUser.ResumeLayout(False)
        Me.tpUser.PerformLayout()
        Me.tpMedical.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tpRemarks.ResumeLayout(False)
        Me.tpRemarks.PerformLayout()
        Me.tpRepeatingMessages.ResumeLayout(False)
        CType(Me.tgMessages, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtHome As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtBus As System.Windows.Forms.TextBox
    Friend WithEvents lblPicturePath As System.Windows.Forms.Label
    Friend WithEvents PicPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents dtDOB As C1.Win.C1Input.C1DateEdit
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents tbAddress As System.Windows.Forms.TabPage
    Friend WithEvents tpGroups As System.Windows.Forms.TabPage
    Friend WithEvents cmdRemoveMembership As System.Windows.Forms.Button
    Friend WithEvents cmdAddMembership As System.Windows.Forms.Button
    Friend WithEvents tgGroups As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents txtPAdr4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAdr3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAdr2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPAdr1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tpUser As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtDocument As System.Windows.Forms.TextBox
    Friend WithEvents txtUser6 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser1 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser5 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser4 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser3 As System.Windows.Forms.TextBox
    Friend WithEvents lblUser1 As System.Windows.Forms.Label
    Friend WithEvents txtUser2 As System.Windows.Forms.TextBox
    Friend WithEvents lblUser2 As System.Windows.Forms.Label
    Friend WithEvents lblUser3 As System.Windows.Forms.Label
    Friend WithEvents lblUser6 As System.Windows.Forms.Label
    Friend WithEvents lblUser4 As System.Windows.Forms.Label
    Friend WithEvents lblUser5 As System.Windows.Forms.Label
    Friend WithEvents cmdAddDoc As System.Windows.Forms.Button
    Friend WithEvents cmdViewDoc As System.Windows.Forms.Button
    Friend WithEvents tpRemarks As System.Windows.Forms.TabPage
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents chkSMS As System.Windows.Forms.CheckBox
    Friend WithEvents chkEMail As System.Windows.Forms.CheckBox
    Friend WithEvents tpRepeatingMessages As System.Windows.Forms.TabPage
    Friend WithEvents tgMessages As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cmdDeleteMessage As System.Windows.Forms.Button
    Friend WithEvents cmdEditMessage As System.Windows.Forms.Button
    Friend WithEvents cmdAddMessage As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cboTitle As System.Windows.Forms.ComboBox
    Friend WithEvents cboMaritalStatus As System.Windows.Forms.ComboBox
    Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents txtIDNumber As System.Windows.Forms.TextBox
    Friend WithEvents optMale As System.Windows.Forms.RadioButton
    Friend WithEvents optFemale As System.Windows.Forms.RadioButton
    Friend WithEvents tpInteractions As System.Windows.Forms.TabPage
    Friend WithEvents tpAccount As System.Windows.Forms.TabPage
    Friend WithEvents cmdInteractionDelete As System.Windows.Forms.Button
    Friend WithEvents cmdInteractionEdit As System.Windows.Forms.Button
    Friend WithEvents cmdInteractionAdd As System.Windows.Forms.Button
    Friend WithEvents tgInteractions As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents cmdInvoiceDelete As System.Windows.Forms.Button
    Friend WithEvents cmdInvoiceAdd As System.Windows.Forms.Button
    Friend WithEvents tgAccount As C1.Win.C1TrueDBGrid.C1TrueDBGrid
    Friend WithEvents txtSAdr4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSAdr3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSAdr2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSAdr1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtUser12 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser7 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser11 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser10 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser9 As System.Windows.Forms.TextBox
    Friend WithEvents lblUser7 As System.Windows.Forms.Label
    Friend WithEvents txtUser8 As System.Windows.Forms.TextBox
    Friend WithEvents lblUser8 As System.Windows.Forms.Label
    Friend WithEvents lblUser9 As System.Windows.Forms.Label
    Friend WithEvents lblUser12 As System.Windows.Forms.Label
    Friend WithEvents lblUser10 As System.Windows.Forms.Label
    Friend WithEvents lblUser11 As System.Windows.Forms.Label
    Friend WithEvents tpMedical As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cboMedicalAid As System.Windows.Forms.ComboBox
    Friend WithEvents txtMBFReferredReason As System.Windows.Forms.TextBox
    Friend WithEvents txtMBFReferredBy As System.Windows.Forms.TextBox
    Friend WithEvents txtMBFDoctorName As System.Windows.Forms.TextBox
    Friend WithEvents txtMBFDependantCode As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtMBFMemberNO As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCopyMBFMM As System.Windows.Forms.Button
    Friend WithEvents txtMBFMMEmplTel As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtMBFMMEmpl As System.Windows.Forms.TextBox
    Friend WithEvents txtMBFMMSurname As System.Windows.Forms.TextBox
    Friend WithEvents txtMBFMMId As System.Windows.Forms.TextBox
    Friend WithEvents txtMBFMMCell As System.Windows.Forms.TextBox
    Friend WithEvents txtMBFMMTel As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMBFMMNames As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmdClearMBFMM As System.Windows.Forms.Button
End Class
