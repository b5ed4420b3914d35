' Shows the ODBC data source names reported by OdbcTools, user DSNs in one list and system DSNs in
' another. Both lists share one selection handler, so DSName holds the name last selected in
' either list. The caller reads DSName after the dialog closes, together with DialogResult.
Option Explicit On
Imports Winista.OdbcTools
Public Class F_DSN

    Public DSName As String = String.Empty

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub F_DSN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' User DSNs fill lstUser first; oArr is then reused for the system DSNs.
        Dim oArr As ArrayList = OdbcTools.GetDataSources(DSNTypes.User)
        Dim oDsn As DBSource

        For Each oDsn In oArr
            lstUser.Items.Add(oDsn.Name)
        Next

        oArr = OdbcTools.GetDataSources(DSNTypes.System)
        Dim oDsnS As DBSource
        For Each oDsnS In oArr
            lstSystem.Items.Add(oDsnS.Name)
        Next

    End Sub

    Private Sub lstSystem_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSystem.SelectedIndexChanged, lstUser.SelectedIndexChanged
        ' sender is typed Object, so SelectedItem is resolved late-bound at run time. That lets
        ' one handler serve both list boxes.
        DSName = sender.SelectedItem.ToString
    End Sub

End Class
