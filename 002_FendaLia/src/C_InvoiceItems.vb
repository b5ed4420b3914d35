''' <summary>
''' Builds a keyed collection of the billable Items rows for the given GUID and writes changes back,
''' in the same way as the interaction item list. The constructor stores the GUID and calls Refresh,
''' which fetches the rows, makes a C_Item per row and copies the columns into it. Save deletes rows
''' whose ItemGUID is no longer a key in Items, runs _data.Update, then saves each item.
''' </summary>
Public Class C_InvoiceItems

    Private _Items As New Collection
    Public ReadOnly Property Items() As Collection
        Get
            Return _Items
        End Get
    End Property

    Public Sub New(ByVal InvoiceGUID As String)
        _InvoiceGUID = InvoiceGUID
        Refresh()
    End Sub

    Public Sub Save()
        Dim dr As DataRow
        For Each dr In _dt.Rows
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

    Private _InvoiceGUID As String

    Private _data As New C_Data(MySettings.ConnectionString, MySettings.User, "Items", "ItemGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    Private Sub Refresh()
        Dim SQL As String

        ' Rows whose Billable is not 1 are never fetched, so they never enter Items, and Save can
        ' neither delete nor change them.
        SQL = "SELECT * FROM Items WHERE InteractionGUID = " & SQLGUID(_InvoiceGUID, False) & " AND Billable = 1"

        _ds = _data.Fetch(SQL)
        _dt = _ds.Tables(0)

        Dim oItem As C_Item
        Dim dr As DataRow
        For Each dr In _dt.Rows
            ' Each item is loaded as its stored row, so that Save updates it; the fetched values are
            ' copied into it as well.
            oItem = New C_Item(dr("ItemGUID").ToString)
            With oItem
                .ItemGUID = dr("ItemGUID").ToString
                .InteractionGUID = dr("InteractionGUID").ToString
                .InvoiceGUID = dr("InvoiceGUID").ToString
                .ProductGUID = dr("ProductGUID")
                .Unitcost = dr("UnitCost")
                .Units = dr("Units")
                .Billable = dr("Billable")
            End With
            ' Keyed by ItemGUID, so that Save can match rows with Contains.
            _Items.Add(oItem, oItem.ItemGUID)
        Next
    End Sub


End Class
