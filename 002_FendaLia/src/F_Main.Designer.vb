Partial Class F_Main
    Inherits C1.Win.C1Ribbon.C1RibbonForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_Main))
        Dim PrintStyle1 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle
        Dim PrintStyle2 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle
        Dim PrintStyle3 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle
        Dim PrintStyle4 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle
        Dim PrintStyle5 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle
        Me.Ribbon = New C1.Win.C1Ribbon.C1Ribbon
        Me.RibbonApplicationMenu1 = New C1.Win.C1Ribbon.RibbonApplicationMenu
        Me.RibbonConfigToolBar1 = New C1.Win.C1Ribbon.RibbonConfigToolBar
        Me.RibbonQat1 = New C1.Win.C1Ribbon.RibbonQat
        Me.rgMessages = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbSMSReceived = New C1.Win.C1Ribbon.RibbonButton
        Me.rbSMSSent = New C1.Win.C1Ribbon.RibbonButton
        Me.rbPrintMessages = New C1.Win.C1Ribbon.RibbonButton
        Me.rbClear = New C1.Win.C1Ribbon.RibbonButton
        Me.rbSend = New C1.Win.C1Ribbon.RibbonButton
        Me.rbMessageFilter = New C1.Win.C1Ribbon.RibbonButton
        Me.rtContacts = New C1.Win.C1Ribbon.RibbonTab
        Me.rgContact = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbNewContact = New C1.Win.C1Ribbon.RibbonButton
        Me.rbEdit = New C1.Win.C1Ribbon.RibbonButton
        Me.rbContactDelete = New C1.Win.C1Ribbon.RibbonButton
        Me.rbPrintContact = New C1.Win.C1Ribbon.RibbonButton
        Me.rbContactAppointment = New C1.Win.C1Ribbon.RibbonButton
        Me.rgTagging = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbTagAll = New C1.Win.C1Ribbon.RibbonButton
        Me.rbUntagAll = New C1.Win.C1Ribbon.RibbonButton
        Me.rbInvertTags = New C1.Win.C1Ribbon.RibbonButton
        Me.rbFilter = New C1.Win.C1Ribbon.RibbonButton
        Me.rbClearFilter = New C1.Win.C1Ribbon.RibbonButton
        Me.rbShowTagged = New C1.Win.C1Ribbon.RibbonButton
        Me.rbAddToGroup = New C1.Win.C1Ribbon.RibbonButton
        Me.rbReload = New C1.Win.C1Ribbon.RibbonButton
        Me.rbDebtors = New C1.Win.C1Ribbon.RibbonButton
        Me.rgLayout = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbSelectColumns = New C1.Win.C1Ribbon.RibbonButton
        Me.rbSaveLayout = New C1.Win.C1Ribbon.RibbonButton
        Me.rbLoadLayout = New C1.Win.C1Ribbon.RibbonButton
        Me.rgContactSend = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbContactSMS = New C1.Win.C1Ribbon.RibbonButton
        Me.rbSendEMail = New C1.Win.C1Ribbon.RibbonButton
        Me.rbWishes = New C1.Win.C1Ribbon.RibbonButton
        Me.rbStandardMessages = New C1.Win.C1Ribbon.RibbonButton
        Me.rgAccounts = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbAccountsPrint = New C1.Win.C1Ribbon.RibbonButton
        Me.rbAccountSummary = New C1.Win.C1Ribbon.RibbonButton
        Me.rtInteractions = New C1.Win.C1Ribbon.RibbonTab
        Me.rgInteraction = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbInteractionEdit = New C1.Win.C1Ribbon.RibbonButton
        Me.rbInteractionDelete = New C1.Win.C1Ribbon.RibbonButton
        Me.rgInteractionsPrint = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbInteractionsPrint = New C1.Win.C1Ribbon.RibbonButton
        Me.rtDiary = New C1.Win.C1Ribbon.RibbonTab
        Me.rgAppointments = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbAddDiary = New C1.Win.C1Ribbon.RibbonButton
        Me.rbEditDiary = New C1.Win.C1Ribbon.RibbonButton
        Me.rbDeleteDiary = New C1.Win.C1Ribbon.RibbonButton
        Me.rbDiaryPrint = New C1.Win.C1Ribbon.RibbonButton
        Me.rgDiaryView = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbDiaryDay = New C1.Win.C1Ribbon.RibbonButton
        Me.rbDiaryWeek = New C1.Win.C1Ribbon.RibbonButton
        Me.rbDiaryMonth = New C1.Win.C1Ribbon.RibbonButton
        Me.rbDiaryList = New C1.Win.C1Ribbon.RibbonButton
        Me.rtMessages = New C1.Win.C1Ribbon.RibbonTab
        Me.rgTemplates = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbViewTemplates = New C1.Win.C1Ribbon.RibbonButton
        Me.rbNewTemplate = New C1.Win.C1Ribbon.RibbonButton
        Me.rbEditTemplate = New C1.Win.C1Ribbon.RibbonButton
        Me.rbDeleteTemplate = New C1.Win.C1Ribbon.RibbonButton
        Me.rgMessageBank = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbMBView = New C1.Win.C1Ribbon.RibbonButton
        Me.rbMBAdd = New C1.Win.C1Ribbon.RibbonButton
        Me.rbMBEdit = New C1.Win.C1Ribbon.RibbonButton
        Me.rbMBDelete = New C1.Win.C1Ribbon.RibbonButton
        Me.rtTools = New C1.Win.C1Ribbon.RibbonTab
        Me.rgDescriptions = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbViewCategories = New C1.Win.C1Ribbon.RibbonButton
        Me.rbNewCategory = New C1.Win.C1Ribbon.RibbonButton
        Me.rbNewGroup = New C1.Win.C1Ribbon.RibbonButton
        Me.rbEditGroup = New C1.Win.C1Ribbon.RibbonButton
        Me.rbDeleteGroup = New C1.Win.C1Ribbon.RibbonButton
        Me.rgCodes = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbEditCodes = New C1.Win.C1Ribbon.RibbonButton
        Me.rbEditProducts = New C1.Win.C1Ribbon.RibbonButton
        Me.rgBulkSMS = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbBulkBalance = New C1.Win.C1Ribbon.RibbonButton
        Me.tbBulkReset = New C1.Win.C1Ribbon.RibbonButton
        Me.rgSystem = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbImport = New C1.Win.C1Ribbon.RibbonButton
        Me.rbCreateBackup = New C1.Win.C1Ribbon.RibbonButton
        Me.rbRestore = New C1.Win.C1Ribbon.RibbonButton
        Me.rbSettings = New C1.Win.C1Ribbon.RibbonButton
        Me.rbUsers = New C1.Win.C1Ribbon.RibbonButton
        Me.rbAbout = New C1.Win.C1Ribbon.RibbonButton
        Me.rgReports = New C1.Win.C1Ribbon.RibbonGroup
        Me.rbWriter = New C1.Win.C1Ribbon.RibbonButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.tslCount = New System.Windows.Forms.ToolStripStatusLabel
        Me.pBar = New System.Windows.Forms.ToolStripProgressBar
        Me.Grid = New C1.Win.C1TrueDBGrid.C1TrueDBGrid
        Me.tvCategories = New System.Windows.Forms.TreeView
        Me.calDiary = New System.Windows.Forms.MonthCalendar
        Me.Schedule = New C1.Win.C1Schedule.C1Schedule
        CType(Me.Ribbon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schedule, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schedule.DataStorage.AppointmentStorage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schedule.DataStorage.CategoryStorage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schedule.DataStorage.ContactStorage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schedule.DataStorage.LabelStorage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schedule.DataStorage.OwnerStorage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schedule.DataStorage.ResourceStorage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Schedule.DataStorage.StatusStorage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Ribbon
        '
        Me.Ribbon.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.Ribbon.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.Ribbon.Location = New System.Drawing.Point(0, 0)
        Me.Ribbon.Name = "Ribbon"
        Me.Ribbon.QatHolder = Me.RibbonQat1
        Me.Ribbon.Size = New System.Drawing.Size(1005, 156)
        Me.Ribbon.Tabs.Add(Me.rtContacts)
        Me.Ribbon.Tabs.Add(Me.rtInteractions)
        Me.Ribbon.Tabs.Add(Me.rtDiary)
        Me.Ribbon.Tabs.Add(Me.rtMessages)
        Me.Ribbon.Tabs.Add(Me.rtTools)
        '
        'RibbonApplicationMenu1
        '
        Me.RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        Me.RibbonApplicationMenu1.SmallImage = CType(resources.GetObject("RibbonApplicationMenu1.SmallImage"), System.Drawing.Image)
        '
        'RibbonConfigToolBar1
        '
        Me.RibbonConfigToolBar1.Name = "RibbonConfigToolBar1"
        '
        'RibbonQat1
        '
        Me.RibbonQat1.HotItemLinks.Add(Me.rgMessages)
        Me.RibbonQat1.Name = "RibbonQat1"
        '
        'rgMessages
        '
        Me.rgMessages.Items.Add(Me.rbSMSReceived)
        Me.rgMessages.Items.Add(Me.rbSMSSent)
        Me.rgMessages.Items.Add(Me.rbPrintMessages)
        Me.rgMessages.Items.Add(Me.rbClear)
        Me.rgMessages.Items.Add(Me.rbSend)
        Me.rgMessages.Items.Add(Me.rbMessageFilter)
        Me.rgMessages.LauncherToolTip = "Message functions"
        Me.rgMessages.Name = "rgMessages"
        Me.rgMessages.Text = "Messages"
        '
        'rbSMSReceived
        '
        Me.rbSMSReceived.LargeImage = CType(resources.GetObject("rbSMSReceived.LargeImage"), System.Drawing.Image)
        Me.rbSMSReceived.Name = "rbSMSReceived"
        Me.rbSMSReceived.SmallImage = CType(resources.GetObject("rbSMSReceived.SmallImage"), System.Drawing.Image)
        Me.rbSMSReceived.Text = "Received"
        Me.rbSMSReceived.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbSMSSent
        '
        Me.rbSMSSent.LargeImage = CType(resources.GetObject("rbSMSSent.LargeImage"), System.Drawing.Image)
        Me.rbSMSSent.Name = "rbSMSSent"
        Me.rbSMSSent.SmallImage = CType(resources.GetObject("rbSMSSent.SmallImage"), System.Drawing.Image)
        Me.rbSMSSent.Text = "Sent"
        Me.rbSMSSent.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbPrintMessages
        '
        Me.rbPrintMessages.Enabled = False
        Me.rbPrintMessages.LargeImage = CType(resources.GetObject("rbPrintMessages.LargeImage"), System.Drawing.Image)
        Me.rbPrintMessages.Name = "rbPrintMessages"
        Me.rbPrintMessages.SmallImage = CType(resources.GetObject("rbPrintMessages.SmallImage"), System.Drawing.Image)
        Me.rbPrintMessages.Text = "Print"
        Me.rbPrintMessages.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbPrintMessages.ToolTip = "Print message listing"
        '
        'rbClear
        '
        Me.rbClear.Enabled = False
        Me.rbClear.LargeImage = CType(resources.GetObject("rbClear.LargeImage"), System.Drawing.Image)
        Me.rbClear.Name = "rbClear"
        Me.rbClear.SmallImage = CType(resources.GetObject("rbClear.SmallImage"), System.Drawing.Image)
        Me.rbClear.Text = "Clear"
        Me.rbClear.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbSend
        '
        Me.rbSend.LargeImage = CType(resources.GetObject("rbSend.LargeImage"), System.Drawing.Image)
        Me.rbSend.Name = "rbSend"
        Me.rbSend.SmallImage = CType(resources.GetObject("rbSend.SmallImage"), System.Drawing.Image)
        Me.rbSend.Text = "Send"
        Me.rbSend.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbMessageFilter
        '
        Me.rbMessageFilter.LargeImage = CType(resources.GetObject("rbMessageFilter.LargeImage"), System.Drawing.Image)
        Me.rbMessageFilter.Name = "rbMessageFilter"
        Me.rbMessageFilter.SmallImage = CType(resources.GetObject("rbMessageFilter.SmallImage"), System.Drawing.Image)
        Me.rbMessageFilter.Text = "Filter"
        Me.rbMessageFilter.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rtContacts
        '
        Me.rtContacts.Groups.Add(Me.rgContact)
        Me.rtContacts.Groups.Add(Me.rgTagging)
        Me.rtContacts.Groups.Add(Me.rgLayout)
        Me.rtContacts.Groups.Add(Me.rgContactSend)
        Me.rtContacts.Groups.Add(Me.rgAccounts)
        Me.rtContacts.Image = CType(resources.GetObject("rtContacts.Image"), System.Drawing.Image)
        Me.rtContacts.Name = "rtContacts"
        Me.rtContacts.Text = "Contacts"
        Me.rtContacts.ToolTip = "Work with contacts"
        '
        'rgContact
        '
        Me.rgContact.Items.Add(Me.rbNewContact)
        Me.rgContact.Items.Add(Me.rbEdit)
        Me.rgContact.Items.Add(Me.rbContactDelete)
        Me.rgContact.Items.Add(Me.rbPrintContact)
        Me.rgContact.Items.Add(Me.rbContactAppointment)
        Me.rgContact.LauncherToolTip = "Contact functions"
        Me.rgContact.Name = "rgContact"
        Me.rgContact.Text = "Contact"
        '
        'rbNewContact
        '
        Me.rbNewContact.LargeImage = CType(resources.GetObject("rbNewContact.LargeImage"), System.Drawing.Image)
        Me.rbNewContact.Name = "rbNewContact"
        Me.rbNewContact.SmallImage = CType(resources.GetObject("rbNewContact.SmallImage"), System.Drawing.Image)
        Me.rbNewContact.Text = "New"
        Me.rbNewContact.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbNewContact.ToolTip = "Create a new contact"
        '
        'rbEdit
        '
        Me.rbEdit.LargeImage = CType(resources.GetObject("rbEdit.LargeImage"), System.Drawing.Image)
        Me.rbEdit.Name = "rbEdit"
        Me.rbEdit.SmallImage = CType(resources.GetObject("rbEdit.SmallImage"), System.Drawing.Image)
        Me.rbEdit.Text = "Edit"
        Me.rbEdit.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbEdit.ToolTip = "Modify selected contact"
        '
        'rbContactDelete
        '
        Me.rbContactDelete.LargeImage = CType(resources.GetObject("rbContactDelete.LargeImage"), System.Drawing.Image)
        Me.rbContactDelete.Name = "rbContactDelete"
        Me.rbContactDelete.SmallImage = CType(resources.GetObject("rbContactDelete.SmallImage"), System.Drawing.Image)
        Me.rbContactDelete.Text = "Delete"
        Me.rbContactDelete.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbContactDelete.ToolTip = "Delete the selected contact"
        '
        'rbPrintContact
        '
        Me.rbPrintContact.LargeImage = CType(resources.GetObject("rbPrintContact.LargeImage"), System.Drawing.Image)
        Me.rbPrintContact.Name = "rbPrintContact"
        Me.rbPrintContact.SmallImage = CType(resources.GetObject("rbPrintContact.SmallImage"), System.Drawing.Image)
        Me.rbPrintContact.Text = "Print"
        Me.rbPrintContact.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbPrintContact.ToolTip = "Print contents displayed contacts"
        '
        'rbContactAppointment
        '
        Me.rbContactAppointment.LargeImage = CType(resources.GetObject("rbContactAppointment.LargeImage"), System.Drawing.Image)
        Me.rbContactAppointment.Name = "rbContactAppointment"
        Me.rbContactAppointment.SmallImage = CType(resources.GetObject("rbContactAppointment.SmallImage"), System.Drawing.Image)
        Me.rbContactAppointment.Text = "Create appointment"
        Me.rbContactAppointment.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rgTagging
        '
        Me.rgTagging.Items.Add(Me.rbTagAll)
        Me.rgTagging.Items.Add(Me.rbUntagAll)
        Me.rgTagging.Items.Add(Me.rbInvertTags)
        Me.rgTagging.Items.Add(Me.rbFilter)
        Me.rgTagging.Items.Add(Me.rbClearFilter)
        Me.rgTagging.Items.Add(Me.rbShowTagged)
        Me.rgTagging.Items.Add(Me.rbAddToGroup)
        Me.rgTagging.Items.Add(Me.rbReload)
        Me.rgTagging.Items.Add(Me.rbDebtors)
        Me.rgTagging.LauncherToolTip = "Tag, untag and filter data"
        Me.rgTagging.Name = "rgTagging"
        Me.rgTagging.Text = "Tagging && Filter"
        '
        'rbTagAll
        '
        Me.rbTagAll.Name = "rbTagAll"
        Me.rbTagAll.SmallImage = CType(resources.GetObject("rbTagAll.SmallImage"), System.Drawing.Image)
        Me.rbTagAll.Text = "Tag all"
        Me.rbTagAll.ToolTip = "Mark all contacts in list"
        '
        'rbUntagAll
        '
        Me.rbUntagAll.Name = "rbUntagAll"
        Me.rbUntagAll.SmallImage = CType(resources.GetObject("rbUntagAll.SmallImage"), System.Drawing.Image)
        Me.rbUntagAll.Text = "Untag all"
        Me.rbUntagAll.ToolTip = "Unmark all contacts in list"
        '
        'rbInvertTags
        '
        Me.rbInvertTags.Name = "rbInvertTags"
        Me.rbInvertTags.SmallImage = CType(resources.GetObject("rbInvertTags.SmallImage"), System.Drawing.Image)
        Me.rbInvertTags.Text = "Invert tags"
        Me.rbInvertTags.ToolTip = "Switch the markings of contacts in list"
        '
        'rbFilter
        '
        Me.rbFilter.Name = "rbFilter"
        Me.rbFilter.SmallImage = CType(resources.GetObject("rbFilter.SmallImage"), System.Drawing.Image)
        Me.rbFilter.Text = "Filter"
        '
        'rbClearFilter
        '
        Me.rbClearFilter.Name = "rbClearFilter"
        Me.rbClearFilter.SmallImage = CType(resources.GetObject("rbClearFilter.SmallImage"), System.Drawing.Image)
        Me.rbClearFilter.Text = "Show all"
        '
        'rbShowTagged
        '
        Me.rbShowTagged.Name = "rbShowTagged"
        Me.rbShowTagged.SmallImage = CType(resources.GetObject("rbShowTagged.SmallImage"), System.Drawing.Image)
        Me.rbShowTagged.Text = "Show tagged"
        '
        'rbAddToGroup
        '
        Me.rbAddToGroup.Name = "rbAddToGroup"
        Me.rbAddToGroup.SmallImage = CType(resources.GetObject("rbAddToGroup.SmallImage"), System.Drawing.Image)
        Me.rbAddToGroup.Text = "Add to group"
        '
        'rbReload
        '
        Me.rbReload.Name = "rbReload"
        Me.rbReload.SmallImage = CType(resources.GetObject("rbReload.SmallImage"), System.Drawing.Image)
        Me.rbReload.Text = "Reload"
        '
        'rbDebtors
        '
        Me.rbDebtors.Name = "rbDebtors"
        Me.rbDebtors.SmallImage = CType(resources.GetObject("rbDebtors.SmallImage"), System.Drawing.Image)
        Me.rbDebtors.Text = "Debtors only"
        '
        'rgLayout
        '
        Me.rgLayout.Items.Add(Me.rbSelectColumns)
        Me.rgLayout.Items.Add(Me.rbSaveLayout)
        Me.rgLayout.Items.Add(Me.rbLoadLayout)
        Me.rgLayout.LauncherToolTip = "Table layout functions"
        Me.rgLayout.Name = "rgLayout"
        Me.rgLayout.Text = "Table layout"
        '
        'rbSelectColumns
        '
        Me.rbSelectColumns.Name = "rbSelectColumns"
        Me.rbSelectColumns.SmallImage = CType(resources.GetObject("rbSelectColumns.SmallImage"), System.Drawing.Image)
        Me.rbSelectColumns.Text = "Edit"
        Me.rbSelectColumns.ToolTip = "Select columns to display"
        '
        'rbSaveLayout
        '
        Me.rbSaveLayout.Name = "rbSaveLayout"
        Me.rbSaveLayout.SmallImage = CType(resources.GetObject("rbSaveLayout.SmallImage"), System.Drawing.Image)
        Me.rbSaveLayout.Text = "Save"
        Me.rbSaveLayout.ToolTip = "Save the currrent table layout"
        '
        'rbLoadLayout
        '
        Me.rbLoadLayout.Name = "rbLoadLayout"
        Me.rbLoadLayout.SmallImage = CType(resources.GetObject("rbLoadLayout.SmallImage"), System.Drawing.Image)
        Me.rbLoadLayout.Text = "Load"
        Me.rbLoadLayout.ToolTip = "Apply a saved table layout"
        '
        'rgContactSend
        '
        Me.rgContactSend.Items.Add(Me.rbContactSMS)
        Me.rgContactSend.Items.Add(Me.rbSendEMail)
        Me.rgContactSend.Items.Add(Me.rbWishes)
        Me.rgContactSend.Items.Add(Me.rbStandardMessages)
        Me.rgContactSend.LauncherToolTip = "Send SMS or E-Mail"
        Me.rgContactSend.Name = "rgContactSend"
        Me.rgContactSend.Text = "Send"
        '
        'rbContactSMS
        '
        Me.rbContactSMS.LargeImage = CType(resources.GetObject("rbContactSMS.LargeImage"), System.Drawing.Image)
        Me.rbContactSMS.Name = "rbContactSMS"
        Me.rbContactSMS.SmallImage = CType(resources.GetObject("rbContactSMS.SmallImage"), System.Drawing.Image)
        Me.rbContactSMS.Text = "SMS"
        Me.rbContactSMS.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbContactSMS.ToolTip = "Send SMS message to tagged contacts"
        '
        'rbSendEMail
        '
        Me.rbSendEMail.LargeImage = CType(resources.GetObject("rbSendEMail.LargeImage"), System.Drawing.Image)
        Me.rbSendEMail.Name = "rbSendEMail"
        Me.rbSendEMail.SmallImage = CType(resources.GetObject("rbSendEMail.SmallImage"), System.Drawing.Image)
        Me.rbSendEMail.Text = "E-Mail"
        Me.rbSendEMail.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbSendEMail.ToolTip = "Send E-Mail message to tagged contacts"
        '
        'rbWishes
        '
        Me.rbWishes.LargeImage = CType(resources.GetObject("rbWishes.LargeImage"), System.Drawing.Image)
        Me.rbWishes.Name = "rbWishes"
        Me.rbWishes.SmallImage = CType(resources.GetObject("rbWishes.SmallImage"), System.Drawing.Image)
        Me.rbWishes.Text = "Birthday wishes"
        Me.rbWishes.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbWishes.ToolTip = "Send Birthday SMS message to tagged contacts"
        '
        'rbStandardMessages
        '
        Me.rbStandardMessages.LargeImage = CType(resources.GetObject("rbStandardMessages.LargeImage"), System.Drawing.Image)
        Me.rbStandardMessages.Name = "rbStandardMessages"
        Me.rbStandardMessages.SmallImage = CType(resources.GetObject("rbStandardMessages.SmallImage"), System.Drawing.Image)
        Me.rbStandardMessages.Text = "Standard messages"
        Me.rbStandardMessages.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbStandardMessages.ToolTip = "Send daily standard SMS message to tagged contacts"
        '
        'rgAccounts
        '
        Me.rgAccounts.Items.Add(Me.rbAccountsPrint)
        Me.rgAccounts.Items.Add(Me.rbAccountSummary)
        Me.rgAccounts.Name = "rgAccounts"
        Me.rgAccounts.Text = "Accounts"
        '
        'rbAccountsPrint
        '
        Me.rbAccountsPrint.Name = "rbAccountsPrint"
        Me.rbAccountsPrint.SmallImage = CType(resources.GetObject("rbAccountsPrint.SmallImage"), System.Drawing.Image)
        Me.rbAccountsPrint.Text = "Print statements"
        '
        'rbAccountSummary
        '
        Me.rbAccountSummary.Name = "rbAccountSummary"
        Me.rbAccountSummary.SmallImage = CType(resources.GetObject("rbAccountSummary.SmallImage"), System.Drawing.Image)
        Me.rbAccountSummary.Text = "Summary report"
        '
        'rtInteractions
        '
        Me.rtInteractions.Groups.Add(Me.rgInteraction)
        Me.rtInteractions.Groups.Add(Me.rgInteractionsPrint)
        Me.rtInteractions.Name = "rtInteractions"
        Me.rtInteractions.Text = "Interactions"
        '
        'rgInteraction
        '
        Me.rgInteraction.Items.Add(Me.rbInteractionEdit)
        Me.rgInteraction.Items.Add(Me.rbInteractionDelete)
        Me.rgInteraction.Name = "rgInteraction"
        Me.rgInteraction.Text = "Interaction"
        '
        'rbInteractionEdit
        '
        Me.rbInteractionEdit.LargeImage = CType(resources.GetObject("rbInteractionEdit.LargeImage"), System.Drawing.Image)
        Me.rbInteractionEdit.Name = "rbInteractionEdit"
        Me.rbInteractionEdit.SmallImage = CType(resources.GetObject("rbInteractionEdit.SmallImage"), System.Drawing.Image)
        Me.rbInteractionEdit.Text = "Edit"
        Me.rbInteractionEdit.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbInteractionEdit.ToolTip = "Modify selected contact"
        '
        'rbInteractionDelete
        '
        Me.rbInteractionDelete.LargeImage = CType(resources.GetObject("rbInteractionDelete.LargeImage"), System.Drawing.Image)
        Me.rbInteractionDelete.Name = "rbInteractionDelete"
        Me.rbInteractionDelete.SmallImage = CType(resources.GetObject("rbInteractionDelete.SmallImage"), System.Drawing.Image)
        Me.rbInteractionDelete.Text = "Delete"
        Me.rbInteractionDelete.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbInteractionDelete.ToolTip = "Delete the selected contact"
        '
        'rgInteractionsPrint
        '
        Me.rgInteractionsPrint.Items.Add(Me.rbInteractionsPrint)
        Me.rgInteractionsPrint.Name = "rgInteractionsPrint"
        Me.rgInteractionsPrint.Text = "Group"
        '
        'rbInteractionsPrint
        '
        Me.rbInteractionsPrint.LargeImage = CType(resources.GetObject("rbInteractionsPrint.LargeImage"), System.Drawing.Image)
        Me.rbInteractionsPrint.Name = "rbInteractionsPrint"
        Me.rbInteractionsPrint.SmallImage = CType(resources.GetObject("rbInteractionsPrint.SmallImage"), System.Drawing.Image)
        Me.rbInteractionsPrint.Text = "Print"
        Me.rbInteractionsPrint.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rtDiary
        '
        Me.rtDiary.Groups.Add(Me.rgAppointments)
        Me.rtDiary.Groups.Add(Me.rgDiaryView)
        Me.rtDiary.Name = "rtDiary"
        Me.rtDiary.Text = "Diary"
        '
        'rgAppointments
        '
        Me.rgAppointments.Items.Add(Me.rbAddDiary)
        Me.rgAppointments.Items.Add(Me.rbEditDiary)
        Me.rgAppointments.Items.Add(Me.rbDeleteDiary)
        Me.rgAppointments.Items.Add(Me.rbDiaryPrint)
        Me.rgAppointments.Name = "rgAppointments"
        Me.rgAppointments.Text = "Appointments"
        '
        'rbAddDiary
        '
        Me.rbAddDiary.LargeImage = CType(resources.GetObject("rbAddDiary.LargeImage"), System.Drawing.Image)
        Me.rbAddDiary.Name = "rbAddDiary"
        Me.rbAddDiary.SmallImage = CType(resources.GetObject("rbAddDiary.SmallImage"), System.Drawing.Image)
        Me.rbAddDiary.Text = "New"
        Me.rbAddDiary.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbEditDiary
        '
        Me.rbEditDiary.LargeImage = CType(resources.GetObject("rbEditDiary.LargeImage"), System.Drawing.Image)
        Me.rbEditDiary.Name = "rbEditDiary"
        Me.rbEditDiary.SmallImage = CType(resources.GetObject("rbEditDiary.SmallImage"), System.Drawing.Image)
        Me.rbEditDiary.Text = "Edit"
        Me.rbEditDiary.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbDeleteDiary
        '
        Me.rbDeleteDiary.LargeImage = CType(resources.GetObject("rbDeleteDiary.LargeImage"), System.Drawing.Image)
        Me.rbDeleteDiary.Name = "rbDeleteDiary"
        Me.rbDeleteDiary.SmallImage = CType(resources.GetObject("rbDeleteDiary.SmallImage"), System.Drawing.Image)
        Me.rbDeleteDiary.Text = "Delete"
        Me.rbDeleteDiary.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbDiaryPrint
        '
        Me.rbDiaryPrint.LargeImage = CType(resources.GetObject("rbDiaryPrint.LargeImage"), System.Drawing.Image)
        Me.rbDiaryPrint.Name = "rbDiaryPrint"
        Me.rbDiaryPrint.SmallImage = CType(resources.GetObject("rbDiaryPrint.SmallImage"), System.Drawing.Image)
        Me.rbDiaryPrint.Text = "Print diary"
        Me.rbDiaryPrint.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rgDiaryView
        '
        Me.rgDiaryView.Items.Add(Me.rbDiaryDay)
        Me.rgDiaryView.Items.Add(Me.rbDiaryWeek)
        Me.rgDiaryView.Items.Add(Me.rbDiaryMonth)
        Me.rgDiaryView.Items.Add(Me.rbDiaryList)
        Me.rgDiaryView.Name = "rgDiaryView"
        Me.rgDiaryView.Text = "Group"
        '
        'rbDiaryDay
        '
        Me.rbDiaryDay.Name = "rbDiaryDay"
        Me.rbDiaryDay.SmallImage = CType(resources.GetObject("rbDiaryDay.SmallImage"), System.Drawing.Image)
        Me.rbDiaryDay.Text = "Day"
        '
        'rbDiaryWeek
        '
        Me.rbDiaryWeek.Name = "rbDiaryWeek"
        Me.rbDiaryWeek.SmallImage = CType(resources.GetObject("rbDiaryWeek.SmallImage"), System.Drawing.Image)
        Me.rbDiaryWeek.Text = "Week"
        '
        'rbDiaryMonth
        '
        Me.rbDiaryMonth.Name = "rbDiaryMonth"
        Me.rbDiaryMonth.SmallImage = CType(resources.GetObject("rbDiaryMonth.SmallImage"), System.Drawing.Image)
        Me.rbDiaryMonth.Text = "Month"
        '
        'rbDiaryList
        '
        Me.rbDiaryList.Name = "rbDiaryList"
        Me.rbDiaryList.SmallImage = CType(resources.GetObject("rbDiaryList.SmallImage"), System.Drawing.Image)
        Me.rbDiaryList.Text = "List"
        '
        'rtMessages
        '
        Me.rtMessages.Groups.Add(Me.rgMessages)
        Me.rtMessages.Groups.Add(Me.rgTemplates)
        Me.rtMessages.Groups.Add(Me.rgMessageBank)
        Me.rtMessages.Image = CType(resources.GetObject("rtMessages.Image"), System.Drawing.Image)
        Me.rtMessages.Name = "rtMessages"
        Me.rtMessages.Text = "Messages"
        Me.rtMessages.ToolTip = "Message functions"
        '
        'rgTemplates
        '
        Me.rgTemplates.Items.Add(Me.rbViewTemplates)
        Me.rgTemplates.Items.Add(Me.rbNewTemplate)
        Me.rgTemplates.Items.Add(Me.rbEditTemplate)
        Me.rgTemplates.Items.Add(Me.rbDeleteTemplate)
        Me.rgTemplates.LauncherToolTip = "Predefined message templates"
        Me.rgTemplates.Name = "rgTemplates"
        Me.rgTemplates.Text = "Templates"
        '
        'rbViewTemplates
        '
        Me.rbViewTemplates.LargeImage = CType(resources.GetObject("rbViewTemplates.LargeImage"), System.Drawing.Image)
        Me.rbViewTemplates.Name = "rbViewTemplates"
        Me.rbViewTemplates.SmallImage = CType(resources.GetObject("rbViewTemplates.SmallImage"), System.Drawing.Image)
        Me.rbViewTemplates.Text = "View"
        Me.rbViewTemplates.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbNewTemplate
        '
        Me.rbNewTemplate.Enabled = False
        Me.rbNewTemplate.Name = "rbNewTemplate"
        Me.rbNewTemplate.SmallImage = CType(resources.GetObject("rbNewTemplate.SmallImage"), System.Drawing.Image)
        Me.rbNewTemplate.Text = "New"
        Me.rbNewTemplate.ToolTip = "Create new template"
        '
        'rbEditTemplate
        '
        Me.rbEditTemplate.Enabled = False
        Me.rbEditTemplate.Name = "rbEditTemplate"
        Me.rbEditTemplate.SmallImage = CType(resources.GetObject("rbEditTemplate.SmallImage"), System.Drawing.Image)
        Me.rbEditTemplate.Text = "Edit"
        Me.rbEditTemplate.ToolTip = "Modify existing template"
        '
        'rbDeleteTemplate
        '
        Me.rbDeleteTemplate.Enabled = False
        Me.rbDeleteTemplate.Name = "rbDeleteTemplate"
        Me.rbDeleteTemplate.SmallImage = CType(resources.GetObject("rbDeleteTemplate.SmallImage"), System.Drawing.Image)
        Me.rbDeleteTemplate.Text = "Delete"
        Me.rbDeleteTemplate.ToolTip = "Delete template"
        '
        'rgMessageBank
        '
        Me.rgMessageBank.Items.Add(Me.rbMBView)
        Me.rgMessageBank.Items.Add(Me.rbMBAdd)
        Me.rgMessageBank.Items.Add(Me.rbMBEdit)
        Me.rgMessageBank.Items.Add(Me.rbMBDelete)
        Me.rgMessageBank.Name = "rgMessageBank"
        Me.rgMessageBank.Text = "Message bank categories"
        '
        'rbMBView
        '
        Me.rbMBView.LargeImage = CType(resources.GetObject("rbMBView.LargeImage"), System.Drawing.Image)
        Me.rbMBView.Name = "rbMBView"
        Me.rbMBView.SmallImage = CType(resources.GetObject("rbMBView.SmallImage"), System.Drawing.Image)
        Me.rbMBView.Text = "View categories"
        Me.rbMBView.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbMBView.ToolTip = "View daily standard messages"
        '
        'rbMBAdd
        '
        Me.rbMBAdd.Name = "rbMBAdd"
        Me.rbMBAdd.SmallImage = CType(resources.GetObject("rbMBAdd.SmallImage"), System.Drawing.Image)
        Me.rbMBAdd.Text = "New"
        Me.rbMBAdd.ToolTip = "Add new category to message bank"
        '
        'rbMBEdit
        '
        Me.rbMBEdit.Name = "rbMBEdit"
        Me.rbMBEdit.SmallImage = CType(resources.GetObject("rbMBEdit.SmallImage"), System.Drawing.Image)
        Me.rbMBEdit.Text = "Edit"
        Me.rbMBEdit.ToolTip = "Edit category in message bank"
        '
        'rbMBDelete
        '
        Me.rbMBDelete.Name = "rbMBDelete"
        Me.rbMBDelete.SmallImage = CType(resources.GetObject("rbMBDelete.SmallImage"), System.Drawing.Image)
        Me.rbMBDelete.Text = "Delete"
        Me.rbMBDelete.ToolTip = "Delete category and all messages from category"
        '
        'rtTools
        '
        Me.rtTools.Groups.Add(Me.rgDescriptions)
        Me.rtTools.Groups.Add(Me.rgCodes)
        Me.rtTools.Groups.Add(Me.rgBulkSMS)
        Me.rtTools.Groups.Add(Me.rgSystem)
        Me.rtTools.Groups.Add(Me.rgReports)
        Me.rtTools.Image = CType(resources.GetObject("rtTools.Image"), System.Drawing.Image)
        Me.rtTools.Name = "rtTools"
        Me.rtTools.Text = "Tools"
        '
        'rgDescriptions
        '
        Me.rgDescriptions.Items.Add(Me.rbViewCategories)
        Me.rgDescriptions.Items.Add(Me.rbNewCategory)
        Me.rgDescriptions.Items.Add(Me.rbNewGroup)
        Me.rgDescriptions.Items.Add(Me.rbEditGroup)
        Me.rgDescriptions.Items.Add(Me.rbDeleteGroup)
        Me.rgDescriptions.Name = "rgDescriptions"
        Me.rgDescriptions.Text = "Categories"
        '
        'rbViewCategories
        '
        Me.rbViewCategories.Name = "rbViewCategories"
        Me.rbViewCategories.SmallImage = CType(resources.GetObject("rbViewCategories.SmallImage"), System.Drawing.Image)
        Me.rbViewCategories.Text = "View"
        '
        'rbNewCategory
        '
        Me.rbNewCategory.Enabled = False
        Me.rbNewCategory.Name = "rbNewCategory"
        Me.rbNewCategory.SmallImage = CType(resources.GetObject("rbNewCategory.SmallImage"), System.Drawing.Image)
        Me.rbNewCategory.Text = "New category"
        Me.rbNewCategory.ToolTip = "Create new group"
        '
        'rbNewGroup
        '
        Me.rbNewGroup.Enabled = False
        Me.rbNewGroup.Name = "rbNewGroup"
        Me.rbNewGroup.SmallImage = CType(resources.GetObject("rbNewGroup.SmallImage"), System.Drawing.Image)
        Me.rbNewGroup.Text = "New group"
        '
        'rbEditGroup
        '
        Me.rbEditGroup.Enabled = False
        Me.rbEditGroup.Name = "rbEditGroup"
        Me.rbEditGroup.SmallImage = CType(resources.GetObject("rbEditGroup.SmallImage"), System.Drawing.Image)
        Me.rbEditGroup.Text = "Edit"
        Me.rbEditGroup.ToolTip = "Modify group description"
        '
        'rbDeleteGroup
        '
        Me.rbDeleteGroup.Enabled = False
        Me.rbDeleteGroup.Name = "rbDeleteGroup"
        Me.rbDeleteGroup.SmallImage = CType(resources.GetObject("rbDeleteGroup.SmallImage"), System.Drawing.Image)
        Me.rbDeleteGroup.Text = "Delete"
        '
        'rgCodes
        '
        Me.rgCodes.Items.Add(Me.rbEditCodes)
        Me.rgCodes.Items.Add(Me.rbEditProducts)
        Me.rgCodes.Name = "rgCodes"
        Me.rgCodes.Text = "Codes and Products"
        '
        'rbEditCodes
        '
        Me.rbEditCodes.LargeImage = CType(resources.GetObject("rbEditCodes.LargeImage"), System.Drawing.Image)
        Me.rbEditCodes.Name = "rbEditCodes"
        Me.rbEditCodes.SmallImage = CType(resources.GetObject("rbEditCodes.SmallImage"), System.Drawing.Image)
        Me.rbEditCodes.Text = "Codes"
        Me.rbEditCodes.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbEditProducts
        '
        Me.rbEditProducts.LargeImage = CType(resources.GetObject("rbEditProducts.LargeImage"), System.Drawing.Image)
        Me.rbEditProducts.Name = "rbEditProducts"
        Me.rbEditProducts.SmallImage = CType(resources.GetObject("rbEditProducts.SmallImage"), System.Drawing.Image)
        Me.rbEditProducts.Text = "Products && Services"
        Me.rbEditProducts.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rgBulkSMS
        '
        Me.rgBulkSMS.Items.Add(Me.rbBulkBalance)
        Me.rgBulkSMS.Items.Add(Me.tbBulkReset)
        Me.rgBulkSMS.Name = "rgBulkSMS"
        Me.rgBulkSMS.Text = "SMS"
        '
        'rbBulkBalance
        '
        Me.rbBulkBalance.LargeImage = CType(resources.GetObject("rbBulkBalance.LargeImage"), System.Drawing.Image)
        Me.rbBulkBalance.Name = "rbBulkBalance"
        Me.rbBulkBalance.SmallImage = CType(resources.GetObject("rbBulkBalance.SmallImage"), System.Drawing.Image)
        Me.rbBulkBalance.Text = "Balance"
        Me.rbBulkBalance.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'tbBulkReset
        '
        Me.tbBulkReset.LargeImage = CType(resources.GetObject("tbBulkReset.LargeImage"), System.Drawing.Image)
        Me.tbBulkReset.Name = "tbBulkReset"
        Me.tbBulkReset.SmallImage = CType(resources.GetObject("tbBulkReset.SmallImage"), System.Drawing.Image)
        Me.tbBulkReset.Text = "Reset message no."
        Me.tbBulkReset.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rgSystem
        '
        Me.rgSystem.Items.Add(Me.rbImport)
        Me.rgSystem.Items.Add(Me.rbCreateBackup)
        Me.rgSystem.Items.Add(Me.rbRestore)
        Me.rgSystem.Items.Add(Me.rbSettings)
        Me.rgSystem.Items.Add(Me.rbUsers)
        Me.rgSystem.Items.Add(Me.rbAbout)
        Me.rgSystem.LauncherToolTip = "System functions"
        Me.rgSystem.Name = "rgSystem"
        Me.rgSystem.Text = "System"
        '
        'rbImport
        '
        Me.rbImport.LargeImage = CType(resources.GetObject("rbImport.LargeImage"), System.Drawing.Image)
        Me.rbImport.Name = "rbImport"
        Me.rbImport.SmallImage = CType(resources.GetObject("rbImport.SmallImage"), System.Drawing.Image)
        Me.rbImport.Text = "Import data"
        Me.rbImport.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbCreateBackup
        '
        Me.rbCreateBackup.LargeImage = CType(resources.GetObject("rbCreateBackup.LargeImage"), System.Drawing.Image)
        Me.rbCreateBackup.Name = "rbCreateBackup"
        Me.rbCreateBackup.SmallImage = CType(resources.GetObject("rbCreateBackup.SmallImage"), System.Drawing.Image)
        Me.rbCreateBackup.Text = "Backup data"
        Me.rbCreateBackup.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbCreateBackup.ToolTip = "Create a backup of the database"
        '
        'rbRestore
        '
        Me.rbRestore.LargeImage = CType(resources.GetObject("rbRestore.LargeImage"), System.Drawing.Image)
        Me.rbRestore.Name = "rbRestore"
        Me.rbRestore.SmallImage = CType(resources.GetObject("rbRestore.SmallImage"), System.Drawing.Image)
        Me.rbRestore.Text = "Restore"
        Me.rbRestore.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbRestore.ToolTip = "Restore data from backup"
        '
        'rbSettings
        '
        Me.rbSettings.LargeImage = CType(resources.GetObject("rbSettings.LargeImage"), System.Drawing.Image)
        Me.rbSettings.Name = "rbSettings"
        Me.rbSettings.SmallImage = CType(resources.GetObject("rbSettings.SmallImage"), System.Drawing.Image)
        Me.rbSettings.Text = "Settings"
        Me.rbSettings.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        Me.rbSettings.ToolTip = "Application settings & parameters"
        '
        'rbUsers
        '
        Me.rbUsers.LargeImage = CType(resources.GetObject("rbUsers.LargeImage"), System.Drawing.Image)
        Me.rbUsers.Name = "rbUsers"
        Me.rbUsers.SmallImage = CType(resources.GetObject("rbUsers.SmallImage"), System.Drawing.Image)
        Me.rbUsers.Text = "Users"
        Me.rbUsers.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rbAbout
        '
        Me.rbAbout.LargeImage = CType(resources.GetObject("rbAbout.LargeImage"), System.Drawing.Image)
        Me.rbAbout.Name = "rbAbout"
        Me.rbAbout.SmallImage = CType(resources.GetObject("rbAbout.SmallImage"), System.Drawing.Image)
        Me.rbAbout.Text = "About FendaLia"
        Me.rbAbout.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'rgReports
        '
        Me.rgReports.Items.Add(Me.rbWriter)
        Me.rgReports.Name = "rgReports"
        Me.rgReports.Text = "Reports"
        Me.rgReports.Visible = False
        '
        'rbWriter
        '
        Me.rbWriter.LargeImage = CType(resources.GetObject("rbWriter.LargeImage"), System.Drawing.Image)
        Me.rbWriter.Name = "rbWriter"
        Me.rbWriter.SmallImage = CType(resources.GetObject("rbWriter.SmallImage"), System.Drawing.Image)
        Me.rbWriter.Text = "Report writer"
        Me.rbWriter.TextImageRelation = C1.Win.C1Ribbon.TextImageRelation.ImageAboveText
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslCount, Me.pBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 440)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1005, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tslCount
        '
        Me.tslCount.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tslCount.Name = "tslCount"
        Me.tslCount.Size = New System.Drawing.Size(121, 17)
        Me.tslCount.Text = "ToolStripStatusLabel1"
        '
        'pBar
        '
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(300, 16)
        Me.pBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pBar.Visible = False
        '
        'Grid
        '
        Me.Grid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Grid.FilterBar = True
        Me.Grid.GroupByCaption = "Drag a column header here to group by that column"
        Me.Grid.Images.Add(CType(resources.GetObject("Grid.Images"), System.Drawing.Image))
        Me.Grid.Location = New System.Drawing.Point(227, 156)
        Me.Grid.Name = "Grid"
        Me.Grid.PreviewInfo.Location = New System.Drawing.Point(0, 0)
        Me.Grid.PreviewInfo.Size = New System.Drawing.Size(0, 0)
        Me.Grid.PreviewInfo.ZoomFactor = 75
        Me.Grid.PrintInfo.PageSettings = CType(resources.GetObject("Grid.PrintInfo.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.Grid.Size = New System.Drawing.Size(778, 284)
        Me.Grid.TabIndex = 4
        Me.Grid.Text = "C1TrueDBGrid1"
        Me.Grid.PropBag = resources.GetString("Grid.PropBag")
        '
        'tvCategories
        '
        Me.tvCategories.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tvCategories.HideSelection = False
        Me.tvCategories.Location = New System.Drawing.Point(638, 159)
        Me.tvCategories.Name = "tvCategories"
        Me.tvCategories.Size = New System.Drawing.Size(124, 116)
        Me.tvCategories.TabIndex = 6
        Me.tvCategories.Visible = False
        '
        'calDiary
        '
        Me.calDiary.Dock = System.Windows.Forms.DockStyle.Left
        Me.calDiary.Location = New System.Drawing.Point(0, 156)
        Me.calDiary.Name = "calDiary"
        Me.calDiary.TabIndex = 13
        Me.calDiary.Visible = False
        '
        'Schedule
        '
        Me.Schedule.CalendarInfo.CultureInfo = New System.Globalization.CultureInfo("en-ZA")
        Me.Schedule.CalendarInfo.DateFormatString = "dd/MM/yyyy"
        Me.Schedule.CalendarInfo.EndDayTime = System.TimeSpan.Parse("19:00:00")
        Me.Schedule.CalendarInfo.FirstDate = New Date(2011, 7, 11, 0, 0, 0, 0)
        Me.Schedule.CalendarInfo.LastDate = New Date(2013, 7, 11, 0, 0, 0, 0)
        Me.Schedule.CalendarInfo.StartDayTime = System.TimeSpan.Parse("07:00:00")
        Me.Schedule.CalendarInfo.TimeScale = System.TimeSpan.Parse("00:30:00")
        Me.Schedule.CalendarInfo.WeekStart = System.DayOfWeek.Sunday
        Me.Schedule.CalendarInfo.WorkDays.AddRange(New System.DayOfWeek() {System.DayOfWeek.Monday, System.DayOfWeek.Tuesday, System.DayOfWeek.Wednesday, System.DayOfWeek.Thursday, System.DayOfWeek.Friday})
        Me.Schedule.GroupPageSize = 2
        Me.Schedule.Location = New System.Drawing.Point(239, 181)
        Me.Schedule.Name = "Schedule"
        PrintStyle1.Description = "Daily Style"
        PrintStyle1.PreviewImage = CType(resources.GetObject("PrintStyle1.PreviewImage"), System.Drawing.Image)
        PrintStyle1.StyleName = "Daily"
        PrintStyle1.StyleSource = "day.c1d"
        PrintStyle2.Description = "Weekly Style"
        PrintStyle2.PreviewImage = CType(resources.GetObject("PrintStyle2.PreviewImage"), System.Drawing.Image)
        PrintStyle2.StyleName = "Week"
        PrintStyle2.StyleSource = "week.c1d"
        PrintStyle3.Description = "Monthly Style"
        PrintStyle3.PreviewImage = CType(resources.GetObject("PrintStyle3.PreviewImage"), System.Drawing.Image)
        PrintStyle3.StyleName = "Month"
        PrintStyle3.StyleSource = "month.c1d"
        PrintStyle4.Description = "Details Style"
        PrintStyle4.PreviewImage = CType(resources.GetObject("PrintStyle4.PreviewImage"), System.Drawing.Image)
        PrintStyle4.StyleName = "Details"
        PrintStyle4.StyleSource = "details.c1d"
        PrintStyle5.Context = C1.C1Schedule.Printing.PrintContextType.Appointment
        PrintStyle5.Description = "Memo Style"
        PrintStyle5.PreviewImage = CType(resources.GetObject("PrintStyle5.PreviewImage"), System.Drawing.Image)
        PrintStyle5.StyleName = "Memo"
        PrintStyle5.StyleSource = "memo.c1d"
        Me.Schedule.PrintInfo.PrintStyles.AddRange(New C1.C1Schedule.Printing.PrintStyle() {PrintStyle1, PrintStyle2, PrintStyle3, PrintStyle4, PrintStyle5})
        Me.Schedule.Size = New System.Drawing.Size(640, 202)
        Me.Schedule.TabIndex = 15
        Me.Schedule.Visible = False
        '
        'F_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1005, 462)
        Me.Controls.Add(Me.Schedule)
        Me.Controls.Add(Me.tvCategories)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.calDiary)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Ribbon)
        Me.Name = "F_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FendaLia.NET"
        CType(Me.Ribbon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.Grid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schedule.DataStorage.AppointmentStorage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schedule.DataStorage.CategoryStorage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schedule.DataStorage.ContactStorage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schedule.DataStorage.LabelStorage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schedule.DataStorage.OwnerStorage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schedule.DataStorage.ResourceStorage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schedule.DataStorage.StatusStorage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Schedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
