Partial Public Class F_Main
    Inherits C1.Win.C1Ribbon.C1RibbonForm


#Region "Grid"

    ''' <summary>
    ''' Builds the query for one named view of the data, fetches it through a C_Data bound to that
    ''' table, and shows the rows in Grid. Diary goes to Schedule instead, and Categories to the
    ''' category tree. Reload first rebuilds the temp copy of Contacts that the contact views read.
    ''' </summary>
    Private Sub LoadData(ByVal TableName As String, Optional ByVal Reload As Boolean = False)

        ' Cleared first, so every early exit (startup, Categories, a failed fetch, Diary) leaves
        ' no stale count.
        tslCount.Text = ""

        ' bLoading stays True from the constructor until F_Main_Load, so tab events raised during
        ' setup load nothing.
        If bLoading Then Exit Sub

        Dim data As C_Data

        Dim Sql As String
        Dim stmt As System.Text.StringBuilder


        ' Hidden for every table; only Categories shows it again below.
        tvCategories.Visible = False


        Select Case TableName

            Case "Contacts"

                'disconnect temp table from previous temp table
                If Reload Then
                    ' _Contacts is created only here; the Debtors case and FormClosing both use it
                    ' as well.
                    _Contacts = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Contacts", "ContactID")

                    ' The order matters: the old copy is dropped, SELECT INTO creates it afresh
                    ' from Contacts (SELECT INTO needs the table not to exist), and Pick is then
                    ' cleared on every row so no contact starts tagged.
                    _Contacts.Exec("DROP Table " & M_Common._tmpContacts, False)
                    _Contacts.Exec("Select * INTO " & M_Common._tmpContacts & " FROM Contacts ORDER BY Surname, FirstName", False)
                    _Contacts.Exec("UPDATE " & M_Common._tmpContacts & " SET Pick = False", False)
                End If

                'connects to the temp table with the same name as previous temp table. Keeps records unique
                _TempContacts = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, M_Common._tmpContacts, "ContactID")

                ' Contact views read the temp copy, and the filter buttons write Pick edits back
                ' into it through _TempContacts.Update.
                data = _TempContacts

                stmt = New System.Text.StringBuilder
                ' Codes is joined three times under different aliases, so Title, Marital Status
                ' and Language each look up their own description by GUID; LEFT joins keep
                ' contacts that have no code.
                stmt.Append("SELECT ContactID, PICK, T.Description As Title, Surname, FirstName, Company, DOB, M.Description as [Marital Status], L.Description as Language, IDNumber, CellPhone, Remarks, ")
                stmt.Append("eMail, SAdr1, SAdr2, SAdr3, SAdr4, PAdr1, PAdr2, PAdr3, PAdr4, TelHome, ")
                stmt.Append("TelBus, Fax, PicturePath, ContactGUID, sendEMail, sendSMS, MBF, MBFNumber, MBFDependantcode AS [Dependant], HouseDoctor, ReferredBy, ReferredReason, MBFMainMemberSurname as [Main Member Surname], MBFMainMemberNames as [Main Member Names], MBFMainMemberTel as [Main Member Telephone], MBFMainMemberCell as [Main Member Mobile], MBFMainMemberID as [Main Member ID], MBFMainMemberEmployer as [Main Member Employer], MBFMainMemberEmployerTel as [Main Member Employer Telephone],  ")
                ' The twelve user columns are headed, inside brackets, with the names kept in the
                ' settings.
                stmt.Append("User1 AS [" & M_Settings.MySettings.User1 & "], ")
                stmt.Append("User2 AS [" & M_Settings.MySettings.User2 & "], ")
                stmt.Append("User3 AS [" & M_Settings.MySettings.User3 & "], ")
                stmt.Append("User4 AS [" & M_Settings.MySettings.User4 & "], ")
                stmt.Append("User5 AS [" & M_Settings.MySettings.User5 & "], ")
                stmt.Append("User6 AS [" & M_Settings.MySettings.User6 & "], ")
                stmt.Append("User7 AS [" & M_Settings.MySettings.User7 & "], ")
                stmt.Append("User8 AS [" & M_Settings.MySettings.User8 & "], ")
                stmt.Append("User9 AS [" & M_Settings.MySettings.User9 & "], ")
                stmt.Append("User10 AS [" & M_Settings.MySettings.User10 & "], ")
                stmt.Append("User11 AS [" & M_Settings.MySettings.User11 & "], ")
                stmt.Append("User12 AS [" & M_Settings.MySettings.User12 & "] ")
                stmt.Append("FROM " & M_Common._tmpContacts & " C LEFT OUTER JOIN ")
                stmt.Append("Codes AS M ON C.MaritalStatus = M.CodeGUID LEFT OUTER JOIN ")
                stmt.Append("Codes AS L ON C.Language = L.CodeGUID LEFT OUTER JOIN ")
                stmt.Append("Codes AS T ON C.Title = T.CodeGUID ")

                ' _whereclause sits between the joins and ORDER BY; Nothing or an empty string
                ' adds nothing to the query.
                Sql = stmt.ToString & _whereclause & "ORDER BY Surname, Firstname"

            Case "Interactions"

                _Interactions = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Interactions", "InteractionGUID")

                data = _Interactions

                stmt = New System.Text.StringBuilder

                ' The INNER JOIN shows only interactions that have a matching contact, while type,
                ' follow-up and agent may be missing. Style 103 writes dates as dd/mm/yyyy.
                stmt.Append("SELECT i.InteractionGUID, c.Surname + ', ' + c.FirstName AS Contact, ")
                stmt.Append("CONVERT(VARCHAR(11), i.InteractionDate, 103)  AS Date, u.LoginName AS Agent, ")
                stmt.Append("CONVERT(VARCHAR(11), d.ApptDate, 103) AS [Followup], l.Description AS Type, i.Detail ")
                stmt.Append("FROM dbo.Interactions i INNER JOIN ")
                stmt.Append("dbo.Contacts c ON i.ContactGUID = c.ContactGUID LEFT OUTER JOIN ")
                stmt.Append("dbo.Codes l ON i.Type = l.CodeGUID LEFT OUTER JOIN ")
                stmt.Append("dbo.Diary d ON i.FollowupGUID = d.DiaryGUID LEFT OUTER JOIN ")
                stmt.Append("dbo.Users u ON i.AgentGUID = u.UserGUID ")
                stmt.Append("ORDER BY i.InteractionDate")


                ' This query does not use _whereclause.
                Sql = stmt.ToString

            Case "SMSInbox"

                _SMSInbox = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "SMSInbox", "MessageID")

                data = _SMSInbox

                ' Newest message first, with _whereclause placed before the ORDER BY.
                Sql = "Select SMSID, SMSDate as 'Date received', Number, Message from SMSInbox " & _whereclause & " order by smsdate DESC"

            Case "SMSSent"

                _SMSSent = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "SentItems", "ID")

                data = _SMSSent


                Sql = "Select ID, SMSDate as 'Date sent', DeliverDate as 'Date delivered',  Type, Address, Recipient, Message  from SentItems " & _whereclause & " order by smsdate DESC"


            Case "Templates"

                _Templates = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Templates", "TemplateID")

                data = _Templates


                Sql = "SELECT * FROM Templates ORDER BY Description"


            Case "Categories"

                _Categories = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Categories", "CatID")
                ' Categories does not use Grid: it fills the tree and returns before the fetch, so
                ' data and Sql are never set.
                _Groups = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Groups", "GroupID")

                tvCategories.Dock = DockStyle.Fill
                tvCategories.Visible = True


                LoadTree()

                Exit Sub


            Case "Diary"

                _Diary = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Diary", "DiaryGUID")

                data = _Diary


                ' Each appointment gets an end one hour after its start and the fixed location
                ' 'Here', so all six columns mapped below exist in the result.
                Sql = "SELECT CAST(DiaryGUID as UniqueIdentifier) as DiaryGUID, ApptDate, Subject, Notes, 'Here' as Location, DATEADD(hh,1,ApptDate) as ApptEnd FROM Diary ORDER BY ApptDate ASC"


            Case "DiaryList"

                _Diary = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "Diary", "DiaryGUID")

                data = _Diary

                ' Comparing with Nothing tests for the default Date, so an unset filter lists
                ' every entry.
                If _DateFilter = Nothing Then


                    Sql = "SELECT DiaryGUID, ApptDate AS [Date], ApptWith AS [With], Subject FROM Diary ORDER BY ApptDate ASC"


                Else

                    ' The invariant culture keeps the month names English whatever the user's
                    ' culture. The two date strings carry no time, so the range runs from midnight
                    ' of the filter day to midnight of the next day, both ends included.
                    Sql = "SELECT DiaryGUID, ApptDate AS [Date], ApptWith AS [With], Subject FROM Diary " & _
                          " WHERE ApptDate >= '" & _DateFilter.ToString("dd MMM yyyy", Globalization.CultureInfo.InvariantCulture) & "' AND ApptDate <= '" & _DateFilter.AddDays(1).ToString("dd MMM yyyy", Globalization.CultureInfo.InvariantCulture) & "' ORDER BY ApptDate ASC"


                End If


            Case "MessageBankCategories"

                _MessageBankCategories = New C_Data(M_Settings.MySettings.ConnectionString, M_Settings.MySettings.User, "MessageBankCategories", "CategoryGUID")

                data = _MessageBankCategories


                Sql = "SELECT * FROM MessageBankCategories ORDER BY CategoryName"


            Case "Debtors"

                ' Joins the temp copy's contacts to their transactions and keeps those whose
                ' totals sum below zero. Balance shows the sum without its sign: totals of 100 and
                ' -150 sum to -50 and show as 50.
                stmt = New System.Text.StringBuilder
                stmt.Append("SELECT c.ContactID, ")
                ' Only ContactID is grouped, so every other column is wrapped in MAX; Pick is a
                ' constant 0 bit, so every debtor starts untagged.
                stmt.Append("CAST(MAX(0) as Bit) as Pick, MAX(c.Surname) as Surname, MAX(c.FirstName) AS FirstName, ")
                stmt.Append("MAX(CONVERT(VARCHAR(11), dbo.Transactions.Date, 103)) AS LastDate, ")
                stmt.Append("CONVERT(varchar(12), ABS(SUM(dbo.Transactions.Total)), 1) AS Balance, MAX(eMail) as eMail, MAX(CEllphone) as cellphone, ")
                ' SQL Server does not allow MAX on a bit column, so each flag is cast to int for
                ' MAX and back to bit.
                stmt.Append("CAST(MAX(CAST(sendSMS AS INT)) AS BIT) as sendSMS, CAST(MAX(CAST(sendEmail AS INT)) AS BIT) as sendEmail, ")
                stmt.Append("MAX(c.ContactGUID) as ContactGUID ")
                stmt.Append("FROM " & M_Common._tmpContacts & " c INNER JOIN dbo.Transactions ON c.ContactGUID = dbo.Transactions.ContactGUID ")
                stmt.Append("GROUP BY c.ContactID ")
                stmt.Append("HAVING SUM(dbo.Transactions.Total) < 0 ")

                ' _Contacts was set by the Contacts load with Reload; the query itself names the
                ' temp copy.
                data = _Contacts
                Sql = stmt.ToString


        End Select

        ' Every named case except Categories has set both data and Sql by this point.
        _ds = data.Fetch(Sql)

        ' On failure, C_Data's LastError is shown and the grid is left as it was.
        If _ds Is Nothing Then
            MessageBox.Show(data.LastError)
            Exit Sub
        End If

        ' Diary goes to the schedule control, mapped onto the columns the Diary query returns;
        ' Grid is not touched and no count is shown.
        If TableName = "Diary" Then

            With Schedule.DataStorage.AppointmentStorage.Mappings
                .IdMapping.MappingName = "DiaryGUID"
                .Start.MappingName = "ApptDate"
                .Subject.MappingName = "Subject"
                .Body.MappingName = "Notes"
                .Location.MappingName = "Location"
                .End.MappingName = "ApptEnd"

            End With

            Schedule.DataStorage.AppointmentStorage.DataSource = _ds.Tables(0)

            Exit Sub


        End If

        Grid.DataSource = _ds
        Grid.DataMember = _ds.Tables(0).TableName


        ' Reloading the same table calls Rebind(True), which holds the grid's current columns, and
        ' repaints. A different table is rebound with Rebind(False), which takes its columns from
        ' the new data, and is remembered in _table.
        If TableName = _table Then

            Grid.Rebind(True)
            Grid.Refresh()

        Else

            Grid.Rebind(False)
            _table = TableName

        End If

        ' Runs on every load, including a reload of the same table.
        ConfigureGrid(TableName)

        ' Counts the fetched rows, so the number follows _whereclause but not the grid's own
        ' filter bar.
        tslCount.Text = _ds.Tables(0).Rows.Count & " matching records   "

    End Sub

    ''' <summary>
    ''' Applies the look that every table shares, then each table's hidden columns, widths,
    ''' alignment and caption. Any error is caught and ignored, so the grid is still shown.
    ''' </summary>
    Private Sub ConfigureGrid(ByVal tablename As String)
        Try


            With Grid


                For Each col As C1.Win.C1TrueDBGrid.C1DisplayColumn In .Splits(0).DisplayColumns

                    ' set all cols to allow wrapping
                    col.Style.WrapText = True

                Next col


                ' Set again below only for the listed tables; Grid_DoubleClick dispatches on the
                ' caption, so for any other table a double click does nothing.
                .Caption = ""


                ' Provide row selection capabilities
                .AllowColMove = True
                .AllowFilter = True
                .AllowUpdate = True

                .AllowRowSelect = True
                .Splits(0).SelectedStyle.BackColor = Color.Black
                .Splits(0).SelectedStyle.ForeColor = Color.White

                .Splits(0).ExtendRightColumn = True

                .MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow


                ' Lock all columns
                For Each col As C1.Win.C1TrueDBGrid.C1DisplayColumn In Grid.Splits(0).DisplayColumns
                    ' Every column starts read-only; only the tag column (Pick in Contacts, column
                    ' 1 in Debtors) is unlocked below, so tags can be ticked and nothing else
                    ' edited.
                    col.Locked = True
                Next col


                ' Now make some changes to Contacts, and others specific to the field
                Select Case tablename


                    Case "Contacts"


                        Grid.Splits(0).DisplayColumns("ContactID").Visible = False
                        Grid.Splits(0).DisplayColumns("ContactGUID").Visible = False
                        Grid.Splits(0).DisplayColumns("Pick").Locked = False
                        Grid.Splits(0).DisplayColumns("Pick").Width = 50

                        Grid.Caption = "Contacts"


                        ' Loaded after the settings above, so a saved default layout can replace
                        ' the widths and visibility just set.
                        If M_Settings.MySettings.DefaultLayout <> "" Then Grid.LoadLayout(M_Settings.MySettings.DefaultLayout)


                    Case "Interactions"


                        ' Positions follow the Interactions SELECT: 0 InteractionGUID, then
                        ' Contact, Date, Agent, Followup, Type and Detail.
                        Grid.Splits(0).DisplayColumns(0).Visible = False
                        Grid.Splits(0).DisplayColumns(1).Width = 250
                        Grid.Splits(0).DisplayColumns(2).Width = 70
                        Grid.Splits(0).DisplayColumns(3).Width = 100
                        Grid.Splits(0).DisplayColumns(4).Width = 70
                        Grid.Splits(0).DisplayColumns(5).Width = 100
                        Grid.Splits(0).DisplayColumns(6).Width = 150


                        Grid.Caption = "Interactions"

                    Case "SMSSent"


                        ' Columns are found by the aliases given in the SMSSent query.
                        Grid.Splits(0).DisplayColumns("ID").Visible = False
                        Grid.Splits(0).DisplayColumns("Date sent").Width = 80
                        Grid.Splits(0).DisplayColumns("Date sent").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        Grid.Splits(0).DisplayColumns("Date delivered").Width = 80
                        Grid.Splits(0).DisplayColumns("Date delivered").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        Grid.Splits(0).DisplayColumns("Type").Width = 80
                        Grid.Splits(0).DisplayColumns("Type").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        Grid.Splits(0).DisplayColumns("Address").Width = 80
                        Grid.Splits(0).DisplayColumns("Address").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Near

                        Grid.Caption = "Sent messages"

                    Case "SMSInbox"


                        Grid.Splits(0).DisplayColumns("SMSID").Visible = False
                        Grid.Splits(0).DisplayColumns("Date received").Width = 80
                        Grid.Splits(0).DisplayColumns("Date received").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        Grid.Splits(0).DisplayColumns("Number").Width = 80
                        Grid.Splits(0).DisplayColumns("Number").Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center

                        Grid.Caption = "Received messages"

                    Case "Templates"

                        Grid.Splits(0).DisplayColumns("TemplateID").Visible = False
                        Grid.Splits(0).DisplayColumns("Message").Visible = False

                        Grid.Caption = "Message templates"

                    Case "DiaryList"


                        Grid.Splits(0).DisplayColumns("DiaryGUID").Visible = False
                        ' Column 1 is Date, shown as day, month name, year and 24-hour time.
                        Grid.Splits(0).DisplayColumns(1).Width = 150
                        Grid.Columns(1).NumberFormat = "dd MMM yyyy HH:mm"
                        Grid.Splits(0).DisplayColumns(1).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        Grid.Splits(0).DisplayColumns(1).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Center
                        Grid.Splits(0).DisplayColumns(2).Width = 200

                        Grid.Caption = "Appointments"


                    Case "MessageBankCategories"

                        Grid.Splits(0).DisplayColumns("CategoryGUID").Visible = False

                        Grid.Caption = "Message bank categories"

                    Case "Debtors"

                        ' Positions follow the Debtors SELECT: 0 ContactID, 1 Pick, 2 Surname, 3
                        ' FirstName, 4 LastDate, 5 Balance, aligned right as a number, and 10
                        ' ContactGUID.
                        Grid.Splits(0).DisplayColumns(0).Visible = False
                        Grid.Splits(0).DisplayColumns(1).Locked = False
                        Grid.Splits(0).DisplayColumns(1).Width = 50
                        Grid.Splits(0).DisplayColumns(2).Width = 200
                        Grid.Splits(0).DisplayColumns(2).Width = 200
                        Grid.Splits(0).DisplayColumns(3).Width = 70
                        Grid.Splits(0).DisplayColumns(4).Width = 100
                        Grid.Splits(0).DisplayColumns(5).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        Grid.Splits(0).DisplayColumns(5).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                        Grid.Splits(0).DisplayColumns(10).Visible = False 'hide contactGUID from debtors



                        Grid.ExtendRightColumn = False

                        Grid.Caption = "Debtors"

                End Select


                ' Provide filtering
                .FilterBar = True


            End With
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Counts the rows of the current _ds whose Pick is True, so _ds must hold a table with a Pick
    ''' column, as the Contacts and Debtors queries give.
    ''' </summary>
    Private Function CountTagged() As Integer

        Dim iCount As Integer
        For Each r As DataRow In _ds.Tables(0).Rows


            If r("Pick") = True Then iCount += 1

        Next

        Return iCount

    End Function

    ''' <summary>
    ''' Switches off the print, clear, template, category and group buttons and hides Send;
    ''' Tab_Select calls it on every tab change, so these stay off until something enables them
    ''' again.
    ''' </summary>
    Public Sub DisableAll()
        Try

            rbPrintMessages.Enabled = False
            rbClear.Enabled = False
            rbNewTemplate.Enabled = False
            rbEditTemplate.Enabled = False
            rbDeleteTemplate.Enabled = False
            rbNewCategory.Enabled = False
            rbNewGroup.Enabled = False
            rbEditGroup.Enabled = False
            rbDeleteGroup.Enabled = False

            rbSend.Visible = False

        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "Groups"

    ''' <summary>
    ''' Rebuilds tvCategories with one node per category, each holding its groups fetched by CatID,
    ''' and expands every category. Selecting Nodes(0) throws when there are no categories, and the
    ''' empty Catch absorbs it.
    ''' </summary>
    Private Sub LoadTree()
        Try

            Dim dsCats, dsGroups As DataSet
            Dim catNode As TreeNode
            Dim groupNode As TreeNode

            tvCategories.Nodes.Clear()


            dsCats = _Categories.Fetch("SELECT * FROM Categories ORDER BY Description")

            For Each rowCat As DataRow In dsCats.Tables(0).Rows

                catNode = New TreeNode
                ' The node's Name holds CatID, and the groups query below uses it unquoted.
                catNode.Name = rowCat("CatID")
                catNode.Text = rowCat("Description")
                tvCategories.Nodes.Add(catNode)

                dsGroups = _Categories.Fetch("SELECT * FROM Groups WHERE CatID = " & catNode.Name & " ORDER BY Description")

                For Each rowGroup As DataRow In dsGroups.Tables(0).Rows

                    groupNode = New TreeNode
                    groupNode.Name = rowGroup("GroupID")
                    groupNode.Text = rowGroup("Description")
                    catNode.Nodes.Add(groupNode)

                Next

                catNode.ExpandAll()

            Next

            tvCategories.SelectedNode = tvCategories.Nodes(0)  ' root node

        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "Controls"

    ''' <summary>
    ''' Every tab change clears the filter, blanks the grid, hides the diary controls and loads that
    ''' tab's data, chosen by the tab's text. rtContacts_Select handles the same Contacts event and
    ''' also loads contacts.
    ''' </summary>
    Private Sub Tab_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtContacts.Select, rtMessages.Select, rtTools.Select, rtDiary.Select, rtInteractions.Select

        If bLoading Then Exit Sub

        ' An empty string, like Nothing, adds nothing to the queries.
        _whereclause = ""

        DisableAll()

        Grid.DataSource = Nothing
        Grid.Refresh()


        'diary stuff
        calDiary.Visible = False
        Schedule.Visible = False

        Grid.Visible = True

        Select Case sender.Text

            Case "Contacts"

                LoadData("Contacts")

            Case "Interactions"

                LoadData("Interactions")

            Case "Messages"

                ' The Messages and Tools tabs reuse their ribbon buttons' handlers to pick their
                ' first view.
                rbSMSSent_Click(sender, e)


            Case "Tools"

                rbViewCategories_Click(sender, e)

                ' MobilePhone hides the BulkSMS group, BulkSMS shows it with its reset button, and
                ' any other transport shows it without the reset button.
                If M_Settings.MySettings.SMSTransport = C_Messaging.SMSTransportEnum.MobilePhone Then

                    rgBulkSMS.Visible = False

                ElseIf M_Settings.MySettings.SMSTransport = C_Messaging.SMSTransportEnum.BulkSMS Then

                    rgBulkSMS.Visible = True
                    tbBulkReset.Visible = True

                Else

                    rgBulkSMS.Visible = True
                    tbBulkReset.Visible = False

                End If

            Case "Diary"

                calDiary.Visible = True
                calDiary.SetDate(Now)

                Schedule.Visible = True
                Grid.Visible = False


                Schedule.Dock = DockStyle.Fill

                ' LoadData fills Schedule first, then the calendar and the schedule move to today.
                LoadData("Diary")

                calDiary.SelectionStart = Now
                Schedule.GoToDate(Now)

        End Select


    End Sub

    Private Sub rtContacts_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtContacts.Select

        If bLoading Then Exit Sub
        LoadData("Contacts")

    End Sub


#End Region


    Private Sub rbTagAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTagAll.Click

        Dim i As Integer

        For i = 0 To Grid.RowCount - 1

            ' Only rows the grid shows are ticked, so rows hidden by the filter bar keep their
            ' tags.
            If Grid.Splits(0).Rows(i).Visible Then
                Grid(i, 1) = True
            End If


        Next

    End Sub

    Private Sub rbUntagAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUntagAll.Click

        Dim i As Integer

        For i = 0 To Grid.RowCount - 1

            If Grid.Splits(0).Rows(i).Visible Then
                Grid(i, 1) = False
            End If


        Next

    End Sub

    Private Sub rbInvertTags_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbInvertTags.Click

        Dim i As Integer

        For i = 0 To Grid.RowCount - 1

            If Grid.Splits(0).Rows(i).Visible Then
                ' Flips each shown row's tag by applying Not to the cell value.
                Grid(i, 1) = Not Grid(i, 1)
            End If


        Next

    End Sub

    Private Sub rbFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFilter.Click

        If bLoading Then Exit Sub

        ' Pending grid edits are committed and written to the temp copy first, because LoadData
        ' refetches from it and would otherwise drop tags set since the last save.
        Grid.UpdateData()
        _TempContacts.Update(_ds)

        Dim frm As New F_Filter

        frm.ShowDialog()

        ' The filter form's WHERE text replaces any earlier one and is used by the Contacts query.
        _whereclause = frm.WhereClause

        LoadData("Contacts")

        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub rbClearFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbClearFilter.Click

        If bLoading Then Exit Sub

        Grid.UpdateData()
        _TempContacts.Update(_ds)

        _whereclause = Nothing

        ' Also empties each column's filter-bar text, so both the query filter and the grid's own
        ' filter are cleared.
        For Each col As C1.Win.C1TrueDBGrid.C1DataColumn In Grid.Columns
            col.FilterText = String.Empty
        Next


        LoadData("Contacts")

    End Sub

    Private Sub rbShowTagged_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbShowTagged.Click

        If bLoading Then Exit Sub

        Grid.UpdateData()
        _TempContacts.Update(_ds)

        ' Lists only tagged contacts of the temp copy, which is why the tags are saved just
        ' before.
        _whereclause = "WHERE Pick = 1"

        LoadData("Contacts")

    End Sub

    Private Sub rbSaveLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSaveLayout.Click


        Dim sd As New SaveFileDialog

        sd.InitialDirectory = M_Utility.PathOnlyFromFullPath(Application.ExecutablePath)
        sd.Title = "Save table layout"
        sd.Filter = "Table layouts (.lay)|*.lay"

        If sd.ShowDialog = Windows.Forms.DialogResult.OK Then


            Grid.SaveLayout(sd.FileName)


            ' Answering Yes stores the file as the default layout that ConfigureGrid loads for
            ' Contacts.
            If MessageBox.Show("Make this the default layout?", "Save layout", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                M_Settings.MySettings.DefaultLayout = sd.FileName
                M_Settings.MySettings.Save()

            End If

        End If


    End Sub

    Private Sub rbLoadLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbLoadLayout.Click


        Dim od As New OpenFileDialog

        od.InitialDirectory = M_Utility.PathOnlyFromFullPath(Application.ExecutablePath)
        od.Title = "Load table layout"
        od.Filter = "Table layouts (.lay)|*.lay"

        If od.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Applies to the current grid only; when a default layout is set, the next Contacts
            ' load applies that default again.
            Grid.LoadLayout(od.FileName)
        End If

    End Sub


End Class
