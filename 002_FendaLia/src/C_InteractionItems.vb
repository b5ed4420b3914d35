''' <summary>
''' Loads the Items rows of one interaction into a collection of C_Item objects, keyed by ItemGUID,
''' and writes changes back. The constructor stores the GUID and calls Refresh, which fetches the
''' rows and builds one C_Item per row, each of which fetches its own row again. Save deletes rows
''' whose GUID is no longer a key in Items, runs _data.Update, then saves each item.
''' </summary>
Public Class C_InteractionItems

    Private _Items As New Collection
    Public ReadOnly Property Items() As Collection
        Get
            Return _Items
        End Get
    End Property

    Public Sub New(ByVal InteractionGUID As String)
        _InteractionGUID = InteractionGUID
        Refresh()
    End Sub

    Public Sub Save()
        Dim dr As DataRow
        For Each dr In _dt.Rows
            ' Contains tests Collection keys, so a row is kept only while an item keyed by its
            ' ItemGUID is still in Items; removing an item from Items deletes its row here.
            If _Items.Contains(dr("ItemGUID")) = False Then
                dr.Delete()
            End If
        Next
        _data.Update(_ds)
        Dim oItem As C_Item
        For Each oItem In _Items
            oItem.Save()
        Next
    End Sub

    '*** PRIVATE ***

    Private _InteractionGUID As String

    Private _data As New C_Data(MySettings.ConnectionString, MySettings.User, "Items", "ItemGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    Private Sub Refresh()
        Dim SQL As String

        SQL = "SELECT * FROM Items WHERE InteractionGUID = " & SQLGUID(_InteractionGUID, False)

        _ds = _data.Fetch(SQL)
        _dt = _ds.Tables(0)

        Dim oItem As C_Item
        Dim dr As DataRow
        For Each dr In _dt.Rows
            oItem = New C_Item(dr("ItemGUID").ToString)
            _Items.Add(oItem, oItem.ItemGUID)
        Next
    End Sub


End Class
