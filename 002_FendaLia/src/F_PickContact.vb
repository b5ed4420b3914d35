''' <summary>
''' Lists every contact's name and cell phone, sorted by surname then first name, and exposes the
''' selected row's phone number through Telephone once OK is clicked.
''' </summary>
Public Class F_PickContact
    Private _Cellno As String
    Private data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Contacts", "ContactID")
    Private ds As DataSet = data.Fetch("SELECT Surname + ', ' + Firstname AS [Name], CellPhone AS [Telephone] FROM Contacts order by Surname, Firstname")

    Private Sub PickContact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Grid.DataSource = ds
        Grid.DataMember = ds.Tables(0).TableName
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The current grid row's bookmark indexes the fetched table, and Telephone stays Nothing
        ' until this runs.
        _Cellno = ds.Tables(0).Rows(Grid.RowBookmark(Grid.Row))("Telephone")
    End Sub

    Public ReadOnly Property Telephone() As String
        Get
            Return _Cellno
        End Get
    End Property


End Class
