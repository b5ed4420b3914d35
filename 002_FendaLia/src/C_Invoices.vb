''' <summary>
''' Loads every Interactions row for one contact, wraps each row as a C_Interaction, and keys it by
''' its GUID string in a Collection. Save deletes rows whose objects were removed from that
''' collection and then saves each remaining interaction.
''' </summary>
Public Class C_Invoices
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
        Refresh()
    End Sub

    Public Sub Save()
        ' A row is deleted when its GUID key is no longer in _Items. The delete is applied by the
        ' Update call that follows.
        For Each dr As DataRow In _dt.Rows
            If _Items.Contains(dr("InteractionGUID")) = False Then dr.Delete()
        Next
        _data.Update(_ds)
        For Each hist As C_Interaction In _Items
            ' Each interaction writes its own row, items and documents after the deletions have
            ' been sent.
            hist.Save()
        Next

    End Sub


    Public Sub Refresh()
        _Items.Clear()

        Dim SQL As String = "SELECT * FROM Interactions WHERE ContactGUID = " & M_SQLFormatting.SQLGUID(_ContactGUID, False)

        _ds = _data.Fetch(SQL)
        _dt = _ds.Tables(0)
        For Each dr As DataRow In _dt.Rows
            ' Each object re-queries its own row by GUID, and _dt here only supplies the GUIDs.
            Dim i As New C_Interaction(dr("InteractionGUID"))
            _Items.Add(i, dr("InteractionGUID").ToString)
        Next
    End Sub

End Class
