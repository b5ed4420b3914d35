Public Class F_MessageFilter
    ''' <summary>
    ''' True filters SentItems, False filters SMSInbox.
    ''' </summary>
    Public Sent As Boolean
    ''' <summary>
    ''' Empty, or a whole "WHERE ..." clause that F_Main appends to its SELECT and DELETE of the
    ''' message table, which is why the values are written as quoted literals.
    ''' </summary>
    Public WhereClause As String = String.Empty

    Private Sub F_MessageFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblNumber.Text = IIf(Sent, "Recipient or address", "Number")
        lblType.Visible = Sent
        cboType.Visible = Sent
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim W As New Generic.List(Of String)
        If dtFrom.Checked Then W.Add("SMSDate >= " & SQLDateOnly(dtFrom.Value.Date, False))
        If dtTo.Checked Then W.Add("SMSDate < " & SQLDateOnly(dtTo.Value.Date.AddDays(1), False))
        If txtNumber.Text <> String.Empty Then
            Dim s As String = SQLString("%" & txtNumber.Text & "%", False)
            W.Add(IIf(Sent, "(Recipient LIKE " & s & " OR Address LIKE " & s & ")", "Number LIKE " & s))
        End If
        If txtMessage.Text <> String.Empty Then W.Add("Message LIKE " & SQLString("%" & txtMessage.Text & "%", False))
        If Sent AndAlso cboType.Text <> String.Empty Then W.Add("Type = " & SQLString(cboType.Text, False))
        WhereClause = IIf(W.Count = 0, String.Empty, "WHERE " & String.Join(" AND ", W.ToArray) & " ")
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
