''' <summary>
''' Wraps a single Codes row in a DataSet so callers can read and write columns by name and save it
''' back through C_Data, either as a new row or as one loaded by CodeGUID.
''' </summary>
Public Class C_Code

    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Codes", "CodeGUID")
    Private _ds As New DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    Public Function GetValue(ByVal ColumnName As String) As Object
        Try
            ' Values come back as text, DBNull becomes an empty string, and a missing column or
            ' row yields Nothing instead of an error.
            Return _dr.Item(ColumnName).ToString
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Public Sub SetValue(ByVal ColumnName As String, ByVal Value As Object)
        Try
            _dr.Item(ColumnName) = Value
        Catch ex As Exception
            MessageBox.Show("Unable set set value of '" & ColumnName & "' to '" & Value & "'", "Set value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    Public Sub New()

        ' WHERE 1=0 returns the table's columns but no rows, giving a blank row with a fresh GUID
        ' that Update will insert.
        _ds = _data.Fetch("Select * From Codes WHERE 1=0")
        _dt = _ds.Tables(0)
        _dr = _dt.NewRow
        _dr.Item("CodeGUID") = System.Guid.NewGuid
        _dt.Rows.Add(_dr)

    End Sub

    Public Sub New(ByVal CodeGUID As String)


        _ds = _data.Fetch("Select * From Codes WHERE CodeGUID = " & M_SQLFormatting.SQLGUID(CodeGUID, False))
        _dt = _ds.Tables("Codes")
        ' If no code has that GUID, Rows(0) throws and the constructor fails.
        _dr = _dt.Rows(0)

    End Sub

    Public Function Save()
        Try
            If Not _data.Update(_ds) Then
                MessageBox.Show(_data.LastError, "Saving code")
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Saving code")
            Return False
        End Try

    End Function

End Class
