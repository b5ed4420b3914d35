' Dialog resembling a message box that shows a caption and message, then makes one of three icons,
' all placed at the same spot, visible according to the MessageBoxIcon passed in.
Imports System.Windows.Forms

Public Class F_Display

    Public Sub New(ByVal Message As String, ByVal Caption As String, ByVal Icon As MessageBoxIcon)
        InitializeComponent()

        Me.Text = Caption
        txtText.Text = Message

        'Positions des icones
        imgError.Location = imgInfo.Location
        imgExclamation.Location = imgInfo.Location
        Select Case Icon
            Case MessageBoxIcon.Error
                imgError.Visible = True
            Case MessageBoxIcon.Information
                imgInfo.Visible = True
            ' Any value besides Error and Information, including None, shows the exclamation
            ' image.
            Case Else
                imgExclamation.Visible = True
        End Select
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()
        Me.Dispose()
    End Sub


End Class
