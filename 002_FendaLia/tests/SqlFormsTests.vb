''' <summary>
''' The T-SQL forms that FendaLia's own C_Data sends, against the SQL Server stand-in.
''' </summary>
<Collection("FendaLia")>
Public Class SqlFormsTests
    Private ReadOnly Db As FendaLiaDb

    Public Sub New(ByVal Db As FendaLiaDb)
        Me.Db = Db
    End Sub

    <Fact>
    Public Sub SchemaTypesSurviveFetchUpdateAndSelectInto()
        Dim codes As New C_Data(M_Settings.MySettings.ConnectionString, "admin", "Codes", "CodeGUID")
        Dim ds As DataSet = codes.Fetch("SELECT * FROM Codes WHERE 1=0")
        Assert.Equal(0, ds.Tables(0).Rows.Count)
        Assert.Equal(GetType(Guid), ds.Tables(0).Columns("CodeGUID").DataType)
        Assert.Equal(GetType(Integer), ds.Tables(0).Columns("Category").DataType)
        Dim key As Guid = Guid.NewGuid
        ds.Tables(0).Rows.Add(key, 7, "Form test")
        Assert.True(codes.Update(ds))
        ' GUID text compares without regard to case.
        ds = codes.Fetch("SELECT * FROM dbo.[Codes] WHERE CodeGUID = '" & key.ToString.ToUpper & "'")
        Assert.Equal("Form test", ds.Tables(0).Rows(0)("Description"))

        Dim people As New C_Data(M_Settings.MySettings.ConnectionString, "admin", "Contacts", "ContactID")
        Assert.True(people.Exec("SELECT * INTO tmpForms FROM Contacts ORDER BY Surname, FirstName", False))
        Dim t As DataTable = people.Fetch("SELECT * FROM tmpForms WHERE 1=0").Tables(0)
        Assert.Equal(GetType(Boolean), t.Columns("Pick").DataType)
        Assert.Equal(GetType(Integer), t.Columns("ContactID").DataType)
        Assert.Equal(GetType(Date), t.Columns("DOB").DataType)
        ' False is read as a column name, as SQL Server reads it.
        Assert.False(people.Exec("UPDATE tmpForms SET Pick = False", False))
        Assert.Contains("Invalid column name 'False'", people.LastError)
        Assert.True(people.Exec("DROP Table tmpForms", False))
    End Sub

    <Fact>
    Public Sub DateLiteralsCompareAsDatesAndBirthdayWrapsTheYear()
        Dim people As New C_Data(M_Settings.MySettings.ConnectionString, "admin", "Contacts", "ContactID")
        Assert.True(people.Exec("INSERT INTO Contacts (ContactGUID, Pick, Surname, DOB) VALUES ('" & Guid.NewGuid.ToString &
                                "', 0, 'Yearend', '30 Dec 1990 08:15')", False))
        For Each cond As String In {"DOB >= '30 Dec 1990' AND DOB <= 'Dec 30 1990 23:59'",
                                    "DOB > '30 Dec 1990 08:14:59.999' AND DOB < '30 Dec 1990 08:15:00.01'",
                                    "dbo.Birthday(DOB, '28 Dec 2025', '02 Jan 2026') = 1",
                                    "Birthday(DOB, '28 Dec 2025', '31 Dec 2025') = 1"}
            Assert.Equal(1, people.Fetch("SELECT * FROM Contacts WHERE Surname = 'Yearend' AND " & cond).Tables(0).Rows.Count)
        Next
        Assert.Equal(0, people.Fetch("SELECT * FROM Contacts WHERE Surname = 'Yearend' AND dbo.Birthday(DOB, '01 Jan 2026', '29 Dec 2026') = 1").Tables(0).Rows.Count)
    End Sub
End Class
