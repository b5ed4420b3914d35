''' <summary>
''' Edits one Templates row, or creates a new one, through a C_Template. Load builds the template
''' from TemplateID and fills the description and message boxes. OK writes both values back and
''' saves, and closes with OK only when the save succeeds.
''' </summary>
Public Class F_Template
    ''' <summary>
    ''' Set before showing: -1 makes a new template, any other value edits that Templates row.
    ''' </summary>
    Public TemplateID As Integer = -1
    Private _Template As C_Template

    Private Sub F_Template_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If TemplateID = -1 Then
            _Template = New C_Template
        Else
            _Template = New C_Template(TemplateID)
        End If
        txtDescription.Text = _Template.GetValue("Description").ToString
        txtMessage.Text = _Template.GetValue("Message").ToString
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        _Template.SetValue("Description", txtDescription.Text)
        _Template.SetValue("Message", txtMessage.Text)
        ' A failed save leaves the form open with the typed text intact.
        If _Template.Save() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

End Class
