Public Class C_Groups
    Private _Items As New Collection

    ''' <summary>
    ''' Get the groups of the object
    ''' </summary>
    ''' <value>Collection of groups</value>
    ''' <returns>Collection</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Items() As Collection
        Get
            Return _Items
        End Get
    End Property


#Region "Members"

    Private _ContactGUID As String
    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "ContactGroups", "CGroupID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow
#End Region

#Region "Creation"
    Public Sub New(ByVal ContactGUID As String)

        _ContactGUID = ContactGUID

        ' Create SQL statement to fetch all groups for the contact
        Dim strSQL As String
        strSQL = "SELECT * FROM ContactGroups WHERE ContactGUID = " & SQLGUID(ContactGUID, False)

        _ds = _data.Fetch(strSQL)

        _dt = _ds.Tables(0)
        For Each row As DataRow In _dt.Rows
            Dim obj As New C_Group(ContactGUID, row("Description"))
            _Items.Add(obj)
        Next

    End Sub
#End Region

#Region "Persistence"

    Public Sub Save()

        'Delete any existing items and save any new ones
        For Each row As DataRow In _dt.Rows
            row.Delete()
        Next
        For Each group In _Items
            _dr = _dt.NewRow
            _dr("ContactGUID") = _ContactGUID
            _dr("Description") = CType(group, C_Group).Description
            _dt.Rows.Add(_dr)
        Next

        _data.Update(_ds)

    End Sub

#End Region

End Class
