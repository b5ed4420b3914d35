''' <summary>
''' Shows a table's structure by running sp_help on it after a USE of its database, with ']' doubled
''' in both names. It binds the second result set, the column list, to the grid. A null result or
''' any error shows a message instead.
''' </summary>
Public Class F_Columns
    Public Sub New(ByVal Database As String, ByVal TableName As String)
        InitializeComponent()

        Dim ds As DataSet
        Try
            Me.Text = "Table structure: " & TableName
            ds = M_Common.Connection.Fetch("USE [" & Replace(Database, "]", "]]") & "]; EXEC sp_help [" & Replace(TableName, "]", "]]") & "];")
            If ds Is Nothing Then
                MessageBox.Show("Unable view table structure", "Table Structure", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Grid.DataSource = ds.Tables(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "View table structure", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
