''' <summary>
''' Lists every Groups row, sorted by description, and on OK or a double-click copies the selected
''' row's Description into the public field and closes with OK.
''' </summary>
Public Class F_PickGroup
    ''' <summary>
    ''' The chosen group's description (Groups.Description, matched by ContactGroups.Description).
    ''' </summary>
    Public Description As String

    Private Sub F_PickGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lstGroups.DisplayMember = "Description"
        lstGroups.DataSource = New C_Dataprovider().Fetch("SELECT * FROM Groups ORDER BY Description")
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, lstGroups.DoubleClick
        ' With nothing selected the click is ignored, so Description keeps its old value and the
        ' dialog stays open.
        If lstGroups.SelectedItem Is Nothing Then Exit Sub
        Description = lstGroups.SelectedItem("Description").ToString
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
