''' <summary>
''' Holds one row of the Products table inside a DataSet fetched through C_Data. The row is either a
''' new one with a fresh ProdGUID or an existing one loaded by its GUID. GetValue and SetValue read
''' and write columns of that row, and Save pushes the whole DataSet back, showing any failure in a
''' message box and returning False.
''' </summary>
Public Class C_Product

    Function GetValue(ByVal ColumnName As String) As Object
        Try
            ' Values always come back as strings, and a column that does not exist gives Nothing
            ' instead of an error.
            Return _dr.Item(ColumnName).ToString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Sub SetValue(ByVal ColumnName As String, ByVal Value As Object)
        Try
            _dr.Item(ColumnName) = Value
        Catch ex As Exception
            ' The error is only shown, not rethrown, and the column keeps its previous value.
            MessageBox.Show("Unable set set value of '" & ColumnName & "' to '" & Value & "'", "Set value", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private _data As C_Data
    Private _ds As DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    Sub New()
        _data = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Products", "ProdGUID")

        Dim sSQL As String
        _ds = New DataSet

        sSQL = "Select * From Products WHERE 1=0"
        _ds = _data.Fetch(sSQL)
        _dt = _ds.Tables(0)
        _dr = _dt.NewRow
        _dr.Item("ProdGUID") = System.Guid.NewGuid.ToString

        ' The row is added to the table straight away, so Save inserts it even if no other column
        ' was set.
        _dt.Rows.Add(_dr)

    End Sub

    Sub New(ByVal ProdGUID As String)
        _data = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Products", "ProdGUID")

        Dim sSQL As String
        _ds = New DataSet

        sSQL = "Select * From Products WHERE ProdGUID = " & M_SQLFormatting.SQLGUID(ProdGUID, False)
        _ds = _data.Fetch(sSQL)
        _dt = _ds.Tables("Products")
        ' Rows(0) throws when no product has this GUID.
        _dr = _dt.Rows(0)

    End Sub

    Function Save()
        Dim bRet As Boolean

        Try
            bRet = _data.Update(_ds)
            If bRet = False Then
                MessageBox.Show(_data.LastError(), "Saving product")
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Saving product")
            Return False
        End Try

    End Function
End Class
