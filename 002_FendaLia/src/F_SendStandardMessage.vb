' Lets the user send every standard message in one message-bank category as SMS to each contact
' row passed in. Credits are read once when the form is built. Choosing a category works out the
' credits needed as rows times messages and turns the OK button off when that is more than the
' credits available. On OK, each message is sent to all rows, with each later message set one day
' after the one before. A report dialog then shows how many were sent out of the expected total.
Option Explicit On

Imports C1.Win.C1Input
Imports System.Text

Public Class F_SendStandardMessage

#Region "Declare Globals"

    Private _dt As DataTable
    Private _message As C_Message

#End Region

    Public Sub New(ByVal Records As DataTable)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        _dt = Records

        ' Credits are fetched once here and never refreshed, so the check in the category handler
        ' compares against this one value.
        CreditsAvailable = Convert.ToInt32(New C_MyMobile().GetSMSCredits)
    End Sub

    Private CreditsAvailable As Integer

    Private Sub F_SendStandardMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The chosen date becomes the send time of the first message in the category.
        dtDOB.Value = Now

        cboMessageCategory.Items.Clear()
        cboMessageCategory.ValueMember = "CategoryGUID"
        cboMessageCategory.DisplayMember = "CategoryName"
        Dim oCategories As New C_MessageBankCategories
        cboMessageCategory.DataSource = oCategories.FetchAll

        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    Private Sub cboMessageCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMessageCategory.SelectedIndexChanged
        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Dim itmCount As Integer
        Dim msgCount As Integer
        Dim credtiRequired As Integer
        Dim sb As New Text.StringBuilder

        itmCount = _dt.Rows.Count
        ' SelectedValue holds the CategoryGUID, because ValueMember is set to it in the Load
        ' handler.
        Dim _Category As New C_MessageBankCategories(cboMessageCategory.SelectedValue.ToString)
        msgCount = _Category.Messages.Count

        ' Example: 12 rows and 3 messages need 36 credits; with 40 available the OK button stays
        ' on, with 30 it is turned off.
        credtiRequired = itmCount * msgCount

        sb.Append("Messages will be sent to " & itmCount & " persons" & ControlChars.NewLine)
        sb.Append(msgCount & " messages will be sent to each person" & ControlChars.NewLine)
        sb.Append("A total of " & credtiRequired & " credits are needed" & ControlChars.NewLine)
        sb.Append("You have " & CreditsAvailable & " credits available")

        lblMessage.Text = sb.ToString

        ' Needing exactly the available count is still allowed.
        If credtiRequired > CreditsAvailable Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If

        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Send()
        Me.Close()
    End Sub

    Private Sub Send()
        Try
            Dim sR As F_SentReport
            Dim sendDate As DateTime
            Dim sent As Integer
            sendDate = dtDOB.Value
            sent = 0

            Dim oCategory As New C_MessageBankCategories(cboMessageCategory.SelectedValue.ToString)
            For Each oStdMessage As C_MessageBank In oCategory.Messages
                Dim oMessage As C_Message
                oMessage = New C_Message
                With oMessage
                    .Type = C_Messaging.MessageTypeEnum.SMS
                    .Body = oStdMessage.Message
                    .SendTime = sendDate

                    For Each _row As DataRow In _dt.Rows
                        ' Each row must have ContactId, surname, Firstname and Cellphone columns,
                        ' and the name is built as "surname, Firstname".
                        Dim _recipient As New C_Recipient(CInt(_row("ContactId")), _row("surname").ToString & ", " & _row("Firstname").ToString, _row("Cellphone").ToString)
                        .Recipients.Add(_recipient)
                    Next

                    ' A non-zero result from Send counts every row for this message as sent;
                    ' otherwise none of them count.
                    If .Send(Me) <> 0 Then
                        sent = sent + _dt.Rows.Count
                    End If
                End With
                oMessage = Nothing
                ' Successive messages are spread one day apart, so three messages starting on a
                ' Monday go on Monday, Tuesday and Wednesday.
                sendDate = sendDate.AddDays(1)
            Next
            sR = New F_SentReport
            sR.sent = sent
            sR.total = _dt.Rows.Count * oCategory.Messages.Count
            sR.ShowDialog()
            sR.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Send message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End Try
    End Sub

End Class
