' Builds an SQL WHERE clause for selecting contacts from the criteria on this dialog and hands it
' back through WhereClause. On load the form fills the five group combos from the Groups table,
' the language and marital status lists through LoadCombo, and the user-field labels from
' settings. Clicking OK runs BuildWhereClause, which walks the inputs in a fixed order, appends
' one condition per filled input, and then sets DialogResult. Cancel clears the stored clause
' instead. Callers should read WhereClause only after the dialog returns.
Imports System.Text

Public Class F_Filter

#Region " Private Variables "
    ''' <summary>
    ''' Holds the clause built by the last OK click. It is Nothing before OK and after Cancel.
    ''' </summary>
    Private _whereclause As String
#End Region

#Region " Properties "
    ''' <summary>
    ''' After OK this is an empty string when no criteria were given, otherwise text beginning with
    ''' " WHERE ".
    ''' </summary>
    Public ReadOnly Property WhereClause() As String
        Get

            Return _whereclause
        End Get
    End Property
#End Region

#Region " Private Methods "
    Private Function BuildWhereClause() As String
        Dim sb As StringBuilder
        Dim lOperator As String
        Dim SQLANDOR, SBOperator As StringBuilder
        Dim strUserOperator As String
        Dim SQL As New StringBuilder()
        ' SQLANDOR holds the joiner for the next condition. It is " WHERE " until the first
        ' condition is appended and " AND " after that, so the text, option and list filters are
        ' always combined with AND.
        SQLANDOR = New StringBuilder(" WHERE ")
        If txtSurname.Text <> "" Then
            ' Text filters are prefix matches. Single quotes are doubled so the value stays inside
            ' the literal, and a trailing % matches anything after it, so Sm gives Surname LIKE
            ' 'Sm%'.
            SQL.Append(SQLANDOR.ToString() + " Surname LIKE '" + txtSurname.Text.Replace("'", "''") + "%'")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        If txtFirstName.Text <> "" Then
            SQL.Append(SQLANDOR.ToString() + " FirstName LIKE '" + txtFirstName.Text.Replace("'", "''") + "%'")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        If txtMobile.Text <> "" Then
            SQL.Append(SQLANDOR.ToString() + " Cellphone LIKE '" + txtMobile.Text.Replace("'", "''") + "%'")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        If txtEmail.Text <> "" Then
            SQL.Append(SQLANDOR.ToString() + " email LIKE '" + txtEmail.Text.Replace("'", "''") + "%'")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        ' With optBoth selected, which is the default set on load, neither gender condition is
        ' added.
        If optMale.Checked Then
            SQL.Append(SQLANDOR.ToString() + " Gender = 1 ")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        If optFemale.Checked Then
            SQL.Append(SQLANDOR.ToString() + " Gender = 0 ")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        ' A SelectedIndex of -1 means nothing is picked, so no condition is added. The item's key
        ' is compared, not its display text.
        If cboLanguage.SelectedIndex > -1 Then
            SQL.Append(SQLANDOR.ToString() + " Language = '" & cboLanguage.SelectedItem.key & "' ")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        If cboMaritalStatus.SelectedIndex > -1 Then
            SQL.Append(SQLANDOR.ToString() + " MaritalStatus = '" & cboMaritalStatus.SelectedItem.key & "' ")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        ' Check1 limits the results to contacts whose email is not empty.
        If Check1.Checked Then
            SQL.Append(SQLANDOR.ToString() + " eMail <> ''")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        If txtCompany.Text <> "" Then
            SQL.Append(SQLANDOR.ToString() + " Company LIKE '" + txtCompany.Text.Replace("'", "''") + "%'")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        If chkTag.Checked Then
            SQL.Append(SQLANDOR.ToString() + " Pick = 1 ")
            SQLANDOR = New StringBuilder(" AND ")
        End If

        'Dates
        If txtFrom.Text <> "" And txtTo.Text <> "" Then
            ' Both boxes must be filled for a range to be added. Text that fails to parse leaves
            ' its value at 0.
            Dim fromValue As Integer
            Dim toValue As Integer
            Integer.TryParse(txtFrom.Text, fromValue)
            Integer.TryParse(txtTo.Text, toValue)
            ' CONVERT style 112 renders DOB as yyyymmdd, so characters 5-6 and 7-8 are month and
            ' day, joined and cast to an integer MMDD that ignores the year. For example,
            ' 1990-03-15 becomes '19900315', then '0315', then 315, so From 301 To 331 selects
            ' March birthdays.
            Dim fromDate As String = "CAST(SUBSTRING(CONVERT(VARCHAR, DOB, 112), 5, 2) + SUBSTRING(CONVERT(VARCHAR, DOB, 112), 7, 2) AS INT) >= " + fromValue.ToString()
            Dim toDate As String = "CAST(SUBSTRING(CONVERT(VARCHAR, DOB, 112), 5, 2) + SUBSTRING(CONVERT(VARCHAR, DOB, 112), 7, 2) AS INT) <= " + toValue.ToString()

            SQL.Append(SQLANDOR.ToString() + " (" + fromDate + " AND " + toDate + ")")
            SQLANDOR = New StringBuilder(" AND ")
        End If
        '
        'Groups
        '
        sb = New StringBuilder(SQLANDOR.ToString() + "(")
        ' optAnd decides whether all selected groups must hold or any one of them. The bracketed
        ' group block as a whole is still joined to earlier conditions with SQLANDOR.
        If optAnd.Checked = True Then
            lOperator = " AND "
        Else
            lOperator = " OR "
        End If

        ' Combo1 is passed no operator because its condition opens the bracket. Each blank combo
        ' contributes an empty string.
        sb.Append(BuildWhereActivities(Combo1.Text, ""))
        sb.Append(BuildWhereActivities(Combo2.Text, lOperator))
        sb.Append(BuildWhereActivities(Combo3.Text, lOperator))
        sb.Append(BuildWhereActivities(Combo4.Text, lOperator))
        sb.Append(BuildWhereActivities(Combo5.Text, lOperator))

        ' If no combo had text, the builder still equals its starting prefix, so the empty bracket
        ' is dropped and SQLANDOR is left unchanged.
        If sb.ToString <> SQLANDOR.ToString + "(" Then
            sb.Append(")")
            SQL.Append(sb.ToString)
            SQLANDOR = New StringBuilder(" AND ")

        End If
        '
        'Userdefined fields
        '
        SBOperator = New StringBuilder(SQLANDOR.ToString + "(")
        ' strUserOperator stays empty until the first filled user field is appended, so that field
        ' has no leading operator. Each later field is preceded by AND or OR according to
        ' OptUserAdnd. For example, User2 and User5 with OR selected give (User2 = ... OR User5 =
        ' ...).
        strUserOperator = ""
        If txtUser1.Text <> "" Then
            SBOperator.Append("User1 = " + SQLString(txtUser1.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser2.Text <> "" Then
            SBOperator.Append(strUserOperator + "User2 = " + SQLString(txtUser2.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser3.Text <> "" Then
            SBOperator.Append(strUserOperator + "User3 = " + SQLString(txtUser3.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser4.Text <> "" Then
            SBOperator.Append(strUserOperator + "User4 = " + SQLString(txtUser4.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser5.Text <> "" Then
            SBOperator.Append(strUserOperator + "User5 = " + SQLString(txtUser5.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser6.Text <> "" Then
            SBOperator.Append(strUserOperator + "User6 = " + SQLString(txtUser6.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser7.Text <> "" Then
            SBOperator.Append(strUserOperator + "User7 = " + SQLString(txtUser7.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser8.Text <> "" Then
            SBOperator.Append(strUserOperator + "User8 = " + SQLString(txtUser8.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser9.Text <> "" Then
            SBOperator.Append(strUserOperator + "User9 = " + SQLString(txtUser9.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser10.Text <> "" Then
            SBOperator.Append(strUserOperator + "User10 = " + SQLString(txtUser10.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser11.Text <> "" Then
            SBOperator.Append(strUserOperator + "User11 = " + SQLString(txtUser11.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        If txtUser12.Text <> "" Then
            SBOperator.Append(strUserOperator + "User12 = " + SQLString(txtUser12.Text, False))
            If OptUserAdnd.Checked Then
                strUserOperator = " AND "
            Else
                strUserOperator = " OR "
            End If
        End If
        ' This is the same empty-bracket check as for groups. SQLANDOR is not advanced here
        ' because nothing follows.
        If SBOperator.ToString <> SQLANDOR.ToString + "(" Then
            SBOperator.Append(")")
            SQL.Append(SBOperator.ToString)
        End If
        Return SQL.ToString
    End Function

    ''' <summary>
    ''' Builds one group condition, prefixed with ANDOR: the contact must appear in ContactGroups
    ''' under the Description equal to the combo text. Empty text returns an empty string, so the
    ''' caller can append the result unconditionally.
    ''' </summary>
    Private Function BuildWhereActivities(ByVal value As String, ByVal ANDOR As String) As String
        If value = "" Then
            Return ""
        End If
        Return ANDOR + "(ContactGUID IN (SELECT ContactGUID FROM ContactGroups WHERE Description = " + SQLString(value, False) + "))"
    End Function
#End Region

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        ' Setting DialogResult closes a form shown with ShowDialog and returns OK to the caller,
        ' which then reads WhereClause.
        _whereclause = BuildWhereClause()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' In this form the field is used only on load, to read the Groups table.
    ''' </summary>
    Private _data As New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "ActivityList", "ActivityListId")

    Private Sub frmSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet = _data.Fetch("SELECT * FROM Groups ORDER BY Description")

        ' Every group description is added to all five combos, so each slot offers the same list
        ' in Description order.
        For Each row As DataRow In ds.Tables(0).Rows
            Combo1.Items.Add(row.Field(Of String)("Description"))
            Combo2.Items.Add(row.Field(Of String)("Description"))
            Combo3.Items.Add(row.Field(Of String)("Description"))
            Combo4.Items.Add(row.Field(Of String)("Description"))
            Combo5.Items.Add(row.Field(Of String)("Description"))
        Next

        LoadCombo(cboLanguage, CategoryEnum.Language)
        LoadCombo(cboMaritalStatus, CategoryEnum.MaritalStatus)

        optBoth.Checked = True

        ' The labels show the configured names of the twelve user-defined fields, which correspond
        ' to the columns User1 to User12 used in the filter.
        lblUser1.Text = M_Settings.MySettings.User1
        lblUser2.Text = M_Settings.MySettings.User2
        lblUser3.Text = M_Settings.MySettings.User3
        lblUser4.Text = M_Settings.MySettings.User4
        lblUser5.Text = M_Settings.MySettings.User5
        lblUser6.Text = M_Settings.MySettings.User6
        lblUser7.Text = M_Settings.MySettings.User7
        lblUser8.Text = M_Settings.MySettings.User8
        lblUser9.Text = M_Settings.MySettings.User9
        lblUser10.Text = M_Settings.MySettings.User10
        lblUser11.Text = M_Settings.MySettings.User11
        lblUser12.Text = M_Settings.MySettings.User12
        ds.Dispose()
        ds = Nothing
    End Sub

    Private Sub Combo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo1.SelectedIndexChanged, Combo2.SelectedIndexChanged, Combo3.SelectedIndexChanged, Combo4.SelectedIndexChanged, Combo5.SelectedIndexChanged
        ' Choosing a group in Combo1 to Combo4 enables the following combo, so the group slots
        ' open one at a time.
        Select Case sender.Name

            Case "Combo1"
                Combo2.Enabled = True

            Case "Combo2"
                Combo3.Enabled = True

            Case "Combo3"
                Combo4.Enabled = True

            Case "Combo4"
                Combo5.Enabled = True

            Case "Combo5"
                Combo2.Enabled = True

        End Select
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Clearing the clause lets the caller tell a cancel (Nothing) from an OK with no criteria
        ' (an empty string).
        _whereclause = Nothing
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
