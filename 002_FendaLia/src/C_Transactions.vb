''' <summary>
''' Loads every transaction of one contact into Items, a Collection of C_Transaction keyed by the
''' TransactionGUID string, and keeps the fetched DataSet so deletions can be written back. The
''' constructor calls Refresh, so _dt exists before Save runs. Save compares the table rows with the
''' collection keys, deletes rows no longer present, sends the DataSet and then saves each item.
''' GetBalanceAsAt and GetItemsAsDatatable query the database again rather than using the cached
''' rows.
''' </summary>
Public Class C_Transactions
    Private _Items As New Collection
    Public ReadOnly Property Items() As Collection
        Get
            Return _Items
        End Get
    End Property

    Private _ContactGUID As String

    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Transactions", "TransactionGUID")

    Private _ds As New DataSet
    Private _dt As DataTable

    Private _dr As DataRow

    Public Sub New(ByVal ContactGUID As String)
        _ContactGUID = ContactGUID
        Refresh()
    End Sub

    Public Sub Save()
        For Each dr As DataRow In _dt.Rows
            ' A row whose GUID is no longer a key in Items, because it was removed from the
            ' collection, is only marked deleted here; Update sends the delete.
            If _Items.Contains(CStr(dr.Item("TransactionGUID"))) = False Then
                dr.Delete()
            End If
        Next
        _data.Update(_ds)
        ' Items are saved only after the removed rows have been deleted.
        For Each t As C_Transaction In _Items
            t.Save()
        Next
    End Sub

    Public Sub Refresh()

        ' Clearing first matters because Collection.Add throws on a key that is already present.
        _Items.Clear()
        Dim Sql As String = "SELECT * FROM Transactions WHERE ContactGUID = " & M_SQLFormatting.SQLGUID(_ContactGUID, False)
        _ds = _data.Fetch(Sql)
        _dt = _ds.Tables(0)

        For Each dr As DataRow In _dt.Rows
            Dim t As New C_Transaction(CStr(dr.Item("TransactionGUID")))
            _Items.Add(t, dr.Item("TransactionGUID").ToString)
        Next

    End Sub

    Public Function GetBalanceAsAt(ByVal theDate As Date) As Decimal

        Dim dp As New C_Dataprovider
        Dim retval As Decimal
        ' Casting [Date] to char(11) and back drops the time of day, so any transaction on theDate
        ' itself is counted.
        Dim sql As String = "SELECT sum(Total) as tot FROM transactions WHERE ContactGUID = " & M_SQLFormatting.SQLGUID(_ContactGUID, False) & " AND cast(cast([Date] as char(11)) as datetime) <= " & M_SQLFormatting.SQLDateOnly(theDate, False)
        Try
            ' With no matching rows the sum is null and CDec throws; the Catch turns that, or any
            ' fetch error, into 0.
            retval = CDec(dp.Fetch(sql).Rows(0).Item("tot"))
        Catch ex As Exception
            retval = 0
        End Try
        Return retval

    End Function

    Public Function GetItemsAsDatatable() As DataTable

        Dim dt As New DataTable("Transactions")
        With dt
            dt.Columns.Add("TransactionGUID", GetType(String))
            dt.Columns.Add("ContactGUID", GetType(String))
            dt.Columns.Add("IDate", GetType(Date))
            dt.Columns.Add("Type", GetType(String))
            dt.Columns.Add("DocNo", GetType(String))
            dt.Columns.Add("Interaction", GetType(String))
            dt.Columns.Add("Amount", GetType(Decimal))
        End With
        For Each mTransaction As C_Transaction In _Items
            Dim dr As DataRow = dt.NewRow
            dr.Item("TransactionGUID") = mTransaction.TransactionGUID
            dr.Item("ContactGUID") = mTransaction.ContactGUID
            dr.Item("IDate") = mTransaction.TransDate
            dr.Item("Type") = mTransaction.Type
            dr.Item("DocNo") = mTransaction.DocNo
            Dim dp As New C_Dataprovider
            ' One query per transaction, looking up an interaction whose GUID equals the
            ' transaction GUID; an empty string is used when there is none.
            Dim dtmessages As DataTable = dp.Fetch("SELECT detail FROM interactions WHERE InteractionGUID = " & M_SQLFormatting.SQLGUID(mTransaction.TransactionGUID, False))
            If dtmessages.Rows.Count > 0 Then
                dr.Item("Interaction") = dtmessages.Rows(0)("detail").ToString
            Else
                dr.Item("Interaction") = String.Empty
            End If
            dr.Item("Amount") = mTransaction.Total
            dt.Rows.Add(dr)
        Next
        Dim dv As New DataView(dt)
        dv.Sort = "IDate ASC, DocNo ASC"
        ' ToTable copies the rows in the view's sort order: date first, then DocNo for ties.
        Return dv.ToTable

    End Function

End Class
