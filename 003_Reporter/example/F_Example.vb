''' <summary>
''' The host's part for Reporter's controls: DBEngine's settings, the connection test, the lists of
''' databases and report views, a queryItem row per column of the chosen view and one
''' ConditionCombo, and the rows that their WHERE text selects.
''' </summary>
Public Class F_Example
    Inherits Form
    Private ReadOnly txtServer As New TextBox, txtUser As New TextBox
    Private ReadOnly txtPassword As New TextBox With {.UseSystemPasswordChar = True}
    Private WithEvents cmdConnect As New Button With {.Text = "Connect"}
    Private WithEvents cboDatabase As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private WithEvents cboView As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly pnlRows As New Panel With {.AutoScroll = True, .BorderStyle = BorderStyle.FixedSingle}
    Private WithEvents cboField As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    ''' <summary>
    ''' Holds the one extra condition, applied to the column chosen in cboField.
    ''' </summary>
    Private ReadOnly cboCondition As New ConditionCombo With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly txtValue1 As New TextBox, txtValue2 As New TextBox
    Private WithEvents cmdShow As New Button With {.Text = "Show"}
    Private ReadOnly txtSQL As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
    Private ReadOnly grid As New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False}
    ''' <summary>
    ''' One queryItem per column of the chosen view, in display order; cmdShow_Click walks them to
    ''' build the WHERE text.
    ''' </summary>
    Private ReadOnly Rows As New List(Of queryItem)

    Public Sub New()
        Text = "Reporter example"
        ClientSize = New Size(820, 640)
        Put("Server", 10, txtServer, 70, 10, 150)
        Put("Username", 230, txtUser, 300, 10, 90)
        Put("Password", 400, txtPassword, 470, 10, 90)
        Put(Nothing, 0, cmdConnect, 570, 9, 80)
        Put("Database", 10, cboDatabase, 70, 40, 150)
        Put("Report", 230, cboView, 300, 40, 190)
        Put(Nothing, 0, pnlRows, 10, 70, 800, 160)
        Put("Also", 10, cboField, 70, 240, 110)
        Put(Nothing, 0, cboCondition, 190, 240, 110)
        Put(Nothing, 0, txtValue1, 310, 240, 110)
        Put(Nothing, 0, txtValue2, 430, 240, 110)
        Put(Nothing, 0, cmdShow, 730, 239, 80)
        Put(Nothing, 0, txtSQL, 10, 270, 800, 60)
        Put(Nothing, 0, grid, 10, 340, 800, 290)
    End Sub

    Private Sub Put(ByVal Caption As String, ByVal LabelX As Integer, ByVal c As Control, ByVal x As Integer, ByVal y As Integer,
                    ByVal w As Integer, Optional ByVal h As Integer = 0)
        ' The label sits at LabelX, 3 px lower than the control, to line up with its text.
        If Caption IsNot Nothing Then Controls.Add(New Label With {.Text = Caption, .Location = New Point(LabelX, y + 3), .AutoSize = True})
        ' h = 0 keeps the control's own height, e.g. for text boxes and combos, while the panel,
        ' SQL box and grid pass theirs.
        c.SetBounds(x, y, w, If(h = 0, c.Height, h))
        Controls.Add(c)
    End Sub

    Private Sub F_Example_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        ' The first start finds no settings file: DBEngine says so and writes an empty one.
        DBEngine.Load()
        txtServer.Text = DBEngine.Server
        txtUser.Text = DBEngine.Username
        txtPassword.Text = DBEngine.Password
        ' With a server already saved, the form connects at once without a click.
        If txtServer.Text <> String.Empty Then cmdConnect.PerformClick()
    End Sub

    Private Sub cmdConnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdConnect.Click
        ' The saved database name is read before ConnectionString is rebuilt without one. Setting
        ' SelectedItem back to it at the end then raises cboDatabase_SelectedIndexChanged, which
        ' loads the report views.
        Dim saved As String = DBEngine.DatabaseName
        DBEngine.ConnectionString = DBEngine.BuildConnectionString(txtServer.Text, Nothing, txtUser.Text, txtPassword.Text)
        cboDatabase.Items.Clear()
        ' When the test fails the database list stays empty.
        If Not DBEngine.TestConnection() Then Exit Sub
        cboDatabase.Items.AddRange(DBEngine.GetDatabases(txtServer.Text, txtUser.Text, txtPassword.Text).ToArray)
        cboDatabase.SelectedItem = saved
    End Sub

    Private Sub cboDatabase_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboDatabase.SelectedIndexChanged
        DBEngine.ConnectionString = DBEngine.BuildConnectionString(txtServer.Text, cboDatabase.Text, txtUser.Text, txtPassword.Text)
        ' Saving here keeps the chosen database, so the next start reconnects to it.
        DBEngine.Save()
        cboView.Items.Clear()
        cboView.Items.AddRange(DBEngine.GetReportDataSources().ToArray)
        ' Selecting the first view raises cboView_SelectedIndexChanged, which builds the rows for
        ' it.
        If cboView.Items.Count > 0 Then cboView.SelectedIndex = 0
    End Sub

    Private Sub cboView_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboView.SelectedIndexChanged
        ' WHERE 1=0 returns only the columns, which is all the rows and field list need.
        Dim t As DataTable = Fetch("SELECT * FROM [rqry" & cboView.Text & "] WHERE 1=0")
        pnlRows.Controls.Clear()
        Rows.Clear()
        cboField.Items.Clear()
        For Each c As DataColumn In t.Columns
            Dim f As C_DBField = FieldOf(c)
            ' Rows are stacked 26 px apart and start 110 px in, leaving room for the labels on the
            ' left.
            Dim q As New queryItem With {.Location = New Point(110, 4 + 26 * Rows.Count)}
            pnlRows.Controls.Add(q)
            q.Initialize(1, New ArrayList({f}))
            pnlRows.Controls.Add(New Label With {.Text = f.Description, .Location = New Point(4, q.Top + 3), .AutoSize = True})
            Rows.Add(q)
            cboField.Items.Add(f)
        Next
        ' Selecting the first field raises cboField_SelectedIndexChanged, which loads the
        ' condition box.
        If cboField.Items.Count > 0 Then cboField.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The host knows its data: in the demonstration database Title holds the titles (codes of
    ''' category 2) and DOB is a birthday.
    ''' </summary>
    Private Function FieldOf(ByVal c As DataColumn) As C_DBField
        ' String columns are text, except Title, which becomes a pick list with "2". DateTime
        ' columns are dates, or a birthday for DOB. Any other type code is offered as numeric.
        Select Case Type.GetTypeCode(c.DataType)
            Case TypeCode.String
                If c.ColumnName = "Title" Then Return New C_DBField(c.ColumnName, E_DataTypes.TypePickList, c.ColumnName, "2")
                Return New C_DBField(c.ColumnName, E_DataTypes.TypeString, c.ColumnName)
            Case TypeCode.DateTime
                Return New C_DBField(c.ColumnName, If(c.ColumnName = "DOB", E_DataTypes.TypeBirthday, E_DataTypes.TypeDate), c.ColumnName)
            Case Else
                Return New C_DBField(c.ColumnName, E_DataTypes.TypeNumeric, c.ColumnName)
        End Select
    End Function

    Private Sub cboField_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboField.SelectedIndexChanged
        Dim f As C_DBField = cboField.SelectedItem
        ' String is the default kind, so a pick list field also gets string conditions.
        Dim kind As ConditionCombo.E_ConditionTypes = ConditionCombo.E_ConditionTypes.TypeString
        If f.DataType = E_DataTypes.TypeNumeric Then kind = ConditionCombo.E_ConditionTypes.TypeNumber
        If f.DataType = E_DataTypes.TypeDate OrElse f.DataType = E_DataTypes.TypeBirthday Then kind = ConditionCombo.E_ConditionTypes.TypeDate
        cboCondition.Load(1, kind, f.FieldName, txtValue1, txtValue2)
    End Sub

    Private Sub cmdShow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdShow.Click
        If cboField.SelectedItem Is Nothing Then Exit Sub
        ' One flag runs through every row and the condition box, so each joins the ones before it.
        Dim bAnd As Boolean = False
        Dim where As String = String.Empty
        For Each q As queryItem In Rows
            where &= q.QueryString(bAnd)
        Next
        where &= cboCondition.ConditionString(bAnd)
        ' With no condition set, the query has no WHERE clause and returns every row of the view.
        txtSQL.Text = "SELECT * FROM [rqry" & cboView.Text & "]" & If(where = String.Empty, "", vbCrLf & "WHERE " & where)
        grid.DataSource = Fetch(txtSQL.Text)
    End Sub

    ''' <summary>
    ''' On a SqlException the message is shown and an empty table is returned, so callers always get
    ''' a table; the view handler then builds no rows.
    ''' </summary>
    Private Function Fetch(ByVal Sql As String) As DataTable
        Dim t As New DataTable
        Try
            Using da As New SqlDataAdapter(Sql, DBEngine.ConnectionString)
                da.Fill(t)
            End Using
        Catch ex As SqlException
            MessageBox.Show(ex.Message, "Reporter example", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return t
    End Function
End Class
