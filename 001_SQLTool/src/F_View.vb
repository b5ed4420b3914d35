''' <summary>
''' Shows a view's definition text.
''' </summary>
Public Class F_View
    ''' <summary>
    ''' Loads the text while the form is being constructed, so a failure shows its message box
    ''' before the form is ever displayed, and txtSQL keeps whatever was appended up to that point.
    ''' </summary>
    Public Sub New(ByVal Database As String, ByVal ViewName As String)
        InitializeComponent()

        Dim ds As DataSet
        Try
            Me.Text = "View definition: " & ViewName
            ' sp_helptext returns the definition as rows of text.
            ds = M_Common.Connection.Fetch("USE [" & Replace(Database, "]", "]]") & "]; EXEC sp_helptext [" & Replace(ViewName, "]", "]]") & "];")
            ' A Nothing result from Fetch ends the load early and leaves the text box empty.
            If ds Is Nothing Then
                MessageBox.Show("Unable view definition", "View definition", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Rows are appended in the order they came back, with nothing added between them.
            For Each dr As DataRow In ds.Tables(0).Rows
                txtSQL.AppendText(dr(0).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "View definition", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
