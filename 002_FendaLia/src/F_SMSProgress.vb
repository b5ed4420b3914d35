''' <summary>
''' Progress window that sets itself topmost when it loads.
''' </summary>
Public Class F_SMSProgress

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub F_SMSProgress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TopMost = True
    End Sub
End Class
