''' <summary>
''' Loads every Diary row for one contact, ordered by ApptDate, into Items as C_Diary objects keyed
''' by their DiaryGUID text. The constructor calls Refresh, which clears Items first, so a later
''' Refresh drops any unsaved changes held in the old objects. Each C_Diary fetches its own row by
''' GUID, and Save asks every item to save itself.
''' </summary>
Public Class C_Appointments
    Private _Items As New Collection
    Public ReadOnly Property Items() As Collection
        Get
            Return _Items
        End Get
    End Property

    Private _ContactGUID As String
    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Diary", "DiaryGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    Sub New(ByVal ContactGUID As String)
        _ContactGUID = ContactGUID
        Refresh()
    End Sub

    Sub Save()
        Dim x As C_Diary
        For Each x In _Items
            x.Save()
        Next
    End Sub

    Sub Refresh()
        Dim sql As String
        _Items.Clear()
        sql = "SELECT * FROM Diary WHERE ContactGUID = " & _
              M_SQLFormatting.SQLGUID(_ContactGUID, False) & _
              "ORDER BY ApptDate"
        _ds = _data.Fetch(sql)
        _dt = _ds.Tables(0)
        Dim dr As DataRow
        Dim x As C_Diary
        For Each dr In _dt.Rows
            x = New C_Diary(dr.Item("DiaryGUID"))
            _Items.Add(x, x.GetValue("DiaryGUID").ToString)
        Next
    End Sub
End Class
