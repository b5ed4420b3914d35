''' <summary>
''' Loads every Interactions row for one contact and builds a C_Interaction for each. The objects
''' are kept in a Collection keyed by the GUID string. Refresh replaces the collection from the
''' database. Save deletes rows whose objects were removed from the collection and then saves each
''' remaining interaction. GetInteractionsAsDatatable turns the collection into a flat, date-sorted
''' table for display.
''' </summary>
Public Class C_Interactions
    Private _Items As New Collection()
    Private _ContactGUID As String

    Private _data As C_Data
    Private _ds As DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    'Property accessors
    Public ReadOnly Property Items() As Collection
        Get
            Return _Items
        End Get
    End Property

    Public Sub New(ByVal ContactGUID As String)
        _data = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Interactions", "InteractionGUID")
        _ds = New DataSet
        _ContactGUID = ContactGUID
        ' The collection is filled at once, so Items and _dt are ready as soon as the constructor
        ' returns.
        Refresh()
    End Sub

    Public Sub Save()
        For Each dr As DataRow In _dt.Rows
            ' Collection.Contains tests by key, so removing an object from Items is what marks its
            ' row for deletion.
            If _Items.Contains(dr("InteractionGUID")) = False Then dr.Delete()
        Next
        _data.Update(_ds)
        For Each hist As C_Interaction In _Items
            hist.Save()
        Next

    End Sub


    Public Sub Refresh()
        _Items.Clear()

        Dim SQL As String = "SELECT * FROM Interactions WHERE ContactGUID = " & M_SQLFormatting.SQLGUID(_ContactGUID, False)

        _ds = _data.Fetch(SQL)
        _dt = _ds.Tables(0)
        For Each dr As DataRow In _dt.Rows
            ' Each interaction reloads its own row with a separate query, and _dt here only
            ' supplies the GUIDs.
            Dim i As New C_Interaction(dr("InteractionGUID"))
            ' The GUID string key lets Save match rows to objects. A duplicate GUID would make Add
            ' throw.
            _Items.Add(i, dr("InteractionGUID").ToString)
        Next
    End Sub
    Public Function GetInteractionsAsDatatable() As DataTable
        'Returns a datatable used for interfaces
        Dim dataTable As New DataTable("Transactions")
        With dataTable
            dataTable.Columns.Add("InteractionGUID", GetType(String))
            dataTable.Columns.Add("ContactGUID", GetType(String))
            dataTable.Columns.Add("InteractionDate", GetType(DateTime))
            dataTable.Columns.Add("Type", GetType(String))
            dataTable.Columns.Add("Detail", GetType(String))
        End With
        For Each i As C_Interaction In _Items
            Dim dr As DataRow
            dr = dataTable.NewRow
            dr("InteractionGUID") = i.InteractionGUID()
            dr("ContactGUID") = i.ContactGUID()
            ' InteractionDate returns a short date string, which is converted back into the
            ' DateTime column so the sort below is by date.
            dr("InteractionDate") = i.InteractionDate()
            dr("Type") = i.Type
            dr("Detail") = i.Detail
            dataTable.Rows.Add(dr)
        Next
        Dim dataView AS New DataView(DataTable)
        dataView.Sort = "InteractionDate ASC"
        Return dataView.ToTable
    End Function
End Class
