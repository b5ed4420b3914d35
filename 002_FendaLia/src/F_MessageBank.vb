' Dialog that edits one message-bank category: its name and its list of messages. Set
' `CategoryGUID` before showing it. If it is left unset (in VB, Nothing compares equal to
' `String.Empty`), a new category is created; otherwise that category is loaded. The add, edit and
' delete buttons change `_Category.Messages` and then rebind and reformat `tgMessages`. The OK
' button saves the name through `_Category.Save`.
Imports C1.Win.C1TrueDBGrid

Public Class F_MessageBank
    Public CategoryGUID As String
    Private _Category As C_MessageBankCategories

    Private Sub F_MessageBank_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Load reads `CategoryGUID` only once, so changing it after the form has loaded has no
        ' effect.
        If CategoryGUID = String.Empty Then
            _Category = New C_MessageBankCategories
        Else
            _Category = New C_MessageBankCategories(CategoryGUID)
        End If
        txtCategoryName.Text = _Category.CategoryName

        tgMessages.DataSource = _Category.Messages
        tgMessages.Rebind(False)
        FormatGrid()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        _Category.CategoryName = txtCategoryName.Text
        _Category.Save

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdAddMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddMessage.Click
        ' Nothing is passed as the message key, together with the category's GUID. The sequence
        ' number comes from the category, so the new message is numbered after the existing ones.
        Dim Msg As New C_MessageBank(Nothing, _Category.CategoryGUID)
        Msg.SeqNo = _Category.NewSeqNo
        Dim frm As New F_MessageBankMessage
        frm.Msg = Msg

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The message is added to the collection, keyed by its own `MessageGUID`, only if the
            ' user confirms. Cancelling drops the object.
            _Category.Messages.Add(Msg, Msg.MessageGUID)
            tgMessages.DataSource = _Category.Messages
            tgMessages.Rebind(False)
            FormatGrid()
        End If
    End Sub

    Private Sub cmdEditMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditMessage.Click
        ' Grid column 1 holds the message key, which is hidden by `FormatGrid`. The editor changes
        ' the collection's instance in place, so a rebind is enough.
        Dim Msg As C_MessageBank = _Category.Messages(tgMessages(tgMessages.Row, 1))
        Dim frm As New F_MessageBankMessage
        frm.Msg = Msg

        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            tgMessages.DataSource = _Category.Messages
            tgMessages.Rebind(False)
            FormatGrid()
        End If

    End Sub

    Private Sub cmdDeleteMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteMessage.Click
        Dim MsgGUID As String = tgMessages(tgMessages.Row, 1).ToString
        Dim Msg As C_MessageBank = _Category.Messages(MsgGUID)

        If MessageBox.Show("OK to delete message?", "Delete message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = vbYes Then
            ' The message leaves the collection and `Msg.Delete` runs straight away. This happens
            ' before, and regardless of, the dialog's OK or Cancel.
            _Category.Messages.Remove(MsgGUID)
            Msg.Delete()
            tgMessages.DataSource = _Category.Messages
            tgMessages.Rebind(False)
            FormatGrid()
        End If
    End Sub

    ''' <summary>
    ''' Hides the two key columns and narrows column 2. Any exception is ignored, so a grid with
    ''' fewer columns is only partly formatted.
    ''' </summary>
    Private Sub FormatGrid()
        Try
            tgMessages.ExtendRightColumn = True
            tgMessages.MarqueeStyle = MarqueeEnum.HighlightRow
            With tgMessages.Splits(0)
                .DisplayColumns(0).Visible = False
                .DisplayColumns(1).Visible = False
                .DisplayColumns(2).Width = 50
            End With
        Catch ex As Exception
        End Try
    End Sub

End Class
