' A dialog for viewing and editing one interaction record. The caller assigns Interaction and
' Contact before showing it, because the Load handler reads both. Load fills the agent and type
' lists from the database, then copies the stored values into the controls and binds the product
' and document grids to the interaction's collections. The product and document buttons open child
' dialogs and change those collections directly, then rebind the grids. OK writes the header
' fields back into Interaction only when ValidData passes, and an invoice locks product editing.
Imports C1.Win.C1Input
Imports C1.Win.C1TrueDBGrid

Public Class F_Interaction
    ''' <summary>
    ''' The interaction being edited. Load and every handler read it, and OK writes the control
    ''' values straight into it.
    ''' </summary>
    Friend Interaction As C_Interaction
    ''' <summary>
    ''' Its Shortname fills the contact box when the interaction has a ContactGUID, and it goes with
    ''' Interaction to the invoice report.
    ''' </summary>
    Friend Contact As C_Contact
    Friend Mode As ModeEnum
    ''' <summary>
    ''' Marks the empty required controls. ValidData clears it at the start of each check.
    ''' </summary>
    Private Errors As New ErrorProvider

#Region "Form"
    Private Sub F_Interaction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' One C_Data instance serves both lookup queries.
        Dim oData As New C_Data(MySettings.ConnectionString, "", "Users", "")

        ' Agents are listed by login name, but the selected value is the UserGUID, and OK stores
        ' that as AgentGUID.
        Me.cboAgent.ValueMember = "UserGUID"
        Me.cboAgent.DisplayMember = "LoginName"
        Me.cboAgent.DataSource = oData.Fetch("SELECT UserGUID, LoginName FROM Users ORDER by LoginName").Tables(0)

        Me.cboType.ValueMember = "CodeGUID"
        Me.cboType.DisplayMember = "Description"
        ' Only codes in category 3 are offered as interaction types, and the chosen CodeGUID is
        ' stored as Type.
        Me.cboType.DataSource = oData.Fetch("SELECT CodeGUID, Description FROM Codes WHERE Category = 3 ORDER by Description").Tables(0)

        ' Both lists are bound first so that LoadData's SelectedValue assignments can match the
        ' stored agent and type to list entries.
        LoadData()
    End Sub
    ''' <summary>
    ''' On failure nothing is written and the form stays open with the flagged fields. Product and
    ''' document changes made through the grids are already in Interaction's collections, whichever
    ''' button closes the form.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If ValidData() = True Then
            Me.Interaction.SetValue("AgentGUID", Me.cboAgent.SelectedValue)
            Me.Interaction.SetValue("InteractionDate", Me.dtDate.Value)
            Me.Interaction.SetValue("Type", Me.cboType.SelectedValue)
            Me.Interaction.SetValue("Detail", Me.txtDetail.Text)

            ' Tells the caller that Interaction now holds the edited header values.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            Beep()
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region
#Region "Products"
    ''' <summary>
    ''' The new item is linked to this interaction with an empty InvoiceGUID. It enters the
    ''' collection, keyed by its ItemGUID, only when the item dialog returns OK.
    ''' </summary>
    Private Sub cmdProdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProdAdd.Click
        Dim frmI As F_Item
        Dim item As C_Item

        frmI = New F_Item
        item = New C_Item
        item.InteractionGUID = Interaction.GetValue("Interactionguid")
        item.InvoiceGUID = String.Empty

        frmI.Item = item
        If frmI.ShowDialog() = DialogResult.OK Then
            Interaction.Items.Items.Add(item, item.ItemGUID)
            LoadProducts()
        End If
        frmI.Dispose()
    End Sub
    Private Sub cmdProdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProdEdit.Click
        Dim frmI As F_Item
        Dim item As C_Item

        ' With an empty collection there is no grid row to read, so the handler exits.
        If Interaction.Items.Items.Count = 0 Then Exit Sub
        frmI = New F_Item
        ' Column 0 of the current grid row holds the collection key. The dialog edits the object
        ' fetched from the collection, so after OK only a rebind is needed.
        item = CType(Interaction.Items.Items(tgProds(tgProds.Row, 0).ToString), C_Item)

        frmI.Item = item
        If frmI.ShowDialog() = DialogResult.OK Then
            LoadProducts()
        End If
        frmI.Dispose()
    End Sub
    Private Sub cmdProdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProdDelete.Click
        Dim item As C_Item
        If Interaction.Items.Items.Count = 0 Then Exit Sub
        item = CType(Interaction.Items.Items(tgProds(tgProds.Row, 0).ToString), C_Item)
        If MessageBox.Show("Ok to delete " & item.ProductName, "Delete item", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The item is removed by the same row key, and the rebind drops it from the grid.
            Interaction.Items.Items.Remove(tgProds(tgProds.Row, 0).ToString)
            LoadProducts()
        End If
    End Sub
#End Region
#Region "Documents"
    Private Sub cmdDocAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDocAdd.Click
        Dim frmD As F_Document
        Dim doc As C_Document
        frmD = New F_Document
        doc = New C_Document
        ' The document is tied to both the interaction and its contact before the dialog opens.
        doc.InteractionGUID = Interaction.InteractionGUID
        doc.ContactGUID = Interaction.ContactGUID.ToString

        frmD.Document = doc
        If frmD.ShowDialog() = DialogResult.OK Then
            Interaction.Documents.Items.Add(doc, doc.DocumentGUID)
            LoadDocuments()
        End If
        frmD.Dispose()
    End Sub
    Private Sub cmdDocEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDocEdit.Click
        Dim frmD As F_Document
        Dim doc As C_Document

        If Interaction.Documents.Items.Count = 0 Then Exit Sub
        frmD = New F_Document
        doc = CType(Interaction.Documents.Items(tgDocuments(tgDocuments.Row, 0).ToString), C_Document)

        frmD.Document = doc
        If frmD.ShowDialog() = DialogResult.OK Then
            LoadDocuments()
        End If
        frmD.Dispose()
    End Sub
    Private Sub cmdDocDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDocDelete.Click
        Dim oDoc As C_Document
        If Interaction.Documents.Items.Count = 0 Then Exit Sub
        ' The document is fetched by the key in the selected row, so its Description can go in the
        ' prompt and its Path can be used below.
        oDoc = CType(Interaction.Documents.Items(tgDocuments(tgDocuments.Row, 0).ToString), C_Document)
        If MessageBox.Show("Ok to delete " & oDoc.Description, "Delete document", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' The entry leaves the collection first. The file on disk is deleted only after a
            ' second prompt, which defaults to No.
            Interaction.Documents.Items.Remove(oDoc.DocumentGUID)
            If MessageBox.Show("Delete original document", "Delete document", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Try
                    Kill(oDoc.Path)
                Catch ex As Exception
                    ' If the file cannot be deleted, the error is only shown. The entry stays
                    ' removed from the collection and the grid is still reloaded.
                    MessageBox.Show("Unable to delete original document" & vbCrLf & ex.Message, "Delete document", MessageBoxButtons.OK)
                End Try
            End If
            LoadDocuments()
        End If
    End Sub
    Private Sub tgDocuments_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tgDocuments.DoubleClick
        If Interaction.Documents.Items.Count = 0 Then Exit Sub
        ' Double-clicking opens the document in the current row through its View method.
        Interaction.Documents.Items(tgDocuments(tgDocuments.Row, 0).ToString).View()
    End Sub
#End Region
#Region "Invoice"
    ''' <summary>
    ''' While there is no invoice, a confirmed click creates one. Once HasInvoice is true, the
    ''' button only previews the existing invoice.
    ''' </summary>
    Private Sub cmdInvoice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvoice.Click
        Dim oInv As R_Invoice
        If Interaction.HasInvoice = False Then
            If MessageBox.Show("Are you sure?", "Create invoice", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                If Interaction.CreateInvoice = True Then
                    ' After creation the form switches to the same state LoadData sets for
                    ' invoiced interactions, with the product buttons disabled so invoiced items
                    ' cannot change.
                    cmdInvoice.Text = "View Invoice"
                    cmdProdAdd.Enabled = False
                    cmdProdEdit.Enabled = False
                    cmdProdDelete.Enabled = False
                    oInv = New R_Invoice(Contact, Interaction)
                    oInv.Preview()
                    oInv = Nothing
                End If
            End If
        Else
            oInv = New R_Invoice(Contact, Interaction)
            oInv.Preview()
            oInv = Nothing
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Copies the stored values into the controls and sets the button captions and states from
    ''' HasInvoice and FollowUp.
    ''' </summary>
    Private Sub LoadData()
        If Interaction.GetValue("ContactGUID") <> String.Empty Then
            Me.txtContact.Text = Contact.Shortname
        End If
        ' An empty agent GUID means no agent has been stored, so the current user is preselected.
        ' A stored GUID is rebuilt from its string form so it matches the list's UserGUID values.
        If CType(Interaction.GetValue("AgentGUID"), Guid) <> Guid.Empty Then

            Me.cboAgent.SelectedValue = New Guid(Interaction.GetValue("AgentGUID").ToString)
        Else
            Me.cboAgent.SelectedValue = CurrentUser.UserGUID
        End If
        Me.dtDate.Value = Interaction.GetValue("InteractionDate")
        ' A record with no stored date (DBNull) opens with today's date.
        If Me.dtDate.Value Is System.DBNull.Value Then Me.dtDate.Value = Today

        Me.cboType.SelectedValue = Interaction.GetValue("Type")

        ' The grids are bound here and are reloaded after each add, edit or delete.
        LoadProducts()
        LoadDocuments()

        Me.txtDetail.Text = Interaction.GetValue("Detail")

        If Interaction.HasInvoice = True Then
            Me.cmdInvoice.Text = "View Invoice"
            cmdProdAdd.Enabled = False
            cmdProdEdit.Enabled = False
            cmdProdDelete.Enabled = False
        Else
            Me.cmdInvoice.Text = "Create Invoice"
            ' Without an invoice, the create button is shown only when the interaction's Detail is
            ' non-empty. This is evaluated only here, so typing detail into the box does not
            ' reveal it.
            Me.cmdInvoice.Visible = Interaction.Detail <> String.Empty
        End If
        ' With an existing follow-up, its notes and appointment date are shown and the button
        ' edits it. Otherwise the button offers to create one.
        If Not Interaction.FollowUp Is Nothing Then
            Me.txtAction.Text = Interaction.FollowUp.Notes
            Me.txtActionDate.Text = Interaction.FollowUp.ApptDate
            Me.cmdAppointment.Text = "Edit appointment"
        Else
            Me.cmdAppointment.Text = "Followup appointment"
        End If
    End Sub
#Region "Grids"
    Private Sub LoadProducts()
        ' The grid is bound directly to the item collection. Rebind(False) regenerates its columns
        ' from the current contents.
        tgProds.DataSource = Interaction.Items.Items
        tgProds.Rebind(False)

        With tgProds
            .Caption = ""
            .AllowColMove = False
            .AllowFilter = False
            .AllowUpdate = False
            .AllowRowSelect = True
            .Splits(0).SelectedStyle.BackColor = Color.Black
            .Splits(0).SelectedStyle.ForeColor = Color.White
            .Splits(0).ExtendRightColumn = True
            .MarqueeStyle = MarqueeEnum.HighlightRow
            ' Every column is first hidden and locked, so only the columns named below are shown
            ' and none can be edited.
            For Each col As C1DisplayColumn In .Splits(0).DisplayColumns
                col.Locked = True
                col.Visible = False
            Next
            ' If a named column is missing, the rest of this formatting block is skipped and the
            ' grid keeps the settings made so far.
            Try
                .Splits(0).DisplayColumns("ProdCode").Visible = True
                .Splits(0).DisplayColumns("ProdCode").Width = 80
                .Splits(0).DisplayColumns("ProdCode").DataColumn.Caption = "Code"

                .Splits(0).DisplayColumns("ProductName").Visible = True
                .Splits(0).DisplayColumns("ProductName").Width = 200
                .Splits(0).DisplayColumns("ProductName").DataColumn.Caption = "Product / Service"

                .Splits(0).DisplayColumns("UnitCost").Visible = True
                .Splits(0).DisplayColumns("UnitCost").Width = 100
                .Splits(0).DisplayColumns("UnitCost").Style.HorizontalAlignment = AlignHorzEnum.Far
                .Splits(0).DisplayColumns("UnitCost").DataColumn.Caption = "Unit cost"
                ' The unit cost and total columns show currency formatting and are right-aligned
                ' with their headings.
                .Splits(0).DisplayColumns("UnitCost").DataColumn.NumberFormat = "Currency"
                .Splits(0).DisplayColumns("UnitCost").HeadingStyle.HorizontalAlignment = AlignHorzEnum.Far

                .Splits(0).DisplayColumns("Units").Visible = True
                .Splits(0).DisplayColumns("Units").Width = 80
                .Splits(0).DisplayColumns("Units").Style.HorizontalAlignment = AlignHorzEnum.Far
                .Splits(0).DisplayColumns("Units").DataColumn.Caption = "Units"
                .Splits(0).DisplayColumns("Units").HeadingStyle.HorizontalAlignment = AlignHorzEnum.Far

                .Splits(0).DisplayColumns("Total").Visible = True
                .Splits(0).DisplayColumns("Total").Width = 100
                .Splits(0).DisplayColumns("Total").Style.HorizontalAlignment = AlignHorzEnum.Far
                .Splits(0).DisplayColumns("Total").DataColumn.Caption = "Total"
                .Splits(0).DisplayColumns("Total").DataColumn.NumberFormat = "Currency"
                .Splits(0).DisplayColumns("Total").HeadingStyle.HorizontalAlignment = AlignHorzEnum.Far

            Catch ex As Exception
            End Try
            .FilterBar = False
        End With
    End Sub
    Private Sub LoadDocuments()
        ' Same binding scheme as the product grid, showing only the Description (titled Title) and
        ' Path (titled Document) columns.
        tgDocuments.DataSource = Interaction.Documents.Items
        tgDocuments.Rebind(False)

        With tgDocuments
            .Caption = ""
            .AllowColMove = False
            .AllowFilter = False
            .AllowUpdate = False
            .AllowRowSelect = True
            .Splits(0).SelectedStyle.BackColor = Color.Black
            .Splits(0).SelectedStyle.ForeColor = Color.White
            .Splits(0).ExtendRightColumn = True
            .MarqueeStyle = MarqueeEnum.HighlightRow
            For Each col As C1DisplayColumn In .Splits(0).DisplayColumns
                col.Locked = True
                col.Visible = False
            Next
            Try
                .Splits(0).DisplayColumns("Description").Visible = True
                .Splits(0).DisplayColumns("Description").Width = 200
                .Splits(0).DisplayColumns("Description").DataColumn.Caption = "Title"
                .Splits(0).DisplayColumns("Path").Visible = True
                .Splits(0).DisplayColumns("Path").DataColumn.Caption = "Document"
            Catch ex As Exception
            End Try
            .FilterBar = False
        End With
    End Sub
#End Region
#Region "Validation"
    ''' <summary>
    ''' Every check runs, so all empty fields are flagged at once; the flags of the last check are cleared first.
    ''' </summary>
    Private Function ValidData() As Boolean
        Dim valid As Boolean = True
        Errors.Clear()

        If Me.txtContact.Text = String.Empty Then
            Errors.SetError(Me.txtContact, "Required")
            valid = False
        End If
        ' SelectedIndex stays -1 when no list entry matches, for example a stored type code
        ' outside category 3.
        If cboAgent.SelectedIndex = -1 Then
            Errors.SetError(Me.cboAgent, "Required")
            valid = False
        End If
        If Me.cboType.SelectedIndex = -1 Then
            Errors.SetError(Me.cboType, "Required")
            valid = False
        End If
        ' Detail is required even though the grids may already hold items or documents.
        If Me.txtDetail.Text = String.Empty Then
            Errors.SetError(Me.txtDetail, "Required")
            valid = False
        End If

        Return valid
    End Function
#End Region
    Private Sub cmdAppointment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAppointment.Click
        ' An existing follow-up is edited in the diary dialog, and the text boxes are refreshed
        ' only when that dialog returns OK.
        If Not Interaction.FollowUp Is Nothing Then
            Dim frmD As New F_DiaryEntry
            frmD.Diary = Interaction.FollowUp
            If frmD.ShowDialog = DialogResult.OK Then
                Me.txtAction.Text = Interaction.FollowUp.Notes
                Me.txtActionDate.Text = Interaction.FollowUp.ApptDate
            End If
        Else
            ' Without a follow-up, CreateFollowUp is called and the boxes are filled from the new
            ' entry only when it returns True.
            If Interaction.CreateFollowUp = True Then
                Me.txtAction.Text = Interaction.FollowUp.Notes
                Me.txtActionDate.Text = Interaction.FollowUp.ApptDate
            End If
        End If
    End Sub
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
End Class
