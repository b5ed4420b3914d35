''' <summary>
''' Lets the user enter a numeric product key beside the serial number from RegInfo, and closes with
''' OK only when RegInfo.Register accepts the key.
''' </summary>
Public Class F_Register

    Private Sub cmdPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPhone.Click
        ' Val reads only the leading number and CInt rounds it, so "42abc" becomes 42 and "12.5"
        ' becomes 12.
        If RegInfo.Register(CInt(Val(txtProductKey.Text))) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("Invalid product key", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub txtProductKey_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProductKey.TextChanged
        ' Empty text, "abc" or "-5" all read as zero or less, so the button stays disabled.
        If Val(txtProductKey.Text) > 0 Then
            cmdPhone.Enabled = True
        Else
            cmdPhone.Enabled = False
        End If
    End Sub

    Private Sub F_Register_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblSerialNumber.Text = RegInfo.SerialNumber()
    End Sub
End Class
