''' <summary>
''' The start sequence's parts: settings, login, rights, and the SQL literals that
''' C_Data writes.
''' </summary>
<Collection("FendaLia")>
Public Class StartTests
    Private ReadOnly Db As FendaLiaDb

    Public Sub New(ByVal Db As FendaLiaDb)
        Me.Db = Db
    End Sub

    <Fact>
    Public Sub ConnectionStringIsKeptEncryptedAcrossSaveAndLoad()
        M_Settings.MySettings.Save()
        Dim text As String = File.ReadAllText(Path.Combine(Application.StartupPath, "settings.xml"))
        Assert.DoesNotContain("Database=FendaLia", text)
        Assert.DoesNotContain(Db.Server, text)
        Assert.Equal(Db.ConnectionString("FendaLia"), New C_Settings().ConnectionString)
    End Sub

    <Fact>
    Public Sub LoginAndTheRightsItGives()
        Using d As New Dialogs
            d.OnForm = Sub(f)
                           CType(f, F_Login).txtLoginName.Text = "admin"
                           CType(f, F_Login).txtPassword.Text = "master"
                           CType(f, F_Login).OK_Button.PerformClick()
                       End Sub
            M_Common.CurrentUser = Nothing
            Call New F_Login().ShowDialog()
            Assert.Empty(d.Shown)
        End Using
        Assert.Equal("admin", CurrentUser.LoginName)
        Assert.True(CurrentUser(C_User.PrivilegeEnum.Tools))

        Dim clerk As New C_User
        clerk.LoginName = "clerk"
        clerk.Password = "pw"
        clerk.Grant(C_User.PrivilegeEnum.Login)
        clerk.Grant(C_User.PrivilegeEnum.Send)
        Assert.True(clerk.Save())
        Dim u As New C_User
        Assert.True(u.Login("clerk", "pw"))
        Assert.True(u(C_User.PrivilegeEnum.Send))
        Assert.False(u(C_User.PrivilegeEnum.Tools))
        Assert.False(New C_User().Login("clerk", "PW"))
    End Sub

    <Fact>
    Public Sub LiteralsOfMSQLFormattingGoThroughCData()
        Dim data As New C_Data(M_Settings.MySettings.ConnectionString, "admin", "Contacts", "ContactID")
        Dim dob As New Date(1981, 3, 14, 7, 45, 30)
        Assert.True(data.Exec("INSERT INTO Contacts (ContactGUID, Pick, Surname, DOB) VALUES (" & SQLGUID(Guid.NewGuid.ToString, True) &
                              "0, " & SQLString("O'Brien", True) & SQLDate(dob, False) & ")"))
        Dim ds As DataSet = data.Fetch("SELECT * FROM Contacts WHERE Surname = " & SQLString("O'Brien") &
                                       " AND DOB >= " & SQLDateOnly(dob) & " AND DOB < " & SQLDateTime(dob.AddSeconds(1), False))
        Assert.Equal(dob, ds.Tables(0).Rows(0)("DOB"))
        ' The command was logged with SQLDateTime's literal.
        Assert.Equal(Now.Date, CDate(Db.Scalar("SELECT MAX(EntryTime) FROM LOGS")).Date)
    End Sub
End Class
