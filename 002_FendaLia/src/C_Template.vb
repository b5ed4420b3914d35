' Wraps one Templates row held in a DataSet from C_Data. The parameterless constructor starts a
' blank new row and the other loads an existing TemplateID. GetValue and SetValue read and write
' its columns, and Save writes the DataSet back.
Imports System.Data

Imports C1.Win.C1TrueDBGrid

Public Class C_Template
    Private _data As C_Data
    Private _ds As DataSet
    Private _dt As DataTable
    Private _dr As DataRow

    ''' <summary>
    ''' Returns Nothing for an unknown column instead of throwing.
    ''' </summary>
    Function GetValue(ByVal ColumnName As String) As Object
        Try
            Return _dr(ColumnName)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Sub SetValue(ByVal ColumnName As String, ByVal Value As Object)
        Try
            _dr(ColumnName) = Value
        Catch ex As Exception
            MessageBox.Show("Unable set set value of '" & ColumnName & "' to '" & Value & "'", "Set value", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' WHERE 1=0 returns no rows but does return the table's schema, so the new row gets the real
    ''' columns; Description and Message start empty.
    ''' </summary>
    Public Sub New()
        _data = New C_Data(MySettings.ConnectionString, MySettings.User, "Templates", "TemplateID")
        _ds = New DataSet
        _ds = _data.Fetch("Select * From Templates WHERE 1=0")
        _dt = _ds.Tables(0)
        _dr = _dt.NewRow
        _dr("Description") = ""
        _dr("Message") = ""
        _dt.Rows.Add(_dr)
    End Sub

    ''' <summary>
    ''' Throws if no template has that ID, since Rows(0) then does not exist.
    ''' </summary>
    Public Sub New(ByVal TemplateID As Integer)
        _data = New C_Data(MySettings.ConnectionString, MySettings.User, "Templates", "TemplateID")
        _ds = New DataSet
        _ds = _data.Fetch("Select * From Templates WHERE TemplateID = " & TemplateID)
        _dt = _ds.Tables("Templates")
        _dr = _dt.Rows(0)
    End Sub

    Function Save()
        ' Returns False and shows the error both when Update reports failure and when it throws.
        Try
            If Not _data.Update(_ds) Then
                MessageBox.Show(_data.LastError, "Saving template")
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Saving template")
            Return False
        End Try
    End Function

End Class
