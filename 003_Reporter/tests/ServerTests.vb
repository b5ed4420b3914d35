''' <summary>
''' DBEngine, CodeCombo and the pick list of queryItem against the SQL Server stand-in.
''' </summary>
<Collection("Reporter")>
Public Class ServerTests
    Private ReadOnly Db As ReporterDb

    ''' <summary>
    ''' The same ReporterDb the collection fixture gives QueryStringTests, so databases created here
    ''' stay for the other tests.
    ''' </summary>
    Public Sub New(ByVal Db As ReporterDb)
        Me.Db = Db
    End Sub

    <Fact>
    Public Sub TestConnectionWithRightAndWrongPassword()
        Db.Use()
        ' Use defaults to ReporterDemo with the sa password.
        Assert.True(DBEngine.TestConnection())
        Db.Use(Password:="wrong")
        Using d As New Dialogs
            ' A failed login comes back as False with a dialog, not as an exception. That dialog's
            ' text carries the server's "Login failed" message.
            Assert.False(DBEngine.TestConnection())
            Assert.Contains("Login failed", d.Said("Error connecting to database"))
        End Using
    End Sub

    <Fact>
    Public Sub DatabasesAndReportViewsAreListed()
        ' "temp" is part of the system names in master,model,msdb,tempdb,... but not one of them.
        Db.Exec("CREATE DATABASE temp")
        Db.Exec("CREATE DATABASE Other")
        Db.Exec("CREATE TABLE T (x int)", "Other")
        Db.Exec("CREATE VIEW rqryZones AS SELECT x FROM T", "Other")
        Db.Exec("CREATE VIEW rqryAreas AS SELECT x FROM T", "Other")
        Db.Exec("CREATE VIEW Plain AS SELECT x FROM T", "Other")
        Db.Exec("CREATE TABLE rqryTable (x int)", "Other")
        ' The list is in name order and leaves out the system databases.
        Assert.Equal("Other,ReporterDemo,temp", String.Join(",", DBEngine.GetDatabases(Db.Server, "sa", ReporterDb.SaPassword).ToArray))
        Db.Use("Other")
        ' Only views whose names begin with rqry are listed, in name order and without the prefix.
        ' The view Plain and the table rqryTable are left out.
        Assert.Equal("Areas,Zones", String.Join(",", DBEngine.GetReportDataSources().ToArray))
    End Sub

    <Fact>
    Public Sub CodeComboLoadsOneCategoryInDescriptionOrder()
        Db.Use()
        Dim c As New CodeCombo
        Using d As New Dialogs
            ' The Boolean decides the style. False gives DropDownList, and True below gives
            ' DropDown.
            c.Load("2", False)
            Assert.Empty(d.Shown)
        End Using
        Assert.Equal("Dr,Mr,Mrs,Ms", String.Join(",", c.Items.Cast(Of C_Comboitem).Select(Function(i) i.Value)))
        ' Each item's Key holds the code's identifier, while Value holds its description.
        Assert.Equal("2a2523a3-844d-4fc6-b601-a617920d3143", CType(c.Items(1), C_Comboitem).Key)
        Assert.Equal(ComboBoxStyle.DropDownList, c.DropDownStyle)
        c.Category = "0"
        c.Load(True)
        Assert.Equal("Afrikaans,English", String.Join(",", c.Items.Cast(Of C_Comboitem).Select(Function(i) i.Value)))
        Assert.Equal(ComboBoxStyle.DropDown, c.DropDownStyle)
    End Sub

    <Fact>
    Public Sub PickListRowOffersTheCodesAndSelectsByDescription()
        Db.Use()
        Using d As New Dialogs, f As New Form
            Dim q As queryItem = QueryStringTests.Row(New C_DBField("Title", E_DataTypes.TypePickList, "Title", "2"))
            f.Controls.Add(q)
            f.Show()
            Dim bAnd As Boolean = False
            ' With no condition chosen, the pick-list row gives nothing.
            Assert.Equal("", q.QueryString(bAnd))
            Dim list As CodeCombo = QueryStringTests.Pick(q, 1)
            ' Choosing a condition shows the pick list, and nothing picked gives no condition.
            Assert.True(list.Visible)
            Assert.Equal("", q.QueryString(bAnd))
            ' Item 1 is Mr. The SQL holds that description rather than the item's key, and
            ' condition 1 gives "<>".
            list.SelectedIndex = 1
            Dim where As String = q.QueryString(bAnd)
            Assert.Equal(" (Title <> 'Mr') ", where)
            Assert.Equal("Botha,Dlamini,Naidoo", Db.Surnames(where))
            Assert.Empty(d.Shown)
        End Using
    End Sub
End Class
