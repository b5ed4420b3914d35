''' <summary>
''' Maintains lookup codes grouped by category, with a combo box choosing the category and a list
''' bound to that category's rows from the Codes table. Add, edit and delete each write to the
''' database and then call LoadData again, so the list always shows what is stored. The combo's item
''' order must match the numeric values of M_Common.CategoryEnum, because the selected index is cast
''' straight to that enum and stored as the code's category.
''' </summary>
Public Class F_Codes

    Private Sub F_Codes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboCats.Items.Clear()
        cboCats.Items.Add("Language")
        cboCats.Items.Add("Marital status")
        cboCats.Items.Add("Title")
        cboCats.Items.Add("Interaction types")
        cboCats.Items.Add("Medical Aid")
        ' Setting the index raises SelectedIndexChanged, which loads the first category's codes
        ' when the form opens.
        cboCats.SelectedIndex = 0
    End Sub

    Private Sub cboCats_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCats.SelectedIndexChanged
        LoadData(CType(cboCats.SelectedIndex, M_Common.CategoryEnum))
    End Sub

    Private Sub LoadData(ByVal Cat As M_Common.CategoryEnum)
        Dim DA As New C_Data(M_Settings.MySettings.ConnectionString, "User", "Codes", "CodeGUID")
        Dim SQL As String
        ' ValueMember makes SelectedValue return the CodeGUID that edit and delete rely on.
        lstCodes.ValueMember = "CodeGUID"
        lstCodes.DisplayMember = "Description"
        ' The enum is cast back to the combo index, so choosing Title (index 2) gives "WHERE
        ' Category = 2".
        SQL = "SELECT * FROM Codes WHERE Category = " & CInt(Cat) & " Order By Description"
        lstCodes.DataSource = DA.Fetch(SQL).Tables(0)
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim NewItem As String
        Dim Code As C_Code
        NewItem = InputBox("Enter new description", "FendaLia")
        ' InputBox returns an empty string on Cancel, so cancelling and blank input both add
        ' nothing.
        If NewItem <> String.Empty Then
            Code = New C_Code
            ' The category is stored as the combo index, the same number LoadData filters on.
            Code.SetValue("Category", cboCats.SelectedIndex)
            Code.SetValue("Description", NewItem)
            Code.Save()
            LoadData(CType(cboCats.SelectedIndex, M_Common.CategoryEnum))
        End If
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim NewItem As String
        Dim Code As C_Code
        ' Nothing is selected when the category has no codes.
        If lstCodes.SelectedItem Is Nothing Then Exit Sub
        NewItem = InputBox("Enter new description", "FendaLia", CType(lstCodes.SelectedItem, DataRowView).Item("Description"))
        ' Saves only when the text is non-empty and differs from the current description;
        ' unchanged text does nothing.
        If NewItem <> String.Empty And NewItem <> CType(lstCodes.SelectedItem, DataRowView).Item("Description") Then
            ' Built with the selected CodeGUID, whereas adding uses the parameterless constructor.
            Code = New C_Code(lstCodes.SelectedValue.ToString)
            Code.SetValue("Description", NewItem)
            Code.Save()
            LoadData(CType(cboCats.SelectedIndex, M_Common.CategoryEnum))
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim DA As C_Data
        Dim CodeGUID As String
        Dim SQL As String
        If lstCodes.SelectedItem Is Nothing Then Exit Sub
        ' Single quotes are doubled because the GUID is placed inside quoted SQL literals below.
        CodeGUID = Replace(lstCodes.SelectedValue.ToString, "'", "''")
        If MessageBox.Show("Ok to delete: " & CType(lstCodes.SelectedItem, DataRowView).Item("Description"), "FendaLia", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            DA = New C_Data(FendaLia.M_Settings.MySettings.ConnectionString, "User", "", "")
            'Delete the code
            DA.Exec("DELETE FROM Codes WHERE CodeGUID = '" & CodeGUID & "'", False)
            'Delete any assosiations
            Select Case cboCats.SelectedIndex
                ' Each case clears the matching contact column that pointed at the deleted code;
                ' Interaction types has no case, so no contact field is cleared for it.
                Case M_Common.CategoryEnum.Title
                    SQL = "UPDATE CONTACTS SET Title = NULL WHERE Title = '" & CodeGUID & "'"
                    DA.Exec(SQL, False)
                Case M_Common.CategoryEnum.Language
                    SQL = "UPDATE CONTACTS SET Language = NULL WHERE Language = '" & CodeGUID & "'"
                    DA.Exec(SQL, False)
                Case M_Common.CategoryEnum.MaritalStatus
                    SQL = "UPDATE CONTACTS SET MaritalStatus = NULL WHERE MaritalStatus = '" & CodeGUID & "'"
                    DA.Exec(SQL, False)
                Case M_Common.CategoryEnum.Medical
                    SQL = "UPDATE CONTACTS SET MBF = NULL WHERE MBF = '" & CodeGUID & "'"
                    DA.Exec(SQL, False)
            End Select
            LoadData(CType(cboCats.SelectedIndex, M_Common.CategoryEnum))
        End If
    End Sub
End Class
