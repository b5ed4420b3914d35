''' <summary>
''' Lists the Templates rows by description, previews the selected row's Message in the text box,
''' and on OK or a double-click returns that text in Message and closes with OK.
''' </summary>
Public Class F_PickTemplate
    ''' <summary>
    ''' The chosen template's text; stays Nothing until OK.
    ''' </summary>
    Public Message As String

    Private Sub F_PickTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstTemplates.DisplayMember = "Description"
        lstTemplates.DataSource = New C_Dataprovider().Fetch("SELECT * FROM Templates ORDER BY Description")
    End Sub

    Private Sub lstTemplates_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTemplates.SelectedIndexChanged
        If lstTemplates.SelectedItem IsNot Nothing Then txtMessage.Text = lstTemplates.SelectedItem("Message").ToString
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, lstTemplates.DoubleClick
        If lstTemplates.SelectedItem Is Nothing Then Exit Sub
        ' The text box is read rather than the row, so any edits made to the preview are what the
        ' caller gets.
        Message = txtMessage.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
