''' <summary>
''' Holds one Users row and its privileges, reached by loading a GUID, creating a new user, or
''' logging in by name and password. The password is kept encrypted by C_Crypto and is only
''' decrypted when read. Permissions are a 100-character string of '0' and '1' flags indexed by
''' PrivilegeEnum, and they are encrypted only when written to the row. _State decides what Save
''' does: NotFound writes nothing, Insert adds a row to the empty table from the parameterless
''' constructor, Edit overwrites row 0, and Delete removes it. Delete is allowed only from Edit, and
''' a successful insert switches to Edit.
''' </summary>
Public Class C_User

    Private _UserGUID As Guid
    Private _LoginName As String
    Private _Password As String
    ''' <summary>
    ''' Character n is the flag for the PrivilegeEnum value n; for example Send = 3 reads index 3,
    ''' and "1" means granted.
    ''' </summary>
    Private _Permissions As String = New String("0"c, 100)

    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Users", "UserGUID")
    Private _ds As DataSet = New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    Private _Coder As New C_Crypto
    Private _State As StateEnum = StateEnum.NotFound
    Private _LoggedIn As Boolean = False

    Public Enum PrivilegeEnum
        Login
        Users
        Edit
        Send
        Tools
    End Enum
    Private Enum StateEnum
        Insert
        Edit
        Delete
        NotFound
    End Enum

    Public ReadOnly Property UserGUID() As Guid
        Get
            Return _UserGUID
        End Get
    End Property
    Public Property LoginName() As String
        Get
            Return _LoginName
        End Get
        Set(ByVal Value As String)
            _LoginName = Value
        End Set
    End Property
    Public Property Password() As String
        Get
            ' The field keeps the ciphertext, so Save always writes the encrypted form.
            Return _Coder.Decrypt(_Password)
        End Get
        Set(ByVal Value As String)
            _Password = _Coder.Encrypt(Value)
        End Set
    End Property
    ReadOnly Property isLoggedIn() As Boolean
        Get
            Return _LoggedIn
        End Get
    End Property
    ''' <summary>
    ''' As the default property, user(PrivilegeEnum.Edit) reads character 2.
    ''' </summary>
    Default ReadOnly Property isGranted(ByVal Privilege As PrivilegeEnum) As Boolean
        Get
            Return _Permissions.Chars(Privilege) = "1"c
        End Get
    End Property

    Public Sub New(ByVal UserGUID As Guid)
        _UserGUID = UserGUID
        Load()
    End Sub

    Public Sub New()
        Dim sql As String
        ' 1=0 returns no rows but still gives the table schema, so Save can call NewRow for the
        ' insert.
        sql = "SELECT * FROM Users WHERE 1=0"
        _ds = _data.Fetch(sql)
        _dt = _ds.Tables(0)
        _UserGUID = Guid.NewGuid
        _LoginName = String.Empty
        ' No password until one is set: an unguessable one keeps the account closed.
        _Password = _Coder.Encrypt(Guid.NewGuid.ToString)
        _Permissions = New String("0"c, 100)
        _State = StateEnum.Insert
    End Sub

    Public Sub SetPrivilege(ByVal Privilege As PrivilegeEnum, ByVal State As Boolean)
        ' The string is rebuilt with one character replaced; for Tools = 4 it keeps chars 0–3,
        ' sets char 4, and keeps char 5 onward, so the length stays 100.
        Dim PerBefore As String = _Permissions.Substring(0, Privilege)
        Dim PerAfter As String = _Permissions.Substring(Privilege + 1)
        _Permissions = PerBefore & IIf(State, "1", "0") & PerAfter
    End Sub
    Public Sub Grant(ByVal Privilege As PrivilegeEnum)
        ' Same splice as SetPrivilege with the flag fixed to "1"; Revoke below fixes it to "0".
        Dim PerBefore As String = _Permissions.Substring(0, Privilege)
        Dim PerAfter As String = _Permissions.Substring(Privilege + 1)
        _Permissions = PerBefore & "1" & PerAfter
    End Sub
    Public Sub Revoke(ByVal Privilege As PrivilegeEnum)
        Dim PerBefore As String = _Permissions.Substring(0, Privilege)
        Dim PerAfter As String = _Permissions.Substring(Privilege + 1)
        _Permissions = PerBefore & "0" & PerAfter
    End Sub

    Public Function Login(ByVal LoginName As Object, ByVal Password As Object) As Boolean
        Dim sql As String
        sql = "SELECT * FROM Users WHERE LoginName = " & M_SQLFormatting.SQLString(CStr(LoginName), False)
        _ds = _data.Fetch(sql)
        _dt = _ds.Tables("Users")
        ' Only exactly one matching row can log in; no row, or duplicate names, fails.
        If _dt.Rows.Count = 1 Then
            _dr = _dt.Rows(0)
            ' The supplied password is compared with the decrypted stored value.
            If Password = _Coder.Decrypt(_dr.Item("Password").ToString) Then
                _UserGUID = DirectCast(_dr.Item("UserGUID"), Guid)
                _LoginName = CStr(LoginName)
                _Permissions = _Coder.Decrypt(_dr.Item("Permissions").ToString)
                ' The stored ciphertext is kept as is, so a later Save writes the same value back.
                _Password = _dr.Item("Password").ToString
                _State = StateEnum.Edit
                _LoggedIn = True
                Return True
            Else
                _LoggedIn = False
                _State = StateEnum.NotFound
                Return False
            End If
        Else
            _LoggedIn = False
            _State = StateEnum.NotFound
            Return False
        End If
    End Function

    Public Function Save() As Boolean
        Select Case _State
            Case StateEnum.NotFound
                ' Nothing was loaded, so there is nothing to write, and that counts as success.
                Return True
            Case StateEnum.Insert
                Dim mdr As DataRow = _dt.NewRow
                mdr.Item("UserGUID") = _UserGUID
                mdr.Item("LoginName") = _LoginName
                mdr.Item("Password") = _Password
                mdr.Item("Permissions") = _Coder.Encrypt(_Permissions)
                _dt.Rows.Add(mdr)
            Case StateEnum.Edit
                ' Edit relies on the table holding the single row fetched by Load or Login.
                Dim mdr As DataRow = _dt.Rows(0)
                mdr.Item("UserGUID") = _UserGUID
                mdr.Item("LoginName") = _LoginName
                mdr.Item("Password") = _Password
                mdr.Item("Permissions") = _Coder.Encrypt(_Permissions)
            Case StateEnum.Delete
                ' The row is only marked here; the database delete happens in Update.
                _dt.Rows(0).Delete()
        End Select
        Try
            If _data.Update(_ds) = True Then
                ' A saved new user is edited from now on, not inserted again.
                If _State = StateEnum.Insert Then _State = StateEnum.Edit
                Return True
            Else
                ' On failure the state is left unchanged, so a later Save repeats the same
                ' operation.
                MessageBox.Show(_data.LastError, "Save user", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Save user", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    Public Function Delete() As Boolean
        ' Only a loaded user has a row to delete.
        If _State <> StateEnum.Edit Then Return False
        _State = StateEnum.Delete
        Return Save()
    End Function

    Private Function Load() As Boolean
        Dim sql As String
        sql = "SELECT * FROM Users WHERE UserGUID = " & M_SQLFormatting.SQLGUID(_UserGUID.ToString, False)
        _ds = _data.Fetch(sql)
        _dt = _ds.Tables("Users")
        ' A missing user shows a warning and leaves the state at NotFound, so a later Save does
        ' nothing.
        If _dt.Rows.Count = 1 Then
            _dr = _dt.Rows(0)
            _LoginName = _dr.Item("LoginName").ToString
            _Password = _dr.Item("Password").ToString
            _Permissions = _Coder.Decrypt(_dr.Item("Permissions").ToString)
            _State = StateEnum.Edit
            Return True
        Else
            MessageBox.Show("User not found", "User admin", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            _State = StateEnum.NotFound
            Return False
        End If
    End Function

End Class
