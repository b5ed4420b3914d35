' Edit dialog for a C_Document that the caller assigns to Document before showing the form. Load
' copies the description and path into controls, and Browse can replace the path. OK writes both
' values back only when neither is empty. View writes the path back at once.
Option Explicit On
Public Class F_Document

    Public Document As C_Document

    ''' <summary>
    ''' Document must be set before Load runs, since it is read directly here.
    ''' </summary>
    Private Sub F_Document_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        txtDescription.Text = Document.Description
        lblPath.Text = Document.Path

    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click

        Using Dg As New OpenFileDialog
            With Dg
                .FileName = "*"
                .Filter = "All files (*.*)|*.*"
                .Title = "Select document"
                If .ShowDialog() = DialogResult.OK Then lblPath.Text = .FileName
            End With
        End Using

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Or does not short-circuit, so both tests run. Either empty field beeps and keeps the
        ' dialog open without changing Document.
        If txtDescription.Text = String.Empty Or lblPath.Text = String.Empty Then Beep() : Exit Sub

        Document.Description = txtDescription.Text
        Document.Path = lblPath.Text

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click

        ' The path is copied first so View opens the file currently shown. This change to Document
        ' remains even if the dialog is later cancelled.
        Document.Path = lblPath.Text
        Document.View()

    End Sub
End Class
