<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Filter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Filter))
        Me.txtSurname = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFirstName = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMobile = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Check1 = New System.Windows.Forms.CheckBox
        Me.Combo1 = New System.Windows.Forms.ComboBox
        Me.Combo2 = New System.Windows.Forms.ComboBox
        Me.Combo3 = New System.Windows.Forms.ComboBox
        Me.Combo4 = New System.Windows.Forms.ComboBox
        Me.Combo5 = New System.Windows.Forms.ComboBox
        Me.txtFrom = New System.Windows.Forms.TextBox
        Me.txtTo = New System.Windows.Forms.TextBox
        Me.optOr = New System.Windows.Forms.RadioButton
        Me.optAnd = New System.Windows.Forms.RadioButton
        Me.chkTag = New System.Windows.Forms.CheckBox
        Me.OptUserAdnd = New System.Windows.Forms.RadioButton
        Me.optUserOr = New System.Windows.Forms.RadioButton
        Me.lblUser1 = New System.Windows.Forms.Label
        Me.lblUser2 = New System.Windows.Forms.Label
        Me.lblUser3 = New System.Windows.Forms.Label
        Me.lblUser4 = New System.Windows.Forms.Label
        Me.lblUser5 = New System.Windows.Forms.Label
        Me.lblUser6 = New System.Windows.Forms.Label
        Me.txtUser6 = New System.Windows.Forms.TextBox
        Me.txtUser5 = New System.Windows.Forms.TextBox
        Me.txtUser4 = New System.Windows.Forms.TextBox
        Me.txtUser3 = New System.Windows.Forms.TextBox
        Me.txtUser2 = New System.Windows.Forms.TextBox
        Me.txtUser1 = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optFemale = New System.Windows.Forms.RadioButton
        Me.optMale = New System.Windows.Forms.RadioButton
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.cboMaritalStatus = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.optBoth = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtSurname
        '
        Me.txtSurname.Location = New System.Drawing.Point(127, 12)
        Me.txtSurname.Name = "txtSurname"
        Me.txtSurname.Size = New System.Drawing.Size(259, 20)
        Me.txtSurname.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(66, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Surname"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(58, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "First Name"
        '
        'txtFirstName
        '
        Me.txtFirstName.Location = New System.Drawing.Point(127, 38)
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(259, 20)
        Me.txtFirstName.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(44, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Birthday From"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(204, 68)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Birthday To"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(593, 495)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "&Close"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.Location = New System.Drawing.Point(509, 495)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 15
        Me.cmdOk.Text = "&OK"
        Me.cmdOk.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(37, 125)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Mobile Number"
        '
        'txtMobile
        '
        Me.txtMobile.Location = New System.Drawing.Point(127, 121)
        Me.txtMobile.Name = "txtMobile"
        Me.txtMobile.Size = New System.Drawing.Size(108, 20)
        Me.txtMobile.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(64, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Company"
        '
        'txtCompany
        '
        Me.txtCompany.Location = New System.Drawing.Point(127, 95)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(259, 20)
        Me.txtCompany.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(42, 151)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "eMail Address"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(127, 147)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(259, 20)
        Me.txtEmail.TabIndex = 6
        '
        'Check1
        '
        Me.Check1.AutoSize = True
        Me.Check1.Location = New System.Drawing.Point(420, 12)
        Me.Check1.Name = "Check1"
        Me.Check1.Size = New System.Drawing.Size(226, 17)
        Me.Check1.TabIndex = 7
        Me.Check1.Text = "Display only contacts with email addresses"
        Me.Check1.UseVisualStyleBackColor = True
        '
        'Combo1
        '
        Me.Combo1.DropDownHeight = 212
        Me.Combo1.FormattingEnabled = True
        Me.Combo1.IntegralHeight = False
        Me.Combo1.ItemHeight = 13
        Me.Combo1.Location = New System.Drawing.Point(8, 44)
        Me.Combo1.MaxDropDownItems = 16
        Me.Combo1.Name = "Combo1"
        Me.Combo1.Size = New System.Drawing.Size(235, 21)
        Me.Combo1.TabIndex = 0
        '
        'Combo2
        '
        Me.Combo2.Enabled = False
        Me.Combo2.FormattingEnabled = True
        Me.Combo2.Location = New System.Drawing.Point(8, 71)
        Me.Combo2.Name = "Combo2"
        Me.Combo2.Size = New System.Drawing.Size(235, 21)
        Me.Combo2.TabIndex = 1
        '
        'Combo3
        '
        Me.Combo3.Enabled = False
        Me.Combo3.FormattingEnabled = True
        Me.Combo3.Location = New System.Drawing.Point(8, 98)
        Me.Combo3.Name = "Combo3"
        Me.Combo3.Size = New System.Drawing.Size(235, 21)
        Me.Combo3.TabIndex = 2
        '
        'Combo4
        '
        Me.Combo4.Enabled = False
        Me.Combo4.FormattingEnabled = True
        Me.Combo4.Location = New System.Drawing.Point(8, 125)
        Me.Combo4.Name = "Combo4"
        Me.Combo4.Size = New System.Drawing.Size(235, 21)
        Me.Combo4.TabIndex = 3
        '
        'Combo5
        '
        Me.Combo5.Enabled = False
        Me.Combo5.FormattingEnabled = True
        Me.Combo5.Location = New System.Drawing.Point(8, 152)
        Me.Combo5.Name = "Combo5"
        Me.Combo5.Size = New System.Drawing.Size(235, 21)
        Me.Combo5.TabIndex = 4
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(127, 65)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(45, 20)
        Me.txtFrom.TabIndex = 2
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(271, 64)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.Size = New System.Drawing.Size(45, 20)
        Me.txtTo.TabIndex = 3
        '
        'optOr
        '
        Me.optOr.AutoSize = True
        Me.optOr.Location = New System.Drawing.Point(8, 20)
        Me.optOr.Name = "optOr"
        Me.optOr.Size = New System.Drawing.Size(64, 17)
        Me.optOr.TabIndex = 38
        Me.optOr.Text = "user OR"
        Me.optOr.UseVisualStyleBackColor = True
        '
        'optAnd
        '
        Me.optAnd.AutoSize = True
        Me.optAnd.Checked = True
        Me.optAnd.Location = New System.Drawing.Point(88, 20)
        Me.optAnd.Name = "optAnd"
        Me.optAnd.Size = New System.Drawing.Size(68, 17)
        Me.optAnd.TabIndex = 39
        Me.optAnd.TabStop = True
        Me.optAnd.Text = "use AND"
        Me.optAnd.UseVisualStyleBackColor = True
        '
        'chkTag
        '
        Me.chkTag.AutoSize = True
        Me.chkTag.Location = New System.Drawing.Point(420, 36)
        Me.chkTag.Name = "chkTag"
        Me.chkTag.Size = New System.Drawing.Size(237, 17)
        Me.chkTag.TabIndex = 8
        Me.chkTag.Text = "Display only contacts that have been tagged"
        Me.chkTag.UseVisualStyleBackColor = True
        '
        'OptUserAdnd
        '
        Me.OptUserAdnd.AutoSize = True
        Me.OptUserAdnd.Checked = True
        Me.OptUserAdnd.Location = New System.Drawing.Point(76, 20)
        Me.OptUserAdnd.Name = "OptUserAdnd"
        Me.OptUserAdnd.Size = New System.Drawing.Size(68, 17)
        Me.OptUserAdnd.TabIndex = 43
        Me.OptUserAdnd.TabStop = True
        Me.OptUserAdnd.Text = "use AND"
        Me.OptUserAdnd.UseVisualStyleBackColor = True
        '
        'optUserOr
        '
        Me.optUserOr.AutoSize = True
        Me.optUserOr.Location = New System.Drawing.Point(8, 20)
        Me.optUserOr.Name = "optUserOr"
        Me.optUserOr.Size = New System.Drawing.Size(61, 17)
        Me.optUserOr.TabIndex = 42
        Me.optUserOr.Text = "use OR"
        Me.optUserOr.UseVisualStyleBackColor = True
        '
        'lblUser1
        '
        Me.lblUser1.AutoSize = True
        Me.lblUser1.Location = New System.Drawing.Point(8, 48)
        Me.lblUser1.Name = "lblUser1"
        Me.lblUser1.Size = New System.Drawing.Size(94, 13)
        Me.lblUser1.TabIndex = 50
        Me.lblUser1.Text = "User defined fields"
        '
        'lblUser2
        '
        Me.lblUser2.AutoSize = True
        Me.lblUser2.Location = New System.Drawing.Point(8, 72)
        Me.lblUser2.Name = "lblUser2"
        Me.lblUser2.Size = New System.Drawing.Size(94, 13)
        Me.lblUser2.TabIndex = 51
        Me.lblUser2.Text = "User defined fields"
        '
        'lblUser3
        '
        Me.lblUser3.AutoSize = True
        Me.lblUser3.Location = New System.Drawing.Point(8, 96)
        Me.lblUser3.Name = "lblUser3"
        Me.lblUser3.Size = New System.Drawing.Size(94, 13)
        Me.lblUser3.TabIndex = 52
        Me.lblUser3.Text = "User defined fields"
        '
        'lblUser4
        '
        Me.lblUser4.AutoSize = True
        Me.lblUser4.Location = New System.Drawing.Point(8, 120)
        Me.lblUser4.Name = "lblUser4"
        Me.lblUser4.Size = New System.Drawing.Size(94, 13)
        Me.lblUser4.TabIndex = 53
        Me.lblUser4.Text = "User defined fields"
        '
        'lblUser5
        '
        Me.lblUser5.AutoSize = True
        Me.lblUser5.Location = New System.Drawing.Point(8, 144)
        Me.lblUser5.Name = "lblUser5"
        Me.lblUser5.Size = New System.Drawing.Size(94, 13)
        Me.lblUser5.TabIndex = 54
        Me.lblUser5.Text = "User defined fields"
        '
        'lblUser6
        '
        Me.lblUser6.AutoSize = True
        Me.lblUser6.Location = New System.Drawing.Point(8, 168)
        Me.lblUser6.Name = "lblUser6"
        Me.lblUser6.Size = New System.Drawing.Size(94, 13)
        Me.lblUser6.TabIndex = 55
        Me.lblUser6.Text = "User defined fields"
        '
        'txtUser6
        '
        Me.txtUser6.Location = New System.Drawing.Point(144, 164)
        Me.txtUser6.MaxLength = 50
        Me.txtUser6.Name = "txtUser6"
        Me.txtUser6.Size = New System.Drawing.Size(252, 20)
        Me.txtUser6.TabIndex = 5
        '
        'txtUser5
        '
        Me.txtUser5.Location = New System.Drawing.Point(144, 140)
        Me.txtUser5.MaxLength = 50
        Me.txtUser5.Name = "txtUser5"
        Me.txtUser5.Size = New System.Drawing.Size(252, 20)
        Me.txtUser5.TabIndex = 4
        '
        'txtUser4
        '
        Me.txtUser4.Location = New System.Drawing.Point(144, 116)
        Me.txtUser4.MaxLength = 50
        Me.txtUser4.Name = "txtUser4"
        Me.txtUser4.Size = New System.Drawing.Size(252, 20)
        Me.txtUser4.TabIndex = 3
        '
        'txtUser3
        '
        Me.txtUser3.Location = New System.Drawing.Point(144, 92)
        Me.txtUser3.MaxLength = 50
        Me.txtUser3.Name = "txtUser3"
        Me.txtUser3.Size = New System.Drawing.Size(252, 20)
        Me.txtUser3.TabIndex = 2
        '
        'txtUser2
        '
        Me.txtUser2.Location = New System.Drawing.Point(144, 68)
        Me.txtUser2.MaxLength = 50
        Me.txtUser2.Name = "txtUser2"
        Me.txtUser2.Size = New System.Drawing.Size(252, 20)
        Me.txtUser2.TabIndex = 1
        '
        'txtUser1
        '
        Me.txtUser1.Location = New System.Drawing.Point(144, 44)
        Me.txtUser1.MaxLength = 50
        Me.txtUser1.Name = "txtUser1"
        Me.txtUser1.Size = New System.Drawing.Size(252, 20)
        Me.txtUser1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtUser12)
        Me.GroupBox1.Controls.Add(Me.txtUser7)
        Me.GroupBox1.Controls.Add(Me.txtUser11)
        Me.GroupBox1.Controls.Add(Me.txtUser10)
        Me.GroupBox1.Controls.Add(Me.txtUser9)
        Me.GroupBox1.Controls.Add(Me.lblUser7)
        Me.GroupBox1.Controls.Add(Me.txtUser8)
        Me.GroupBox1.Controls.Add(Me.lblUser8)
        Me.GroupBox1.Controls.Add(Me.lblUser9)
        Me.GroupBox1.Controls.Add(Me.lblUser12)
        Me.GroupBox1.Controls.Add(Me.lblUser10)
        Me.GroupBox1.Controls.Add(Me.lblUser11)
        Me.GroupBox1.Controls.Add(Me.optUserOr)
        Me.GroupBox1.Controls.Add(Me.txtUser6)
        Me.GroupBox1.Controls.Add(Me.txtUser1)
        Me.GroupBox1.Controls.Add(Me.txtUser5)
        Me.GroupBox1.Controls.Add(Me.txtUser4)
        Me.GroupBox1.Controls.Add(Me.OptUserAdnd)
        Me.GroupBox1.Controls.Add(Me.txtUser3)
        Me.GroupBox1.Controls.Add(Me.lblUser1)
        Me.GroupBox1.Controls.Add(Me.txtUser2)
        Me.GroupBox1.Controls.Add(Me.lblUser2)
        Me.GroupBox1.Controls.Add(Me.lblUser3)
        Me.GroupBox1.Controls.Add(Me.lblUser6)
        Me.GroupBox1.Controls.Add(Me.lblUser4)
        Me.GroupBox1.Controls.Add(Me.lblUser5)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 180)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 338)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "User defined fields"
        '
        'txtUser12
        '
        Me.txtUser12.Location = New System.Drawing.Point(144, 310)
        Me.txtUser12.MaxLength = 50
        Me.txtUser12.Name = "txtUser12"
        Me.txtUser12.Size = New System.Drawing.Size(252, 20)
        Me.txtUser12.TabIndex = 11
        '
        'txtUser7
        '
        Me.txtUser7.Location = New System.Drawing.Point(144, 190)
        Me.txtUser7.MaxLength = 50
        Me.txtUser7.Name = "txtUser7"
        Me.txtUser7.Size = New System.Drawing.Size(252, 20)
        Me.txtUser7.TabIndex = 6
        '
        'txtUser11
        '
        Me.txtUser11.Location = New System.Drawing.Point(144, 286)
        Me.txtUser11.MaxLength = 50
        Me.txtUser11.Name = "txtUser11"
        Me.txtUser11.Size = New System.Drawing.Size(252, 20)
        Me.txtUser11.TabIndex = 10
        '
        'txtUser10
        '
        Me.txtUser10.Location = New System.Drawing.Point(144, 262)
        Me.txtUser10.MaxLength = 50
        Me.txtUser10.Name = "txtUser10"
        Me.txtUser10.Size = New System.Drawing.Size(252, 20)
        Me.txtUser10.TabIndex = 9
        '
        'txtUser9
        '
        Me.txtUser9.Location = New System.Drawing.Point(144, 238)
        Me.txtUser9.MaxLength = 50
        Me.txtUser9.Name = "txtUser9"
        Me.txtUser9.Size = New System.Drawing.Size(252, 20)
        Me.txtUser9.TabIndex = 8
        '
        'lblUser7
        '
        Me.lblUser7.AutoSize = True
        Me.lblUser7.Location = New System.Drawing.Point(8, 194)
        Me.lblUser7.Name = "lblUser7"
        Me.lblUser7.Size = New System.Drawing.Size(94, 13)
        Me.lblUser7.TabIndex = 62
        Me.lblUser7.Text = "User defined fields"
        '
        'txtUser8
        '
        Me.txtUser8.Location = New System.Drawing.Point(144, 214)
        Me.txtUser8.MaxLength = 50
        Me.txtUser8.Name = "txtUser8"
        Me.txtUser8.Size = New System.Drawing.Size(252, 20)
        Me.txtUser8.TabIndex = 7
        '
        'lblUser8
        '
        Me.lblUser8.AutoSize = True
        Me.lblUser8.Location = New System.Drawing.Point(8, 218)
        Me.lblUser8.Name = "lblUser8"
        Me.lblUser8.Size = New System.Drawing.Size(94, 13)
        Me.lblUser8.TabIndex = 63
        Me.lblUser8.Text = "User defined fields"
        '
        'lblUser9
        '
        Me.lblUser9.AutoSize = True
        Me.lblUser9.Location = New System.Drawing.Point(8, 242)
        Me.lblUser9.Name = "lblUser9"
        Me.lblUser9.Size = New System.Drawing.Size(94, 13)
        Me.lblUser9.TabIndex = 64
        Me.lblUser9.Text = "User defined fields"
        '
        'lblUser12
        '
        Me.lblUser12.AutoSize = True
        Me.lblUser12.Location = New System.Drawing.Point(8, 314)
        Me.lblUser12.Name = "lblUser12"
        Me.lblUser12.Size = New System.Drawing.Size(94, 13)
        Me.lblUser12.TabIndex = 67
        Me.lblUser12.Text = "User defined fields"
        '
        'lblUser10
        '
        Me.lblUser10.AutoSize = True
        Me.lblUser10.Location = New System.Drawing.Point(8, 266)
        Me.lblUser10.Name = "lblUser10"
        Me.lblUser10.Size = New System.Drawing.Size(94, 13)
        Me.lblUser10.TabIndex = 65
        Me.lblUser10.Text = "User defined fields"
        '
        'lblUser11
        '
        Me.lblUser11.AutoSize = True
        Me.lblUser11.Location = New System.Drawing.Point(8, 290)
        Me.lblUser11.Name = "lblUser11"
        Me.lblUser11.Size = New System.Drawing.Size(94, 13)
        Me.lblUser11.TabIndex = 66
        Me.lblUser11.Text = "User defined fields"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Combo1)
        Me.GroupBox2.Controls.Add(Me.Combo2)
        Me.GroupBox2.Controls.Add(Me.Combo3)
        Me.GroupBox2.Controls.Add(Me.optAnd)
        Me.GroupBox2.Controls.Add(Me.Combo4)
        Me.GroupBox2.Controls.Add(Me.optOr)
        Me.GroupBox2.Controls.Add(Me.Combo5)
        Me.GroupBox2.Location = New System.Drawing.Point(420, 180)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(248, 192)
        Me.GroupBox2.TabIndex = 63
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Groups"
        '
        'optFemale
        '
        Me.optFemale.AutoSize = True
        Me.optFemale.Location = New System.Drawing.Point(598, 70)
        Me.optFemale.Name = "optFemale"
        Me.optFemale.Size = New System.Drawing.Size(59, 17)
        Me.optFemale.TabIndex = 12
        Me.optFemale.Text = "Female"
        Me.optFemale.UseVisualStyleBackColor = True
        '
        'optMale
        '
        Me.optMale.AutoSize = True
        Me.optMale.Location = New System.Drawing.Point(532, 69)
        Me.optMale.Name = "optMale"
        Me.optMale.Size = New System.Drawing.Size(48, 17)
        Me.optMale.TabIndex = 11
        Me.optMale.Text = "Male"
        Me.optMale.UseVisualStyleBackColor = True
        '
        'cboLanguage
        '
        Me.cboLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLanguage.FormattingEnabled = True
        Me.cboLanguage.Location = New System.Drawing.Point(502, 126)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(144, 21)
        Me.cboLanguage.TabIndex = 14
        '
        'cboMaritalStatus
        '
        Me.cboMaritalStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMaritalStatus.FormattingEnabled = True
        Me.cboMaritalStatus.Location = New System.Drawing.Point(502, 99)
        Me.cboMaritalStatus.Name = "cboMaritalStatus"
        Me.cboMaritalStatus.Size = New System.Drawing.Size(144, 21)
        Me.cboMaritalStatus.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(437, 129)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 13)
        Me.Label12.TabIndex = 66
        Me.Label12.Text = "Language"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(423, 102)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 13)
        Me.Label13.TabIndex = 65
        Me.Label13.Text = "Marital status"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(417, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 13)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "Gender"
        '
        'optBoth
        '
        Me.optBoth.AutoSize = True
        Me.optBoth.Checked = True
        Me.optBoth.Location = New System.Drawing.Point(465, 69)
        Me.optBoth.Name = "optBoth"
        Me.optBoth.Size = New System.Drawing.Size(43, 17)
        Me.optBoth.TabIndex = 10
        Me.optBoth.TabStop = True
        Me.optBoth.Text = "Any"
        Me.optBoth.UseVisualStyleBackColor = True
        '
        'F_Filter
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(674, 522)
        Me.Controls.Add(Me.optBoth)
        Me.Controls.Add(Me.optFemale)
        Me.Controls.Add(Me.optMale)
        Me.Controls.Add(Me.cboLanguage)
        Me.Controls.Add(Me.cboMaritalStatus)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkTag)
        Me.Controls.Add(Me.txtTo)
        Me.Controls.Add(Me.txtFrom)
        Me.Controls.Add(Me.Check1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtEmail)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtMobile)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtCompany)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtFirstName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSurname)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "F_Filter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select contacts to show"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSurname As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Check1 As System.Windows.Forms.CheckBox
    Friend WithEvents Combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo2 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo3 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo4 As System.Windows.Forms.ComboBox
    Friend WithEvents Combo5 As System.Windows.Forms.ComboBox
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents optOr As System.Windows.Forms.RadioButton
    Friend WithEvents optAnd As System.Windows.Forms.RadioButton
    Friend WithEvents chkTag As System.Windows.Forms.CheckBox
    Friend WithEvents OptUserAdnd As System.Windows.Forms.RadioButton
    Friend WithEvents optUserOr As System.Windows.Forms.RadioButton
    Friend WithEvents lblUser1 As System.Windows.Forms.Label
    Friend WithEvents lblUser2 As System.Windows.Forms.Label
    Friend WithEvents lblUser3 As System.Windows.Forms.Label
    Friend WithEvents lblUser4 As System.Windows.Forms.Label
    Friend WithEvents lblUser5 As System.Windows.Forms.Label
    Friend WithEvents lblUser6 As System.Windows.Forms.Label
    Friend WithEvents txtUser6 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser5 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser4 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser3 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser2 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optFemale As System.Windows.Forms.RadioButton
    Friend WithEvents optMale As System.Windows.Forms.RadioButton
    Friend WithEvents cboLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents cboMaritalStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents optBoth As System.Windows.Forms.RadioButton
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
End Class
