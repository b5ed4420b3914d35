<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_Settings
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtMyEmail = New System.Windows.Forms.TextBox
        Me.txtSMTPHost = New System.Windows.Forms.TextBox
        Me.txtSMTPUser = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSMTPPassword = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.tcTab = New System.Windows.Forms.TabControl
        Me.tpGeneral = New System.Windows.Forms.TabPage
        Me.cmdReset = New System.Windows.Forms.Button
        Me.lblExample = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.numPadding = New System.Windows.Forms.NumericUpDown
        Me.cboInvoiceFormat = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtTelephone = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmdBrowseLogo = New System.Windows.Forms.Button
        Me.txtLogo = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtVATNumber = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCompanyAddress = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCompanyName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.tpEmail = New System.Windows.Forms.TabPage
        Me.numCount = New System.Windows.Forms.NumericUpDown
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.numPort = New System.Windows.Forms.NumericUpDown
        Me.optTLS = New System.Windows.Forms.RadioButton
        Me.optSSL = New System.Windows.Forms.RadioButton
        Me.optNone = New System.Windows.Forms.RadioButton
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.tpSMS = New System.Windows.Forms.TabPage
        Me.txtCountryCode = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.grpMyMobileSMS = New System.Windows.Forms.GroupBox
        Me.txtMyMobilepassword = New System.Windows.Forms.TextBox
        Me.txtMyMobileUsername = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.optMyMobileSMS = New System.Windows.Forms.RadioButton
        Me.tpUserFields = New System.Windows.Forms.TabPage
        Me.txtUser12 = New System.Windows.Forms.TextBox
        Me.txtUser11 = New System.Windows.Forms.TextBox
        Me.txtUser10 = New System.Windows.Forms.TextBox
        Me.txtUser9 = New System.Windows.Forms.TextBox
        Me.txtUser8 = New System.Windows.Forms.TextBox
        Me.txtUser7 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtUser6 = New System.Windows.Forms.TextBox
        Me.txtUser5 = New System.Windows.Forms.TextBox
        Me.txtUser4 = New System.Windows.Forms.TextBox
        Me.txtUser3 = New System.Windows.Forms.TextBox
        Me.txtUser2 = New System.Windows.Forms.TextBox
        Me.txtUser1 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.tpConnection = New System.Windows.Forms.TabPage
        Me.numProxyPort = New System.Windows.Forms.NumericUpDown
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtProxyServer = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tcTab.SuspendLayout()
        Me.tpGeneral.SuspendLayout()
        CType(Me.numPadding, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpEmail.SuspendLayout()
        CType(Me.numCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSMS.SuspendLayout()
        Me.grpMyMobileSMS.SuspendLayout()
        Me.tpUserFields.SuspendLayout()
        Me.tpConnection.SuspendLayout()
        CType(Me.numProxyPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(383, 372)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 143)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "My e-mail address"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "SMS delivery mode"
        Me.Label4.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 20)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(102, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "SMTP Host address"
        '
        'txtMyEmail
        '
        Me.txtMyEmail.Location = New System.Drawing.Point(125, 139)
        Me.txtMyEmail.Name = "txtMyEmail"
        Me.txtMyEmail.Size = New System.Drawing.Size(328, 20)
        Me.txtMyEmail.TabIndex = 3
        '
        'txtSMTPHost
        '
        Me.txtSMTPHost.Location = New System.Drawing.Point(136, 16)
        Me.txtSMTPHost.Name = "txtSMTPHost"
        Me.txtSMTPHost.Size = New System.Drawing.Size(328, 20)
        Me.txtSMTPHost.TabIndex = 11
        '
        'txtSMTPUser
        '
        Me.txtSMTPUser.Location = New System.Drawing.Point(136, 40)
        Me.txtSMTPUser.Name = "txtSMTPUser"
        Me.txtSMTPUser.Size = New System.Drawing.Size(328, 20)
        Me.txtSMTPUser.TabIndex = 22
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(111, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "SMTP Host username"
        '
        'txtSMTPPassword
        '
        Me.txtSMTPPassword.Location = New System.Drawing.Point(136, 64)
        Me.txtSMTPPassword.Name = "txtSMTPPassword"
        Me.txtSMTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSMTPPassword.Size = New System.Drawing.Size(328, 20)
        Me.txtSMTPPassword.TabIndex = 24
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 68)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 13)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "SMTP Host password"
        '
        'tcTab
        '
        Me.tcTab.Controls.Add(Me.tpGeneral)
        Me.tcTab.Controls.Add(Me.tpEmail)
        Me.tcTab.Controls.Add(Me.tpSMS)
        Me.tcTab.Controls.Add(Me.tpUserFields)
        Me.tcTab.Controls.Add(Me.tpConnection)
        Me.tcTab.Location = New System.Drawing.Point(8, 4)
        Me.tcTab.Name = "tcTab"
        Me.tcTab.SelectedIndex = 0
        Me.tcTab.Size = New System.Drawing.Size(520, 360)
        Me.tcTab.TabIndex = 25
        '
        'tpGeneral
        '
        Me.tpGeneral.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tpGeneral.Controls.Add(Me.cmdReset)
        Me.tpGeneral.Controls.Add(Me.lblExample)
        Me.tpGeneral.Controls.Add(Me.Label24)
        Me.tpGeneral.Controls.Add(Me.Label13)
        Me.tpGeneral.Controls.Add(Me.Label12)
        Me.tpGeneral.Controls.Add(Me.numPadding)
        Me.tpGeneral.Controls.Add(Me.cboInvoiceFormat)
        Me.tpGeneral.Controls.Add(Me.Label11)
        Me.tpGeneral.Controls.Add(Me.txtTelephone)
        Me.tpGeneral.Controls.Add(Me.Label7)
        Me.tpGeneral.Controls.Add(Me.cmdBrowseLogo)
        Me.tpGeneral.Controls.Add(Me.txtLogo)
        Me.tpGeneral.Controls.Add(Me.Label5)
        Me.tpGeneral.Controls.Add(Me.txtVATNumber)
        Me.tpGeneral.Controls.Add(Me.Label6)
        Me.tpGeneral.Controls.Add(Me.txtCompanyAddress)
        Me.tpGeneral.Controls.Add(Me.Label3)
        Me.tpGeneral.Controls.Add(Me.txtCompanyName)
        Me.tpGeneral.Controls.Add(Me.Label2)
        Me.tpGeneral.Controls.Add(Me.txtMyEmail)
        Me.tpGeneral.Controls.Add(Me.Label1)
        Me.tpGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tpGeneral.Name = "tpGeneral"
        Me.tpGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGeneral.Size = New System.Drawing.Size(512, 334)
        Me.tpGeneral.TabIndex = 0
        Me.tpGeneral.Text = "General"
        '
        'cmdReset
        '
        Me.cmdReset.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdReset.Location = New System.Drawing.Point(251, 223)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(84, 41)
        Me.cmdReset.TabIndex = 38
        Me.cmdReset.Text = "Set starting number"
        Me.cmdReset.UseVisualStyleBackColor = False
        '
        'lblExample
        '
        Me.lblExample.AutoSize = True
        Me.lblExample.Location = New System.Drawing.Point(121, 273)
        Me.lblExample.Name = "lblExample"
        Me.lblExample.Size = New System.Drawing.Size(13, 13)
        Me.lblExample.TabIndex = 37
        Me.lblExample.Text = "1"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(50, 273)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(50, 13)
        Me.Label24.TabIndex = 36
        Me.Label24.Text = "Example:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(177, 246)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 13)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "digits wide"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 246)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(118, 13)
        Me.Label12.TabIndex = 34
        Me.Label12.Text = "Left pad with zeros until"
        '
        'numPadding
        '
        Me.numPadding.Location = New System.Drawing.Point(130, 244)
        Me.numPadding.Maximum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.numPadding.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numPadding.Name = "numPadding"
        Me.numPadding.Size = New System.Drawing.Size(41, 20)
        Me.numPadding.TabIndex = 33
        Me.numPadding.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numPadding.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboInvoiceFormat
        '
        Me.cboInvoiceFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboInvoiceFormat.FormattingEnabled = True
        Me.cboInvoiceFormat.Items.AddRange(New Object() {"No", "MM/No", "MMM/No", "yyyy/No", "yyyy/MM/No"})
        Me.cboInvoiceFormat.Location = New System.Drawing.Point(124, 217)
        Me.cboInvoiceFormat.Name = "cboInvoiceFormat"
        Me.cboInvoiceFormat.Size = New System.Drawing.Size(110, 21)
        Me.cboInvoiceFormat.TabIndex = 32
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 223)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 13)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Invoice number format"
        '
        'txtTelephone
        '
        Me.txtTelephone.Location = New System.Drawing.Point(125, 113)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(328, 20)
        Me.txtTelephone.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 117)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Telephone"
        '
        'cmdBrowseLogo
        '
        Me.cmdBrowseLogo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdBrowseLogo.Location = New System.Drawing.Point(417, 189)
        Me.cmdBrowseLogo.Name = "cmdBrowseLogo"
        Me.cmdBrowseLogo.Size = New System.Drawing.Size(79, 24)
        Me.cmdBrowseLogo.TabIndex = 5
        Me.cmdBrowseLogo.Text = "Browse"
        Me.cmdBrowseLogo.UseVisualStyleBackColor = False
        '
        'txtLogo
        '
        Me.txtLogo.Location = New System.Drawing.Point(125, 191)
        Me.txtLogo.Name = "txtLogo"
        Me.txtLogo.ReadOnly = True
        Me.txtLogo.Size = New System.Drawing.Size(286, 20)
        Me.txtLogo.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 195)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "Logo"
        '
        'txtVATNumber
        '
        Me.txtVATNumber.Location = New System.Drawing.Point(125, 165)
        Me.txtVATNumber.Name = "txtVATNumber"
        Me.txtVATNumber.Size = New System.Drawing.Size(328, 20)
        Me.txtVATNumber.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 169)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "VAT Number"
        '
        'txtCompanyAddress
        '
        Me.txtCompanyAddress.Location = New System.Drawing.Point(125, 32)
        Me.txtCompanyAddress.Multiline = True
        Me.txtCompanyAddress.Name = "txtCompanyAddress"
        Me.txtCompanyAddress.Size = New System.Drawing.Size(328, 75)
        Me.txtCompanyAddress.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Address"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.Location = New System.Drawing.Point(125, 6)
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(328, 20)
        Me.txtCompanyName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Company name"
        '
        'tpEmail
        '
        Me.tpEmail.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tpEmail.Controls.Add(Me.numCount)
        Me.tpEmail.Controls.Add(Me.Label31)
        Me.tpEmail.Controls.Add(Me.Label30)
        Me.tpEmail.Controls.Add(Me.numPort)
        Me.tpEmail.Controls.Add(Me.optTLS)
        Me.tpEmail.Controls.Add(Me.optSSL)
        Me.tpEmail.Controls.Add(Me.optNone)
        Me.tpEmail.Controls.Add(Me.Label27)
        Me.tpEmail.Controls.Add(Me.Label29)
        Me.tpEmail.Controls.Add(Me.Label8)
        Me.tpEmail.Controls.Add(Me.txtSMTPPassword)
        Me.tpEmail.Controls.Add(Me.txtSMTPHost)
        Me.tpEmail.Controls.Add(Me.Label14)
        Me.tpEmail.Controls.Add(Me.Label10)
        Me.tpEmail.Controls.Add(Me.txtSMTPUser)
        Me.tpEmail.Location = New System.Drawing.Point(4, 22)
        Me.tpEmail.Name = "tpEmail"
        Me.tpEmail.Padding = New System.Windows.Forms.Padding(3)
        Me.tpEmail.Size = New System.Drawing.Size(512, 334)
        Me.tpEmail.TabIndex = 1
        Me.tpEmail.Text = "Email"
        '
        'numCount
        '
        Me.numCount.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numCount.Location = New System.Drawing.Point(145, 152)
        Me.numCount.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numCount.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.numCount.Name = "numCount"
        Me.numCount.Size = New System.Drawing.Size(70, 20)
        Me.numCount.TabIndex = 38
        Me.numCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numCount.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(221, 154)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(96, 13)
        Me.Label31.TabIndex = 37
        Me.Label31.Text = "messages per hour"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(15, 154)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(115, 13)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Do not send more than"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'numPort
        '
        Me.numPort.Location = New System.Drawing.Point(136, 90)
        Me.numPort.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.numPort.Name = "numPort"
        Me.numPort.Size = New System.Drawing.Size(61, 20)
        Me.numPort.TabIndex = 35
        '
        'optTLS
        '
        Me.optTLS.AutoSize = True
        Me.optTLS.Location = New System.Drawing.Point(209, 118)
        Me.optTLS.Name = "optTLS"
        Me.optTLS.Size = New System.Drawing.Size(45, 17)
        Me.optTLS.TabIndex = 34
        Me.optTLS.TabStop = True
        Me.optTLS.Text = "TLS"
        Me.optTLS.UseVisualStyleBackColor = True
        '
        'optSSL
        '
        Me.optSSL.AutoSize = True
        Me.optSSL.Location = New System.Drawing.Point(289, 116)
        Me.optSSL.Name = "optSSL"
        Me.optSSL.Size = New System.Drawing.Size(45, 17)
        Me.optSSL.TabIndex = 33
        Me.optSSL.TabStop = True
        Me.optSSL.Text = "SSL"
        Me.optSSL.UseVisualStyleBackColor = True
        '
        'optNone
        '
        Me.optNone.AutoSize = True
        Me.optNone.Location = New System.Drawing.Point(136, 118)
        Me.optNone.Name = "optNone"
        Me.optNone.Size = New System.Drawing.Size(51, 17)
        Me.optNone.TabIndex = 32
        Me.optNone.TabStop = True
        Me.optNone.Text = "None"
        Me.optNone.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(15, 119)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(78, 13)
        Me.Label27.TabIndex = 31
        Me.Label27.Text = "SMTP Security"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(15, 93)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(84, 13)
        Me.Label29.TabIndex = 30
        Me.Label29.Text = "SMTP Host Port"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpSMS
        '
        Me.tpSMS.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tpSMS.Controls.Add(Me.txtCountryCode)
        Me.tpSMS.Controls.Add(Me.Label9)
        Me.tpSMS.Controls.Add(Me.grpMyMobileSMS)
        Me.tpSMS.Controls.Add(Me.optMyMobileSMS)
        Me.tpSMS.Controls.Add(Me.Label4)
        Me.tpSMS.Location = New System.Drawing.Point(4, 22)
        Me.tpSMS.Name = "tpSMS"
        Me.tpSMS.Size = New System.Drawing.Size(512, 334)
        Me.tpSMS.TabIndex = 2
        Me.tpSMS.Text = "SMS"
        '
        'txtCountryCode
        '
        Me.txtCountryCode.Location = New System.Drawing.Point(136, 130)
        Me.txtCountryCode.Name = "txtCountryCode"
        Me.txtCountryCode.Size = New System.Drawing.Size(36, 20)
        Me.txtCountryCode.TabIndex = 21
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 133)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Country code"
        '
        'grpMyMobileSMS
        '
        Me.grpMyMobileSMS.Controls.Add(Me.txtMyMobilepassword)
        Me.grpMyMobileSMS.Controls.Add(Me.txtMyMobileUsername)
        Me.grpMyMobileSMS.Controls.Add(Me.Label22)
        Me.grpMyMobileSMS.Controls.Add(Me.Label23)
        Me.grpMyMobileSMS.Location = New System.Drawing.Point(12, 31)
        Me.grpMyMobileSMS.Name = "grpMyMobileSMS"
        Me.grpMyMobileSMS.Size = New System.Drawing.Size(344, 79)
        Me.grpMyMobileSMS.TabIndex = 17
        Me.grpMyMobileSMS.TabStop = False
        Me.grpMyMobileSMS.Text = "FendaLia SMS Sending Settings"
        '
        'txtMyMobilepassword
        '
        Me.txtMyMobilepassword.Location = New System.Drawing.Point(124, 44)
        Me.txtMyMobilepassword.Name = "txtMyMobilepassword"
        Me.txtMyMobilepassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtMyMobilepassword.Size = New System.Drawing.Size(200, 20)
        Me.txtMyMobilepassword.TabIndex = 16
        '
        'txtMyMobileUsername
        '
        Me.txtMyMobileUsername.Location = New System.Drawing.Point(124, 20)
        Me.txtMyMobileUsername.Name = "txtMyMobileUsername"
        Me.txtMyMobileUsername.Size = New System.Drawing.Size(200, 20)
        Me.txtMyMobileUsername.TabIndex = 15
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 24)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 13
        Me.Label22.Text = "Username"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 48)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 13)
        Me.Label23.TabIndex = 14
        Me.Label23.Text = "Password"
        '
        'optMyMobileSMS
        '
        Me.optMyMobileSMS.AutoSize = True
        Me.optMyMobileSMS.Location = New System.Drawing.Point(201, 8)
        Me.optMyMobileSMS.Name = "optMyMobileSMS"
        Me.optMyMobileSMS.Size = New System.Drawing.Size(70, 17)
        Me.optMyMobileSMS.TabIndex = 16
        Me.optMyMobileSMS.Text = "FendaLia"
        Me.optMyMobileSMS.UseVisualStyleBackColor = True
        Me.optMyMobileSMS.Visible = False
        '
        'tpUserFields
        '
        Me.tpUserFields.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tpUserFields.Controls.Add(Me.txtUser12)
        Me.tpUserFields.Controls.Add(Me.txtUser11)
        Me.tpUserFields.Controls.Add(Me.txtUser10)
        Me.tpUserFields.Controls.Add(Me.txtUser9)
        Me.tpUserFields.Controls.Add(Me.txtUser8)
        Me.tpUserFields.Controls.Add(Me.txtUser7)
        Me.tpUserFields.Controls.Add(Me.Label25)
        Me.tpUserFields.Controls.Add(Me.Label32)
        Me.tpUserFields.Controls.Add(Me.Label33)
        Me.tpUserFields.Controls.Add(Me.Label34)
        Me.tpUserFields.Controls.Add(Me.Label35)
        Me.tpUserFields.Controls.Add(Me.Label36)
        Me.tpUserFields.Controls.Add(Me.txtUser6)
        Me.tpUserFields.Controls.Add(Me.txtUser5)
        Me.tpUserFields.Controls.Add(Me.txtUser4)
        Me.tpUserFields.Controls.Add(Me.txtUser3)
        Me.tpUserFields.Controls.Add(Me.txtUser2)
        Me.tpUserFields.Controls.Add(Me.txtUser1)
        Me.tpUserFields.Controls.Add(Me.Label20)
        Me.tpUserFields.Controls.Add(Me.Label21)
        Me.tpUserFields.Controls.Add(Me.Label19)
        Me.tpUserFields.Controls.Add(Me.Label18)
        Me.tpUserFields.Controls.Add(Me.Label17)
        Me.tpUserFields.Controls.Add(Me.Label16)
        Me.tpUserFields.Controls.Add(Me.Label15)
        Me.tpUserFields.Location = New System.Drawing.Point(4, 22)
        Me.tpUserFields.Name = "tpUserFields"
        Me.tpUserFields.Size = New System.Drawing.Size(512, 334)
        Me.tpUserFields.TabIndex = 3
        Me.tpUserFields.Text = "User defined fields"
        '
        'txtUser12
        '
        Me.txtUser12.Location = New System.Drawing.Point(139, 303)
        Me.txtUser12.MaxLength = 20
        Me.txtUser12.Name = "txtUser12"
        Me.txtUser12.Size = New System.Drawing.Size(252, 20)
        Me.txtUser12.TabIndex = 27
        '
        'txtUser11
        '
        Me.txtUser11.Location = New System.Drawing.Point(139, 279)
        Me.txtUser11.MaxLength = 20
        Me.txtUser11.Name = "txtUser11"
        Me.txtUser11.Size = New System.Drawing.Size(252, 20)
        Me.txtUser11.TabIndex = 26
        '
        'txtUser10
        '
        Me.txtUser10.Location = New System.Drawing.Point(139, 255)
        Me.txtUser10.MaxLength = 20
        Me.txtUser10.Name = "txtUser10"
        Me.txtUser10.Size = New System.Drawing.Size(252, 20)
        Me.txtUser10.TabIndex = 25
        '
        'txtUser9
        '
        Me.txtUser9.Location = New System.Drawing.Point(139, 231)
        Me.txtUser9.MaxLength = 20
        Me.txtUser9.Name = "txtUser9"
        Me.txtUser9.Size = New System.Drawing.Size(252, 20)
        Me.txtUser9.TabIndex = 24
        '
        'txtUser8
        '
        Me.txtUser8.Location = New System.Drawing.Point(139, 207)
        Me.txtUser8.MaxLength = 20
        Me.txtUser8.Name = "txtUser8"
        Me.txtUser8.Size = New System.Drawing.Size(252, 20)
        Me.txtUser8.TabIndex = 23
        '
        'txtUser7
        '
        Me.txtUser7.Location = New System.Drawing.Point(139, 183)
        Me.txtUser7.MaxLength = 20
        Me.txtUser7.Name = "txtUser7"
        Me.txtUser7.Size = New System.Drawing.Size(252, 20)
        Me.txtUser7.TabIndex = 22
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(91, 307)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(44, 13)
        Me.Label25.TabIndex = 21
        Me.Label25.Text = "Field 12"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(91, 283)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(44, 13)
        Me.Label32.TabIndex = 20
        Me.Label32.Text = "Field 11"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(91, 259)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(44, 13)
        Me.Label33.TabIndex = 19
        Me.Label33.Text = "Field 10"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(91, 235)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(38, 13)
        Me.Label34.TabIndex = 18
        Me.Label34.Text = "Field 9"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(91, 211)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(38, 13)
        Me.Label35.TabIndex = 17
        Me.Label35.Text = "Field 8"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(91, 187)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(38, 13)
        Me.Label36.TabIndex = 16
        Me.Label36.Text = "Field 7"
        '
        'txtUser6
        '
        Me.txtUser6.Location = New System.Drawing.Point(139, 157)
        Me.txtUser6.MaxLength = 20
        Me.txtUser6.Name = "txtUser6"
        Me.txtUser6.Size = New System.Drawing.Size(252, 20)
        Me.txtUser6.TabIndex = 15
        '
        'txtUser5
        '
        Me.txtUser5.Location = New System.Drawing.Point(139, 133)
        Me.txtUser5.MaxLength = 20
        Me.txtUser5.Name = "txtUser5"
        Me.txtUser5.Size = New System.Drawing.Size(252, 20)
        Me.txtUser5.TabIndex = 14
        '
        'txtUser4
        '
        Me.txtUser4.Location = New System.Drawing.Point(139, 109)
        Me.txtUser4.MaxLength = 20
        Me.txtUser4.Name = "txtUser4"
        Me.txtUser4.Size = New System.Drawing.Size(252, 20)
        Me.txtUser4.TabIndex = 13
        '
        'txtUser3
        '
        Me.txtUser3.Location = New System.Drawing.Point(139, 85)
        Me.txtUser3.MaxLength = 20
        Me.txtUser3.Name = "txtUser3"
        Me.txtUser3.Size = New System.Drawing.Size(252, 20)
        Me.txtUser3.TabIndex = 12
        '
        'txtUser2
        '
        Me.txtUser2.Location = New System.Drawing.Point(139, 61)
        Me.txtUser2.MaxLength = 20
        Me.txtUser2.Name = "txtUser2"
        Me.txtUser2.Size = New System.Drawing.Size(252, 20)
        Me.txtUser2.TabIndex = 11
        '
        'txtUser1
        '
        Me.txtUser1.Location = New System.Drawing.Point(139, 37)
        Me.txtUser1.MaxLength = 20
        Me.txtUser1.Name = "txtUser1"
        Me.txtUser1.Size = New System.Drawing.Size(252, 20)
        Me.txtUser1.TabIndex = 10
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(91, 161)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(38, 13)
        Me.Label20.TabIndex = 9
        Me.Label20.Text = "Field 6"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(91, 137)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(38, 13)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Field 5"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(91, 113)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 13)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Field 4"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(91, 89)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Field 3"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(91, 65)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(38, 13)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Field 2"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(91, 41)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 13)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Field 1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(151, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Captions for user defined fields"
        '
        'tpConnection
        '
        Me.tpConnection.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tpConnection.Controls.Add(Me.numProxyPort)
        Me.tpConnection.Controls.Add(Me.Label26)
        Me.tpConnection.Controls.Add(Me.txtProxyServer)
        Me.tpConnection.Controls.Add(Me.Label28)
        Me.tpConnection.Location = New System.Drawing.Point(4, 22)
        Me.tpConnection.Name = "tpConnection"
        Me.tpConnection.Size = New System.Drawing.Size(512, 334)
        Me.tpConnection.TabIndex = 4
        Me.tpConnection.Text = "Internet connection"
        '
        'numProxyPort
        '
        Me.numProxyPort.Location = New System.Drawing.Point(94, 49)
        Me.numProxyPort.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numProxyPort.Name = "numProxyPort"
        Me.numProxyPort.Size = New System.Drawing.Size(60, 20)
        Me.numProxyPort.TabIndex = 19
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(16, 49)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(54, 13)
        Me.Label26.TabIndex = 17
        Me.Label26.Text = "Proxy port"
        '
        'txtProxyServer
        '
        Me.txtProxyServer.Location = New System.Drawing.Point(94, 20)
        Me.txtProxyServer.MaxLength = 200
        Me.txtProxyServer.Name = "txtProxyServer"
        Me.txtProxyServer.Size = New System.Drawing.Size(226, 20)
        Me.txtProxyServer.TabIndex = 16
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(16, 23)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(65, 13)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "Proxy server"
        '
        'F_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(532, 406)
        Me.Controls.Add(Me.tcTab)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "F_Settings"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FendaLia Settings"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tcTab.ResumeLayout(False)
        Me.tpGeneral.ResumeLayout(False)
        Me.tpGeneral.PerformLayout()
        CType(Me.numPadding, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpEmail.ResumeLayout(False)
        Me.tpEmail.PerformLayout()
        CType(Me.numCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSMS.ResumeLayout(False)
        Me.tpSMS.PerformLayout()
        Me.grpMyMobileSMS.ResumeLayout(False)
        Me.grpMyMobileSMS.PerformLayout()
        Me.tpUserFields.ResumeLayout(False)
        Me.tpUserFields.PerformLayout()
        Me.tpConnection.ResumeLayout(False)
        Me.tpConnection.PerformLayout()
        CType(Me.numProxyPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMyEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTPHost As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTPUser As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSMTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tcTab As System.Windows.Forms.TabControl
    Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tpEmail As System.Windows.Forms.TabPage
    Friend WithEvents tpSMS As System.Windows.Forms.TabPage
    Friend WithEvents tpUserFields As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtUser1 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser6 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser5 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser4 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser3 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser2 As System.Windows.Forms.TextBox
    Friend WithEvents grpMyMobileSMS As System.Windows.Forms.GroupBox
    Friend WithEvents txtMyMobilepassword As System.Windows.Forms.TextBox
    Friend WithEvents txtMyMobileUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents optMyMobileSMS As System.Windows.Forms.RadioButton
    Friend WithEvents tpConnection As System.Windows.Forms.TabPage
    Friend WithEvents txtProxyServer As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents numProxyPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents numPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents optTLS As System.Windows.Forms.RadioButton
    Friend WithEvents optSSL As System.Windows.Forms.RadioButton
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents numCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtLogo As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtVATNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdBrowseLogo As System.Windows.Forms.Button
    Friend WithEvents txtTelephone As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboInvoiceFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents numPadding As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblExample As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmdReset As System.Windows.Forms.Button
    Friend WithEvents txtUser12 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser11 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser10 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser9 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser8 As System.Windows.Forms.TextBox
    Friend WithEvents txtUser7 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label

End Class
