''' <summary>
''' A settings dialog that edits the shared MySettings object. Load copies every setting into its
''' control. OK copies the controls back and checks that the filled-in user field captions are
''' unique. If any caption changed, it deletes the .lay files beside the executable, then calls Save
''' and closes with an OK result. Cancel closes without assigning anything. Resetting the invoice
''' number is separate from OK and Cancel: it writes to the database at once through C_Data.
''' </summary>
Public Class F_Settings

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Save settings
        MySettings.CountryCode = txtCountryCode.Text
        MySettings.CompanyName = txtCompanyName.Text
        MySettings.CompanyAddress = txtCompanyAddress.Text
        MySettings.CompanyTelephone = txtTelephone.Text
        MySettings.VATNumber = txtVATNumber.Text
        MySettings.CompanyLogo = txtLogo.Text

        ' The format is stored as the combo's index. Load restores that index and the preview
        ' handler passes the same index to M_Utility.FormatInvoiceNumber, so reordering the combo
        ' items changes the meaning of stored values.
        MySettings.InvoiceFormat = cboInvoiceFormat.SelectedIndex
        MySettings.InvoicePadding = numPadding.Value

        MySettings.MyEmailAddress = txtMyEmail.Text

        MySettings.SMTPHost = txtSMTPHost.Text
        MySettings.SMTPUsername = txtSMTPUser.Text
        MySettings.SMTPPassword = txtSMTPPassword.Text
        MySettings.SMTPPort = numPort.Value
        MySettings.MessagesPerHour = numCount.Value

        ' The three checks are independent. If no option is checked, SMTPSecurity keeps its
        ' previous value.
        If optNone.Checked Then MySettings.SMTPSecurity = C_Settings.SMTPSecurityEnum.None
        If optTLS.Checked Then MySettings.SMTPSecurity = C_Settings.SMTPSecurityEnum.TLS
        If optSSL.Checked Then MySettings.SMTPSecurity = C_Settings.SMTPSecurityEnum.SSL

        ' The transport is fixed here whatever the SMS option controls show, and Load always
        ' checks optMyMobileSMS to match.
        MySettings.SMSTransport = C_Messaging.SMSTransportEnum.MyMobile
        MySettings.MyMobileUser = txtMyMobileUsername.Text
        MySettings.MyMobilePassword = txtMyMobilepassword.Text

        'check for duplicate user fields

        ' An empty caption shows its default label, so only captions that are filled in must differ.
        Dim Captions As New List(Of String)
        Dim Duplicate As Boolean = False
        ' For example, with txtUser1 and txtUser3 both "Size", the second "Size" is already in
        ' Captions, so Duplicate becomes True. The comparison is case-sensitive, so "Size" and
        ' "size" are accepted together.
        For Each t As TextBox In New TextBox() {txtUser1, txtUser2, txtUser3, txtUser4, txtUser5, txtUser6, txtUser7, txtUser8, txtUser9, txtUser10, txtUser11, txtUser12}
            If t.Text <> String.Empty Then
                If Captions.Contains(t.Text) Then Duplicate = True
                Captions.Add(t.Text)
            End If
        Next
        If Duplicate Then

            ' Returning keeps the dialog open; the values assigned above stay in MySettings, but
            ' Save has not run.
            MessageBox.Show("User defined field labels must all be different", "Settings", MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' b becomes True if at least one caption differs from its stored value. For example,
        ' changing only txtUser5 from empty to "Colour" sets b, while reopening and pressing OK
        ' with no edits leaves it False.
        Dim b As Boolean = False
        If MySettings.User1 <> txtUser1.Text Then MySettings.User1 = txtUser1.Text : b = True
        If MySettings.User2 <> txtUser2.Text Then MySettings.User2 = txtUser2.Text : b = True
        If MySettings.User3 <> txtUser3.Text Then MySettings.User3 = txtUser3.Text : b = True
        If MySettings.User4 <> txtUser4.Text Then MySettings.User4 = txtUser4.Text : b = True
        If MySettings.User5 <> txtUser5.Text Then MySettings.User5 = txtUser5.Text : b = True
        If MySettings.User6 <> txtUser6.Text Then MySettings.User6 = txtUser6.Text : b = True
        If MySettings.User7 <> txtUser7.Text Then MySettings.User7 = txtUser7.Text : b = True
        If MySettings.User8 <> txtUser8.Text Then MySettings.User8 = txtUser8.Text : b = True
        If MySettings.User9 <> txtUser9.Text Then MySettings.User9 = txtUser9.Text : b = True
        If MySettings.User10 <> txtUser10.Text Then MySettings.User10 = txtUser10.Text : b = True
        If MySettings.User11 <> txtUser11.Text Then MySettings.User11 = txtUser11.Text : b = True
        If MySettings.User12 <> txtUser12.Text Then MySettings.User12 = txtUser12.Text : b = True
        If b Then
            'delete all layouts if user fields have changed
            Dim file As String

            ' Only the executable's own folder is searched, and the extension test ignores case
            ' because of ToLower. An exception from File.Delete propagates out of this handler, so
            ' Save and the close below are not reached.
            Dim strExePath As String = M_Utility.PathOnlyFromFullPath(Application.ExecutablePath)
            For Each file In IO.Directory.GetFiles(strExePath)
                If file.ToLower.EndsWith(".lay") Then IO.File.Delete(file)
            Next

        End If

        MySettings.ProxyURL = txtProxyServer.Text
        MySettings.ProxyPort = numProxyPort.Value
        ' Save runs only after the caption check has passed and any layout files have been
        ' removed.
        MySettings.Save()

        ' The OK result lets the code that called ShowDialog tell a save apart from Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Setting cboInvoiceFormat.SelectedIndex and numPadding.Value can raise the preview handler,
    ''' which fills lblExample when the dialog opens. A stored value outside a control's valid range
    ''' throws here.
    ''' </summary>
    Private Sub F_CustomSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtCountryCode.Text = MySettings.CountryCode
        txtCompanyName.Text = MySettings.CompanyName
        txtCompanyAddress.Text = MySettings.CompanyAddress
        txtTelephone.Text = MySettings.CompanyTelephone
        txtVATNumber.Text = MySettings.VATNumber
        txtLogo.Text = MySettings.CompanyLogo

        cboInvoiceFormat.SelectedIndex = MySettings.InvoiceFormat
        numPadding.Value = MySettings.InvoicePadding

        txtMyEmail.Text = MySettings.MyEmailAddress

        'email
        txtSMTPHost.Text = MySettings.SMTPHost
        txtSMTPUser.Text = MySettings.SMTPUsername
        txtSMTPPassword.Text = MySettings.SMTPPassword
        txtSMTPHost.Text = MySettings.SMTPHost
        numPort.Value = MySettings.SMTPPort
        numCount.Value = MySettings.MessagesPerHour

        ' If the stored value matches none of the three options, no option is checked, and OK then
        ' leaves SMTPSecurity as it was.
        If MySettings.SMTPSecurity = C_Settings.SMTPSecurityEnum.None Then optNone.Checked = True
        If MySettings.SMTPSecurity = C_Settings.SMTPSecurityEnum.TLS Then optTLS.Checked = True
        If MySettings.SMTPSecurity = C_Settings.SMTPSecurityEnum.SSL Then optSSL.Checked = True

        'SMS
        optMyMobileSMS.Checked = True
        txtMyMobileUsername.Text = MySettings.MyMobileUser
        txtMyMobilepassword.Text = MySettings.MyMobilePassword

        'user fields
        txtUser1.Text = MySettings.User1
        txtUser2.Text = MySettings.User2
        txtUser3.Text = MySettings.User3
        txtUser4.Text = MySettings.User4
        txtUser5.Text = MySettings.User5
        txtUser6.Text = MySettings.User6
        txtUser7.Text = MySettings.User7
        txtUser8.Text = MySettings.User8
        txtUser9.Text = MySettings.User9
        txtUser10.Text = MySettings.User10
        txtUser11.Text = MySettings.User11
        txtUser12.Text = MySettings.User12

        'connection
        txtProxyServer.Text = MySettings.ProxyURL
        numProxyPort.Value = MySettings.ProxyPort

    End Sub

    Private Sub cmdConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        F_Connect.ShowDialog()
    End Sub

    Private Sub Label22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label22.Click

    End Sub

    Private Sub cmdBrowseLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowseLogo.Click
        Dim fg As New OpenFileDialog
        fg.Filter = "Pictures|*.jpg;*.png"
        fg.Title = "Select company logo image"
        ' Only the chosen path is kept in txtLogo; the image file itself is not read or copied.
        If fg.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtLogo.Text = fg.FileName
        End If
    End Sub

    Private Sub cboInvoiceFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboInvoiceFormat.SelectedIndexChanged, numPadding.ValueChanged
        ' One handler serves both the format combo and the padding control, so changing either one
        ' re-renders a sample number 1 with the current choices.
        lblExample.Text = M_Utility.FormatInvoiceNumber(1, cboInvoiceFormat.SelectedIndex, numPadding.Value)
    End Sub

    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        ' InputBox returns an empty string when cancelled, so this check covers both cancelling
        ' and an empty entry.
        Dim s As String = InputBox("Set starting invoice number to", "Reset invoice numbers", String.Empty)
        If s <> String.Empty Then
            ' Val reads a leading number, so "12abc" gives 12 while "abc" gives 0 and reaches the
            ' invalid-number message. A fractional entry is rounded when it is stored in the
            ' Integer.
            Dim nextNumber As Integer = Val(s)
            If nextNumber <> 0 Then
                If MessageBox.Show("OK to set starting number for invoices to " & nextNumber, "Reset invoice numbers", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Try
                        ' This runs immediately and is not undone by Cancel. The statement has no
                        ' WHERE clause, so it sets InvoiceNo on every row of InvoiceNumbers.
                        Dim dData As New C_Data(MySettings.ConnectionString, "System", "InvoiceNumbers", "InvoiceNo")
                        dData.Exec("UPDATE InvoiceNumbers SET InvoiceNo = " & nextNumber, False)
                        MessageBox.Show("Invoice numbers reset", "Reset invoice numbers", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Catch ex As Exception
                        ' Database errors are only shown to the user; the dialog stays open and
                        ' the settings are left untouched.
                        MessageBox.Show("Error setting invoice numbers" & vbCrLf & ex.Message, "Reset invoice numbers", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                End If
            Else
                MessageBox.Show("Error setting invoice numbers" & vbCrLf & "Invalid number", "Reset invoice numbers", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

    End Sub
End Class
