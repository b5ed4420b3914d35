' Shows the result of a send run as "sent of total", using the two public fields. The caller must
' set them before showing the dialog, because the Load handler reads them. When not every message
' went out, it loads SendErrors.log from the program's folder into the text box and makes the form
' taller to show it.
Option Explicit On

Imports System.IO

#Region " Imports "


#End Region

Public Class F_SentReport

#Region "Declare Globals"

    Public sent As Integer
    Public total As Integer

#End Region

    Private Sub OK_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub F_SentReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMessage.Text = sent & " of " & total & " messages sent"

        ' Example: 34 of 36 sent shows the log; 36 of 36 hides the group and shrinks the form.
        If sent = total Then
            GroupBox1.Visible = False
            Me.Height = 100
        Else
            Dim sFileName As String = PathOnlyFromFullPath(Application.ExecutablePath) & "\SendErrors.log"
            ' StreamReader throws if the log file does not exist.
            Dim sRead As StreamReader = New StreamReader(sFileName)
            txtMessage.Text = sRead.ReadToEnd
            'close the file
            sRead.Close()

            GroupBox1.Visible = True
            Me.Height = 292
        End If
    End Sub
End Class
