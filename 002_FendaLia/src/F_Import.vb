''' <summary>
''' Imports contacts from a table of an ODBC data source, with a column mapping onto Contacts; each
''' row is added through C_Contact. Close returns Cancel, on which F_Main reloads the contacts.
''' </summary>
Public Class F_Import
    Private _data As New C_Data(MySettings.ConnectionString, MySettings.User, "Contacts", "ContactID")
    Private _Contacts As DataSet
    Private _Source As DataTable

    Private Sub F_Import_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _Contacts = _data.Fetch("SELECT * FROM Contacts WHERE 1=0")
        Grid.Rows.Clear()
        For Each c As DataColumn In _Contacts.Tables(0).Columns
            ' Codes (Guid) and flags (Boolean) are set in the contact form, not imported.
            If (c.DataType Is GetType(String) AndAlso c.ColumnName <> "ContactGUID") OrElse c.DataType Is GetType(Date) Then Grid.Rows.Add(c.ColumnName, Nothing)
        Next
    End Sub

    Private Sub cmdDSN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDSN.Click
        Dim F As New F_DSN
        If F.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso F.DSName <> String.Empty Then
            txtDSN.Text = F.DSName
            cboTable.Items.Clear()
            Try
                Using cn As New Odbc.OdbcConnection("DSN=" & txtDSN.Text)
                    cn.Open()
                    For Each r As DataRow In cn.GetSchema("Tables").Rows
                        If r("TABLE_TYPE").ToString = "TABLE" Then cboTable.Items.Add(r("TABLE_NAME").ToString)
                    Next
                End Using
            Catch ex As Exception
                ' The table name can still be typed in.
            End Try
        End If
        F.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the source table and offers its columns for the mapping.
    ''' </summary>
    Private Sub cmdRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRead.Click
        Try
            _Source = New DataTable
            Using da As New Odbc.OdbcDataAdapter("SELECT * FROM " & cboTable.Text, "DSN=" & txtDSN.Text)
                da.Fill(_Source)
            End Using
        Catch ex As Exception
            _Source = Nothing
            MessageBox.Show(ex.Message, "Import", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Dim Names As New Generic.List(Of Object)
        Names.Add("")
        For Each c As DataColumn In _Source.Columns
            Names.Add(c.ColumnName)
        Next
        ' Source columns named like a Contacts column are mapped to it.
        For Each m As DataGridViewRow In Grid.Rows
            Dim cell As DataGridViewComboBoxCell = m.Cells(1)
            cell.Items.Clear()
            cell.Items.AddRange(Names.ToArray)
            Dim i As Integer = _Source.Columns.IndexOf(m.Cells(0).Value.ToString)
            cell.Value = If(i < 0, "", _Source.Columns(i).ColumnName)
        Next
        lblRows.Text = _Source.Rows.Count & " rows"
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        If _Source Is Nothing Then Exit Sub
        Dim n, Failed As Integer
        Me.Cursor = Cursors.WaitCursor
        For Each s As DataRow In _Source.Rows
            Dim c As New C_Contact
            For Each m As DataGridViewRow In Grid.Rows
                ' Empty values are left out, as an insert leaves them out.
                If m.Cells(1).Value & "" <> "" AndAlso s(m.Cells(1).Value.ToString).ToString <> "" Then c.SetValue(m.Cells(0).Value.ToString, s(m.Cells(1).Value.ToString))
            Next
            ' C_Contact.Save says why a row failed.
            If c.Save() Then n += 1 Else Failed += 1
        Next
        Me.Cursor = Cursors.Default
        MessageBox.Show(n & " contacts imported" & If(Failed > 0, ", " & Failed & " failed", ""), "Import", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
