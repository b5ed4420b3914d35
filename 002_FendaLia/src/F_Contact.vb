''' <summary>
''' Edits one contact in a dialog. Setting ContactGUID loads a C_Contact into the form's controls
''' and grids; an empty string loads a fresh one. The OK button copies the controls back into that
''' same object, calls Save and closes with DialogResult.OK. The private Contact field is the state
''' every handler shares, so ContactGUID must be set before the form is used for edits to reach the
''' right record. Groups, repeating messages, interactions and transactions are child collections of
''' Contact: each add, edit or delete handler changes its collection and then calls the matching
''' Show routine to rebind its grid. LoadMyPic draws the photo as a small thumbnail from a path kept
''' in Contact.
''' </summary>
Public Class F_Contact
    ''' <summary>
    ''' Starts as an empty C_Contact so handlers have an object before ContactGUID is set. The
    ''' setter replaces this object, which drops any edits not yet saved.
    ''' </summary>
    Private Contact As New C_Contact
#Region " Properties "

    ''' <summary>
    ''' Reading returns the GUID held by the current Contact. Writing reloads every control from a
    ''' new C_Contact and rebuilds all four grids.
    ''' </summary>
    Public Property ContactGUID() As String
        Get
            Return Contact.GetValue("ContactGUID").ToString
        End Get
        Set(ByVal Value As String)
            ' An empty string starts a blank contact with the add-interaction button disabled; any
            ' other value loads that contact and enables it.
            If Value = "" Then
                Contact = New C_Contact
                cmdInteractionAdd.Enabled = False
            Else
                Contact = New C_Contact(Value)
                cmdInteractionAdd.Enabled = True
            End If
            ' The interaction edit and delete buttons and both invoice buttons copy the add
            ' button's state, so all five switch together.
            cmdInteractionEdit.Enabled = cmdInteractionAdd.Enabled
            cmdInteractionDelete.Enabled = cmdInteractionAdd.Enabled
            cmdInvoiceAdd.Enabled = cmdInteractionAdd.Enabled
            cmdInvoiceDelete.Enabled = cmdInteractionAdd.Enabled


            txtSurname.Text = Contact.GetValue("Surname").ToString
            txtFirstName.Text = Contact.GetValue("FirstName").ToString
            txtMobile.Text = Contact.GetValue("CellPhone").ToString
            ' DOB is assigned without ToString, so the stored value must convert to a date the
            ' picker accepts.
            dtDOB.Value = Contact.GetValue("DOB")
            txtEmail.Text = Contact.GetValue("eMail").ToString
            txtBus.Text = Contact.GetValue("TelBus").ToString
            txtHome.Text = Contact.GetValue("TelHome").ToString
            txtFax.Text = Contact.GetValue("Fax").ToString
            txtCompany.Text = Contact.GetValue("Company").ToString
            txtIDNumber.Text = Contact.GetValue("IDNumber").ToString
            'Physical address
            txtSAdr1.Text = Contact.GetValue("SAdr1").ToString
            txtSAdr2.Text = Contact.GetValue("SAdr2").ToString
            txtSAdr3.Text = Contact.GetValue("SAdr3").ToString
            txtSAdr4.Text = Contact.GetValue("SAdr4").ToString
            'Postal address
            txtPAdr1.Text = Contact.GetValue("PAdr1").ToString
            txtPAdr2.Text = Contact.GetValue("PAdr2").ToString
            txtPAdr3.Text = Contact.GetValue("PAdr3").ToString
            txtPAdr4.Text = Contact.GetValue("PAdr4").ToString
            'User defined fields
            txtUser1.Text = Contact.GetValue("User1").ToString
            txtUser2.Text = Contact.GetValue("User2").ToString
            txtUser3.Text = Contact.GetValue("User3").ToString
            txtUser4.Text = Contact.GetValue("User4").ToString
            txtUser5.Text = Contact.GetValue("User5").ToString
            txtUser6.Text = Contact.GetValue("User6").ToString
            txtUser7.Text = Contact.GetValue("User7").ToString
            txtUser8.Text = Contact.GetValue("User8").ToString
            txtUser9.Text = Contact.GetValue("User9").ToString
            txtUser10.Text = Contact.GetValue("User10").ToString
            txtUser11.Text = Contact.GetValue("User11").ToString
            txtUser12.Text = Contact.GetValue("User12").ToString
            txtDocument.Text = Contact.GetValue("Document").ToString
            txtRemarks.Text = Contact.GetValue("Remarks").ToString
            'Medical
            txtMBFMemberNO.Text = Contact.GetValue("MBFNumber").ToString
            txtMBFDependantCode.Text = Contact.GetValue("MBFDependantCode").ToString
            txtMBFDoctorName.Text = Contact.GetValue("HouseDoctor").ToString
            txtMBFReferredBy.Text = Contact.GetValue("ReferredBy").ToString
            txtMBFReferredReason.Text = Contact.GetValue("ReferredReason").ToString
            txtMBFMMSurname.Text = Contact.GetValue("MBFMainMemberSurname").ToString
            txtMBFMMNames.Text = Contact.GetValue("MBFMainMemberNames").ToString
            txtMBFMMTel.Text = Contact.GetValue("MBFMainMemberTel").ToString
            txtMBFMMCell.Text = Contact.GetValue("MBFMainMemberCell").ToString
            txtMBFMMId.Text = Contact.GetValue("MBFMainMemberID").ToString
            txtMBFMMEmpl.Text = Contact.GetValue("MBFMainMemberEmployer").ToString
            txtMBFMMEmplTel.Text = Contact.GetValue("MBFMainMemberEmployerTel").ToString

            ' Each flag is compared as text with "True", so any other stored value leaves the box
            ' unchecked. A stored Gender of "True" selects male, and female is set to the
            ' opposite, so one option is always selected.
            chkSMS.Checked = IIf(Contact.GetValue("sendSMS") = "True", True, False)
            chkEMail.Checked = IIf(Contact.GetValue("sendEmail") = "True", True, False)
            optMale.Checked = IIf(Contact.GetValue("Gender") = "True", True, False)
            optFemale.Checked = Not optMale.Checked

            ' These combos were filled by LoadCombo in the constructor, which runs before this
            ' setter can be called.
            SetCombo(cboTitle, Contact.GetValue("Title").ToString)
            SetCombo(cboLanguage, Contact.GetValue("Language").ToString)
            SetCombo(cboMaritalStatus, Contact.GetValue("MaritalStatus").ToString)
            SetCombo(cboMedicalAid, Contact.GetValue("MBF").ToString)
            ' ShowGroups rebinds only when the contact has groups, while the other three Show
            ' routines clear their grid first.
            LoadMyPic()
            ShowGroups()
            ShowMessages()
            ShowInteractions()
            ShowTransactions()
        End Set

    End Property


#End Region

    ''' <summary>
    ''' Fills the four lookup combos once at construction, before any ContactGUID assignment, so the
    ''' setter has items to select from.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        LoadCombo(cboMaritalStatus, FendaLia.M_Common.CategoryEnum.MaritalStatus)
        LoadCombo(cboTitle, FendaLia.M_Common.CategoryEnum.Title)
        LoadCombo(cboLanguage, FendaLia.M_Common.CategoryEnum.Language)
        LoadCombo(cboMedicalAid, M_Common.CategoryEnum.Medical)

    End Sub

    Private Sub frmContact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ToolTip1.SetToolTip(Me.PicPhoto, "Click here to choose a photo for this contact")
            ToolTip1.SetToolTip(Me.OK_Button, "Save the information of this contact")
            ToolTip1.SetToolTip(Me.Cancel_Button, "Exit without saving changes")
            ' The twelve user-field captions come from settings, so the labels follow whatever
            ' names are configured there.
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
            txtSurname.Select()

            ' Load runs on first show, after a ContactGUID set beforehand, so these lines replace
            ' the enabled state the setter chose for the interaction and invoice buttons.
            Me.cmdInteractionAdd.Enabled = RegInfo.isRegistered
            Me.cmdInteractionEdit.Enabled = RegInfo.isRegistered
            Me.cmdInteractionDelete.Enabled = RegInfo.isRegistered
            Me.cmdInvoiceAdd.Enabled = RegInfo.isRegistered
            Me.cmdInvoiceDelete.Enabled = RegInfo.isRegistered
            Me.cmdAddMembership.Enabled = RegInfo.isRegistered
            Me.cmdRemoveMembership.Enabled = RegInfo.isRegistered
            Me.tpMedical.Enabled = RegInfo.isRegistered

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates, copies every control into Contact, saves and closes with OK. A blank first name
    ''' marks the field and returns without saving, and the form stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim Invalid As Boolean = False

        ' The mobile box is replaced with FixNumber's result, so the user sees the changed text
        ' and the same value is stored.
        txtMobile.Text = FixNumber(txtMobile.Text)

        If txtFirstName.Text = "" Then
            Dim EP As New ErrorProvider
            EP.SetError(txtFirstName, "Contacts's name may not be blank")
            Invalid = True
        End If



        If Invalid = True Then
            Exit Sub
        End If
        Contact.SetValue("Surname", txtSurname.Text)
        Contact.SetValue("FirstName", txtFirstName.Text)
        Contact.SetValue("CellPhone", txtMobile.Text)
        Contact.SetValue("DOB", dtDOB.Value)
        Contact.SetValue("eMail", txtEmail.Text)
        Contact.SetValue("Company", txtCompany.Text)
        Contact.SetValue("TelHome", txtHome.Text)
        Contact.SetValue("TelBus", txtBus.Text)
        Contact.SetValue("Fax", txtFax.Text)
        Contact.SetValue("IDNumber", txtIDNumber.Text)
        'Physical address
        Contact.SetValue("SAdr1", txtSAdr1.Text)
        Contact.SetValue("SAdr2", txtSAdr2.Text)
        Contact.SetValue("SAdr3", txtSAdr3.Text)
        Contact.SetValue("SAdr4", txtSAdr4.Text)
        'Postal address
        Contact.SetValue("PAdr1", txtPAdr1.Text)
        Contact.SetValue("PAdr2", txtPAdr2.Text)
        Contact.SetValue("PAdr3", txtPAdr3.Text)
        Contact.SetValue("PAdr4", txtPAdr4.Text)
        'User defined fields
        Contact.SetValue("User1", txtUser1.Text)
        Contact.SetValue("User2", txtUser2.Text)
        Contact.SetValue("User3", txtUser3.Text)
        Contact.SetValue("User4", txtUser4.Text)
        Contact.SetValue("User5", txtUser5.Text)
        Contact.SetValue("User6", txtUser6.Text)
        Contact.SetValue("User7", txtUser7.Text)
        Contact.SetValue("User8", txtUser8.Text)
        Contact.SetValue("User9", txtUser9.Text)
        Contact.SetValue("User10", txtUser10.Text)
        Contact.SetValue("User11", txtUser11.Text)
        Contact.SetValue("User12", txtUser12.Text)
        Contact.SetValue("Document", txtDocument.Text)
        Contact.SetValue("Remarks", txtRemarks.Text)
        ' The check boxes and optMale are stored as Booleans; optFemale is not written, since it
        ' is always the opposite of optMale.
        Contact.SetValue("SendSMS", chkSMS.Checked)
        Contact.SetValue("SendEMail", chkEMail.Checked)
        Contact.SetValue("Gender", optMale.Checked)
        'Medical
        Contact.SetValue("MBFNumber", txtMBFMemberNO.Text)
        Contact.SetValue("MBFDependantCode", txtMBFDependantCode.Text)
        Contact.SetValue("HouseDoctor", txtMBFDoctorName.Text)
        Contact.SetValue("ReferredBy", txtMBFReferredBy.Text)
        Contact.SetValue("ReferredReason", txtMBFReferredReason.Text)
        Contact.SetValue("MBFMainMemberSurname", txtMBFMMSurname.Text)
        Contact.SetValue("MBFMainMemberNames", txtMBFMMNames.Text)
        Contact.SetValue("MBFMainMemberTel", txtMBFMMTel.Text)
        Contact.SetValue("MBFMainMemberCell", txtMBFMMCell.Text)
        Contact.SetValue("MBFMainMemberID", txtMBFMMId.Text)
        Contact.SetValue("MBFMainMemberEmployer", txtMBFMMEmpl.Text)
        Contact.SetValue("MBFMainMemberEmployerTel", txtMBFMMEmplTel.Text)

        ' A combo with no selection leaves its stored value unchanged rather than clearing it. The
        ' selected item's Key is stored, not its display text.
        If cboTitle.SelectedItem IsNot Nothing Then Contact.SetValue("Title", cboTitle.SelectedItem.Key)
        If cboLanguage.SelectedItem IsNot Nothing Then Contact.SetValue("Language", cboLanguage.SelectedItem.Key)
        If cboMaritalStatus.SelectedItem IsNot Nothing Then Contact.SetValue("MaritalStatus", cboMaritalStatus.SelectedItem.Key)
        If cboMedicalAid.SelectedItem IsNot Nothing Then Contact.SetValue("MBF", cboMedicalAid.SelectedItem.Key)

        ' If Save throws, the lines below are not reached and the dialog stays open.
        Contact.Save()
        DialogResult = DialogResult.OK
        Close()
    End Sub


    ''' <summary>
    ''' Closes without copying the controls back. Interactions, messages and transactions that other
    ''' handlers already saved stay saved.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

#Region " Groups "
    ''' <summary>
    ''' The picked group is built from this contact's GUID and the chosen Description. It is added
    ''' to Contact.Groups in memory only; nothing is saved here.
    ''' </summary>
    Private Sub cmdAddMembership_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddMembership.Click
        Dim P As New F_PickGroup
        Dim G As C_Group
        If P.ShowDialog = DialogResult.OK Then

            G = New C_Group(Me.ContactGUID, P.Description)
            Me.Contact.Groups.Items.Add(G)
            ShowGroups()
        End If
    End Sub

    Private Sub cmdRemoveMembership_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveMembership.Click

        ' Deletes through the grid, which ShowGroups bound to Contact.Groups.Items. The grid is
        ' rebuilt only while groups remain.
        tgGroups.Delete(tgGroups.Row)
        If Contact.Groups.Items.Count > 0 Then
            ShowGroups()
        End If
    End Sub

#End Region

#Region " Documents "
    Private Sub cmdAddDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddDoc.Click
        Using F As New OpenFileDialog
            F.Title = "Select document"
            If F.ShowDialog = DialogResult.OK Then
                ' Only the path is kept, in txtDocument, and it reaches Contact when OK is
                ' pressed.
                Me.txtDocument.Text = F.FileName
            End If
        End Using
    End Sub

    Private Sub cmdViewDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewDoc.Click
        ' Wrapping the path in double quotes passes a path with spaces as a single file name to
        ' the shell, which opens it with its associated program.
        Process.Start("""" & txtDocument.Text & """")
    End Sub

#End Region

#Region " Repeating Messages "
    ''' <summary>
    ''' Builds a new message from the contact's stored values, not from unsaved text boxes. It is
    ''' saved only if the dialog returns OK, and then the message list and its grid are reloaded.
    ''' </summary>
    Private Sub cmdAddMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddMessage.Click
        Dim M As C_RepeatingMessage
        Dim F As F_RepeatingMessage

        M = New C_RepeatingMessage
        M.MessageGUID = Guid.NewGuid
        ' A new, unsaved contact has its GUID from C_Contact's constructor, so this parses too.
        M.ContactGUID = New Guid(Me.Contact.GetValue("ContactGUID").ToString())
        ' The recipient is formatted as "Surname, FirstName" from the stored fields.
        M.RecipientName = Contact.GetValue("Surname") & ", " & Contact.GetValue("FirstName")
        M.CellPhone = Contact.GetValue("CellPhone")
        M.Tag = True
        F = New F_RepeatingMessage
        F.Message = M
        If F.ShowDialog() = Windows.Forms.DialogResult.OK Then
            M.Save()
            Me.Contact.RepeatMessages.Refresh()
            Me.ShowMessages()
        End If
        ' A form opened with ShowDialog is not disposed when it closes, so it is disposed here
        ' whichever button was chosen.
        F.Dispose()
    End Sub

    Private Sub cmdDeleteMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteMessage.Click
        Dim GMessageGUID As New Guid
        Dim M As C_RepeatingMessage

        ' Column 0 of the selected row holds the message GUID. The record is loaded by that GUID
        ' and deleted, then the list and grid are reloaded.
        If tgMessages.Row > -1 Then
            GMessageGUID = tgMessages(tgMessages.Row, 0)
            M = New C_RepeatingMessage(GMessageGUID)
            M.Delete()
            Me.Contact.RepeatMessages.Refresh()
            Me.ShowMessages()
        End If
    End Sub

    Private Sub cmdEditMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditMessage.Click
        Dim F As F_RepeatingMessage
        Dim M As C_RepeatingMessage
        Dim GMessageGUID As New Guid

        ' Row is -1 when nothing is selected, as in the delete handler.
        If tgMessages.Row = -1 Then Exit Sub
        GMessageGUID = tgMessages(tgMessages.Row, 0)
        ' The dialog edits a copy freshly loaded by GUID, not the object bound to the grid, so the
        ' grid changes only after RepeatMessages.Refresh.
        M = New C_RepeatingMessage(GMessageGUID)
        F = New F_RepeatingMessage
        F.Message = M

        If F.ShowDialog() = Windows.Forms.DialogResult.OK Then
            M.Save()
            Me.Contact.RepeatMessages.Refresh()
            Me.ShowMessages()
        End If
        F.Dispose()
    End Sub

#End Region

#Region " Interactions "
    Private Sub cmdInteractionAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInteractionAdd.Click
        Dim I As New C_Interaction
        Dim F As New F_Interaction

        I.SetValue("ContactGUID", ContactGUID)
        F.Interaction = I
        F.Contact = Contact
        If F.ShowDialog = DialogResult.OK Then
            Contact.Interactions.Items.Add(I, I.GetValue("InteractionGUID").ToString)
            Contact.Interactions.Save()
            Contact.Interactions.Refresh()
            ShowInteractions()
        End If
    End Sub

    Private Sub cmdInteractionEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInteractionEdit.Click
        If Contact.Interactions.Items.Count = 0 Then Exit Sub
        Dim F As New F_Interaction

        ' Column 0 of the selected row is used as the key into Interactions.Items, so the grid's
        ' first column must hold that key.
        F.Interaction = Contact.Interactions.Items(tgInteractions(tgInteractions.Row, 0))
        F.Contact = Contact
        If F.ShowDialog = DialogResult.OK Then
            ' F_Interaction received the whole Contact, so both transactions and interactions are
            ' saved and refreshed, and both grids are rebuilt.
            Contact.Interactions.Save()
            Contact.Interactions.Refresh()
            Contact.Transactions.Save()
            Contact.Transactions.Refresh()
            ShowInteractions()
            ShowTransactions()
        End If
    End Sub

    Private Sub cmdInteractionDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInteractionDelete.Click
        If Contact.Interactions.Items.Count = 0 Then Exit Sub
        Dim I As C_Interaction

        ' The prompt shows the interaction's Detail; nothing changes unless the user answers Yes.
        I = CType(Contact.Interactions.Items(tgInteractions(tgInteractions.Row, 0)), C_Interaction)
        If MessageBox.Show("Ok to delete " & I.Detail, "Delete Interaction", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Contact.Interactions.Items.Remove(I.InteractionGUID)
            Contact.Interactions.Save()
            ShowInteractions()
            ' A transaction stored under the same GUID key as the interaction is removed too, when
            ' one exists, before transactions are saved and reloaded.
            If Contact.Transactions.Items.Contains(I.InteractionGUID) Then Contact.Transactions.Items.Remove(I.InteractionGUID)
            Contact.Transactions.Save()
            Contact.Transactions.Refresh()
            ShowTransactions()
        End If

    End Sub

    Private Sub tgInteractions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tgInteractions.DoubleClick
        ' Double-click reuses the edit handler, including its check for an empty list.
        cmdInteractionEdit_Click(Me, New EventArgs)
    End Sub
#End Region

#Region " Invoices "
    Private Sub cmdInvoiceAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvoiceAdd.Click
        Dim F As New F_Transaction
        Dim T As New C_Transaction

        ' T takes the contact's stored GUID as it is. On OK, T is added under its TransactionGUID
        ' key, then saved and reloaded.
        T.ContactGUID = Contact.GetValue("ContactGUID")
        F.Transaction = T
        If F.ShowDialog = DialogResult.OK Then
            Contact.Transactions.Items.Add(T, T.TransactionGUID)
            Contact.Transactions.Save()
            Contact.Transactions.Refresh()
            ShowTransactions()
        End If
    End Sub

    Private Sub cmdInvoiceDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvoiceDelete.Click
        If Contact.Transactions.Items.Count = 0 Then Exit Sub
        Dim T As C_Transaction

        ' Column 0 of tgAccount's selected row is the key used both to fetch T for the prompt and
        ' to remove it.
        T = CType(Contact.Transactions.Items(tgAccount(tgAccount.Row, 0)), C_Transaction)
        If MessageBox.Show("Ok to delete " & T.DocNo, "Delete transaction", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Contact.Transactions.Items.Remove(tgAccount(tgAccount.Row, 0))
            Contact.Transactions.Save()
            ShowTransactions()
        End If
    End Sub
#End Region

#Region " Shows "
    ''' <summary>
    ''' Shows only the Description column by hiding every column, then making Description visible
    ''' and read-only. With no groups the grid is left as it was.
    ''' </summary>
    Private Sub ShowGroups()
        If Contact.Groups.Items.Count > 0 Then
            tgGroups.DataSource = Contact.Groups.Items
            tgGroups.Rebind(False)

            For Each C As C1.Win.C1TrueDBGrid.C1DisplayColumn In tgGroups.Splits(0).DisplayColumns
                C.Visible = False
            Next

            'Show Description only
            tgGroups.Splits(0).DisplayColumns("Description").Visible = True
            tgGroups.Splits(0).DisplayColumns("Description").Locked = True
            tgGroups.Splits(0).MarqueeStyle = C1.Win.C1TrueDBGrid.MarqueeEnum.HighlightRow
            tgGroups.Splits(0).ExtendRightColumn = True

        End If
    End Sub

    Private Sub ShowMessages()
        Try
            ' Clearing DataSource first means a contact with no messages shows an empty grid
            ' rather than the previous contact's rows.
            tgMessages.DataSource = Nothing
            If Contact.RepeatMessages.Items.Count > 0 Then
                With tgMessages
                    'Set datasource from contact's collection
                    .DataSource = Contact.RepeatMessages.Items

                    'hide columns to be hidden
                    .Splits(0).DisplayColumns(0).Visible = False
                    ' Columns are addressed by position, so this layout depends on the order of
                    ' the message item's properties. Any exception is caught and ignored, and the
                    ' grid stays as far as it got.
                    .Splits(0).DisplayColumns(1).Visible = False
                    .Splits(0).DisplayColumns(3).Visible = False
                    .Splits(0).DisplayColumns(7).Visible = False
                    .Splits(0).DisplayColumns(8).Visible = False
                    .ExtendRightColumn = True

                    'show columns with captions
                    .Splits(0).DisplayColumns(2).Width = 50
                    .Columns(2).Caption = "Active"
                    .Splits(0).DisplayColumns(4).Width = 220
                    .Splits(0).DisplayColumns(5).Width = 50
                    .Columns(6).Caption = "Next send date"
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ShowInteractions()
        Try
            tgInteractions.DataSource = Nothing
            If Contact.Interactions.Items.Count > 0 Then
                ' Binds a DataTable built by the Interactions collection rather than the item
                ' objects. Columns 0 and 1 are hidden, and column 2 is right-aligned and captioned
                ' Date.
                tgInteractions.DataSource = Contact.Interactions.GetInteractionsAsDatatable
                With tgInteractions
                    'extend columns to right
                    .ExtendRightColumn = True
                    .Splits(0).DisplayColumns(0).Visible = False
                    .Splits(0).DisplayColumns(1).Visible = False
                    .Splits(0).DisplayColumns(2).Width = 80
                    .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Splits(0).DisplayColumns(2).DataColumn.Caption = "Date"
                    .Splits(0).DisplayColumns(3).Width = 100
                    .Splits(0).DisplayColumns(4).Width = 250
                End With
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ShowTransactions()
        Try
            tgAccount.DataSource = Nothing
            If Contact.Transactions.Items.Count > 0 Then
                ' Same pattern as ShowInteractions, with a table from Transactions and seven
                ' positional columns.
                tgAccount.DataSource = Contact.Transactions.GetItemsAsDatatable
                With tgAccount
                    .Splits(0).DisplayColumns(0).Visible = False
                    .Splits(0).DisplayColumns(1).Visible = False
                    .Splits(0).DisplayColumns(2).Width = 80
                    .Splits(0).DisplayColumns(2).Style.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Splits(0).DisplayColumns(2).HeadingStyle.HorizontalAlignment = C1.Win.C1TrueDBGrid.AlignHorzEnum.Far
                    .Splits(0).DisplayColumns(2).DataColumn.Caption = "Date"
                    .Splits(0).DisplayColumns(3).Width = 120
                    .Splits(0).DisplayColumns(4).Width = 100
                    .Splits(0).DisplayColumns(5).Width = 200
                    .Splits(0).DisplayColumns(6).Width = 100
                    .Columns(6).NumberFormat = "Currency"
                    .ExtendRightColumn = True
                    ' The footer under the amount column shows the balance as at today from
                    ' GetBalanceAsAt, formatted as currency for the current culture.
                    .Columns(6).FooterText = Format(Contact.Transactions.GetBalanceAsAt(Today), "Currency")
                End With
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Makes a thumbnail from the stored picture path. The width limit of 72 is checked first; the
    ''' height limit of 97 applies only when the width is already 72 or less. For example, 144x194
    ''' gives a factor of 0.5 and a 72x97 image, and 60x194 gives 0.5 by height and a 30x97 image.
    ''' </summary>
    Private Sub LoadMyPic()
        Dim BMPpicBIGPhoto As Bitmap
        Dim BMPpic As Bitmap
        Dim g As Graphics
        Dim ImgRatio As Single
        Dim ScaleFactor As Single = 1

        Try
            ' A Nothing path shows the box's initial image. A path that cannot be loaded goes to
            ' the Catch instead.
            If Contact.GetValue("PicturePath") Is Nothing Then
                PicPhoto.Image = PicPhoto.InitialImage
            Else
                BMPpicBIGPhoto = New Bitmap(Contact.GetValue("PicturePath").ToString)

                ImgRatio = BMPpicBIGPhoto.Width / BMPpicBIGPhoto.Height

                If BMPpicBIGPhoto.Width > 72 Then
                    ScaleFactor = 72 / BMPpicBIGPhoto.Width
                ElseIf BMPpicBIGPhoto.Height > 97 Then
                    ScaleFactor = 97 / BMPpicBIGPhoto.Height
                End If
                ' CInt rounds the scaled sizes to the nearest whole pixel.
                BMPpic = New Bitmap(CInt(BMPpicBIGPhoto.Width * ScaleFactor), CInt(BMPpicBIGPhoto.Height * ScaleFactor))
                g = Graphics.FromImage(BMPpic)
                g.DrawImage(BMPpicBIGPhoto, 0, 0, BMPpic.Width + 1, BMPpic.Height + 1)
                g.Dispose()
                ' Disposing the full-size bitmap releases its file, so PicPhoto keeps only the
                ' scaled copy.
                BMPpicBIGPhoto.Dispose()
                PicPhoto.Image = BMPpic
            End If
        Catch ex As Exception
            ' Any load failure clears the stored path, so the contact is saved without a photo
            ' unless another one is chosen.
            Contact.SetValue("PicturePath", Nothing)
            PicPhoto.Image = PicPhoto.InitialImage

        End Try


    End Sub

    ''' <summary>
    ''' Choosing a file stores its path, while cancelling clears the stored path and the contact
    ''' loses its photo. LoadMyPic redraws the box in both cases.
    ''' </summary>
    Private Sub PicPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicPhoto.Click
        Dim filePicFile As New OpenFileDialog

        filePicFile.Filter = "Picture files (*.jpg)|*.jpg|Bitmap files (*.bmp)|*.bmp|Windows Meta files (*.wmf)|*.wmf|Icons (*.ico)|*.ico"
        If filePicFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Contact.SetValue("PicturePath", filePicFile.FileName)
        Else
            Contact.SetValue("PicturePath", Nothing)
            PicPhoto.Image = PicPhoto.InitialImage
        End If
        LoadMyPic()
    End Sub

    ''' <summary>
    ''' Empties only the main-member fields; the member number and dependant code are kept.
    ''' </summary>
    Private Sub cmdClearMBFMM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearMBFMM.Click
        txtMBFMMSurname.Text = String.Empty
        txtMBFMMNames.Text = String.Empty
        txtMBFMMCell.Text = String.Empty
        txtMBFMMTel.Text = String.Empty
        txtMBFMMId.Text = String.Empty
        txtMBFMMEmpl.Text = String.Empty
        txtMBFMMEmplTel.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Copies the contact's own details into the main-member fields: home phone goes to member tel,
    ''' company to employer, and business phone to employer tel.
    ''' </summary>
    Private Sub cmdCopyMBFMM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopyMBFMM.Click
        txtMBFMMSurname.Text = txtSurname.Text
        txtMBFMMNames.Text = txtFirstName.Text
        txtMBFMMCell.Text = txtMobile.Text
        txtMBFMMTel.Text = txtHome.Text
        txtMBFMMId.Text = txtIDNumber.Text
        txtMBFMMEmpl.Text = txtCompany.Text
        txtMBFMMEmplTel.Text = txtBus.Text

    End Sub
End Class
