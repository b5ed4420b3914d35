Public Class F_Login

    Private Sub F_Login_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The last login name is kept in the settings, so only the password has to be typed.
        txtLoginName.Text = MySettings.User
        If txtLoginName.Text <> String.Empty Then txtPassword.Select()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim U As New C_User
        If U.Login(txtLoginName.Text, txtPassword.Text) AndAlso U.isGranted(C_User.PrivilegeEnum.Login) Then
            CurrentUser = U
            MySettings.User = txtLoginName.Text
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("Wrong login name or password", "Login", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPassword.SelectAll()
            txtPassword.Select()
        End If
    End Sub

    ''' <summary>
    ''' F_Main reads CurrentUser right after this dialog, so leaving it without a login ends the
    ''' program.
    ''' </summary>
    Private Sub F_Login_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK Then End
    End Sub

End Class
