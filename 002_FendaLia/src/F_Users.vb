''' <summary>
''' Lets the user browse, add, edit and delete user accounts and their privilege flags. LoadData
''' fills the grid tgUsers with each user's GUID and login name, and each row change loads that user
''' into _User and copies it into the edit controls. Add, Save and Delete all work on _User, so
''' whichever user was loaded or created last is the one saved. After a successful save or delete
''' the grid is reloaded, which loads the grid's current row into _User again.
''' </summary>
Public Class F_Users

#Region "Declarations"
    Private _User As C_User
    Dim _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Users", "UserGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dtGrid As DataTable
    Private _dr As DataRow
#End Region

#Region "Event handlers"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

    Private Sub F_Users_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Private Sub LoadData()
        _dtGrid = _data.Fetch("SELECT UserGUID, Loginname FROM Users ORDER BY LoginName").Tables(0)
        tgUsers.DataSource = _dtGrid
        ' Column 0 is UserGUID from the query; it is hidden but still read on row change and
        ' delete.
        tgUsers.Splits(0).DisplayColumns(0).Visible = False

        tgUsers.ExtendRightColumn = True
        ' Called directly so the edit controls show the grid's current row as soon as the list is
        ' bound or reloaded.
        tgUsers_RowColChange(Me, New EventArgs)
    End Sub


    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Creates an unsaved user and fills the controls with defaults; selecting another row
        ' before Save replaces _User and discards it.
        _User = New C_User
        txtLoginName.Text = "New user"
        txtPassword.Text = "master"
        chkLogin.Checked = True
        chkUsers.Checked = False
        chkEdit.Checked = False
        chkSend.Checked = False
        chkTools.Checked = False
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Saves whatever _User currently holds: the selected row's user, or the new one from Add.
        _User.LoginName = txtLoginName.Text
        _User.Password = txtPassword.Text
        _User.SetPrivilege(C_User.PrivilegeEnum.Login, chkLogin.Checked)
        _User.SetPrivilege(C_User.PrivilegeEnum.Users, chkUsers.Checked)
        _User.SetPrivilege(C_User.PrivilegeEnum.Edit, chkEdit.Checked)
        _User.SetPrivilege(C_User.PrivilegeEnum.Send, chkSend.Checked)
        _User.SetPrivilege(C_User.PrivilegeEnum.Tools, chkTools.Checked)
        If _User.Save Then
            MessageBox.Show("User saved", "Save user", MessageBoxButtons.OK, MessageBoxIcon.Information)
            LoadData()
        End If

    End Sub

    Private Sub tgUsers_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tgUsers.RowColChange
        tgUsers.UpdateData()
        ' The current grid row is turned into a bookmark, which gives the bound row holding that
        ' user's UserGUID.
        Dim r As DataRow = tgUsers(tgUsers.RowBookmark(tgUsers.Row)).Row
        Dim item As Guid = r.Field(Of System.Guid)("UserGUID", DataRowVersion.Current)
        _User = New C_User(item)

        txtLoginName.Text = _User.LoginName
        txtPassword.Text = _User.Password
        chkLogin.Checked = _User.isGranted(C_User.PrivilegeEnum.Login)
        chkUsers.Checked = _User.isGranted(C_User.PrivilegeEnum.Users)
        chkEdit.Checked = _User.isGranted(C_User.PrivilegeEnum.Edit)
        chkSend.Checked = _User.isGranted(C_User.PrivilegeEnum.Send)
        chkTools.Checked = _User.isGranted(C_User.PrivilegeEnum.Tools)


    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim r As DataRow = tgUsers(tgUsers.RowBookmark(tgUsers.Row)).Row
        Dim item As Guid = r.Field(Of System.Guid)("UserGUID", DataRowVersion.Current)
        ' The user is loaded again here so the confirmation can show its login name.
        _User = New C_User(item)
        Dim MBResult As DialogResult = MessageBox.Show(("Ok to delete '" + _User.LoginName & "'"), "Delete user", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If MBResult = System.Windows.Forms.DialogResult.Yes Then
            If _User.Delete Then
                MessageBox.Show("User deleted", "Delete user", MessageBoxButtons.OK, MessageBoxIcon.Information)
                LoadData()
            End If
        End If
    End Sub

End Class
