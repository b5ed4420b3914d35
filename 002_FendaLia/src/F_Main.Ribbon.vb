' These are the ribbon click handlers for F_Main. They switch the one shared Grid between views:
' contacts, sent or received messages, templates, message bank categories, categories and groups,
' and diary. A view handler usually calls DisableAll, turns its own buttons back on and then calls
' LoadData with the view name. Editing handlers open a modal dialog and reload the view only when
' it returns OK. Handlers share form-level state: _ds.Tables(0) backs the grid and carries the
' Pick tag column, _whereclause holds the message filter, Grid.Caption tells which message view is
' shown, and bLoading stops contact actions while data is loading. The diary handlers cancel the
' schedule control's built-in actions and send every create, open and delete through F_DiaryEntry
' and C_Diary.
Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1Ribbon
Imports System.Data
Imports C1.C1Schedule
Imports C1.Win.C1Schedule

Partial Public Class F_Main
    Inherits C1.Win.C1Ribbon.C1RibbonForm

#Region "Contacts"
    ''' <summary>
    ''' An empty ContactGUID makes F_Contact add a new contact. After OK the dialog's ContactGUID is
    ''' read back, so FindRow can select the new record in the reloaded grid.
    ''' </summary>
    Private Sub rbNewContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbNewContact.Click
        If bLoading Then Exit Sub
        Dim F As New F_Contact
        F.Text = "Add Contact"
        F.ContactGUID = ""
        If F.ShowDialog = DialogResult.OK Then
            LoadData("Contacts", True)
            FindRow(Me, Grid, "ContactGUID", F.ContactGUID)
        End If
        F.Dispose()
        F = Nothing
    End Sub

    ''' <summary>
    ''' Deletes the contact under the grid cursor and then reloads the contact view with its filter
    ''' kept.
    ''' </summary>
    Private Sub rbContactDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbContactDelete.Click
        If bLoading Then Exit Sub
        If MessageBox.Show("Confirm delete", "Delete contact", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' RowBookmark turns the grid's current display row into a bookmark. Indexing the grid
            ' with that bookmark gives the bound row view, whose Row is the DataRow behind it.
            Dim DR As DataRow = Grid(Grid.RowBookmark(Grid.Row)).Row
            Dim ID As String = DR.Field(Of String)("ContactGUID")
            ' Single quotes in the GUID are doubled so the SQL literal stays well formed. For
            ' example, a'b becomes 'a''b'.
            _Contacts.Exec("DELETE FROM Contacts WHERE ContactGUID = '" & Replace(ID, "'", "''") & "'")
            LoadData("Contacts", True)
        End If
    End Sub

    ''' <summary>
    ''' Passing the current row's ContactGUID opens F_Contact on that contact. On OK the grid
    ''' reloads and the same contact is selected again.
    ''' </summary>
    Private Sub rbEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbEdit.Click
        If bLoading Then Exit Sub
        Dim F As New F_Contact
        F.Text = "Edit Contact"
        Dim DR As DataRow = Grid(Grid.RowBookmark(Grid.Row)).Row
        Dim ID As String = DR.Field(Of String)("ContactGUID")
        F.ContactGUID = ID
        If F.ShowDialog = DialogResult.OK Then
            LoadData("Contacts", True)
            FindRow(Me, Grid, "ContactGUID", F.ContactGUID)
        End If
        F = Nothing
    End Sub

    Private Sub rbPrintContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPrintContact.Click
        ' Previews whatever the grid currently shows, so it serves every view.
        Grid.PrintInfo.PrintPreview()
    End Sub
    Private Sub rbSelectColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSelectColumns.Click
        ' The default F_PickColumns instance gets this grid before it is shown modally.
        F_PickColumns.Grid = Grid
        F_PickColumns.ShowDialog()
    End Sub
    Private Sub rbSendEMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSendEMail.Click
        ' UpdateData commits a pending cell edit, such as a Pick box just ticked, to the data
        ' source. Without it, CountTagged could miss the last change.
        Grid.UpdateData()
        If CountTagged() > 0 Then
            ' F_EMail receives the whole contact table, not only the tagged rows.
            Dim F As New F_EMail(_ds.Tables(0))
            F.ShowDialog()
        Else
            MessageBox.Show("No recipients tagged", "Send E-Mail", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub rbContactSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbContactSMS.Click
        Grid.UpdateData()
        If CountTagged() > 0 Then
            ' Only the rows tagged with Pick = 1 are copied into a new table for C_SMSSender, and
            ' "CellPhone" is passed as the column name. The sender is kept in the form-level SMS
            ' field.
            SMS = New C_SMSSender(New DataView(_ds.Tables(0), "Pick = 1", Nothing, DataViewRowState.CurrentRows).ToTable, "CellPhone", String.Empty)
            SMS.SaveToDB = True
            SMS.LogErrors = True
            ' The batch is sent only when Edit returns True.
            If SMS.Edit() Then SMS.SendMessagesBatch()
        Else
            MessageBox.Show("No recipients tagged", "Send SMS", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
#End Region
#Region "Contacts/Messages"
    Private Sub rbReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbReload.Click
        ' Clearing the filter makes the reload show all contacts. The ribbon buttons disabled by
        ' other views are then turned back on, those behind a right or registration as F_Main.New
        ' set them.
        _whereclause = Nothing
        LoadData("Contacts", True)
        rbEdit.Enabled = CurrentUser(C_User.PrivilegeEnum.Edit)
        rbContactDelete.Enabled = True
        rbNewContact.Enabled = True
        rbContactAppointment.Enabled = True
        rbAddToGroup.Enabled = RegInfo.isRegistered
        rgLayout.Enabled = RegInfo.isRegistered
    End Sub
    Private Sub rbAddToGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAddToGroup.Click
        ' The wait cursor is reset after the If block, so it is restored when the group dialog is
        ' cancelled too.
        Me.Cursor = Cursors.WaitCursor
        Dim FG As New F_PickGroup
        If FG.ShowDialog() = DialogResult.OK Then
            ' Each tagged contact is loaded, gets a C_Group built from its GUID and the chosen
            ' group description, and is saved one at a time.
            For Each DR As DataRow In _ds.Tables(0).Rows
                If DR("Pick") = True Then
                    Dim C As New C_Contact(DR("ContactGUID").ToString)
                    Dim G As New C_Group(DR("ContactGUID").ToString, FG.Description)
                    C.Groups.Items.Add(G)
                    C.Save()
                End If
            Next
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub rbStandardMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbStandardMessages.Click
        ' Commits any pending edit so the DataView below sees current Pick values.
        Me.Grid.UpdateData()
        'the tagged ones
        Dim DV As New DataView(_ds.Tables(0), "Pick = 1 AND sendSMS = 1", Nothing, DataViewRowState.CurrentRows)
        If DV.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            ' DoEvents lets the wait cursor paint before the dialog is built.
            Application.DoEvents()
            Dim F As New F_SendStandardMessage(DV.ToTable)
            F.ShowDialog()
            F.Dispose()
        Else
            MessageBox.Show("No recipients tagged", "Send Standard messages", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Runs on both branches, so the cursor is always restored after the dialog or the message
        ' box.
        Me.Cursor = Cursors.Default
        Application.DoEvents()
    End Sub
#End Region
    Private Sub rbMessageFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMessageFilter.Click
        Dim F As New F_MessageFilter
        ' Grid.Caption tells the filter dialog which message table it is filtering.
        If Grid.Caption = "Sent messages" Then
            F.Sent = True
        Else
            F.Sent = False
        End If
        If F.ShowDialog() = DialogResult.OK Then
            ' Only OK replaces the filter. On cancel the earlier _whereclause is kept.
            _whereclause = F.WhereClause
        End If
        F.Dispose()
        ' The reload runs in both cases, so the view always reflects the filter now in force.
        If Grid.Caption = "Sent messages" Then
            LoadData("SMSSent")
        Else
            LoadData("SMSInbox")
        End If
    End Sub
    Private Sub rbSMSSent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSMSSent.Click
        ' Entering the sent view clears any earlier filter. After DisableAll, only print and clear
        ' are turned back on.
        _whereclause = ""
        DisableAll()
        rbPrintMessages.Enabled = True
        rbClear.Enabled = True
        LoadData("SMSSent")
    End Sub
    Private Sub rbSMSReceived_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSMSReceived.Click
        _whereclause = ""
        DisableAll()
        rbPrintMessages.Enabled = True
        rbClear.Enabled = True
        Dim SMS As New C_Messaging
        Me.Cursor = Cursors.WaitCursor
        ' New messages are fetched before LoadData, so they appear in the inbox view. The wait
        ' cursor covers only the fetch.
        SMS.GetSMSInbox()
        Me.Cursor = Cursors.Default
        LoadData("SMSInbox")
        SMS = Nothing
    End Sub
    Private Sub rbClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbClear.Click
        ' The DELETE appends _whereclause, so it removes exactly the rows the current filter
        ' shows. With an empty filter, every row in the table is removed. Afterwards the filter is
        ' cleared and the view reloaded, so it shows what is left.
        If MessageBox.Show("Delete shown items?", "Clear " & Grid.Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim C As New C_Data(MySettings.ConnectionString, MySettings.User, "Jordan", "Jordan")
            ' A caption that is neither message view matches no branch, so nothing is deleted.
            If Grid.Caption = "Sent messages" Then
                C.Exec("DELETE FROM SentItems " & _whereclause)
                _whereclause = ""
                LoadData("SMSSent")
            ElseIf Grid.Caption = "Received messages" Then
                C.Exec("DELETE FROM SMSInbox " & _whereclause)
                _whereclause = ""
                LoadData("SMSInbox")
            End If
        End If
    End Sub
    Private Sub rbPrintMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPrintMessages.Click
        Grid.PrintInfo.PrintPreview()
    End Sub
#Region "Templates"
    Private Sub rbViewTemplates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbViewTemplates.Click
        ' DisableAll runs first, so only the three template buttons are on in this view.
        DisableAll()
        LoadData("Templates")
        rbNewTemplate.Enabled = True
        rbEditTemplate.Enabled = True
        rbDeleteTemplate.Enabled = True
    End Sub
    Private Sub rbNewTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNewTemplate.Click
        Dim F As New F_Template
        F.Text = "New template"
        ' A TemplateID of -1 tells F_Template to create a new template.
        F.TemplateID = -1
        If F.ShowDialog = DialogResult.OK Then
            LoadData("Templates")
        End If
        F = Nothing
    End Sub
    Private Sub rbEditTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEditTemplate.Click
        Dim F As New F_Template
        F.Text = "Edit template"
        Dim DR As DataRow = Grid(Grid.RowBookmark(Grid.Row)).Row
        ' TemplateID is read as an Integer from the current row. This assumes the Templates view
        ' is what the grid shows.
        F.TemplateID = DR.Field(Of Integer)("TemplateID")
        If F.ShowDialog = DialogResult.OK Then
            LoadData("Templates")
        End If
        F = Nothing
    End Sub
    Private Sub rbDeleteTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbDeleteTemplate.Click
        If MessageBox.Show("Confirm delete", "Delete template", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Grid.Delete removes the row from the bound data set first. _Templates.Update then
            ' writes that pending deletion to the database, so the order matters.
            Grid.Delete(Grid.Row)
            _Templates.Update(_ds)
        End If
    End Sub
#End Region
    Private Sub rbSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSend.Click
        ' An exception raised while walking the tagged rows is shown in an error message box
        ' instead of being raised further.
        Try
            For Each DR As DataRow In _ds.Tables(0).Rows
                If DR("Pick") = True Then
                    Select Case MySettings.SMSTransport
                        Case C_Messaging.SMSTransportEnum.MobilePhone
                    End Select
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Send message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub rbWishes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWishes.Click
        F_Wishes.ShowDialog()
    End Sub
    Private Sub rbMBView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMBView.Click
        ' The message bank category buttons are turned on only in this view.
        DisableAll()
        LoadData("MessageBankCategories")
        rbMBAdd.Enabled = True
        rbMBEdit.Enabled = True
        rbMBDelete.Enabled = True
    End Sub

    Private Sub rbMBAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMBAdd.Click
        Dim F As New F_MessageBank

        ' An empty CategoryGUID tells F_MessageBank to create a new category.
        F.CategoryGUID = String.Empty
        If F.ShowDialog = Windows.Forms.DialogResult.OK Then
            LoadData("MessageBankCategories")
        End If
        F = Nothing
    End Sub

    Private Sub rbMBEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMBEdit.Click
        Dim F As New F_MessageBank

        ' The category GUID is read from column 0 of the current row, so it must stay the first
        ' grid column in this view.
        F.CategoryGUID = Grid(Grid.Row, 0).ToString
        If F.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.LoadData("MessageBankCategories")
        End If
        F = Nothing

    End Sub

    Private Sub rbMBDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbMBDelete.Click
        ' The category is loaded first so its name can appear in the confirmation prompt before
        ' Delete runs.
        Dim MBC As New C_MessageBankCategories(Grid(Grid.Row, 0).ToString)

        If MessageBox.Show("OK to delete category '" & MBC.CategoryName & "'?", "Delete Category", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            MBC.Delete()
            LoadData("MessageBankCategories")
        End If
    End Sub

    Private Sub rbSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSettings.Click
        F_Settings.ShowDialog()
    End Sub

    Private Sub rbViewCategories_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbViewCategories.Click
        ' The category and group buttons are turned on before LoadData("Categories"), and the tree
        ' is edited by the handlers below.
        DisableAll()
        rbNewCategory.Enabled = True
        rbNewGroup.Enabled = True
        rbEditGroup.Enabled = True
        rbDeleteGroup.Enabled = True
        LoadData("Categories")
    End Sub
    Private Sub rvViewGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DisableAll()
        rbNewCategory.Enabled = True
        rbNewGroup.Enabled = True
        rbEditGroup.Enabled = True
        rbDeleteGroup.Enabled = True
    End Sub
    Private Sub rbCreateBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCreateBackup.Click
        Dim CB As New C_Backup
        ' A message appears only when MakeBackup returns True. Otherwise nothing is shown here.
        If CB.MakeBackup Then MessageBox.Show("Backup created", "Create backup", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub rbRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRestore.Click
        Dim CB As New C_Backup
        ' A message appears only when RestoreDB returns True.
        If CB.RestoreDB Then MessageBox.Show("Backup restored", "Restore backup", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub rbNewCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNewCategory.Click
        ' InputBox returns an empty string on cancel, so the Length check skips the insert.
        Dim s As String = InputBox("Enter description", "Add category", "New category")
        If s.Length > 0 Then
            ' WHERE 1=0 fetches no rows but gives the table schema, so NewRow has the right
            ' columns. Update then inserts the one added row.
            Dim DS As DataSet = _Categories.Fetch("SELECT * FROM Categories Where 1=0")
            Dim DR As DataRow = DS.Tables(0).NewRow()

            DR("Description") = s
            DS.Tables(0).Rows.Add(DR)
            _Categories.Update(DS)
            ' LoadTree rebuilds the category tree so the new node appears.
            LoadTree()
        End If
    End Sub

    Private Sub rbNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNewGroup.Click
        Dim ID As Integer
        ' Each tree node's Name holds its numeric ID. A top-level node is a category, and a child
        ' node is a group whose parent holds the CatID.
        If tvCategories.SelectedNode Is Nothing Then
            MessageBox.Show("No category indicated", "Add group", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf tvCategories.SelectedNode.Level = 0 Then
            ' Val reads leading digits, so a Name of "12" gives 12. When a group node is selected,
            ' its parent's ID is used, so the new group joins the same category.
            ID = Val(tvCategories.SelectedNode.Name)
        Else
            ID = Val(tvCategories.SelectedNode.Parent.Name)
        End If
        Dim s As String = InputBox("Enter description", "Add category", "New category")
        If s.Length > 0 Then
            Dim DS As DataSet = _Categories.Fetch("SELECT * FROM Groups Where 1=0")
            Dim DR As DataRow = DS.Tables(0).NewRow()

            DR("CatID") = ID
            DR("Description") = s
            DS.Tables(0).Rows.Add(DR)
            _Groups.Update(DS)
            LoadTree()
        End If
    End Sub

    Private Sub rbDeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDeleteGroup.Click
        If tvCategories.SelectedNode Is Nothing Then
            MessageBox.Show("No nothing selected", "Delete", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            If MessageBox.Show("Ok to delete " & tvCategories.SelectedNode.Text & "?", "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' The node level chooses the table: level 0 deletes from Categories by CatID, and
                ' deeper levels delete from Groups by GroupID.
                Dim ID As Integer = Val(tvCategories.SelectedNode.Name)
                If tvCategories.SelectedNode.Level = 0 Then
                    _Categories.Exec("DELETE FROM Categories WHERE CatID = " & ID)
                Else
                    _Groups.Exec("DELETE FROM Groups WHERE GroupID = " & ID)
                End If
                LoadTree()
            End If
        End If

    End Sub

    Private Sub rbEditGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEditGroup.Click
        If tvCategories.SelectedNode Is Nothing Then
            MessageBox.Show("No nothing selected", "Delete", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' The prompt starts with the node's current text. An empty answer, which includes
            ' cancel, changes nothing.
            Dim s As String = InputBox("Enter description", "Edit", tvCategories.SelectedNode.Text)
            If s.Length > 0 Then
                Dim ID As Integer = Val(tvCategories.SelectedNode.Name)
                If tvCategories.SelectedNode.Level = 0 Then
                    ' Quotes in the new description are doubled so the SQL literal stays well
                    ' formed.
                    _Categories.Exec("UPDATE Categories SET Description = '" & Replace(s, "'", "''") & "' WHERE CatID = " & ID)
                Else
                    _Groups.Exec("UPDATE Groups SET Description = '" & Replace(s, "'", "''") & "' WHERE GroupID = " & ID)
                End If
                LoadTree()
            End If
        End If
    End Sub

    Private Sub rbBulkBalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbBulkBalance.Click
        Dim b As New C_Messaging
        ' GetSMSCredits is joined into the text as returned.
        MessageBox.Show("You have " & b.GetSMSCredits & " credits available", "SMS credit balance", MessageBoxButtons.OK, MessageBoxIcon.Information)
        b = Nothing
    End Sub

    Private Sub tbBulkReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBulkReset.Click
        If MessageBox.Show("Ok to reset message counter?", "Reset message counter", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' MySettings.LastMessageRead is set to 0 only after the user confirms.
            MySettings.LastMessageRead = 0
        End If
    End Sub

    Private Sub rbAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAbout.Click
        F_About.ShowDialog()
        ' After the About dialog closes, the SMS button is set again from RegInfo.isRegistered.
        rbContactSMS.Enabled = RegInfo.isRegistered
    End Sub

    Private Sub rbImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbImport.Click
        ' On OK the contact-editing buttons stay off. Any other result turns them back on (those
        ' behind a right or registration as F_Main.New set them), reloads contacts and selects the
        ' Contacts tab.
        If F_Import.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            rbEdit.Enabled = False
            rbContactDelete.Enabled = False
            rbNewContact.Enabled = False
            rbContactAppointment.Enabled = False
            rbAddToGroup.Enabled = False
            rgLayout.Enabled = False
        Else
            rbEdit.Enabled = CurrentUser(C_User.PrivilegeEnum.Edit)
            rbContactDelete.Enabled = True
            rbNewContact.Enabled = True
            rbContactAppointment.Enabled = True
            rbAddToGroup.Enabled = RegInfo.isRegistered
            rgLayout.Enabled = RegInfo.isRegistered
            LoadData("Contacts", True)
            rtContacts.Selected = True
        End If
    End Sub

    Private Sub rbWriter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbWriter.Click
        Try
            ' Starts the external program by file name. Any exception from Process.Start is caught
            ' and nothing is shown.
            Process.Start("itReporter.exe")
        Catch ex As Exception

        End Try
    End Sub
    Private Sub rbUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUsers.Click
        F_Users.ShowDialog()
    End Sub
    Private Sub rbEditCodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEditCodes.Click
        Dim F As New F_Codes
        ' Each click opens a new F_Codes instance, unlike the default-instance dialogs nearby.
        F.ShowDialog()
    End Sub
    Private Sub rbEditProducts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEditProducts.Click
        F_Products.ShowDialog()
    End Sub
    Private Sub rbAddDiary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAddDiary.Click
        ' Calls the schedule's create handler directly, so the ribbon button and the schedule
        ' control share one create path. The CancelEventArgs passed in is not read afterwards.
        Schedule_BeforeAppointmentCreate(Me, New System.ComponentModel.CancelEventArgs)
    End Sub
    Private Sub rbEditDiary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEditDiary.Click
        ' In list mode, the diary GUID comes from the current grid row. In calendar mode, it is
        ' the first key of the first selected appointment.
        If Grid.Visible Then
            Dim DR As DataRow = Grid(Grid.RowBookmark(Grid.Row)).Row
            Dim ID As String = DR.Field(Of String)("DiaryGUID")
            Dim F As New F_DiaryEntry
            Dim d As New C_Diary(ID)
            F.Diary = d
            If F.ShowDialog() = DialogResult.OK Then
                ' The diary entry is saved and the view reloaded only when the dialog returns OK.
                d.Save()
                LoadData("Diary")
            End If
            F.Dispose()
        Else

            If Schedule.SelectedAppointments.Count > 0 Then
                Dim F As New F_DiaryEntry
                Dim d As New C_Diary(Schedule.SelectedAppointments(0).Key(0).ToString)
                F.Diary = d
                If F.ShowDialog() = DialogResult.OK Then
                    d.Save()
                    LoadData("Diary")
                End If
                F.Dispose()
            Else
                MessageBox.Show("Select an appointment before editing", "Edit appointment", MessageBoxButtons.OK)
            End If

        End If
    End Sub
    Private Sub rbDeleteDiary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDeleteDiary.Click
        ' Deleting works only from a selection in the schedule control. The first selected
        ' appointment's key identifies the diary row.
        If Schedule.SelectedAppointments.Count > 0 Then
            If MessageBox.Show("Ok to delete?", "Delete appointment", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim d As New C_Diary(Schedule.SelectedAppointments(0).Key(0).ToString)
                d.Delete()
                LoadData("Diary")
            End If
        Else
            MessageBox.Show("Select an appointment to delete", "Delete appointment", MessageBoxButtons.OK)
        End If
    End Sub
    ''' <summary>
    ''' Returns True when any unsent diary entry has a ReminderDate from Date1 to Date2, both ends
    ''' included, as formatted by SQLDateOnly. For example, Date1 = Date2 = today finds reminders
    ''' dated today. Any exception gives False. Each call also replaces the form-level _Diary data
    ''' object.
    ''' </summary>
    Private Function RemindersDue(ByVal Date1 As Date, ByVal Date2 As Date) As Boolean
        Try
            _Diary = New C_Data(MySettings.ConnectionString, MySettings.User, "Diary", "DiaryGUID")
            Dim select1 As String = "SELECT DiaryGUID FROM Diary"
            Dim where As String = " WHERE Sent = 0 AND ReminderDate >= " & SQLDateOnly(Date1) & _
                " AND ReminderDate <= " & SQLDateOnly(Date2)
            Dim DS As DataSet = _Diary.Fetch(select1 & where)
            ' A non-empty result set is the only case that gives True.
            If DS.Tables(0).Rows.Count > 0 Then Return True Else Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub rbContactAppointment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbContactAppointment.Click
        If bLoading Then Exit Sub
        Dim F As New F_DiaryEntry
        F.Text = "Create appointment"
        Dim DR As DataRow = Grid(Grid.RowBookmark(Grid.Row)).Row
        Dim ID As String = DR.Field(Of String)("ContactGUID")
        ' The new diary entry is linked to the selected contact's GUID before the dialog opens.
        ' The dialog's result is not checked here.
        Dim d As New C_Diary
        d.ContactGUID = ID
        F.Diary = d
        F.ShowDialog()
        F = Nothing
    End Sub
    Private Sub calDiary_DateSelected(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles calDiary.DateSelected
        ' The chosen start date is stored in _DateFilter for the list load, and the schedule moves
        ' to the same date.
        _DateFilter = e.Start
        Schedule.GoToDate(e.Start)
        LoadData("DiaryList")
    End Sub
    Private Sub rbDiaryPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDiaryPrint.Click
        Grid.PrintInfo.PrintPreview()
    End Sub

    Private Sub rbDiaryDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDiaryDay.Click
        ' The day, week and month handlers follow one pattern: set the view type, show the
        ' schedule, hide the grid and reload the diary.
        Schedule.ViewType = ScheduleViewEnum.DayView
        Schedule.Visible = True
        Grid.Visible = False
        LoadData("Diary")
    End Sub

    Private Sub rbDiaryWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDiaryWeek.Click
        Schedule.ViewType = ScheduleViewEnum.WeekView
        Schedule.Visible = True
        Grid.Visible = False
        LoadData("Diary")
    End Sub
    Private Sub rbDiaryMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDiaryMonth.Click
        Schedule.ViewType = ScheduleViewEnum.MonthView
        Schedule.Visible = True
        Grid.Visible = False
        LoadData("Diary")
    End Sub
    Private Sub rbDiaryList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDiaryList.Click
        ' The list view swaps visibility the other way and loads the filtered diary list.
        Schedule.Visible = False
        Grid.Visible = True
        LoadData("DiaryList")
        ' ConfigureGrid runs after LoadData, so column setup applies to the newly bound data.
        ConfigureGrid("DiaryList")
    End Sub
    Private Sub Schedule_BeforeAppointmentCreate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Schedule.BeforeAppointmentCreate
        ' Cancelling stops the control's own appointment creation, so F_DiaryEntry is the only
        ' editor.
        e.Cancel = True
        Dim F As New F_DiaryEntry
        ' A 60-minute placeholder appointment is added at the schedule's current date only to get
        ' a start time. For example, a current date of 09:00 gives 09:00 to 10:00, and its Start
        ' seeds ApptDate.
        Dim newa As Appointment = Schedule.DataStorage.AppointmentStorage.Appointments.Add(Schedule.CurrentDate, TimeSpan.FromMinutes(60))
        Dim d As New C_Diary
        d.SetValue("ApptDate", newa.Start)
        F.Diary = d
        If F.ShowDialog() = DialogResult.OK Then
            d.Save()
            LoadData("Diary")
        Else
            ' On cancel, the placeholder is removed so no unsaved appointment stays in the
            ' schedule.
            newa.Delete()
        End If
        F.Dispose()
    End Sub

    Private Sub Schedule_BeforeAppointmentShow(ByVal sender As Object, ByVal e As C1.C1Schedule.CancelAppointmentEventArgs) Handles Schedule.BeforeAppointmentShow
        ' Cancelling the built-in appointment dialog lets F_DiaryEntry open instead. The record is
        ' found through the appointment's first key.
        e.Cancel = True
        Dim F As New F_DiaryEntry
        Dim d As New C_Diary(e.Appointment.Key(0).ToString)
        F.Diary = d
        If F.ShowDialog() = DialogResult.OK Then
            d.Save()
            LoadData("Diary")
        End If
        F.Dispose()
    End Sub

    Private Sub Schedule_BeforeAppointmentDelete(ByVal sender As Object, ByVal e As C1.C1Schedule.CancelAppointmentEventArgs) Handles Schedule.BeforeAppointmentDelete
        ' Cancelling first stops the control from removing the appointment itself. The record is
        ' deleted only when the user confirms, and LoadData then rebuilds the schedule.
        e.Cancel = True
        Dim d As New C_Diary(e.Appointment.Key(0).ToString)

        If MessageBox.Show("Ok to delete?", "Delete appointment", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            d.Delete()
            LoadData("Diary")
        End If
    End Sub

    Private Sub Schedule_BeforeContextMenuShow(ByVal sender As Object, ByVal e As C1.Win.C1Schedule.BeforeContextMenuShowEventArgs) Handles Schedule.BeforeContextMenuShow
        ' Cancelling here suppresses the schedule's built-in context menu completely.
        e.Cancel = True
    End Sub

End Class
