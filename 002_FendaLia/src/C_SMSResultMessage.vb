' Records one problem: the cell number, the message text and the error text.
Imports System.Windows.Forms
Imports C1.Win.C1TrueDBGrid
Imports MSDN.Html.Editor
Public Class C_SMSResultMessage
    Public CellNumber As String = String.Empty
    Public Message As String = String.Empty
    Public ErrMsg As String = String.Empty
End Class
