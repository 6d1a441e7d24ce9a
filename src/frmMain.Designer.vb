Partial Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Me.txtAppointments_Folder = New System.Windows.Forms.TextBox
		Me.txtTask_Folder = New System.Windows.Forms.TextBox
		Me.PictureBox2 = New System.Windows.Forms.PictureBox
		Me.PictureBox4 = New System.Windows.Forms.PictureBox
		Me.AddProperty = New System.Windows.Forms.Button
		Me.RemoveProperty = New System.Windows.Forms.Button
		Me.RetrieveProperty = New System.Windows.Forms.Button
		Me.ResetFieldList = New System.Windows.Forms.Button
		Me.txtMaxActivities = New System.Windows.Forms.TextBox
		Me.txtContactFolder = New System.Windows.Forms.TextBox
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.chkIncludePrivate = New System.Windows.Forms.CheckBox
		Me.ComboConversionType = New System.Windows.Forms.ComboBox
		Me.chkConvertSubgroups = New System.Windows.Forms.CheckBox
		Me.SelectGroup = New System.Windows.Forms.Button
		Me.chkModifyTasks = New System.Windows.Forms.CheckBox
		Me.chkModifyCalendar = New System.Windows.Forms.CheckBox
		Me.chkAddCompanyName = New System.Windows.Forms.CheckBox
		Me.chkAddDateToSubject = New System.Windows.Forms.CheckBox
		Me.chkTagMeetings = New System.Windows.Forms.CheckBox
		Me.chkTagCalls = New System.Windows.Forms.CheckBox
		Me.chkTagTodos = New System.Windows.Forms.CheckBox
		Me.chkAddPhoneNumberToActivity = New System.Windows.Forms.CheckBox
		Me.chkEnablePrivateActivities = New System.Windows.Forms.CheckBox
		Me.chkAddNameToEvent = New System.Windows.Forms.CheckBox
		Me.chkConvertAlarms = New System.Windows.Forms.CheckBox
		Me.chkConvertMeetings = New System.Windows.Forms.CheckBox
		Me.chkConvertCalls = New System.Windows.Forms.CheckBox
		Me.chkConvertToDo = New System.Windows.Forms.CheckBox
		Me.txtHyphenToAdd = New System.Windows.Forms.TextBox
		Me.txtExtensionPhone = New System.Windows.Forms.TextBox
		Me.chkUseCompanyName = New System.Windows.Forms.CheckBox
		Me.chkMergeAddressLines = New System.Windows.Forms.CheckBox
		Me.chkMergePhoneNumbers = New System.Windows.Forms.CheckBox
		Me.chkAddCountryCode = New System.Windows.Forms.CheckBox
		Me.txtCountryCode = New System.Windows.Forms.TextBox
		Me.chkAddHiphen = New System.Windows.Forms.CheckBox
		Me.chkConvertGroupsToCategories = New System.Windows.Forms.CheckBox
		Me.ComboFileContactAs = New System.Windows.Forms.ComboBox
		Me.chkClearRecordBeforeUpdate = New System.Windows.Forms.CheckBox
		Me.chkIgnoreUpdateDates = New System.Windows.Forms.CheckBox
		Me.chkConvertHistory = New System.Windows.Forms.CheckBox
		Me.txtCalendarForm = New System.Windows.Forms.TextBox
		Me.txtTaskForm = New System.Windows.Forms.TextBox
		Me.txtFormToUse = New System.Windows.Forms.TextBox
		Me.chkAddOwner = New System.Windows.Forms.CheckBox
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me.TabPage1 = New System.Windows.Forms.TabPage
		Me.TabControl1 = New System.Windows.Forms.TabControl
		Me.TabPage3 = New System.Windows.Forms.TabPage
		Me.txtOutlookEmailEntryID = New System.Windows.Forms.TextBox
		Me.txtOutlookEmailStoreID = New System.Windows.Forms.TextBox
		Me.txtOutlookEmailFolderName = New System.Windows.Forms.TextBox
		Me.lblOutlookEmailFolder2 = New System.Windows.Forms.Label
		Me.PictureBox6 = New System.Windows.Forms.PictureBox
		Me.txtContactsStoreID = New System.Windows.Forms.TextBox
		Me.txtContactsEntryID = New System.Windows.Forms.TextBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtUsernameLogin = New System.Windows.Forms.TextBox
		Me.TestLogin = New System.Windows.Forms.Button
		Me.Label20 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.txtACTUserPassword = New System.Windows.Forms.TextBox
		Me.Label8 = New System.Windows.Forms.Label
		Me.lblContactFolder = New System.Windows.Forms.Label
		Me.txtCurrentUserID = New System.Windows.Forms.TextBox
		Me.txtTask_Folder_StoreID = New System.Windows.Forms.TextBox
		Me.txtTask_Folder_EntryID = New System.Windows.Forms.TextBox
		Me.txtAppointment_StoreID = New System.Windows.Forms.TextBox
		Me.txtAppointment_EntryID = New System.Windows.Forms.TextBox
		Me.lblTodosFolder = New System.Windows.Forms.Label
		Me.lblAppointmentFolder = New System.Windows.Forms.Label
		Me.TabPage4 = New System.Windows.Forms.TabPage
		Me.frameNoContactsConverted = New System.Windows.Forms.GroupBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.chkMatchACTRecordManagerField = New System.Windows.Forms.CheckBox
		Me.frameGroupConvert = New System.Windows.Forms.GroupBox
		Me.txtGroupID = New System.Windows.Forms.TextBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.txtGroupSelected = New System.Windows.Forms.TextBox
		Me.Label9 = New System.Windows.Forms.Label
		Me.FrameConvertQuery = New System.Windows.Forms.GroupBox
		Me.txtConvertQuery = New System.Windows.Forms.TextBox
		Me.Label16 = New System.Windows.Forms.Label
		Me.frameConvertAll = New System.Windows.Forms.GroupBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.frameConvertCalendar = New System.Windows.Forms.GroupBox
		Me.Label18 = New System.Windows.Forms.Label
		Me.TabPage5 = New System.Windows.Forms.TabPage
		Me.chkExcludeMyrecordModifications = New System.Windows.Forms.CheckBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.txtMeetingTag = New System.Windows.Forms.TextBox
		Me.txtCallsTag = New System.Windows.Forms.TextBox
		Me.txtTodoTag = New System.Windows.Forms.TextBox
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.TabPage13 = New System.Windows.Forms.TabPage
		Me.chkACTEmail_Attach_Email = New System.Windows.Forms.CheckBox
		Me.Label25 = New System.Windows.Forms.Label
		Me.Label22 = New System.Windows.Forms.Label
		Me.chkACTEmail_StoreEmails = New System.Windows.Forms.CheckBox
		Me.chkACTEmail_ExtractEmailText = New System.Windows.Forms.CheckBox
		Me.chkACTEmail_ima_Convert = New System.Windows.Forms.CheckBox
		Me.TabPage10 = New System.Windows.Forms.TabPage
		Me.txtUserNotes = New System.Windows.Forms.TextBox
		Me.ListUsers = New System.Windows.Forms.ListView
		Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
		Me.TabPage2 = New System.Windows.Forms.TabPage
		Me.TabControl2 = New System.Windows.Forms.TabControl
		Me.TabPage6 = New System.Windows.Forms.TabPage
		Me.QuickCustomMap = New System.Windows.Forms.Button
		Me.ListFieldsToConvert = New System.Windows.Forms.ListView
		Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
		Me.ListNewOutlookFields = New System.Windows.Forms.ListView
		Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
		Me.AddOutlookField = New System.Windows.Forms.Button
		Me.UnsetACTFieldMatch = New System.Windows.Forms.Button
		Me.TabPage7 = New System.Windows.Forms.TabPage
		Me.Label10 = New System.Windows.Forms.Label
		Me.chkTransferSecondaryContacts = New System.Windows.Forms.CheckBox
		Me.chkTagOutlookItem = New System.Windows.Forms.CheckBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.lblCountryCode = New System.Windows.Forms.Label
		Me.BuildFileSaveAs = New System.Windows.Forms.Button
		Me.Label14 = New System.Windows.Forms.Label
		Me.LabelDuplicateFoundActions = New System.Windows.Forms.Label
		Me.txtFileSaveAsBuild = New System.Windows.Forms.TextBox
		Me.TabPage8 = New System.Windows.Forms.TabPage
		Me.txtHistoryHeading = New System.Windows.Forms.TextBox
		Me.txtNotesHeading = New System.Windows.Forms.TextBox
		Me.txtSalesHeading = New System.Windows.Forms.TextBox
		Me.chkConvertSalesOpportunities = New System.Windows.Forms.CheckBox
		Me.txtIgnoreAttachmentList = New System.Windows.Forms.TextBox
		Me.chkIgnoreACTEmailMessages = New System.Windows.Forms.CheckBox
		Me.chkIgnoreRecordsWithAttachments = New System.Windows.Forms.CheckBox
		Me.chkConvertAttachment = New System.Windows.Forms.CheckBox
		Me.chkConvertNotes = New System.Windows.Forms.CheckBox
		Me.chkAdd_Notes_Owner = New System.Windows.Forms.CheckBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.TabPage9 = New System.Windows.Forms.TabPage
		Me.Label23 = New System.Windows.Forms.Label
		Me.Label24 = New System.Windows.Forms.Label
		Me.lblFormtouse = New System.Windows.Forms.Label
		Me.OutlookJournal = New System.Windows.Forms.TabPage
		Me.TextBox2 = New System.Windows.Forms.TextBox
		Me.txtJournal_Documents_StoreID = New System.Windows.Forms.TextBox
		Me.txtJournal_Documents_EntryID = New System.Windows.Forms.TextBox
		Me.txtJournal_Opportunities_StoreID = New System.Windows.Forms.TextBox
		Me.txtJournal_Opportunities_EntryID = New System.Windows.Forms.TextBox
		Me.txtJournal_History_StoreID = New System.Windows.Forms.TextBox
		Me.txtJournal_History_EntryID = New System.Windows.Forms.TextBox
		Me.txtJournal_Notes_StoreID = New System.Windows.Forms.TextBox
		Me.txtJournal_Notes_EntryID = New System.Windows.Forms.TextBox
		Me.AutoCreateFolders = New System.Windows.Forms.Button
		Me.Label19 = New System.Windows.Forms.Label
		Me.txtJournal_Documents_Foldername = New System.Windows.Forms.TextBox
		Me.PictureBox8 = New System.Windows.Forms.PictureBox
		Me.txtJournal_History_Foldername = New System.Windows.Forms.TextBox
		Me.PictureBox7 = New System.Windows.Forms.PictureBox
		Me.txtJournal_Notes_Foldername = New System.Windows.Forms.TextBox
		Me.PictureBox5 = New System.Windows.Forms.PictureBox
		Me.chkJournalOpportunities = New System.Windows.Forms.CheckBox
		Me.chkJournalDocuments = New System.Windows.Forms.CheckBox
		Me.txtJournal_Attachment_Extensions_To_Ignore = New System.Windows.Forms.TextBox
		Me.chkJournal_Ignore_Attachments = New System.Windows.Forms.CheckBox
		Me.chkJournalNotes = New System.Windows.Forms.CheckBox
		Me.chkJournalHistory = New System.Windows.Forms.CheckBox
		Me.PurchaseJournalOption = New System.Windows.Forms.Button
		Me.txtJournal_Opportunities_Foldername = New System.Windows.Forms.TextBox
		Me.PictureBox3 = New System.Windows.Forms.PictureBox
		Me.ActivateJournalFeature = New System.Windows.Forms.Button
		Me.txtAdminUsername = New System.Windows.Forms.TextBox
		Me.picRibbon = New System.Windows.Forms.PictureBox
		Me.TextEval2 = New System.Windows.Forms.TextBox
		Me.Purchase = New System.Windows.Forms.Button
		Me.TextEval = New System.Windows.Forms.TextBox
		Me.BrowseForDatabase = New System.Windows.Forms.Button
		Me.txtDatabase = New System.Windows.Forms.TextBox
		Me.lblGuarantee2 = New System.Windows.Forms.Label
		Me.lblACTUsername = New System.Windows.Forms.Label
		Me.lblGuarantee = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
		Me.mnuFile = New System.Windows.Forms.MenuItem
		Me.mnuExit = New System.Windows.Forms.MenuItem
		Me.mnuTools = New System.Windows.Forms.MenuItem
		Me.MenuItem4 = New System.Windows.Forms.MenuItem
		Me.MenuItem10 = New System.Windows.Forms.MenuItem
		Me.MenuItem12 = New System.Windows.Forms.MenuItem
		Me.MenuItem13 = New System.Windows.Forms.MenuItem
		Me.MenuItem14 = New System.Windows.Forms.MenuItem
		Me.MenuItem11 = New System.Windows.Forms.MenuItem
		Me.MenuItem26 = New System.Windows.Forms.MenuItem
		Me.MenuItem15 = New System.Windows.Forms.MenuItem
		Me.MenuItem16 = New System.Windows.Forms.MenuItem
		Me.MenuItem46 = New System.Windows.Forms.MenuItem
		Me.MenuItem40 = New System.Windows.Forms.MenuItem
		Me.MenuItem23 = New System.Windows.Forms.MenuItem
		Me.MenuItem24 = New System.Windows.Forms.MenuItem
		Me.MenuItem17 = New System.Windows.Forms.MenuItem
		Me.MenuItem47 = New System.Windows.Forms.MenuItem
		Me.MenuItem41 = New System.Windows.Forms.MenuItem
		Me.MenuItem27 = New System.Windows.Forms.MenuItem
		Me.MenuItem28 = New System.Windows.Forms.MenuItem
		Me.MenuItem25 = New System.Windows.Forms.MenuItem
		Me.MenuItem48 = New System.Windows.Forms.MenuItem
		Me.MenuItem42 = New System.Windows.Forms.MenuItem
		Me.MenuItem29 = New System.Windows.Forms.MenuItem
		Me.MenuItem30 = New System.Windows.Forms.MenuItem
		Me.MenuItem2 = New System.Windows.Forms.MenuItem
		Me.mnuHelp = New System.Windows.Forms.MenuItem
		Me.mnuHelpTopics = New System.Windows.Forms.MenuItem
		Me.mnuOnlineHelp = New System.Windows.Forms.MenuItem
		Me.MenuItem1 = New System.Windows.Forms.MenuItem
		Me.MenuItem6 = New System.Windows.Forms.MenuItem
		Me.MenuItem9 = New System.Windows.Forms.MenuItem
		Me.MenuItem7 = New System.Windows.Forms.MenuItem
		Me.MenuItem3 = New System.Windows.Forms.MenuItem
		Me.mnuSuggestImprovements = New System.Windows.Forms.MenuItem
		Me.mnuSeparator = New System.Windows.Forms.MenuItem
		Me.mnuAboutACT2OPro = New System.Windows.Forms.MenuItem
		Me.popupfieldoptions = New System.Windows.Forms.MenuItem
		Me.popupClearOutlookEntry = New System.Windows.Forms.MenuItem
		Me.popupOutlookUserFields = New System.Windows.Forms.MenuItem
		Me.Addoutlookuserdefinedfield = New System.Windows.Forms.MenuItem
		Me.RemoveOutlookUserDefineField = New System.Windows.Forms.MenuItem
		Me.RetrieveUserProperties = New System.Windows.Forms.MenuItem
		Me.mnuRegistration = New System.Windows.Forms.MenuItem
		Me.mnuPurchase = New System.Windows.Forms.MenuItem
		Me.MenuItem43 = New System.Windows.Forms.MenuItem
		Me.MenuItem31 = New System.Windows.Forms.MenuItem
		Me.MenuItem32 = New System.Windows.Forms.MenuItem
		Me.MenuItem33 = New System.Windows.Forms.MenuItem
		Me.mnuLicenseActivation = New System.Windows.Forms.MenuItem
		Me.MenuItem44 = New System.Windows.Forms.MenuItem
		Me.MenuItem34 = New System.Windows.Forms.MenuItem
		Me.MenuItem35 = New System.Windows.Forms.MenuItem
		Me.MenuItem36 = New System.Windows.Forms.MenuItem
		Me.mnuManualLicenseActivation = New System.Windows.Forms.MenuItem
		Me.MenuItem45 = New System.Windows.Forms.MenuItem
		Me.MenuItem37 = New System.Windows.Forms.MenuItem
		Me.MenuItem38 = New System.Windows.Forms.MenuItem
		Me.MenuItem39 = New System.Windows.Forms.MenuItem
		Me.StatusBar1 = New System.Windows.Forms.StatusBar
		Me.InfoPanel = New System.Windows.Forms.StatusBarPanel
		Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
		Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
		Me.ViewButton = New System.Windows.Forms.Button
		Me.CommandsImages = New System.Windows.Forms.ImageList(Me.components)
		Me.Button6 = New System.Windows.Forms.Button
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.ACT_Field_Context_Menu = New System.Windows.Forms.ContextMenu
		Me.MenuItem19 = New System.Windows.Forms.MenuItem
		Me.Outlook_Field_Context_Menu = New System.Windows.Forms.ContextMenu
		Me.MenuItem20 = New System.Windows.Forms.MenuItem
		Me.MenuItem21 = New System.Windows.Forms.MenuItem
		Me.MenuItem22 = New System.Windows.Forms.MenuItem
		Me.txtAdminPassword = New System.Windows.Forms.TextBox
		Me.txtOutlookProfilePassword = New System.Windows.Forms.TextBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.txtOutlookProfileName = New System.Windows.Forms.TextBox
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.TextBox1 = New System.Windows.Forms.TextBox
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSTab1.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.TabControl1.SuspendLayout()
		Me.TabPage3.SuspendLayout()
		CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPage4.SuspendLayout()
		Me.frameNoContactsConverted.SuspendLayout()
		Me.frameGroupConvert.SuspendLayout()
		Me.FrameConvertQuery.SuspendLayout()
		Me.frameConvertAll.SuspendLayout()
		Me.frameConvertCalendar.SuspendLayout()
		Me.TabPage5.SuspendLayout()
		Me.TabPage13.SuspendLayout()
		Me.TabPage10.SuspendLayout()
		Me.TabPage2.SuspendLayout()
		Me.TabControl2.SuspendLayout()
		Me.TabPage6.SuspendLayout()
		Me.TabPage7.SuspendLayout()
		Me.TabPage8.SuspendLayout()
		Me.TabPage9.SuspendLayout()
		Me.OutlookJournal.SuspendLayout()
		CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picRibbon, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.InfoPanel, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtAppointments_Folder
		'
		Me.txtAppointments_Folder.AcceptsReturn = True
		Me.txtAppointments_Folder.BackColor = System.Drawing.SystemColors.Window
		Me.txtAppointments_Folder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAppointments_Folder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAppointments_Folder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAppointments_Folder.Location = New System.Drawing.Point(148, 76)
		Me.txtAppointments_Folder.MaxLength = 0
		Me.txtAppointments_Folder.Name = "txtAppointments_Folder"
		Me.txtAppointments_Folder.ReadOnly = True
		Me.txtAppointments_Folder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAppointments_Folder.Size = New System.Drawing.Size(132, 20)
		Me.txtAppointments_Folder.TabIndex = 162
		'
		'txtTask_Folder
		'
		Me.txtTask_Folder.AcceptsReturn = True
		Me.txtTask_Folder.BackColor = System.Drawing.SystemColors.Window
		Me.txtTask_Folder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTask_Folder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTask_Folder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTask_Folder.Location = New System.Drawing.Point(148, 96)
		Me.txtTask_Folder.MaxLength = 0
		Me.txtTask_Folder.Name = "txtTask_Folder"
		Me.txtTask_Folder.ReadOnly = True
		Me.txtTask_Folder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTask_Folder.Size = New System.Drawing.Size(132, 20)
		Me.txtTask_Folder.TabIndex = 174
		'
		'PictureBox2
		'
		Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
		Me.PictureBox2.Location = New System.Drawing.Point(284, 76)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.Size = New System.Drawing.Size(20, 20)
		Me.PictureBox2.TabIndex = 176
		Me.PictureBox2.TabStop = False
		'
		'PictureBox4
		'
		Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
		Me.PictureBox4.Location = New System.Drawing.Point(284, 100)
		Me.PictureBox4.Name = "PictureBox4"
		Me.PictureBox4.Size = New System.Drawing.Size(20, 16)
		Me.PictureBox4.TabIndex = 178
		Me.PictureBox4.TabStop = False
		'
		'AddProperty
		'
		Me.AddProperty.BackColor = System.Drawing.SystemColors.Control
		Me.AddProperty.Cursor = System.Windows.Forms.Cursors.Default
		Me.AddProperty.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AddProperty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AddProperty.Location = New System.Drawing.Point(452, 4)
		Me.AddProperty.Name = "AddProperty"
		Me.AddProperty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AddProperty.Size = New System.Drawing.Size(43, 19)
		Me.AddProperty.TabIndex = 91
		Me.AddProperty.Text = "Add"
		Me.AddProperty.UseVisualStyleBackColor = False
		'
		'RemoveProperty
		'
		Me.RemoveProperty.BackColor = System.Drawing.SystemColors.Control
		Me.RemoveProperty.Cursor = System.Windows.Forms.Cursors.Default
		Me.RemoveProperty.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RemoveProperty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RemoveProperty.Location = New System.Drawing.Point(492, 4)
		Me.RemoveProperty.Name = "RemoveProperty"
		Me.RemoveProperty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RemoveProperty.Size = New System.Drawing.Size(55, 19)
		Me.RemoveProperty.TabIndex = 92
		Me.RemoveProperty.Text = "Remove"
		Me.RemoveProperty.UseVisualStyleBackColor = False
		'
		'RetrieveProperty
		'
		Me.RetrieveProperty.BackColor = System.Drawing.SystemColors.Control
		Me.RetrieveProperty.Cursor = System.Windows.Forms.Cursors.Default
		Me.RetrieveProperty.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RetrieveProperty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RetrieveProperty.Location = New System.Drawing.Point(548, 4)
		Me.RetrieveProperty.Name = "RetrieveProperty"
		Me.RetrieveProperty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RetrieveProperty.Size = New System.Drawing.Size(59, 19)
		Me.RetrieveProperty.TabIndex = 93
		Me.RetrieveProperty.Text = "Retrieve"
		Me.RetrieveProperty.UseVisualStyleBackColor = False
		'
		'ResetFieldList
		'
		Me.ResetFieldList.BackColor = System.Drawing.SystemColors.Control
		Me.ResetFieldList.Cursor = System.Windows.Forms.Cursors.Default
		Me.ResetFieldList.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ResetFieldList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.ResetFieldList.Location = New System.Drawing.Point(4, 4)
		Me.ResetFieldList.Name = "ResetFieldList"
		Me.ResetFieldList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ResetFieldList.Size = New System.Drawing.Size(185, 19)
		Me.ResetFieldList.TabIndex = 94
		Me.ResetFieldList.Text = "Reset Field Mapping To Default"
		Me.ResetFieldList.UseVisualStyleBackColor = False
		'
		'txtMaxActivities
		'
		Me.txtMaxActivities.AcceptsReturn = True
		Me.txtMaxActivities.BackColor = System.Drawing.SystemColors.Window
		Me.txtMaxActivities.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMaxActivities.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMaxActivities.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMaxActivities.Location = New System.Drawing.Point(104, 75)
		Me.txtMaxActivities.MaxLength = 0
		Me.txtMaxActivities.Name = "txtMaxActivities"
		Me.txtMaxActivities.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMaxActivities.Size = New System.Drawing.Size(32, 20)
		Me.txtMaxActivities.TabIndex = 130
		'
		'txtContactFolder
		'
		Me.txtContactFolder.AcceptsReturn = True
		Me.txtContactFolder.BackColor = System.Drawing.SystemColors.Window
		Me.txtContactFolder.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtContactFolder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtContactFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtContactFolder.Location = New System.Drawing.Point(148, 56)
		Me.txtContactFolder.MaxLength = 0
		Me.txtContactFolder.Name = "txtContactFolder"
		Me.txtContactFolder.ReadOnly = True
		Me.txtContactFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtContactFolder.Size = New System.Drawing.Size(132, 20)
		Me.txtContactFolder.TabIndex = 195
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(284, 56)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(16, 20)
		Me.PictureBox1.TabIndex = 197
		Me.PictureBox1.TabStop = False
		'
		'chkIncludePrivate
		'
		Me.chkIncludePrivate.BackColor = System.Drawing.SystemColors.Control
		Me.chkIncludePrivate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIncludePrivate.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkIncludePrivate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIncludePrivate.Location = New System.Drawing.Point(236, 4)
		Me.chkIncludePrivate.Name = "chkIncludePrivate"
		Me.chkIncludePrivate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIncludePrivate.Size = New System.Drawing.Size(180, 16)
		Me.chkIncludePrivate.TabIndex = 204
		Me.chkIncludePrivate.Text = "Include Private ACT! Contacts"
		Me.chkIncludePrivate.UseVisualStyleBackColor = False
		'
		'ComboConversionType
		'
		Me.ComboConversionType.Items.AddRange(New Object() {"Process All", "Process Calendar", "Process Group", "Do Not Process Contacts"})
		Me.ComboConversionType.Location = New System.Drawing.Point(8, 16)
		Me.ComboConversionType.Name = "ComboConversionType"
		Me.ComboConversionType.Size = New System.Drawing.Size(196, 22)
		Me.ComboConversionType.TabIndex = 196
		'
		'chkConvertSubgroups
		'
		Me.chkConvertSubgroups.Location = New System.Drawing.Point(60, 56)
		Me.chkConvertSubgroups.Name = "chkConvertSubgroups"
		Me.chkConvertSubgroups.Size = New System.Drawing.Size(188, 16)
		Me.chkConvertSubgroups.TabIndex = 3
		Me.chkConvertSubgroups.Text = "Convert Subgroups"
		Me.chkConvertSubgroups.Visible = False
		'
		'SelectGroup
		'
		Me.SelectGroup.Location = New System.Drawing.Point(208, 32)
		Me.SelectGroup.Name = "SelectGroup"
		Me.SelectGroup.Size = New System.Drawing.Size(96, 20)
		Me.SelectGroup.TabIndex = 2
		Me.SelectGroup.Text = "Select Group"
		'
		'chkModifyTasks
		'
		Me.chkModifyTasks.Checked = True
		Me.chkModifyTasks.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkModifyTasks.Location = New System.Drawing.Point(176, 36)
		Me.chkModifyTasks.Name = "chkModifyTasks"
		Me.chkModifyTasks.Size = New System.Drawing.Size(116, 16)
		Me.chkModifyTasks.TabIndex = 214
		Me.chkModifyTasks.Text = "Modify Tasks"
		'
		'chkModifyCalendar
		'
		Me.chkModifyCalendar.Checked = True
		Me.chkModifyCalendar.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkModifyCalendar.Location = New System.Drawing.Point(176, 20)
		Me.chkModifyCalendar.Name = "chkModifyCalendar"
		Me.chkModifyCalendar.Size = New System.Drawing.Size(156, 16)
		Me.chkModifyCalendar.TabIndex = 213
		Me.chkModifyCalendar.Text = "Modify Calendar"
		'
		'chkAddCompanyName
		'
		Me.chkAddCompanyName.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddCompanyName.Checked = True
		Me.chkAddCompanyName.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAddCompanyName.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddCompanyName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddCompanyName.Location = New System.Drawing.Point(328, 72)
		Me.chkAddCompanyName.Name = "chkAddCompanyName"
		Me.chkAddCompanyName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddCompanyName.Size = New System.Drawing.Size(160, 16)
		Me.chkAddCompanyName.TabIndex = 212
		Me.chkAddCompanyName.Text = "Add Company Name"
		Me.chkAddCompanyName.UseVisualStyleBackColor = False
		'
		'chkAddDateToSubject
		'
		Me.chkAddDateToSubject.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddDateToSubject.Checked = True
		Me.chkAddDateToSubject.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAddDateToSubject.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddDateToSubject.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddDateToSubject.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddDateToSubject.Location = New System.Drawing.Point(328, 40)
		Me.chkAddDateToSubject.Name = "chkAddDateToSubject"
		Me.chkAddDateToSubject.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddDateToSubject.Size = New System.Drawing.Size(76, 16)
		Me.chkAddDateToSubject.TabIndex = 211
		Me.chkAddDateToSubject.Text = "Add Date"
		Me.chkAddDateToSubject.UseVisualStyleBackColor = False
		'
		'chkTagMeetings
		'
		Me.chkTagMeetings.Checked = True
		Me.chkTagMeetings.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkTagMeetings.Location = New System.Drawing.Point(176, 80)
		Me.chkTagMeetings.Name = "chkTagMeetings"
		Me.chkTagMeetings.Size = New System.Drawing.Size(96, 16)
		Me.chkTagMeetings.TabIndex = 208
		Me.chkTagMeetings.Text = "Tag Meetings"
		'
		'chkTagCalls
		'
		Me.chkTagCalls.Checked = True
		Me.chkTagCalls.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkTagCalls.Location = New System.Drawing.Point(176, 60)
		Me.chkTagCalls.Name = "chkTagCalls"
		Me.chkTagCalls.Size = New System.Drawing.Size(80, 16)
		Me.chkTagCalls.TabIndex = 206
		Me.chkTagCalls.Text = "Tag Calls"
		'
		'chkTagTodos
		'
		Me.chkTagTodos.Checked = True
		Me.chkTagTodos.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkTagTodos.Location = New System.Drawing.Point(176, 100)
		Me.chkTagTodos.Name = "chkTagTodos"
		Me.chkTagTodos.Size = New System.Drawing.Size(80, 16)
		Me.chkTagTodos.TabIndex = 204
		Me.chkTagTodos.Text = "Tag Todo's"
		'
		'chkAddPhoneNumberToActivity
		'
		Me.chkAddPhoneNumberToActivity.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddPhoneNumberToActivity.Checked = True
		Me.chkAddPhoneNumberToActivity.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAddPhoneNumberToActivity.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddPhoneNumberToActivity.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddPhoneNumberToActivity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddPhoneNumberToActivity.Location = New System.Drawing.Point(328, 88)
		Me.chkAddPhoneNumberToActivity.Name = "chkAddPhoneNumberToActivity"
		Me.chkAddPhoneNumberToActivity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddPhoneNumberToActivity.Size = New System.Drawing.Size(124, 12)
		Me.chkAddPhoneNumberToActivity.TabIndex = 203
		Me.chkAddPhoneNumberToActivity.Text = "Add Phone Number"
		Me.chkAddPhoneNumberToActivity.UseVisualStyleBackColor = False
		'
		'chkEnablePrivateActivities
		'
		Me.chkEnablePrivateActivities.BackColor = System.Drawing.SystemColors.Control
		Me.chkEnablePrivateActivities.Checked = True
		Me.chkEnablePrivateActivities.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkEnablePrivateActivities.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkEnablePrivateActivities.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkEnablePrivateActivities.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkEnablePrivateActivities.Location = New System.Drawing.Point(16, 115)
		Me.chkEnablePrivateActivities.Name = "chkEnablePrivateActivities"
		Me.chkEnablePrivateActivities.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkEnablePrivateActivities.Size = New System.Drawing.Size(156, 21)
		Me.chkEnablePrivateActivities.TabIndex = 200
		Me.chkEnablePrivateActivities.Text = "Include Private Activities"
		Me.chkEnablePrivateActivities.UseVisualStyleBackColor = False
		'
		'chkAddNameToEvent
		'
		Me.chkAddNameToEvent.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddNameToEvent.Checked = True
		Me.chkAddNameToEvent.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAddNameToEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddNameToEvent.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddNameToEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddNameToEvent.Location = New System.Drawing.Point(328, 56)
		Me.chkAddNameToEvent.Name = "chkAddNameToEvent"
		Me.chkAddNameToEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddNameToEvent.Size = New System.Drawing.Size(84, 16)
		Me.chkAddNameToEvent.TabIndex = 199
		Me.chkAddNameToEvent.Text = "Add Name"
		Me.chkAddNameToEvent.UseVisualStyleBackColor = False
		'
		'chkConvertAlarms
		'
		Me.chkConvertAlarms.BackColor = System.Drawing.SystemColors.Control
		Me.chkConvertAlarms.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConvertAlarms.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkConvertAlarms.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConvertAlarms.Location = New System.Drawing.Point(16, 100)
		Me.chkConvertAlarms.Name = "chkConvertAlarms"
		Me.chkConvertAlarms.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConvertAlarms.Size = New System.Drawing.Size(133, 17)
		Me.chkConvertAlarms.TabIndex = 198
		Me.chkConvertAlarms.Text = "Convert Alarms"
		Me.chkConvertAlarms.UseVisualStyleBackColor = False
		'
		'chkConvertMeetings
		'
		Me.chkConvertMeetings.BackColor = System.Drawing.SystemColors.Control
		Me.chkConvertMeetings.Checked = True
		Me.chkConvertMeetings.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkConvertMeetings.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConvertMeetings.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkConvertMeetings.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConvertMeetings.Location = New System.Drawing.Point(16, 40)
		Me.chkConvertMeetings.Name = "chkConvertMeetings"
		Me.chkConvertMeetings.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConvertMeetings.Size = New System.Drawing.Size(115, 17)
		Me.chkConvertMeetings.TabIndex = 197
		Me.chkConvertMeetings.Text = "Convert Meetings"
		Me.chkConvertMeetings.UseVisualStyleBackColor = False
		'
		'chkConvertCalls
		'
		Me.chkConvertCalls.BackColor = System.Drawing.SystemColors.Control
		Me.chkConvertCalls.Checked = True
		Me.chkConvertCalls.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkConvertCalls.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConvertCalls.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkConvertCalls.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConvertCalls.Location = New System.Drawing.Point(16, 24)
		Me.chkConvertCalls.Name = "chkConvertCalls"
		Me.chkConvertCalls.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConvertCalls.Size = New System.Drawing.Size(116, 17)
		Me.chkConvertCalls.TabIndex = 196
		Me.chkConvertCalls.Text = "Convert Calls"
		Me.chkConvertCalls.UseVisualStyleBackColor = False
		'
		'chkConvertToDo
		'
		Me.chkConvertToDo.BackColor = System.Drawing.SystemColors.Control
		Me.chkConvertToDo.Checked = True
		Me.chkConvertToDo.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkConvertToDo.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConvertToDo.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkConvertToDo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConvertToDo.Location = New System.Drawing.Point(16, 56)
		Me.chkConvertToDo.Name = "chkConvertToDo"
		Me.chkConvertToDo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConvertToDo.Size = New System.Drawing.Size(116, 17)
		Me.chkConvertToDo.TabIndex = 195
		Me.chkConvertToDo.Text = "Convert To Do's"
		Me.chkConvertToDo.UseVisualStyleBackColor = False
		'
		'txtHyphenToAdd
		'
		Me.txtHyphenToAdd.Location = New System.Drawing.Point(616, 92)
		Me.txtHyphenToAdd.Name = "txtHyphenToAdd"
		Me.txtHyphenToAdd.Size = New System.Drawing.Size(16, 20)
		Me.txtHyphenToAdd.TabIndex = 144
		Me.txtHyphenToAdd.Visible = False
		'
		'txtExtensionPhone
		'
		Me.txtExtensionPhone.Location = New System.Drawing.Point(564, 40)
		Me.txtExtensionPhone.Name = "txtExtensionPhone"
		Me.txtExtensionPhone.Size = New System.Drawing.Size(32, 20)
		Me.txtExtensionPhone.TabIndex = 143
		'
		'chkUseCompanyName
		'
		Me.chkUseCompanyName.BackColor = System.Drawing.Color.Transparent
		Me.chkUseCompanyName.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseCompanyName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseCompanyName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseCompanyName.Location = New System.Drawing.Point(292, 92)
		Me.chkUseCompanyName.Name = "chkUseCompanyName"
		Me.chkUseCompanyName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseCompanyName.Size = New System.Drawing.Size(276, 17)
		Me.chkUseCompanyName.TabIndex = 142
		Me.chkUseCompanyName.Text = "Use Company Name when Name does not exist"
		Me.chkUseCompanyName.UseVisualStyleBackColor = False
		'
		'chkMergeAddressLines
		'
		Me.chkMergeAddressLines.BackColor = System.Drawing.Color.Transparent
		Me.chkMergeAddressLines.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMergeAddressLines.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMergeAddressLines.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMergeAddressLines.Location = New System.Drawing.Point(292, 24)
		Me.chkMergeAddressLines.Name = "chkMergeAddressLines"
		Me.chkMergeAddressLines.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMergeAddressLines.Size = New System.Drawing.Size(255, 17)
		Me.chkMergeAddressLines.TabIndex = 139
		Me.chkMergeAddressLines.Text = "Merge Address 1, 2, and 3 into one String"
		Me.chkMergeAddressLines.UseVisualStyleBackColor = False
		'
		'chkMergePhoneNumbers
		'
		Me.chkMergePhoneNumbers.BackColor = System.Drawing.Color.Transparent
		Me.chkMergePhoneNumbers.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMergePhoneNumbers.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkMergePhoneNumbers.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMergePhoneNumbers.Location = New System.Drawing.Point(292, 41)
		Me.chkMergePhoneNumbers.Name = "chkMergePhoneNumbers"
		Me.chkMergePhoneNumbers.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMergePhoneNumbers.Size = New System.Drawing.Size(268, 17)
		Me.chkMergePhoneNumbers.TabIndex = 138
		Me.chkMergePhoneNumbers.Text = "Add Phone Number Extension to Phone Number"
		Me.chkMergePhoneNumbers.UseVisualStyleBackColor = False
		'
		'chkAddCountryCode
		'
		Me.chkAddCountryCode.BackColor = System.Drawing.Color.Transparent
		Me.chkAddCountryCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddCountryCode.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddCountryCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddCountryCode.Location = New System.Drawing.Point(292, 58)
		Me.chkAddCountryCode.Name = "chkAddCountryCode"
		Me.chkAddCountryCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddCountryCode.Size = New System.Drawing.Size(183, 17)
		Me.chkAddCountryCode.TabIndex = 137
		Me.chkAddCountryCode.Text = "Add Phone # Country Code"
		Me.chkAddCountryCode.UseVisualStyleBackColor = False
		'
		'txtCountryCode
		'
		Me.txtCountryCode.AcceptsReturn = True
		Me.txtCountryCode.BackColor = System.Drawing.SystemColors.Window
		Me.txtCountryCode.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCountryCode.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCountryCode.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCountryCode.Location = New System.Drawing.Point(444, 76)
		Me.txtCountryCode.MaxLength = 0
		Me.txtCountryCode.Name = "txtCountryCode"
		Me.txtCountryCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCountryCode.Size = New System.Drawing.Size(31, 20)
		Me.txtCountryCode.TabIndex = 136
		'
		'chkAddHiphen
		'
		Me.chkAddHiphen.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddHiphen.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddHiphen.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddHiphen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddHiphen.Location = New System.Drawing.Point(163, 72)
		Me.chkAddHiphen.Name = "chkAddHiphen"
		Me.chkAddHiphen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddHiphen.Size = New System.Drawing.Size(171, 17)
		Me.chkAddHiphen.TabIndex = 135
		Me.chkAddHiphen.Text = "Add phone number separator"
		Me.chkAddHiphen.UseVisualStyleBackColor = False
		Me.chkAddHiphen.Visible = False
		'
		'chkConvertGroupsToCategories
		'
		Me.chkConvertGroupsToCategories.BackColor = System.Drawing.Color.Transparent
		Me.chkConvertGroupsToCategories.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConvertGroupsToCategories.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkConvertGroupsToCategories.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConvertGroupsToCategories.Location = New System.Drawing.Point(12, 96)
		Me.chkConvertGroupsToCategories.Name = "chkConvertGroupsToCategories"
		Me.chkConvertGroupsToCategories.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConvertGroupsToCategories.Size = New System.Drawing.Size(228, 16)
		Me.chkConvertGroupsToCategories.TabIndex = 131
		Me.chkConvertGroupsToCategories.Text = "Convert Groups into Outlook Categories"
		Me.chkConvertGroupsToCategories.UseVisualStyleBackColor = False
		'
		'ComboFileContactAs
		'
		Me.ComboFileContactAs.BackColor = System.Drawing.SystemColors.Window
		Me.ComboFileContactAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.ComboFileContactAs.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ComboFileContactAs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.ComboFileContactAs.ItemHeight = 14
		Me.ComboFileContactAs.Items.AddRange(New Object() {"Company", "(Company) Last, First", "First Last", "Last, First", "Last, First (Company) ", "Last, First - Company", "Last, First Company", "Force Last, Remainder (Company)", "Force Last, Remainder - Company", "Force Last, Remainder  Company"})
		Me.ComboFileContactAs.Location = New System.Drawing.Point(380, 116)
		Me.ComboFileContactAs.Name = "ComboFileContactAs"
		Me.ComboFileContactAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ComboFileContactAs.Size = New System.Drawing.Size(232, 22)
		Me.ComboFileContactAs.TabIndex = 129
		Me.ComboFileContactAs.Text = "Last, First"
		'
		'chkClearRecordBeforeUpdate
		'
		Me.chkClearRecordBeforeUpdate.BackColor = System.Drawing.Color.Transparent
		Me.chkClearRecordBeforeUpdate.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkClearRecordBeforeUpdate.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkClearRecordBeforeUpdate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkClearRecordBeforeUpdate.Location = New System.Drawing.Point(16, 24)
		Me.chkClearRecordBeforeUpdate.Name = "chkClearRecordBeforeUpdate"
		Me.chkClearRecordBeforeUpdate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkClearRecordBeforeUpdate.Size = New System.Drawing.Size(160, 15)
		Me.chkClearRecordBeforeUpdate.TabIndex = 123
		Me.chkClearRecordBeforeUpdate.Text = "Clear contact before Update"
		Me.chkClearRecordBeforeUpdate.UseVisualStyleBackColor = False
		'
		'chkIgnoreUpdateDates
		'
		Me.chkIgnoreUpdateDates.BackColor = System.Drawing.Color.Transparent
		Me.chkIgnoreUpdateDates.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkIgnoreUpdateDates.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkIgnoreUpdateDates.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkIgnoreUpdateDates.Location = New System.Drawing.Point(16, 40)
		Me.chkIgnoreUpdateDates.Name = "chkIgnoreUpdateDates"
		Me.chkIgnoreUpdateDates.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkIgnoreUpdateDates.Size = New System.Drawing.Size(196, 17)
		Me.chkIgnoreUpdateDates.TabIndex = 121
		Me.chkIgnoreUpdateDates.Text = "Force Overwrite of Contacts"
		Me.chkIgnoreUpdateDates.UseVisualStyleBackColor = False
		'
		'chkConvertHistory
		'
		Me.chkConvertHistory.BackColor = System.Drawing.SystemColors.Control
		Me.chkConvertHistory.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConvertHistory.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkConvertHistory.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConvertHistory.Location = New System.Drawing.Point(8, 55)
		Me.chkConvertHistory.Name = "chkConvertHistory"
		Me.chkConvertHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConvertHistory.Size = New System.Drawing.Size(104, 15)
		Me.chkConvertHistory.TabIndex = 121
		Me.chkConvertHistory.Text = "Convert History"
		Me.chkConvertHistory.UseVisualStyleBackColor = False
		'
		'txtCalendarForm
		'
		Me.txtCalendarForm.AcceptsReturn = True
		Me.txtCalendarForm.BackColor = System.Drawing.SystemColors.Window
		Me.txtCalendarForm.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCalendarForm.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCalendarForm.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCalendarForm.Location = New System.Drawing.Point(120, 40)
		Me.txtCalendarForm.MaxLength = 0
		Me.txtCalendarForm.Name = "txtCalendarForm"
		Me.txtCalendarForm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCalendarForm.Size = New System.Drawing.Size(128, 20)
		Me.txtCalendarForm.TabIndex = 144
		'
		'txtTaskForm
		'
		Me.txtTaskForm.AcceptsReturn = True
		Me.txtTaskForm.BackColor = System.Drawing.SystemColors.Window
		Me.txtTaskForm.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtTaskForm.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtTaskForm.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtTaskForm.Location = New System.Drawing.Point(120, 64)
		Me.txtTaskForm.MaxLength = 0
		Me.txtTaskForm.Name = "txtTaskForm"
		Me.txtTaskForm.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtTaskForm.Size = New System.Drawing.Size(128, 20)
		Me.txtTaskForm.TabIndex = 143
		'
		'txtFormToUse
		'
		Me.txtFormToUse.AcceptsReturn = True
		Me.txtFormToUse.BackColor = System.Drawing.SystemColors.Window
		Me.txtFormToUse.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFormToUse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFormToUse.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFormToUse.Location = New System.Drawing.Point(120, 16)
		Me.txtFormToUse.MaxLength = 0
		Me.txtFormToUse.Name = "txtFormToUse"
		Me.txtFormToUse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFormToUse.Size = New System.Drawing.Size(128, 20)
		Me.txtFormToUse.TabIndex = 134
		'
		'chkAddOwner
		'
		Me.chkAddOwner.BackColor = System.Drawing.SystemColors.Control
		Me.chkAddOwner.Checked = True
		Me.chkAddOwner.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkAddOwner.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAddOwner.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkAddOwner.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkAddOwner.Location = New System.Drawing.Point(328, 100)
		Me.chkAddOwner.Name = "chkAddOwner"
		Me.chkAddOwner.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAddOwner.Size = New System.Drawing.Size(124, 16)
		Me.chkAddOwner.TabIndex = 216
		Me.chkAddOwner.Text = "Add (Owner)"
		Me.chkAddOwner.UseVisualStyleBackColor = False
		'
		'SSTab1
		'
		Me.SSTab1.Controls.Add(Me.TabPage1)
		Me.SSTab1.Controls.Add(Me.TabPage2)
		Me.SSTab1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
		Me.SSTab1.Location = New System.Drawing.Point(4, 76)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 3
		Me.SSTab1.Size = New System.Drawing.Size(647, 209)
		Me.SSTab1.TabIndex = 13
		'
		'TabPage1
		'
		Me.TabPage1.Controls.Add(Me.TabControl1)
		Me.TabPage1.Controls.Add(Me.ListUsers)
		Me.TabPage1.Location = New System.Drawing.Point(4, 22)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Size = New System.Drawing.Size(639, 183)
		Me.TabPage1.TabIndex = 5
		Me.TabPage1.Text = "User Settings"
		Me.TabPage1.ToolTipText = "Open Outlook Contacts Folder"
		'
		'TabControl1
		'
		Me.TabControl1.Controls.Add(Me.TabPage3)
		Me.TabControl1.Controls.Add(Me.TabPage4)
		Me.TabControl1.Controls.Add(Me.TabPage5)
		Me.TabControl1.Controls.Add(Me.TabPage13)
		Me.TabControl1.Controls.Add(Me.TabPage10)
		Me.TabControl1.Location = New System.Drawing.Point(136, 8)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.Size = New System.Drawing.Size(496, 168)
		Me.TabControl1.TabIndex = 160
		'
		'TabPage3
		'
		Me.TabPage3.Controls.Add(Me.txtOutlookEmailEntryID)
		Me.TabPage3.Controls.Add(Me.txtOutlookEmailStoreID)
		Me.TabPage3.Controls.Add(Me.txtOutlookEmailFolderName)
		Me.TabPage3.Controls.Add(Me.lblOutlookEmailFolder2)
		Me.TabPage3.Controls.Add(Me.PictureBox6)
		Me.TabPage3.Controls.Add(Me.txtContactsStoreID)
		Me.TabPage3.Controls.Add(Me.txtContactsEntryID)
		Me.TabPage3.Controls.Add(Me.Label3)
		Me.TabPage3.Controls.Add(Me.txtUsernameLogin)
		Me.TabPage3.Controls.Add(Me.TestLogin)
		Me.TabPage3.Controls.Add(Me.Label20)
		Me.TabPage3.Controls.Add(Me.Label17)
		Me.TabPage3.Controls.Add(Me.txtACTUserPassword)
		Me.TabPage3.Controls.Add(Me.Label8)
		Me.TabPage3.Controls.Add(Me.txtContactFolder)
		Me.TabPage3.Controls.Add(Me.lblContactFolder)
		Me.TabPage3.Controls.Add(Me.PictureBox1)
		Me.TabPage3.Controls.Add(Me.txtCurrentUserID)
		Me.TabPage3.Controls.Add(Me.txtTask_Folder_StoreID)
		Me.TabPage3.Controls.Add(Me.txtTask_Folder_EntryID)
		Me.TabPage3.Controls.Add(Me.txtAppointment_StoreID)
		Me.TabPage3.Controls.Add(Me.txtAppointment_EntryID)
		Me.TabPage3.Controls.Add(Me.PictureBox4)
		Me.TabPage3.Controls.Add(Me.PictureBox2)
		Me.TabPage3.Controls.Add(Me.txtTask_Folder)
		Me.TabPage3.Controls.Add(Me.lblTodosFolder)
		Me.TabPage3.Controls.Add(Me.txtAppointments_Folder)
		Me.TabPage3.Controls.Add(Me.lblAppointmentFolder)
		Me.TabPage3.Location = New System.Drawing.Point(4, 23)
		Me.TabPage3.Name = "TabPage3"
		Me.TabPage3.Size = New System.Drawing.Size(488, 141)
		Me.TabPage3.TabIndex = 0
		Me.TabPage3.Text = "Password & Folders"
		'
		'txtOutlookEmailEntryID
		'
		Me.txtOutlookEmailEntryID.Location = New System.Drawing.Point(352, 92)
		Me.txtOutlookEmailEntryID.Name = "txtOutlookEmailEntryID"
		Me.txtOutlookEmailEntryID.Size = New System.Drawing.Size(16, 20)
		Me.txtOutlookEmailEntryID.TabIndex = 221
		Me.txtOutlookEmailEntryID.Visible = False
		'
		'txtOutlookEmailStoreID
		'
		Me.txtOutlookEmailStoreID.Location = New System.Drawing.Point(376, 92)
		Me.txtOutlookEmailStoreID.Name = "txtOutlookEmailStoreID"
		Me.txtOutlookEmailStoreID.Size = New System.Drawing.Size(16, 20)
		Me.txtOutlookEmailStoreID.TabIndex = 220
		Me.txtOutlookEmailStoreID.Visible = False
		'
		'txtOutlookEmailFolderName
		'
		Me.txtOutlookEmailFolderName.AcceptsReturn = True
		Me.txtOutlookEmailFolderName.BackColor = System.Drawing.SystemColors.Window
		Me.txtOutlookEmailFolderName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOutlookEmailFolderName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOutlookEmailFolderName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOutlookEmailFolderName.Location = New System.Drawing.Point(328, 116)
		Me.txtOutlookEmailFolderName.MaxLength = 0
		Me.txtOutlookEmailFolderName.Name = "txtOutlookEmailFolderName"
		Me.txtOutlookEmailFolderName.ReadOnly = True
		Me.txtOutlookEmailFolderName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOutlookEmailFolderName.Size = New System.Drawing.Size(132, 20)
		Me.txtOutlookEmailFolderName.TabIndex = 217
		Me.txtOutlookEmailFolderName.Visible = False
		'
		'lblOutlookEmailFolder2
		'
		Me.lblOutlookEmailFolder2.BackColor = System.Drawing.SystemColors.Control
		Me.lblOutlookEmailFolder2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOutlookEmailFolder2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOutlookEmailFolder2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOutlookEmailFolder2.Location = New System.Drawing.Point(340, 96)
		Me.lblOutlookEmailFolder2.Name = "lblOutlookEmailFolder2"
		Me.lblOutlookEmailFolder2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOutlookEmailFolder2.Size = New System.Drawing.Size(128, 15)
		Me.lblOutlookEmailFolder2.TabIndex = 218
		Me.lblOutlookEmailFolder2.Text = "Email Folder"
		Me.lblOutlookEmailFolder2.Visible = False
		'
		'PictureBox6
		'
		Me.PictureBox6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
		Me.PictureBox6.Location = New System.Drawing.Point(464, 116)
		Me.PictureBox6.Name = "PictureBox6"
		Me.PictureBox6.Size = New System.Drawing.Size(16, 20)
		Me.PictureBox6.TabIndex = 219
		Me.PictureBox6.TabStop = False
		Me.PictureBox6.Visible = False
		'
		'txtContactsStoreID
		'
		Me.txtContactsStoreID.Location = New System.Drawing.Point(400, 48)
		Me.txtContactsStoreID.Name = "txtContactsStoreID"
		Me.txtContactsStoreID.Size = New System.Drawing.Size(20, 20)
		Me.txtContactsStoreID.TabIndex = 208
		Me.txtContactsStoreID.Visible = False
		'
		'txtContactsEntryID
		'
		Me.txtContactsEntryID.Location = New System.Drawing.Point(428, 44)
		Me.txtContactsEntryID.Name = "txtContactsEntryID"
		Me.txtContactsEntryID.Size = New System.Drawing.Size(20, 20)
		Me.txtContactsEntryID.TabIndex = 207
		Me.txtContactsEntryID.Visible = False
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(12, 24)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(60, 16)
		Me.Label3.TabIndex = 206
		Me.Label3.Text = "Username"
		'
		'txtUsernameLogin
		'
		Me.txtUsernameLogin.Location = New System.Drawing.Point(76, 20)
		Me.txtUsernameLogin.Name = "txtUsernameLogin"
		Me.txtUsernameLogin.Size = New System.Drawing.Size(132, 20)
		Me.txtUsernameLogin.TabIndex = 205
		'
		'TestLogin
		'
		Me.TestLogin.Location = New System.Drawing.Point(416, 20)
		Me.TestLogin.Name = "TestLogin"
		Me.TestLogin.Size = New System.Drawing.Size(64, 20)
		Me.TestLogin.TabIndex = 204
		Me.TestLogin.Text = "Test Login"
		'
		'Label20
		'
		Me.Label20.Location = New System.Drawing.Point(212, 24)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(60, 16)
		Me.Label20.TabIndex = 203
		Me.Label20.Text = "Password"
		'
		'Label17
		'
		Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.Location = New System.Drawing.Point(8, 4)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(216, 16)
		Me.Label17.TabIndex = 201
		Me.Label17.Text = "ACT! Login Details"
		'
		'txtACTUserPassword
		'
		Me.txtACTUserPassword.Location = New System.Drawing.Point(276, 20)
		Me.txtACTUserPassword.Name = "txtACTUserPassword"
		Me.txtACTUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtACTUserPassword.Size = New System.Drawing.Size(128, 20)
		Me.txtACTUserPassword.TabIndex = 206
		Me.txtACTUserPassword.Text = "Enter Password"
		'
		'Label8
		'
		Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.Location = New System.Drawing.Point(12, 40)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(196, 16)
		Me.Label8.TabIndex = 198
		Me.Label8.Text = "Outlook Folders"
		'
		'lblContactFolder
		'
		Me.lblContactFolder.BackColor = System.Drawing.SystemColors.Control
		Me.lblContactFolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblContactFolder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblContactFolder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblContactFolder.Location = New System.Drawing.Point(12, 56)
		Me.lblContactFolder.Name = "lblContactFolder"
		Me.lblContactFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblContactFolder.Size = New System.Drawing.Size(128, 15)
		Me.lblContactFolder.TabIndex = 196
		Me.lblContactFolder.Text = "Outlook Contacts Folder"
		'
		'txtCurrentUserID
		'
		Me.txtCurrentUserID.Location = New System.Drawing.Point(420, 68)
		Me.txtCurrentUserID.Name = "txtCurrentUserID"
		Me.txtCurrentUserID.Size = New System.Drawing.Size(16, 20)
		Me.txtCurrentUserID.TabIndex = 185
		Me.txtCurrentUserID.Visible = False
		'
		'txtTask_Folder_StoreID
		'
		Me.txtTask_Folder_StoreID.Location = New System.Drawing.Point(352, 68)
		Me.txtTask_Folder_StoreID.Name = "txtTask_Folder_StoreID"
		Me.txtTask_Folder_StoreID.Size = New System.Drawing.Size(20, 20)
		Me.txtTask_Folder_StoreID.TabIndex = 184
		Me.txtTask_Folder_StoreID.Visible = False
		'
		'txtTask_Folder_EntryID
		'
		Me.txtTask_Folder_EntryID.Location = New System.Drawing.Point(440, 68)
		Me.txtTask_Folder_EntryID.Name = "txtTask_Folder_EntryID"
		Me.txtTask_Folder_EntryID.Size = New System.Drawing.Size(20, 20)
		Me.txtTask_Folder_EntryID.TabIndex = 183
		Me.txtTask_Folder_EntryID.Visible = False
		'
		'txtAppointment_StoreID
		'
		Me.txtAppointment_StoreID.Location = New System.Drawing.Point(396, 68)
		Me.txtAppointment_StoreID.Name = "txtAppointment_StoreID"
		Me.txtAppointment_StoreID.Size = New System.Drawing.Size(20, 20)
		Me.txtAppointment_StoreID.TabIndex = 180
		Me.txtAppointment_StoreID.Visible = False
		'
		'txtAppointment_EntryID
		'
		Me.txtAppointment_EntryID.Location = New System.Drawing.Point(372, 68)
		Me.txtAppointment_EntryID.Name = "txtAppointment_EntryID"
		Me.txtAppointment_EntryID.Size = New System.Drawing.Size(20, 20)
		Me.txtAppointment_EntryID.TabIndex = 179
		Me.txtAppointment_EntryID.Visible = False
		'
		'lblTodosFolder
		'
		Me.lblTodosFolder.BackColor = System.Drawing.SystemColors.Control
		Me.lblTodosFolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTodosFolder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTodosFolder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTodosFolder.Location = New System.Drawing.Point(12, 96)
		Me.lblTodosFolder.Name = "lblTodosFolder"
		Me.lblTodosFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTodosFolder.Size = New System.Drawing.Size(112, 15)
		Me.lblTodosFolder.TabIndex = 175
		Me.lblTodosFolder.Text = "Todo's (Tasks) Folder"
		'
		'lblAppointmentFolder
		'
		Me.lblAppointmentFolder.BackColor = System.Drawing.SystemColors.Control
		Me.lblAppointmentFolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAppointmentFolder.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAppointmentFolder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAppointmentFolder.Location = New System.Drawing.Point(12, 76)
		Me.lblAppointmentFolder.Name = "lblAppointmentFolder"
		Me.lblAppointmentFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAppointmentFolder.Size = New System.Drawing.Size(140, 15)
		Me.lblAppointmentFolder.TabIndex = 169
		Me.lblAppointmentFolder.Text = "Meetings/Calls  (Calendar) Folder"
		'
		'TabPage4
		'
		Me.TabPage4.Controls.Add(Me.frameNoContactsConverted)
		Me.TabPage4.Controls.Add(Me.chkMatchACTRecordManagerField)
		Me.TabPage4.Controls.Add(Me.frameGroupConvert)
		Me.TabPage4.Controls.Add(Me.chkIncludePrivate)
		Me.TabPage4.Controls.Add(Me.Label9)
		Me.TabPage4.Controls.Add(Me.ComboConversionType)
		Me.TabPage4.Controls.Add(Me.FrameConvertQuery)
		Me.TabPage4.Controls.Add(Me.frameConvertAll)
		Me.TabPage4.Controls.Add(Me.frameConvertCalendar)
		Me.TabPage4.Location = New System.Drawing.Point(4, 23)
		Me.TabPage4.Name = "TabPage4"
		Me.TabPage4.Size = New System.Drawing.Size(488, 141)
		Me.TabPage4.TabIndex = 4
		Me.TabPage4.Text = "ACT! Contact Filter"
		'
		'frameNoContactsConverted
		'
		Me.frameNoContactsConverted.Controls.Add(Me.Label12)
		Me.frameNoContactsConverted.Location = New System.Drawing.Point(12, 44)
		Me.frameNoContactsConverted.Name = "frameNoContactsConverted"
		Me.frameNoContactsConverted.Size = New System.Drawing.Size(460, 92)
		Me.frameNoContactsConverted.TabIndex = 206
		Me.frameNoContactsConverted.TabStop = False
		Me.frameNoContactsConverted.Visible = False
		'
		'Label12
		'
		Me.Label12.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label12.Location = New System.Drawing.Point(28, 36)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(388, 23)
		Me.Label12.TabIndex = 0
		Me.Label12.Text = "No Contacts Will Be Processed for this User!"
		'
		'chkMatchACTRecordManagerField
		'
		Me.chkMatchACTRecordManagerField.Location = New System.Drawing.Point(236, 20)
		Me.chkMatchACTRecordManagerField.Name = "chkMatchACTRecordManagerField"
		Me.chkMatchACTRecordManagerField.Size = New System.Drawing.Size(232, 24)
		Me.chkMatchACTRecordManagerField.TabIndex = 205
		Me.chkMatchACTRecordManagerField.Text = "Match ACT! Record Manager Field for Contacts and Activities"
		'
		'frameGroupConvert
		'
		Me.frameGroupConvert.Controls.Add(Me.txtGroupID)
		Me.frameGroupConvert.Controls.Add(Me.chkConvertSubgroups)
		Me.frameGroupConvert.Controls.Add(Me.SelectGroup)
		Me.frameGroupConvert.Controls.Add(Me.Label11)
		Me.frameGroupConvert.Controls.Add(Me.txtGroupSelected)
		Me.frameGroupConvert.Location = New System.Drawing.Point(16, 48)
		Me.frameGroupConvert.Name = "frameGroupConvert"
		Me.frameGroupConvert.Size = New System.Drawing.Size(448, 80)
		Me.frameGroupConvert.TabIndex = 203
		Me.frameGroupConvert.TabStop = False
		Me.frameGroupConvert.Visible = False
		'
		'txtGroupID
		'
		Me.txtGroupID.Location = New System.Drawing.Point(316, 36)
		Me.txtGroupID.Name = "txtGroupID"
		Me.txtGroupID.Size = New System.Drawing.Size(76, 20)
		Me.txtGroupID.TabIndex = 4
		Me.txtGroupID.Visible = False
		'
		'Label11
		'
		Me.Label11.Location = New System.Drawing.Point(8, 16)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(96, 16)
		Me.Label11.TabIndex = 1
		Me.Label11.Text = "Group Selected"
		'
		'txtGroupSelected
		'
		Me.txtGroupSelected.Location = New System.Drawing.Point(32, 32)
		Me.txtGroupSelected.Name = "txtGroupSelected"
		Me.txtGroupSelected.Size = New System.Drawing.Size(168, 20)
		Me.txtGroupSelected.TabIndex = 0
		'
		'Label9
		'
		Me.Label9.Location = New System.Drawing.Point(8, 0)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(96, 16)
		Me.Label9.TabIndex = 197
		Me.Label9.Text = "Processing Type"
		Me.Label9.Visible = False
		'
		'FrameConvertQuery
		'
		Me.FrameConvertQuery.Controls.Add(Me.txtConvertQuery)
		Me.FrameConvertQuery.Controls.Add(Me.Label16)
		Me.FrameConvertQuery.Location = New System.Drawing.Point(16, 48)
		Me.FrameConvertQuery.Name = "FrameConvertQuery"
		Me.FrameConvertQuery.Size = New System.Drawing.Size(448, 88)
		Me.FrameConvertQuery.TabIndex = 199
		Me.FrameConvertQuery.TabStop = False
		Me.FrameConvertQuery.Visible = False
		'
		'txtConvertQuery
		'
		Me.txtConvertQuery.Location = New System.Drawing.Point(264, 8)
		Me.txtConvertQuery.Multiline = True
		Me.txtConvertQuery.Name = "txtConvertQuery"
		Me.txtConvertQuery.Size = New System.Drawing.Size(176, 76)
		Me.txtConvertQuery.TabIndex = 98
		'
		'Label16
		'
		Me.Label16.BackColor = System.Drawing.SystemColors.Control
		Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label16.Location = New System.Drawing.Point(12, 14)
		Me.Label16.Name = "Label16"
		Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label16.Size = New System.Drawing.Size(256, 62)
		Me.Label16.TabIndex = 96
		Me.Label16.Text = resources.GetString("Label16.Text")
		'
		'frameConvertAll
		'
		Me.frameConvertAll.Controls.Add(Me.Label6)
		Me.frameConvertAll.Location = New System.Drawing.Point(16, 40)
		Me.frameConvertAll.Name = "frameConvertAll"
		Me.frameConvertAll.Size = New System.Drawing.Size(440, 80)
		Me.frameConvertAll.TabIndex = 201
		Me.frameConvertAll.TabStop = False
		Me.frameConvertAll.Visible = False
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(8, 16)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(392, 32)
		Me.Label6.TabIndex = 200
		Me.Label6.Text = "Process All will process all the contacts and enabled Activities in the database."
		'
		'frameConvertCalendar
		'
		Me.frameConvertCalendar.Controls.Add(Me.Label18)
		Me.frameConvertCalendar.Location = New System.Drawing.Point(16, 48)
		Me.frameConvertCalendar.Name = "frameConvertCalendar"
		Me.frameConvertCalendar.Size = New System.Drawing.Size(440, 72)
		Me.frameConvertCalendar.TabIndex = 200
		Me.frameConvertCalendar.TabStop = False
		Me.frameConvertCalendar.Visible = False
		'
		'Label18
		'
		Me.Label18.Location = New System.Drawing.Point(24, 16)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(360, 44)
		Me.Label18.TabIndex = 199
		Me.Label18.Text = "Convert Calendar will only convert the contacts with whom there is an appointment" & _
			"/call/todo. No other contacts are converted."
		'
		'TabPage5
		'
		Me.TabPage5.Controls.Add(Me.chkAddOwner)
		Me.TabPage5.Controls.Add(Me.chkExcludeMyrecordModifications)
		Me.TabPage5.Controls.Add(Me.chkModifyTasks)
		Me.TabPage5.Controls.Add(Me.chkModifyCalendar)
		Me.TabPage5.Controls.Add(Me.chkAddCompanyName)
		Me.TabPage5.Controls.Add(Me.chkAddDateToSubject)
		Me.TabPage5.Controls.Add(Me.Label13)
		Me.TabPage5.Controls.Add(Me.txtMeetingTag)
		Me.TabPage5.Controls.Add(Me.chkTagMeetings)
		Me.TabPage5.Controls.Add(Me.txtCallsTag)
		Me.TabPage5.Controls.Add(Me.chkTagCalls)
		Me.TabPage5.Controls.Add(Me.txtTodoTag)
		Me.TabPage5.Controls.Add(Me.chkTagTodos)
		Me.TabPage5.Controls.Add(Me.chkAddPhoneNumberToActivity)
		Me.TabPage5.Controls.Add(Me.Label15)
		Me.TabPage5.Controls.Add(Me.Label4)
		Me.TabPage5.Controls.Add(Me.chkEnablePrivateActivities)
		Me.TabPage5.Controls.Add(Me.chkAddNameToEvent)
		Me.TabPage5.Controls.Add(Me.chkConvertAlarms)
		Me.TabPage5.Controls.Add(Me.chkConvertMeetings)
		Me.TabPage5.Controls.Add(Me.chkConvertCalls)
		Me.TabPage5.Controls.Add(Me.chkConvertToDo)
		Me.TabPage5.Location = New System.Drawing.Point(4, 23)
		Me.TabPage5.Name = "TabPage5"
		Me.TabPage5.Size = New System.Drawing.Size(488, 141)
		Me.TabPage5.TabIndex = 5
		Me.TabPage5.Text = "Activities Options"
		'
		'chkExcludeMyrecordModifications
		'
		Me.chkExcludeMyrecordModifications.Checked = True
		Me.chkExcludeMyrecordModifications.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkExcludeMyrecordModifications.Location = New System.Drawing.Point(176, 120)
		Me.chkExcludeMyrecordModifications.Name = "chkExcludeMyrecordModifications"
		Me.chkExcludeMyrecordModifications.Size = New System.Drawing.Size(280, 16)
		Me.chkExcludeMyrecordModifications.TabIndex = 215
		Me.chkExcludeMyrecordModifications.Text = "Exclude Modifications with MyRecord Info"
		'
		'Label13
		'
		Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label13.Location = New System.Drawing.Point(0, 8)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(136, 16)
		Me.Label13.TabIndex = 210
		Me.Label13.Text = "Activities to Convert"
		'
		'txtMeetingTag
		'
		Me.txtMeetingTag.Location = New System.Drawing.Point(268, 76)
		Me.txtMeetingTag.Name = "txtMeetingTag"
		Me.txtMeetingTag.Size = New System.Drawing.Size(56, 20)
		Me.txtMeetingTag.TabIndex = 209
		'
		'txtCallsTag
		'
		Me.txtCallsTag.Location = New System.Drawing.Point(268, 56)
		Me.txtCallsTag.Name = "txtCallsTag"
		Me.txtCallsTag.Size = New System.Drawing.Size(56, 20)
		Me.txtCallsTag.TabIndex = 207
		'
		'txtTodoTag
		'
		Me.txtTodoTag.Location = New System.Drawing.Point(268, 96)
		Me.txtTodoTag.Name = "txtTodoTag"
		Me.txtTodoTag.Size = New System.Drawing.Size(56, 20)
		Me.txtTodoTag.TabIndex = 205
		'
		'Label15
		'
		Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label15.Location = New System.Drawing.Point(160, 4)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(208, 16)
		Me.Label15.TabIndex = 202
		Me.Label15.Text = "Subject Line Modification Settings"
		'
		'Label4
		'
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(2, 80)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(136, 16)
		Me.Label4.TabIndex = 201
		Me.Label4.Text = "Other Options"
		'
		'TabPage13
		'
		Me.TabPage13.Controls.Add(Me.chkACTEmail_Attach_Email)
		Me.TabPage13.Controls.Add(Me.Label25)
		Me.TabPage13.Controls.Add(Me.Label22)
		Me.TabPage13.Controls.Add(Me.chkACTEmail_StoreEmails)
		Me.TabPage13.Controls.Add(Me.chkACTEmail_ExtractEmailText)
		Me.TabPage13.Controls.Add(Me.chkACTEmail_ima_Convert)
		Me.TabPage13.Location = New System.Drawing.Point(4, 23)
		Me.TabPage13.Name = "TabPage13"
		Me.TabPage13.Size = New System.Drawing.Size(488, 141)
		Me.TabPage13.TabIndex = 6
		Me.TabPage13.Text = "Email Options"
		'
		'chkACTEmail_Attach_Email
		'
		Me.chkACTEmail_Attach_Email.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkACTEmail_Attach_Email.Location = New System.Drawing.Point(16, 80)
		Me.chkACTEmail_Attach_Email.Name = "chkACTEmail_Attach_Email"
		Me.chkACTEmail_Attach_Email.Size = New System.Drawing.Size(252, 16)
		Me.chkACTEmail_Attach_Email.TabIndex = 227
		Me.chkACTEmail_Attach_Email.Text = "Insert Emails into Contact Body Text"
		'
		'Label25
		'
		Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label25.Location = New System.Drawing.Point(8, 64)
		Me.Label25.Name = "Label25"
		Me.Label25.Size = New System.Drawing.Size(272, 16)
		Me.Label25.TabIndex = 226
		Me.Label25.Text = "Email Actions"
		'
		'Label22
		'
		Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label22.Location = New System.Drawing.Point(8, 8)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(272, 16)
		Me.Label22.TabIndex = 225
		Me.Label22.Text = "Message Formats Supported"
		'
		'chkACTEmail_StoreEmails
		'
		Me.chkACTEmail_StoreEmails.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkACTEmail_StoreEmails.Location = New System.Drawing.Point(16, 116)
		Me.chkACTEmail_StoreEmails.Name = "chkACTEmail_StoreEmails"
		Me.chkACTEmail_StoreEmails.Size = New System.Drawing.Size(252, 16)
		Me.chkACTEmail_StoreEmails.TabIndex = 224
		Me.chkACTEmail_StoreEmails.Text = "Store Emails in the Outlook Email Folder"
		Me.chkACTEmail_StoreEmails.Visible = False
		'
		'chkACTEmail_ExtractEmailText
		'
		Me.chkACTEmail_ExtractEmailText.BackColor = System.Drawing.Color.Transparent
		Me.chkACTEmail_ExtractEmailText.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkACTEmail_ExtractEmailText.Location = New System.Drawing.Point(16, 96)
		Me.chkACTEmail_ExtractEmailText.Name = "chkACTEmail_ExtractEmailText"
		Me.chkACTEmail_ExtractEmailText.Size = New System.Drawing.Size(240, 24)
		Me.chkACTEmail_ExtractEmailText.TabIndex = 223
		Me.chkACTEmail_ExtractEmailText.Text = "Extract Email Text into Contact Body Text"
		Me.chkACTEmail_ExtractEmailText.UseVisualStyleBackColor = False
		Me.chkACTEmail_ExtractEmailText.Visible = False
		'
		'chkACTEmail_ima_Convert
		'
		Me.chkACTEmail_ima_Convert.BackColor = System.Drawing.Color.Transparent
		Me.chkACTEmail_ima_Convert.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkACTEmail_ima_Convert.Location = New System.Drawing.Point(16, 24)
		Me.chkACTEmail_ima_Convert.Name = "chkACTEmail_ima_Convert"
		Me.chkACTEmail_ima_Convert.Size = New System.Drawing.Size(272, 16)
		Me.chkACTEmail_ima_Convert.TabIndex = 221
		Me.chkACTEmail_ima_Convert.Text = "Convert ACT! .ima and .iml Email to Outlook .msg Email"
		Me.chkACTEmail_ima_Convert.UseVisualStyleBackColor = False
		'
		'TabPage10
		'
		Me.TabPage10.Controls.Add(Me.txtUserNotes)
		Me.TabPage10.Location = New System.Drawing.Point(4, 23)
		Me.TabPage10.Name = "TabPage10"
		Me.TabPage10.Size = New System.Drawing.Size(488, 141)
		Me.TabPage10.TabIndex = 3
		Me.TabPage10.Text = "User Notes"
		'
		'txtUserNotes
		'
		Me.txtUserNotes.Location = New System.Drawing.Point(8, 8)
		Me.txtUserNotes.Multiline = True
		Me.txtUserNotes.Name = "txtUserNotes"
		Me.txtUserNotes.Size = New System.Drawing.Size(456, 128)
		Me.txtUserNotes.TabIndex = 0
		'
		'ListUsers
		'
		Me.ListUsers.CheckBoxes = True
		Me.ListUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7})
		Me.ListUsers.FullRowSelect = True
		Me.ListUsers.Location = New System.Drawing.Point(0, 4)
		Me.ListUsers.MultiSelect = False
		Me.ListUsers.Name = "ListUsers"
		Me.ListUsers.Size = New System.Drawing.Size(128, 168)
		Me.ListUsers.Sorting = System.Windows.Forms.SortOrder.Ascending
		Me.ListUsers.TabIndex = 0
		Me.ListUsers.UseCompatibleStateImageBehavior = False
		Me.ListUsers.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader7
		'
		Me.ColumnHeader7.Text = "ACT! Username"
		Me.ColumnHeader7.Width = 120
		'
		'TabPage2
		'
		Me.TabPage2.Controls.Add(Me.TabControl2)
		Me.TabPage2.Location = New System.Drawing.Point(4, 22)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Size = New System.Drawing.Size(639, 183)
		Me.TabPage2.TabIndex = 6
		Me.TabPage2.Text = "General Settings"
		'
		'TabControl2
		'
		Me.TabControl2.Controls.Add(Me.TabPage6)
		Me.TabControl2.Controls.Add(Me.TabPage7)
		Me.TabControl2.Controls.Add(Me.TabPage8)
		Me.TabControl2.Controls.Add(Me.TabPage9)
		Me.TabControl2.Controls.Add(Me.OutlookJournal)
		Me.TabControl2.Location = New System.Drawing.Point(8, 8)
		Me.TabControl2.Name = "TabControl2"
		Me.TabControl2.SelectedIndex = 0
		Me.TabControl2.Size = New System.Drawing.Size(632, 168)
		Me.TabControl2.TabIndex = 0
		'
		'TabPage6
		'
		Me.TabPage6.Controls.Add(Me.QuickCustomMap)
		Me.TabPage6.Controls.Add(Me.ListFieldsToConvert)
		Me.TabPage6.Controls.Add(Me.ListNewOutlookFields)
		Me.TabPage6.Controls.Add(Me.AddProperty)
		Me.TabPage6.Controls.Add(Me.RemoveProperty)
		Me.TabPage6.Controls.Add(Me.RetrieveProperty)
		Me.TabPage6.Controls.Add(Me.ResetFieldList)
		Me.TabPage6.Controls.Add(Me.AddOutlookField)
		Me.TabPage6.Controls.Add(Me.UnsetACTFieldMatch)
		Me.TabPage6.Location = New System.Drawing.Point(4, 23)
		Me.TabPage6.Name = "TabPage6"
		Me.TabPage6.Size = New System.Drawing.Size(624, 141)
		Me.TabPage6.TabIndex = 0
		Me.TabPage6.Text = "Field Mapping"
		Me.TabPage6.UseVisualStyleBackColor = True
		'
		'QuickCustomMap
		'
		Me.QuickCustomMap.BackColor = System.Drawing.SystemColors.Control
		Me.QuickCustomMap.Cursor = System.Windows.Forms.Cursors.Default
		Me.QuickCustomMap.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.QuickCustomMap.ForeColor = System.Drawing.SystemColors.ControlText
		Me.QuickCustomMap.Location = New System.Drawing.Point(224, 4)
		Me.QuickCustomMap.Name = "QuickCustomMap"
		Me.QuickCustomMap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.QuickCustomMap.Size = New System.Drawing.Size(185, 19)
		Me.QuickCustomMap.TabIndex = 99
		Me.QuickCustomMap.Text = "Quick Custom Map"
		Me.QuickCustomMap.UseVisualStyleBackColor = False
		'
		'ListFieldsToConvert
		'
		Me.ListFieldsToConvert.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
		Me.ListFieldsToConvert.FullRowSelect = True
		Me.ListFieldsToConvert.Location = New System.Drawing.Point(4, 24)
		Me.ListFieldsToConvert.Name = "ListFieldsToConvert"
		Me.ListFieldsToConvert.Size = New System.Drawing.Size(408, 116)
		Me.ListFieldsToConvert.TabIndex = 98
		Me.ListFieldsToConvert.UseCompatibleStateImageBehavior = False
		Me.ListFieldsToConvert.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "ACT Field Name"
		Me.ColumnHeader2.Width = 147
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "Type"
		Me.ColumnHeader3.Width = 42
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "Outlook Field"
		Me.ColumnHeader4.Width = 234
		'
		'ListNewOutlookFields
		'
		Me.ListNewOutlookFields.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
		Me.ListNewOutlookFields.FullRowSelect = True
		Me.ListNewOutlookFields.Location = New System.Drawing.Point(452, 24)
		Me.ListNewOutlookFields.Name = "ListNewOutlookFields"
		Me.ListNewOutlookFields.Size = New System.Drawing.Size(168, 116)
		Me.ListNewOutlookFields.TabIndex = 97
		Me.ListNewOutlookFields.UseCompatibleStateImageBehavior = False
		Me.ListNewOutlookFields.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader5
		'
		Me.ColumnHeader5.Text = "Outlook Fields"
		Me.ColumnHeader5.Width = 110
		'
		'ColumnHeader6
		'
		Me.ColumnHeader6.Text = "Type"
		Me.ColumnHeader6.Width = 51
		'
		'AddOutlookField
		'
		Me.AddOutlookField.BackColor = System.Drawing.SystemColors.Control
		Me.AddOutlookField.Cursor = System.Windows.Forms.Cursors.Default
		Me.AddOutlookField.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.AddOutlookField.ForeColor = System.Drawing.SystemColors.ControlText
		Me.AddOutlookField.Location = New System.Drawing.Point(428, 44)
		Me.AddOutlookField.Name = "AddOutlookField"
		Me.AddOutlookField.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.AddOutlookField.Size = New System.Drawing.Size(17, 17)
		Me.AddOutlookField.TabIndex = 95
		Me.AddOutlookField.Text = "<"
		Me.AddOutlookField.UseVisualStyleBackColor = False
		'
		'UnsetACTFieldMatch
		'
		Me.UnsetACTFieldMatch.BackColor = System.Drawing.SystemColors.Control
		Me.UnsetACTFieldMatch.Cursor = System.Windows.Forms.Cursors.Default
		Me.UnsetACTFieldMatch.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.UnsetACTFieldMatch.ForeColor = System.Drawing.SystemColors.ControlText
		Me.UnsetACTFieldMatch.Location = New System.Drawing.Point(428, 60)
		Me.UnsetACTFieldMatch.Name = "UnsetACTFieldMatch"
		Me.UnsetACTFieldMatch.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.UnsetACTFieldMatch.Size = New System.Drawing.Size(17, 17)
		Me.UnsetACTFieldMatch.TabIndex = 96
		Me.UnsetACTFieldMatch.Text = ">"
		Me.UnsetACTFieldMatch.UseVisualStyleBackColor = False
		'
		'TabPage7
		'
		Me.TabPage7.Controls.Add(Me.Label10)
		Me.TabPage7.Controls.Add(Me.chkTransferSecondaryContacts)
		Me.TabPage7.Controls.Add(Me.txtCountryCode)
		Me.TabPage7.Controls.Add(Me.chkTagOutlookItem)
		Me.TabPage7.Controls.Add(Me.txtHyphenToAdd)
		Me.TabPage7.Controls.Add(Me.txtExtensionPhone)
		Me.TabPage7.Controls.Add(Me.chkUseCompanyName)
		Me.TabPage7.Controls.Add(Me.chkMergeAddressLines)
		Me.TabPage7.Controls.Add(Me.chkMergePhoneNumbers)
		Me.TabPage7.Controls.Add(Me.chkAddCountryCode)
		Me.TabPage7.Controls.Add(Me.chkAddHiphen)
		Me.TabPage7.Controls.Add(Me.Label2)
		Me.TabPage7.Controls.Add(Me.lblCountryCode)
		Me.TabPage7.Controls.Add(Me.chkConvertGroupsToCategories)
		Me.TabPage7.Controls.Add(Me.ComboFileContactAs)
		Me.TabPage7.Controls.Add(Me.BuildFileSaveAs)
		Me.TabPage7.Controls.Add(Me.Label14)
		Me.TabPage7.Controls.Add(Me.chkClearRecordBeforeUpdate)
		Me.TabPage7.Controls.Add(Me.chkIgnoreUpdateDates)
		Me.TabPage7.Controls.Add(Me.LabelDuplicateFoundActions)
		Me.TabPage7.Controls.Add(Me.txtFileSaveAsBuild)
		Me.TabPage7.Location = New System.Drawing.Point(4, 23)
		Me.TabPage7.Name = "TabPage7"
		Me.TabPage7.Size = New System.Drawing.Size(624, 141)
		Me.TabPage7.TabIndex = 1
		Me.TabPage7.Text = "Conversion Options"
		Me.TabPage7.UseVisualStyleBackColor = True
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.Color.Transparent
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(4, 76)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(169, 13)
		Me.Label10.TabIndex = 147
		Me.Label10.Text = "Other"
		'
		'chkTransferSecondaryContacts
		'
		Me.chkTransferSecondaryContacts.Location = New System.Drawing.Point(12, 112)
		Me.chkTransferSecondaryContacts.Name = "chkTransferSecondaryContacts"
		Me.chkTransferSecondaryContacts.Size = New System.Drawing.Size(228, 20)
		Me.chkTransferSecondaryContacts.TabIndex = 146
		Me.chkTransferSecondaryContacts.Text = "Transfer Secondary Contacts"
		'
		'chkTagOutlookItem
		'
		Me.chkTagOutlookItem.Location = New System.Drawing.Point(16, 56)
		Me.chkTagOutlookItem.Name = "chkTagOutlookItem"
		Me.chkTagOutlookItem.Size = New System.Drawing.Size(196, 16)
		Me.chkTagOutlookItem.TabIndex = 145
		Me.chkTagOutlookItem.Text = "Tag Outlook Item"
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(276, 4)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(147, 15)
		Me.Label2.TabIndex = 141
		Me.Label2.Text = "Addressing Options"
		'
		'lblCountryCode
		'
		Me.lblCountryCode.BackColor = System.Drawing.Color.Transparent
		Me.lblCountryCode.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCountryCode.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCountryCode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCountryCode.Location = New System.Drawing.Point(324, 76)
		Me.lblCountryCode.Name = "lblCountryCode"
		Me.lblCountryCode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCountryCode.Size = New System.Drawing.Size(128, 17)
		Me.lblCountryCode.TabIndex = 140
		Me.lblCountryCode.Text = "Ignore Country Code: "
		'
		'BuildFileSaveAs
		'
		Me.BuildFileSaveAs.BackColor = System.Drawing.SystemColors.Control
		Me.BuildFileSaveAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.BuildFileSaveAs.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BuildFileSaveAs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BuildFileSaveAs.Location = New System.Drawing.Point(568, 4)
		Me.BuildFileSaveAs.Name = "BuildFileSaveAs"
		Me.BuildFileSaveAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BuildFileSaveAs.Size = New System.Drawing.Size(45, 21)
		Me.BuildFileSaveAs.TabIndex = 126
		Me.BuildFileSaveAs.Text = "Build"
		Me.BuildFileSaveAs.UseVisualStyleBackColor = False
		Me.BuildFileSaveAs.Visible = False
		'
		'Label14
		'
		Me.Label14.BackColor = System.Drawing.SystemColors.Control
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label14.Location = New System.Drawing.Point(280, 120)
		Me.Label14.Name = "Label14"
		Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label14.Size = New System.Drawing.Size(96, 12)
		Me.Label14.TabIndex = 134
		Me.Label14.Text = "File Contact As:"
		'
		'LabelDuplicateFoundActions
		'
		Me.LabelDuplicateFoundActions.BackColor = System.Drawing.Color.Transparent
		Me.LabelDuplicateFoundActions.Cursor = System.Windows.Forms.Cursors.Default
		Me.LabelDuplicateFoundActions.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LabelDuplicateFoundActions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LabelDuplicateFoundActions.Location = New System.Drawing.Point(4, 4)
		Me.LabelDuplicateFoundActions.Name = "LabelDuplicateFoundActions"
		Me.LabelDuplicateFoundActions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LabelDuplicateFoundActions.Size = New System.Drawing.Size(169, 13)
		Me.LabelDuplicateFoundActions.TabIndex = 125
		Me.LabelDuplicateFoundActions.Text = "Duplicate Found Actions"
		'
		'txtFileSaveAsBuild
		'
		Me.txtFileSaveAsBuild.AcceptsReturn = True
		Me.txtFileSaveAsBuild.BackColor = System.Drawing.SystemColors.Window
		Me.txtFileSaveAsBuild.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFileSaveAsBuild.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFileSaveAsBuild.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFileSaveAsBuild.Location = New System.Drawing.Point(472, 4)
		Me.txtFileSaveAsBuild.MaxLength = 0
		Me.txtFileSaveAsBuild.Name = "txtFileSaveAsBuild"
		Me.txtFileSaveAsBuild.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFileSaveAsBuild.Size = New System.Drawing.Size(140, 20)
		Me.txtFileSaveAsBuild.TabIndex = 127
		Me.txtFileSaveAsBuild.Visible = False
		'
		'TabPage8
		'
		Me.TabPage8.Controls.Add(Me.txtHistoryHeading)
		Me.TabPage8.Controls.Add(Me.txtNotesHeading)
		Me.TabPage8.Controls.Add(Me.txtSalesHeading)
		Me.TabPage8.Controls.Add(Me.chkConvertSalesOpportunities)
		Me.TabPage8.Controls.Add(Me.txtIgnoreAttachmentList)
		Me.TabPage8.Controls.Add(Me.chkIgnoreACTEmailMessages)
		Me.TabPage8.Controls.Add(Me.chkIgnoreRecordsWithAttachments)
		Me.TabPage8.Controls.Add(Me.chkConvertAttachment)
		Me.TabPage8.Controls.Add(Me.chkConvertNotes)
		Me.TabPage8.Controls.Add(Me.chkAdd_Notes_Owner)
		Me.TabPage8.Controls.Add(Me.txtMaxActivities)
		Me.TabPage8.Controls.Add(Me.Label5)
		Me.TabPage8.Controls.Add(Me.chkConvertHistory)
		Me.TabPage8.Location = New System.Drawing.Point(4, 23)
		Me.TabPage8.Name = "TabPage8"
		Me.TabPage8.Size = New System.Drawing.Size(624, 141)
		Me.TabPage8.TabIndex = 2
		Me.TabPage8.Text = "History/Notes Options"
		Me.TabPage8.UseVisualStyleBackColor = True
		'
		'txtHistoryHeading
		'
		Me.txtHistoryHeading.Location = New System.Drawing.Point(188, 54)
		Me.txtHistoryHeading.MaxLength = 254
		Me.txtHistoryHeading.Name = "txtHistoryHeading"
		Me.txtHistoryHeading.Size = New System.Drawing.Size(184, 20)
		Me.txtHistoryHeading.TabIndex = 145
		'
		'txtNotesHeading
		'
		Me.txtNotesHeading.Location = New System.Drawing.Point(188, 28)
		Me.txtNotesHeading.MaxLength = 254
		Me.txtNotesHeading.Name = "txtNotesHeading"
		Me.txtNotesHeading.Size = New System.Drawing.Size(184, 20)
		Me.txtNotesHeading.TabIndex = 144
		'
		'txtSalesHeading
		'
		Me.txtSalesHeading.Location = New System.Drawing.Point(188, 5)
		Me.txtSalesHeading.MaxLength = 254
		Me.txtSalesHeading.Name = "txtSalesHeading"
		Me.txtSalesHeading.Size = New System.Drawing.Size(184, 20)
		Me.txtSalesHeading.TabIndex = 143
		'
		'chkConvertSalesOpportunities
		'
		Me.chkConvertSalesOpportunities.Location = New System.Drawing.Point(8, 8)
		Me.chkConvertSalesOpportunities.Name = "chkConvertSalesOpportunities"
		Me.chkConvertSalesOpportunities.Size = New System.Drawing.Size(180, 16)
		Me.chkConvertSalesOpportunities.TabIndex = 142
		Me.chkConvertSalesOpportunities.Text = "Convert Opportunities"
		'
		'txtIgnoreAttachmentList
		'
		Me.txtIgnoreAttachmentList.Location = New System.Drawing.Point(452, 60)
		Me.txtIgnoreAttachmentList.Name = "txtIgnoreAttachmentList"
		Me.txtIgnoreAttachmentList.Size = New System.Drawing.Size(136, 20)
		Me.txtIgnoreAttachmentList.TabIndex = 141
		Me.txtIgnoreAttachmentList.Text = "det "
		'
		'chkIgnoreACTEmailMessages
		'
		Me.chkIgnoreACTEmailMessages.Location = New System.Drawing.Point(416, 28)
		Me.chkIgnoreACTEmailMessages.Name = "chkIgnoreACTEmailMessages"
		Me.chkIgnoreACTEmailMessages.Size = New System.Drawing.Size(148, 32)
		Me.chkIgnoreACTEmailMessages.TabIndex = 140
		Me.chkIgnoreACTEmailMessages.Text = "Ignore Attachments With the Following Extensions: "
		'
		'chkIgnoreRecordsWithAttachments
		'
		Me.chkIgnoreRecordsWithAttachments.Location = New System.Drawing.Point(416, 86)
		Me.chkIgnoreRecordsWithAttachments.Name = "chkIgnoreRecordsWithAttachments"
		Me.chkIgnoreRecordsWithAttachments.Size = New System.Drawing.Size(188, 16)
		Me.chkIgnoreRecordsWithAttachments.TabIndex = 139
		Me.chkIgnoreRecordsWithAttachments.Text = "Ignore Records With Attachments"
		'
		'chkConvertAttachment
		'
		Me.chkConvertAttachment.Location = New System.Drawing.Point(396, 8)
		Me.chkConvertAttachment.Name = "chkConvertAttachment"
		Me.chkConvertAttachment.Size = New System.Drawing.Size(144, 20)
		Me.chkConvertAttachment.TabIndex = 138
		Me.chkConvertAttachment.Text = "Convert Attachments"
		'
		'chkConvertNotes
		'
		Me.chkConvertNotes.BackColor = System.Drawing.SystemColors.Control
		Me.chkConvertNotes.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkConvertNotes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkConvertNotes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkConvertNotes.Location = New System.Drawing.Point(8, 32)
		Me.chkConvertNotes.Name = "chkConvertNotes"
		Me.chkConvertNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkConvertNotes.Size = New System.Drawing.Size(104, 15)
		Me.chkConvertNotes.TabIndex = 137
		Me.chkConvertNotes.Text = "Convert Notes"
		Me.chkConvertNotes.UseVisualStyleBackColor = False
		'
		'chkAdd_Notes_Owner
		'
		Me.chkAdd_Notes_Owner.Location = New System.Drawing.Point(8, 99)
		Me.chkAdd_Notes_Owner.Name = "chkAdd_Notes_Owner"
		Me.chkAdd_Notes_Owner.Size = New System.Drawing.Size(144, 19)
		Me.chkAdd_Notes_Owner.TabIndex = 134
		Me.chkAdd_Notes_Owner.Text = "Add Owner Name"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.SystemColors.Control
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(32, 75)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(68, 17)
		Me.Label5.TabIndex = 131
		Me.Label5.Text = "Max History"
		'
		'TabPage9
		'
		Me.TabPage9.Controls.Add(Me.txtCalendarForm)
		Me.TabPage9.Controls.Add(Me.txtTaskForm)
		Me.TabPage9.Controls.Add(Me.Label23)
		Me.TabPage9.Controls.Add(Me.Label24)
		Me.TabPage9.Controls.Add(Me.txtFormToUse)
		Me.TabPage9.Controls.Add(Me.lblFormtouse)
		Me.TabPage9.Location = New System.Drawing.Point(4, 23)
		Me.TabPage9.Name = "TabPage9"
		Me.TabPage9.Size = New System.Drawing.Size(624, 141)
		Me.TabPage9.TabIndex = 3
		Me.TabPage9.Text = "Outlook Forms"
		Me.TabPage9.UseVisualStyleBackColor = True
		'
		'Label23
		'
		Me.Label23.BackColor = System.Drawing.SystemColors.Control
		Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label23.Location = New System.Drawing.Point(8, 40)
		Me.Label23.Name = "Label23"
		Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label23.Size = New System.Drawing.Size(88, 15)
		Me.Label23.TabIndex = 141
		Me.Label23.Text = "Calendar"
		'
		'Label24
		'
		Me.Label24.BackColor = System.Drawing.SystemColors.Control
		Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label24.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label24.Location = New System.Drawing.Point(8, 64)
		Me.Label24.Name = "Label24"
		Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label24.Size = New System.Drawing.Size(88, 15)
		Me.Label24.TabIndex = 140
		Me.Label24.Text = "Tasks"
		'
		'lblFormtouse
		'
		Me.lblFormtouse.BackColor = System.Drawing.SystemColors.Control
		Me.lblFormtouse.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFormtouse.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFormtouse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFormtouse.Location = New System.Drawing.Point(8, 16)
		Me.lblFormtouse.Name = "lblFormtouse"
		Me.lblFormtouse.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFormtouse.Size = New System.Drawing.Size(112, 21)
		Me.lblFormtouse.TabIndex = 135
		Me.lblFormtouse.Text = "Contact"
		'
		'OutlookJournal
		'
		Me.OutlookJournal.Controls.Add(Me.TextBox2)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_Documents_StoreID)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_Documents_EntryID)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_Opportunities_StoreID)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_Opportunities_EntryID)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_History_StoreID)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_History_EntryID)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_Notes_StoreID)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_Notes_EntryID)
		Me.OutlookJournal.Controls.Add(Me.AutoCreateFolders)
		Me.OutlookJournal.Controls.Add(Me.Label19)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_Documents_Foldername)
		Me.OutlookJournal.Controls.Add(Me.PictureBox8)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_History_Foldername)
		Me.OutlookJournal.Controls.Add(Me.PictureBox7)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_Notes_Foldername)
		Me.OutlookJournal.Controls.Add(Me.PictureBox5)
		Me.OutlookJournal.Controls.Add(Me.chkJournalOpportunities)
		Me.OutlookJournal.Controls.Add(Me.chkJournalDocuments)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_Attachment_Extensions_To_Ignore)
		Me.OutlookJournal.Controls.Add(Me.chkJournal_Ignore_Attachments)
		Me.OutlookJournal.Controls.Add(Me.chkJournalNotes)
		Me.OutlookJournal.Controls.Add(Me.chkJournalHistory)
		Me.OutlookJournal.Controls.Add(Me.PurchaseJournalOption)
		Me.OutlookJournal.Controls.Add(Me.txtJournal_Opportunities_Foldername)
		Me.OutlookJournal.Controls.Add(Me.PictureBox3)
		Me.OutlookJournal.Controls.Add(Me.ActivateJournalFeature)
		Me.OutlookJournal.Location = New System.Drawing.Point(4, 23)
		Me.OutlookJournal.Name = "OutlookJournal"
		Me.OutlookJournal.Size = New System.Drawing.Size(624, 141)
		Me.OutlookJournal.TabIndex = 4
		Me.OutlookJournal.Text = "Outlook Journal"
		Me.OutlookJournal.ToolTipText = "Outlook Journal Options"
		Me.OutlookJournal.UseVisualStyleBackColor = True
		'
		'TextBox2
		'
		Me.TextBox2.Location = New System.Drawing.Point(49, 43)
		Me.TextBox2.Name = "TextBox2"
		Me.TextBox2.ReadOnly = True
		Me.TextBox2.Size = New System.Drawing.Size(480, 20)
		Me.TextBox2.TabIndex = 231
		Me.TextBox2.Text = "This for pay option has not yet been implemented"
		'
		'txtJournal_Documents_StoreID
		'
		Me.txtJournal_Documents_StoreID.Location = New System.Drawing.Point(415, 73)
		Me.txtJournal_Documents_StoreID.Name = "txtJournal_Documents_StoreID"
		Me.txtJournal_Documents_StoreID.Size = New System.Drawing.Size(13, 20)
		Me.txtJournal_Documents_StoreID.TabIndex = 230
		Me.txtJournal_Documents_StoreID.Visible = False
		'
		'txtJournal_Documents_EntryID
		'
		Me.txtJournal_Documents_EntryID.Location = New System.Drawing.Point(399, 73)
		Me.txtJournal_Documents_EntryID.Name = "txtJournal_Documents_EntryID"
		Me.txtJournal_Documents_EntryID.Size = New System.Drawing.Size(10, 20)
		Me.txtJournal_Documents_EntryID.TabIndex = 229
		Me.txtJournal_Documents_EntryID.Visible = False
		'
		'txtJournal_Opportunities_StoreID
		'
		Me.txtJournal_Opportunities_StoreID.Location = New System.Drawing.Point(415, 56)
		Me.txtJournal_Opportunities_StoreID.Name = "txtJournal_Opportunities_StoreID"
		Me.txtJournal_Opportunities_StoreID.Size = New System.Drawing.Size(13, 20)
		Me.txtJournal_Opportunities_StoreID.TabIndex = 228
		Me.txtJournal_Opportunities_StoreID.Visible = False
		'
		'txtJournal_Opportunities_EntryID
		'
		Me.txtJournal_Opportunities_EntryID.Location = New System.Drawing.Point(399, 56)
		Me.txtJournal_Opportunities_EntryID.Name = "txtJournal_Opportunities_EntryID"
		Me.txtJournal_Opportunities_EntryID.Size = New System.Drawing.Size(10, 20)
		Me.txtJournal_Opportunities_EntryID.TabIndex = 227
		Me.txtJournal_Opportunities_EntryID.Visible = False
		'
		'txtJournal_History_StoreID
		'
		Me.txtJournal_History_StoreID.Location = New System.Drawing.Point(415, 36)
		Me.txtJournal_History_StoreID.Name = "txtJournal_History_StoreID"
		Me.txtJournal_History_StoreID.Size = New System.Drawing.Size(13, 20)
		Me.txtJournal_History_StoreID.TabIndex = 226
		Me.txtJournal_History_StoreID.Visible = False
		'
		'txtJournal_History_EntryID
		'
		Me.txtJournal_History_EntryID.Location = New System.Drawing.Point(399, 36)
		Me.txtJournal_History_EntryID.Name = "txtJournal_History_EntryID"
		Me.txtJournal_History_EntryID.Size = New System.Drawing.Size(10, 20)
		Me.txtJournal_History_EntryID.TabIndex = 225
		Me.txtJournal_History_EntryID.Visible = False
		'
		'txtJournal_Notes_StoreID
		'
		Me.txtJournal_Notes_StoreID.Location = New System.Drawing.Point(415, 16)
		Me.txtJournal_Notes_StoreID.Name = "txtJournal_Notes_StoreID"
		Me.txtJournal_Notes_StoreID.Size = New System.Drawing.Size(13, 20)
		Me.txtJournal_Notes_StoreID.TabIndex = 224
		Me.txtJournal_Notes_StoreID.Visible = False
		'
		'txtJournal_Notes_EntryID
		'
		Me.txtJournal_Notes_EntryID.Location = New System.Drawing.Point(399, 16)
		Me.txtJournal_Notes_EntryID.Name = "txtJournal_Notes_EntryID"
		Me.txtJournal_Notes_EntryID.Size = New System.Drawing.Size(10, 20)
		Me.txtJournal_Notes_EntryID.TabIndex = 223
		Me.txtJournal_Notes_EntryID.Visible = False
		'
		'AutoCreateFolders
		'
		Me.AutoCreateFolders.Location = New System.Drawing.Point(288, 19)
		Me.AutoCreateFolders.Name = "AutoCreateFolders"
		Me.AutoCreateFolders.Size = New System.Drawing.Size(105, 37)
		Me.AutoCreateFolders.TabIndex = 222
		Me.AutoCreateFolders.Text = "Create Separate Folders"
		Me.ToolTip1.SetToolTip(Me.AutoCreateFolders, "Click here to select a root folder")
		Me.AutoCreateFolders.UseVisualStyleBackColor = True
		Me.AutoCreateFolders.Visible = False
		'
		'Label19
		'
		Me.Label19.AutoSize = True
		Me.Label19.Location = New System.Drawing.Point(115, 0)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(93, 14)
		Me.Label19.TabIndex = 221
		Me.Label19.Text = "Destination Folder"
		Me.Label19.Visible = False
		'
		'txtJournal_Documents_Foldername
		'
		Me.txtJournal_Documents_Foldername.AcceptsReturn = True
		Me.txtJournal_Documents_Foldername.BackColor = System.Drawing.SystemColors.Window
		Me.txtJournal_Documents_Foldername.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtJournal_Documents_Foldername.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtJournal_Documents_Foldername.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtJournal_Documents_Foldername.Location = New System.Drawing.Point(118, 98)
		Me.txtJournal_Documents_Foldername.MaxLength = 0
		Me.txtJournal_Documents_Foldername.Name = "txtJournal_Documents_Foldername"
		Me.txtJournal_Documents_Foldername.ReadOnly = True
		Me.txtJournal_Documents_Foldername.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtJournal_Documents_Foldername.Size = New System.Drawing.Size(132, 20)
		Me.txtJournal_Documents_Foldername.TabIndex = 219
		Me.txtJournal_Documents_Foldername.Visible = False
		'
		'PictureBox8
		'
		Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
		Me.PictureBox8.Location = New System.Drawing.Point(254, 100)
		Me.PictureBox8.Name = "PictureBox8"
		Me.PictureBox8.Size = New System.Drawing.Size(16, 20)
		Me.PictureBox8.TabIndex = 220
		Me.PictureBox8.TabStop = False
		Me.PictureBox8.Visible = False
		'
		'txtJournal_History_Foldername
		'
		Me.txtJournal_History_Foldername.AcceptsReturn = True
		Me.txtJournal_History_Foldername.BackColor = System.Drawing.SystemColors.Window
		Me.txtJournal_History_Foldername.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtJournal_History_Foldername.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtJournal_History_Foldername.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtJournal_History_Foldername.Location = New System.Drawing.Point(118, 44)
		Me.txtJournal_History_Foldername.MaxLength = 0
		Me.txtJournal_History_Foldername.Name = "txtJournal_History_Foldername"
		Me.txtJournal_History_Foldername.ReadOnly = True
		Me.txtJournal_History_Foldername.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtJournal_History_Foldername.Size = New System.Drawing.Size(132, 20)
		Me.txtJournal_History_Foldername.TabIndex = 217
		Me.txtJournal_History_Foldername.Visible = False
		'
		'PictureBox7
		'
		Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
		Me.PictureBox7.Location = New System.Drawing.Point(254, 43)
		Me.PictureBox7.Name = "PictureBox7"
		Me.PictureBox7.Size = New System.Drawing.Size(16, 20)
		Me.PictureBox7.TabIndex = 218
		Me.PictureBox7.TabStop = False
		Me.PictureBox7.Visible = False
		'
		'txtJournal_Notes_Foldername
		'
		Me.txtJournal_Notes_Foldername.AcceptsReturn = True
		Me.txtJournal_Notes_Foldername.BackColor = System.Drawing.SystemColors.Window
		Me.txtJournal_Notes_Foldername.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtJournal_Notes_Foldername.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtJournal_Notes_Foldername.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtJournal_Notes_Foldername.Location = New System.Drawing.Point(118, 17)
		Me.txtJournal_Notes_Foldername.MaxLength = 0
		Me.txtJournal_Notes_Foldername.Name = "txtJournal_Notes_Foldername"
		Me.txtJournal_Notes_Foldername.ReadOnly = True
		Me.txtJournal_Notes_Foldername.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtJournal_Notes_Foldername.Size = New System.Drawing.Size(132, 20)
		Me.txtJournal_Notes_Foldername.TabIndex = 215
		Me.txtJournal_Notes_Foldername.Visible = False
		'
		'PictureBox5
		'
		Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
		Me.PictureBox5.Location = New System.Drawing.Point(254, 17)
		Me.PictureBox5.Name = "PictureBox5"
		Me.PictureBox5.Size = New System.Drawing.Size(16, 20)
		Me.PictureBox5.TabIndex = 216
		Me.PictureBox5.TabStop = False
		Me.PictureBox5.Visible = False
		'
		'chkJournalOpportunities
		'
		Me.chkJournalOpportunities.BackColor = System.Drawing.Color.Transparent
		Me.chkJournalOpportunities.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkJournalOpportunities.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkJournalOpportunities.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkJournalOpportunities.Location = New System.Drawing.Point(8, 71)
		Me.chkJournalOpportunities.Name = "chkJournalOpportunities"
		Me.chkJournalOpportunities.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkJournalOpportunities.Size = New System.Drawing.Size(104, 18)
		Me.chkJournalOpportunities.TabIndex = 214
		Me.chkJournalOpportunities.Text = "Opportunities"
		Me.chkJournalOpportunities.UseVisualStyleBackColor = False
		Me.chkJournalOpportunities.Visible = False
		'
		'chkJournalDocuments
		'
		Me.chkJournalDocuments.Location = New System.Drawing.Point(8, 103)
		Me.chkJournalDocuments.Name = "chkJournalDocuments"
		Me.chkJournalDocuments.Size = New System.Drawing.Size(125, 16)
		Me.chkJournalDocuments.TabIndex = 210
		Me.chkJournalDocuments.Text = "Documents"
		Me.chkJournalDocuments.Visible = False
		'
		'txtJournal_Attachment_Extensions_To_Ignore
		'
		Me.txtJournal_Attachment_Extensions_To_Ignore.Location = New System.Drawing.Point(415, 99)
		Me.txtJournal_Attachment_Extensions_To_Ignore.Name = "txtJournal_Attachment_Extensions_To_Ignore"
		Me.txtJournal_Attachment_Extensions_To_Ignore.Size = New System.Drawing.Size(136, 20)
		Me.txtJournal_Attachment_Extensions_To_Ignore.TabIndex = 209
		Me.txtJournal_Attachment_Extensions_To_Ignore.Text = "det "
		Me.txtJournal_Attachment_Extensions_To_Ignore.Visible = False
		'
		'chkJournal_Ignore_Attachments
		'
		Me.chkJournal_Ignore_Attachments.Location = New System.Drawing.Point(288, 82)
		Me.chkJournal_Ignore_Attachments.Name = "chkJournal_Ignore_Attachments"
		Me.chkJournal_Ignore_Attachments.Size = New System.Drawing.Size(251, 37)
		Me.chkJournal_Ignore_Attachments.TabIndex = 208
		Me.chkJournal_Ignore_Attachments.Text = "Ignore Attachments/Documents with the following Extensions: "
		Me.chkJournal_Ignore_Attachments.Visible = False
		'
		'chkJournalNotes
		'
		Me.chkJournalNotes.BackColor = System.Drawing.Color.Transparent
		Me.chkJournalNotes.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkJournalNotes.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkJournalNotes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkJournalNotes.Location = New System.Drawing.Point(8, 21)
		Me.chkJournalNotes.Name = "chkJournalNotes"
		Me.chkJournalNotes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkJournalNotes.Size = New System.Drawing.Size(104, 15)
		Me.chkJournalNotes.TabIndex = 205
		Me.chkJournalNotes.Text = "Notes"
		Me.chkJournalNotes.UseVisualStyleBackColor = False
		Me.chkJournalNotes.Visible = False
		'
		'chkJournalHistory
		'
		Me.chkJournalHistory.BackColor = System.Drawing.Color.Transparent
		Me.chkJournalHistory.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkJournalHistory.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkJournalHistory.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkJournalHistory.Location = New System.Drawing.Point(8, 44)
		Me.chkJournalHistory.Name = "chkJournalHistory"
		Me.chkJournalHistory.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkJournalHistory.Size = New System.Drawing.Size(104, 21)
		Me.chkJournalHistory.TabIndex = 204
		Me.chkJournalHistory.Text = "History"
		Me.chkJournalHistory.UseVisualStyleBackColor = False
		Me.chkJournalHistory.Visible = False
		'
		'PurchaseJournalOption
		'
		Me.PurchaseJournalOption.Location = New System.Drawing.Point(452, 19)
		Me.PurchaseJournalOption.Name = "PurchaseJournalOption"
		Me.PurchaseJournalOption.Size = New System.Drawing.Size(156, 23)
		Me.PurchaseJournalOption.TabIndex = 203
		Me.PurchaseJournalOption.Text = "Purchase Journaling Option"
		Me.PurchaseJournalOption.Visible = False
		'
		'txtJournal_Opportunities_Foldername
		'
		Me.txtJournal_Opportunities_Foldername.AcceptsReturn = True
		Me.txtJournal_Opportunities_Foldername.BackColor = System.Drawing.SystemColors.Window
		Me.txtJournal_Opportunities_Foldername.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtJournal_Opportunities_Foldername.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtJournal_Opportunities_Foldername.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtJournal_Opportunities_Foldername.Location = New System.Drawing.Point(118, 71)
		Me.txtJournal_Opportunities_Foldername.MaxLength = 0
		Me.txtJournal_Opportunities_Foldername.Name = "txtJournal_Opportunities_Foldername"
		Me.txtJournal_Opportunities_Foldername.ReadOnly = True
		Me.txtJournal_Opportunities_Foldername.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtJournal_Opportunities_Foldername.Size = New System.Drawing.Size(132, 20)
		Me.txtJournal_Opportunities_Foldername.TabIndex = 199
		Me.txtJournal_Opportunities_Foldername.Visible = False
		'
		'PictureBox3
		'
		Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
		Me.PictureBox3.Location = New System.Drawing.Point(254, 69)
		Me.PictureBox3.Name = "PictureBox3"
		Me.PictureBox3.Size = New System.Drawing.Size(16, 20)
		Me.PictureBox3.TabIndex = 201
		Me.PictureBox3.TabStop = False
		Me.PictureBox3.Visible = False
		'
		'ActivateJournalFeature
		'
		Me.ActivateJournalFeature.Location = New System.Drawing.Point(452, 40)
		Me.ActivateJournalFeature.Name = "ActivateJournalFeature"
		Me.ActivateJournalFeature.Size = New System.Drawing.Size(156, 23)
		Me.ActivateJournalFeature.TabIndex = 0
		Me.ActivateJournalFeature.Text = "Activate Journaling Option"
		Me.ActivateJournalFeature.Visible = False
		'
		'txtAdminUsername
		'
		Me.txtAdminUsername.AcceptsReturn = True
		Me.txtAdminUsername.BackColor = System.Drawing.SystemColors.Window
		Me.txtAdminUsername.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAdminUsername.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAdminUsername.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAdminUsername.Location = New System.Drawing.Point(276, 32)
		Me.txtAdminUsername.MaxLength = 0
		Me.txtAdminUsername.Name = "txtAdminUsername"
		Me.txtAdminUsername.ReadOnly = True
		Me.txtAdminUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAdminUsername.Size = New System.Drawing.Size(192, 20)
		Me.txtAdminUsername.TabIndex = 11
		'
		'picRibbon
		'
		Me.picRibbon.BackColor = System.Drawing.SystemColors.Menu
		Me.picRibbon.Cursor = System.Windows.Forms.Cursors.Default
		Me.picRibbon.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picRibbon.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picRibbon.Image = CType(resources.GetObject("picRibbon.Image"), System.Drawing.Image)
		Me.picRibbon.Location = New System.Drawing.Point(548, 300)
		Me.picRibbon.Name = "picRibbon"
		Me.picRibbon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picRibbon.Size = New System.Drawing.Size(91, 93)
		Me.picRibbon.TabIndex = 7
		Me.picRibbon.TabStop = False
		'
		'TextEval2
		'
		Me.TextEval2.AcceptsReturn = True
		Me.TextEval2.BackColor = System.Drawing.SystemColors.Window
		Me.TextEval2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextEval2.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextEval2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.TextEval2.Location = New System.Drawing.Point(16, 288)
		Me.TextEval2.MaxLength = 0
		Me.TextEval2.Name = "TextEval2"
		Me.TextEval2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextEval2.Size = New System.Drawing.Size(502, 22)
		Me.TextEval2.TabIndex = 6
		Me.TextEval2.Text = "ACT-To-Outlook Professional 2007 Edition"
		Me.TextEval2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'Purchase
		'
		Me.Purchase.BackColor = System.Drawing.Color.MediumBlue
		Me.Purchase.Cursor = System.Windows.Forms.Cursors.Default
		Me.Purchase.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Purchase.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
		Me.Purchase.Location = New System.Drawing.Point(215, 375)
		Me.Purchase.Name = "Purchase"
		Me.Purchase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Purchase.Size = New System.Drawing.Size(109, 25)
		Me.Purchase.TabIndex = 5
		Me.Purchase.Text = "Purchase Now!"
		Me.Purchase.UseVisualStyleBackColor = False
		'
		'TextEval
		'
		Me.TextEval.AcceptsReturn = True
		Me.TextEval.BackColor = System.Drawing.SystemColors.Window
		Me.TextEval.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextEval.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextEval.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextEval.Location = New System.Drawing.Point(16, 316)
		Me.TextEval.MaxLength = 0
		Me.TextEval.Multiline = True
		Me.TextEval.Name = "TextEval"
		Me.TextEval.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextEval.Size = New System.Drawing.Size(502, 56)
		Me.TextEval.TabIndex = 4
		Me.TextEval.Text = resources.GetString("TextEval.Text")
		Me.TextEval.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'BrowseForDatabase
		'
		Me.BrowseForDatabase.BackColor = System.Drawing.SystemColors.Control
		Me.BrowseForDatabase.Cursor = System.Windows.Forms.Cursors.Default
		Me.BrowseForDatabase.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BrowseForDatabase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BrowseForDatabase.Location = New System.Drawing.Point(576, 12)
		Me.BrowseForDatabase.Name = "BrowseForDatabase"
		Me.BrowseForDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BrowseForDatabase.Size = New System.Drawing.Size(63, 20)
		Me.BrowseForDatabase.TabIndex = 1
		Me.BrowseForDatabase.Text = "Browse"
		Me.BrowseForDatabase.UseVisualStyleBackColor = False
		'
		'txtDatabase
		'
		Me.txtDatabase.AcceptsReturn = True
		Me.txtDatabase.BackColor = System.Drawing.SystemColors.Window
		Me.txtDatabase.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDatabase.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDatabase.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDatabase.Location = New System.Drawing.Point(276, 12)
		Me.txtDatabase.MaxLength = 0
		Me.txtDatabase.Name = "txtDatabase"
		Me.txtDatabase.ReadOnly = True
		Me.txtDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDatabase.Size = New System.Drawing.Size(296, 20)
		Me.txtDatabase.TabIndex = 0
		'
		'lblGuarantee2
		'
		Me.lblGuarantee2.BackColor = System.Drawing.SystemColors.Control
		Me.lblGuarantee2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGuarantee2.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGuarantee2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGuarantee2.Location = New System.Drawing.Point(11, 375)
		Me.lblGuarantee2.Name = "lblGuarantee2"
		Me.lblGuarantee2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGuarantee2.Size = New System.Drawing.Size(202, 25)
		Me.lblGuarantee2.TabIndex = 12
		Me.lblGuarantee2.Text = "100 % Guaranteed!"
		Me.lblGuarantee2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblACTUsername
		'
		Me.lblACTUsername.BackColor = System.Drawing.SystemColors.Control
		Me.lblACTUsername.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblACTUsername.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblACTUsername.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblACTUsername.Location = New System.Drawing.Point(156, 32)
		Me.lblACTUsername.Name = "lblACTUsername"
		Me.lblACTUsername.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblACTUsername.Size = New System.Drawing.Size(100, 15)
		Me.lblACTUsername.TabIndex = 9
		Me.lblACTUsername.Text = "Admin Username"
		'
		'lblGuarantee
		'
		Me.lblGuarantee.BackColor = System.Drawing.SystemColors.Control
		Me.lblGuarantee.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGuarantee.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGuarantee.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGuarantee.Location = New System.Drawing.Point(319, 375)
		Me.lblGuarantee.Name = "lblGuarantee"
		Me.lblGuarantee.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGuarantee.Size = New System.Drawing.Size(200, 25)
		Me.lblGuarantee.TabIndex = 8
		Me.lblGuarantee.Text = "100% Guaranteed!"
		Me.lblGuarantee.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(156, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(80, 17)
		Me.Label1.TabIndex = 2
		Me.Label1.Text = "ACT! Database"
		'
		'MainMenu1
		'
		Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuTools, Me.mnuHelp, Me.popupfieldoptions, Me.popupOutlookUserFields, Me.mnuRegistration})
		'
		'mnuFile
		'
		Me.mnuFile.Index = 0
		Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExit})
		Me.mnuFile.Text = "File"
		'
		'mnuExit
		'
		Me.mnuExit.Index = 0
		Me.mnuExit.Text = "Exit"
		'
		'mnuTools
		'
		Me.mnuTools.Index = 1
		Me.mnuTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem10, Me.MenuItem2})
		Me.mnuTools.Text = "Tools"
		'
		'MenuItem4
		'
		Me.MenuItem4.Index = 0
		Me.MenuItem4.Text = "Outlook Clean ..."
		'
		'MenuItem10
		'
		Me.MenuItem10.Index = 1
		Me.MenuItem10.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem12, Me.MenuItem13, Me.MenuItem14, Me.MenuItem11, Me.MenuItem26, Me.MenuItem15})
		Me.MenuItem10.Text = "Administration"
		'
		'MenuItem12
		'
		Me.MenuItem12.Index = 0
		Me.MenuItem12.Text = "Change Administration Login"
		'
		'MenuItem13
		'
		Me.MenuItem13.Index = 1
		Me.MenuItem13.Text = "Change Outlook Profile Login"
		'
		'MenuItem14
		'
		Me.MenuItem14.Index = 2
		Me.MenuItem14.Text = "-"
		'
		'MenuItem11
		'
		Me.MenuItem11.Index = 3
		Me.MenuItem11.Text = "Refresh Users"
		'
		'MenuItem26
		'
		Me.MenuItem26.Index = 4
		Me.MenuItem26.Text = "-"
		'
		'MenuItem15
		'
		Me.MenuItem15.Index = 5
		Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem16, Me.MenuItem17, Me.MenuItem25})
		Me.MenuItem15.Text = "Add User Licenses"
		'
		'MenuItem16
		'
		Me.MenuItem16.Index = 0
		Me.MenuItem16.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem46, Me.MenuItem40, Me.MenuItem23, Me.MenuItem24})
		Me.MenuItem16.Text = "Purchase"
		'
		'MenuItem46
		'
		Me.MenuItem46.Index = 0
		Me.MenuItem46.Text = "Purchase 1-User License"
		'
		'MenuItem40
		'
		Me.MenuItem40.Index = 1
		Me.MenuItem40.Text = "Purchase 5-User License"
		'
		'MenuItem23
		'
		Me.MenuItem23.Index = 2
		Me.MenuItem23.Text = "Purchase 10-User License"
		'
		'MenuItem24
		'
		Me.MenuItem24.Index = 3
		Me.MenuItem24.Text = "Purchase 25-User License"
		'
		'MenuItem17
		'
		Me.MenuItem17.Index = 1
		Me.MenuItem17.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem47, Me.MenuItem41, Me.MenuItem27, Me.MenuItem28})
		Me.MenuItem17.Text = "Internet License Activation"
		'
		'MenuItem47
		'
		Me.MenuItem47.Index = 0
		Me.MenuItem47.Text = "Internet: Activate Additional 1-User License"
		'
		'MenuItem41
		'
		Me.MenuItem41.Index = 1
		Me.MenuItem41.Text = "Internet: Activate Additional 5-User License"
		'
		'MenuItem27
		'
		Me.MenuItem27.Index = 2
		Me.MenuItem27.Text = "Internet: Activate Additional 10-User License"
		'
		'MenuItem28
		'
		Me.MenuItem28.Index = 3
		Me.MenuItem28.Text = "Internet: Activate Additional 25-User License"
		'
		'MenuItem25
		'
		Me.MenuItem25.Index = 2
		Me.MenuItem25.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem48, Me.MenuItem42, Me.MenuItem29, Me.MenuItem30})
		Me.MenuItem25.Text = "Email License Activation"
		'
		'MenuItem48
		'
		Me.MenuItem48.Index = 0
		Me.MenuItem48.Text = "Email: Activate Additional 1-User License"
		'
		'MenuItem42
		'
		Me.MenuItem42.Index = 1
		Me.MenuItem42.Text = "Email: Activate Additional 5-User License"
		'
		'MenuItem29
		'
		Me.MenuItem29.Index = 2
		Me.MenuItem29.Text = "Email: Activate Additional 10-User License"
		'
		'MenuItem30
		'
		Me.MenuItem30.Index = 3
		Me.MenuItem30.Text = "Email: Activate Additional 25-User License"
		'
		'MenuItem2
		'
		Me.MenuItem2.Index = 2
		Me.MenuItem2.Text = "Create Outlook Export Folder Tree"
		'
		'mnuHelp
		'
		Me.mnuHelp.Index = 2
		Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpTopics, Me.mnuOnlineHelp, Me.MenuItem1, Me.MenuItem6, Me.MenuItem9, Me.MenuItem7, Me.MenuItem3, Me.mnuSuggestImprovements, Me.mnuSeparator, Me.mnuAboutACT2OPro})
		Me.mnuHelp.Text = "Help"
		'
		'mnuHelpTopics
		'
		Me.mnuHelpTopics.Index = 0
		Me.mnuHelpTopics.Text = "Help Topics"
		'
		'mnuOnlineHelp
		'
		Me.mnuOnlineHelp.Index = 1
		Me.mnuOnlineHelp.Text = "Online Help"
		'
		'MenuItem1
		'
		Me.MenuItem1.Index = 2
		Me.MenuItem1.Text = "Printable .pdf Manual"
		'
		'MenuItem6
		'
		Me.MenuItem6.Index = 3
		Me.MenuItem6.Text = "Product Updates"
		'
		'MenuItem9
		'
		Me.MenuItem9.Index = 4
		Me.MenuItem9.Text = "Product Home Page"
		'
		'MenuItem7
		'
		Me.MenuItem7.Index = 5
		Me.MenuItem7.Text = "-"
		'
		'MenuItem3
		'
		Me.MenuItem3.Index = 6
		Me.MenuItem3.Text = "Problem Report"
		'
		'mnuSuggestImprovements
		'
		Me.mnuSuggestImprovements.Index = 7
		Me.mnuSuggestImprovements.Text = "Suggest Improvements"
		'
		'mnuSeparator
		'
		Me.mnuSeparator.Index = 8
		Me.mnuSeparator.Text = "-"
		'
		'mnuAboutACT2OPro
		'
		Me.mnuAboutACT2OPro.Index = 9
		Me.mnuAboutACT2OPro.Text = "About ACT-To-Outlook Professional 2007 Edition"
		'
		'popupfieldoptions
		'
		Me.popupfieldoptions.Index = 3
		Me.popupfieldoptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.popupClearOutlookEntry})
		Me.popupfieldoptions.Text = "popupfieldoptions"
		Me.popupfieldoptions.Visible = False
		'
		'popupClearOutlookEntry
		'
		Me.popupClearOutlookEntry.Index = 0
		Me.popupClearOutlookEntry.Text = "Clear Outlook Entry"
		'
		'popupOutlookUserFields
		'
		Me.popupOutlookUserFields.Index = 4
		Me.popupOutlookUserFields.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Addoutlookuserdefinedfield, Me.RemoveOutlookUserDefineField, Me.RetrieveUserProperties})
		Me.popupOutlookUserFields.Text = "popupOutlookUserFields"
		Me.popupOutlookUserFields.Visible = False
		'
		'Addoutlookuserdefinedfield
		'
		Me.Addoutlookuserdefinedfield.Index = 0
		Me.Addoutlookuserdefinedfield.Text = "Add Outlook User Defined Field"
		'
		'RemoveOutlookUserDefineField
		'
		Me.RemoveOutlookUserDefineField.Index = 1
		Me.RemoveOutlookUserDefineField.Text = "Remove Outlook User Defined Field"
		'
		'RetrieveUserProperties
		'
		Me.RetrieveUserProperties.Index = 2
		Me.RetrieveUserProperties.Text = "Retrieve User Properties from Existing Contacts"
		'
		'mnuRegistration
		'
		Me.mnuRegistration.Index = 5
		Me.mnuRegistration.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPurchase, Me.mnuLicenseActivation, Me.mnuManualLicenseActivation})
		Me.mnuRegistration.Text = "Registration"
		'
		'mnuPurchase
		'
		Me.mnuPurchase.Index = 0
		Me.mnuPurchase.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem43, Me.MenuItem31, Me.MenuItem32, Me.MenuItem33})
		Me.mnuPurchase.Text = "Purchase"
		'
		'MenuItem43
		'
		Me.MenuItem43.Index = 0
		Me.MenuItem43.Text = "Purchase 1-User License"
		'
		'MenuItem31
		'
		Me.MenuItem31.Index = 1
		Me.MenuItem31.Text = "Purchase 5-User License"
		'
		'MenuItem32
		'
		Me.MenuItem32.Index = 2
		Me.MenuItem32.Text = "Purchase 10-User License"
		'
		'MenuItem33
		'
		Me.MenuItem33.Index = 3
		Me.MenuItem33.Text = "Purchase 25-User License"
		'
		'mnuLicenseActivation
		'
		Me.mnuLicenseActivation.Index = 1
		Me.mnuLicenseActivation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem44, Me.MenuItem34, Me.MenuItem35, Me.MenuItem36})
		Me.mnuLicenseActivation.Text = "Internet License Activation"
		'
		'MenuItem44
		'
		Me.MenuItem44.Index = 0
		Me.MenuItem44.Text = "Internet: Activate 1-User License"
		'
		'MenuItem34
		'
		Me.MenuItem34.Index = 1
		Me.MenuItem34.Text = "Internet: Activate 5-User License"
		'
		'MenuItem35
		'
		Me.MenuItem35.Index = 2
		Me.MenuItem35.Text = "Internet: Activate 10-User License"
		'
		'MenuItem36
		'
		Me.MenuItem36.Index = 3
		Me.MenuItem36.Text = "Internet: Activate 25-User License"
		'
		'mnuManualLicenseActivation
		'
		Me.mnuManualLicenseActivation.Index = 2
		Me.mnuManualLicenseActivation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem45, Me.MenuItem37, Me.MenuItem38, Me.MenuItem39})
		Me.mnuManualLicenseActivation.Text = "Email License Activation"
		'
		'MenuItem45
		'
		Me.MenuItem45.Index = 0
		Me.MenuItem45.Text = "Email: Activate 1-User License"
		'
		'MenuItem37
		'
		Me.MenuItem37.Index = 1
		Me.MenuItem37.Text = "Email: Activate 5-User License"
		'
		'MenuItem38
		'
		Me.MenuItem38.Index = 2
		Me.MenuItem38.Text = "Email: Activate 10-User License"
		'
		'MenuItem39
		'
		Me.MenuItem39.Index = 3
		Me.MenuItem39.Text = "Email: Activate 25-User License"
		'
		'StatusBar1
		'
		Me.StatusBar1.Location = New System.Drawing.Point(0, 466)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.InfoPanel, Me.StatusBarPanel1, Me.StatusBarPanel2})
		Me.StatusBar1.ShowPanels = True
		Me.StatusBar1.Size = New System.Drawing.Size(654, 24)
		Me.StatusBar1.SizingGrip = False
		Me.StatusBar1.TabIndex = 15
		'
		'InfoPanel
		'
		Me.InfoPanel.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
		Me.InfoPanel.Name = "InfoPanel"
		Me.InfoPanel.Width = 218
		'
		'StatusBarPanel1
		'
		Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
		Me.StatusBarPanel1.Name = "StatusBarPanel1"
		Me.StatusBarPanel1.Width = 218
		'
		'StatusBarPanel2
		'
		Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
		Me.StatusBarPanel2.Name = "StatusBarPanel2"
		Me.StatusBarPanel2.Width = 218
		'
		'ViewButton
		'
		Me.ViewButton.BackColor = System.Drawing.SystemColors.Control
		Me.ViewButton.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.ViewButton.Location = New System.Drawing.Point(4, 4)
		Me.ViewButton.Name = "ViewButton"
		Me.ViewButton.Size = New System.Drawing.Size(48, 40)
		Me.ViewButton.TabIndex = 16
		Me.ViewButton.Text = "View"
		Me.ViewButton.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ViewButton.UseVisualStyleBackColor = False
		'
		'CommandsImages
		'
		Me.CommandsImages.ImageStream = CType(resources.GetObject("CommandsImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.CommandsImages.TransparentColor = System.Drawing.Color.Transparent
		Me.CommandsImages.Images.SetKeyName(0, "")
		Me.CommandsImages.Images.SetKeyName(1, "")
		'
		'Button6
		'
		Me.Button6.BackColor = System.Drawing.SystemColors.Control
		Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
		Me.Button6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Button6.Location = New System.Drawing.Point(56, 4)
		Me.Button6.Name = "Button6"
		Me.Button6.Size = New System.Drawing.Size(56, 40)
		Me.Button6.TabIndex = 22
		Me.Button6.Text = "Process"
		Me.Button6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.Button6.UseVisualStyleBackColor = False
		'
		'ACT_Field_Context_Menu
		'
		Me.ACT_Field_Context_Menu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem19})
		'
		'MenuItem19
		'
		Me.MenuItem19.Index = 0
		Me.MenuItem19.Text = "Clear Outlook Map"
		'
		'Outlook_Field_Context_Menu
		'
		Me.Outlook_Field_Context_Menu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem20, Me.MenuItem21, Me.MenuItem22})
		'
		'MenuItem20
		'
		Me.MenuItem20.Index = 0
		Me.MenuItem20.Text = "Add Outlook User Field"
		'
		'MenuItem21
		'
		Me.MenuItem21.Index = 1
		Me.MenuItem21.Text = "Remove Selected Outlook User Field"
		'
		'MenuItem22
		'
		Me.MenuItem22.Index = 2
		Me.MenuItem22.Text = "Retrieve Outlook User Field From Outlook Contact"
		'
		'txtAdminPassword
		'
		Me.txtAdminPassword.Location = New System.Drawing.Point(584, 36)
		Me.txtAdminPassword.Name = "txtAdminPassword"
		Me.txtAdminPassword.Size = New System.Drawing.Size(24, 20)
		Me.txtAdminPassword.TabIndex = 189
		Me.txtAdminPassword.Visible = False
		'
		'txtOutlookProfilePassword
		'
		Me.txtOutlookProfilePassword.Location = New System.Drawing.Point(552, 36)
		Me.txtOutlookProfilePassword.Name = "txtOutlookProfilePassword"
		Me.txtOutlookProfilePassword.Size = New System.Drawing.Size(24, 20)
		Me.txtOutlookProfilePassword.TabIndex = 193
		Me.txtOutlookProfilePassword.Visible = False
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(156, 50)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(116, 16)
		Me.Label7.TabIndex = 190
		Me.Label7.Text = "Outlook Profile Name"
		'
		'txtOutlookProfileName
		'
		Me.txtOutlookProfileName.AcceptsReturn = True
		Me.txtOutlookProfileName.BackColor = System.Drawing.SystemColors.Window
		Me.txtOutlookProfileName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtOutlookProfileName.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtOutlookProfileName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtOutlookProfileName.Location = New System.Drawing.Point(276, 52)
		Me.txtOutlookProfileName.MaxLength = 0
		Me.txtOutlookProfileName.Name = "txtOutlookProfileName"
		Me.txtOutlookProfileName.ReadOnly = True
		Me.txtOutlookProfileName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtOutlookProfileName.Size = New System.Drawing.Size(192, 20)
		Me.txtOutlookProfileName.TabIndex = 194
		'
		'TextBox1
		'
		Me.TextBox1.AcceptsReturn = True
		Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.TextBox1.Location = New System.Drawing.Point(15, 406)
		Me.TextBox1.MaxLength = 0
		Me.TextBox1.Multiline = True
		Me.TextBox1.Name = "TextBox1"
		Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox1.Size = New System.Drawing.Size(502, 40)
		Me.TextBox1.TabIndex = 195
		Me.TextBox1.Text = "Our No-Risk Guarantee: If you purchase this product and are unable to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "conv" & _
			"ert your database, we will convert your database once free of charge!!!"
		Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		'
		'frmMain
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(654, 490)
		Me.Controls.Add(Me.TextBox1)
		Me.Controls.Add(Me.TextEval2)
		Me.Controls.Add(Me.txtOutlookProfileName)
		Me.Controls.Add(Me.txtOutlookProfilePassword)
		Me.Controls.Add(Me.txtAdminPassword)
		Me.Controls.Add(Me.txtAdminUsername)
		Me.Controls.Add(Me.TextEval)
		Me.Controls.Add(Me.txtDatabase)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Button6)
		Me.Controls.Add(Me.ViewButton)
		Me.Controls.Add(Me.StatusBar1)
		Me.Controls.Add(Me.SSTab1)
		Me.Controls.Add(Me.picRibbon)
		Me.Controls.Add(Me.Purchase)
		Me.Controls.Add(Me.BrowseForDatabase)
		Me.Controls.Add(Me.lblGuarantee2)
		Me.Controls.Add(Me.lblACTUsername)
		Me.Controls.Add(Me.lblGuarantee)
		Me.Controls.Add(Me.Label1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 41)
		Me.MaximizeBox = False
		Me.Menu = Me.MainMenu1
		Me.MinimizeBox = False
		Me.Name = "frmMain"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "ACT-To-Outlook Professional 2007 Edition"
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SSTab1.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.TabControl1.ResumeLayout(False)
		Me.TabPage3.ResumeLayout(False)
		Me.TabPage3.PerformLayout()
		CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPage4.ResumeLayout(False)
		Me.frameNoContactsConverted.ResumeLayout(False)
		Me.frameGroupConvert.ResumeLayout(False)
		Me.frameGroupConvert.PerformLayout()
		Me.FrameConvertQuery.ResumeLayout(False)
		Me.FrameConvertQuery.PerformLayout()
		Me.frameConvertAll.ResumeLayout(False)
		Me.frameConvertCalendar.ResumeLayout(False)
		Me.TabPage5.ResumeLayout(False)
		Me.TabPage5.PerformLayout()
		Me.TabPage13.ResumeLayout(False)
		Me.TabPage10.ResumeLayout(False)
		Me.TabPage10.PerformLayout()
		Me.TabPage2.ResumeLayout(False)
		Me.TabControl2.ResumeLayout(False)
		Me.TabPage6.ResumeLayout(False)
		Me.TabPage7.ResumeLayout(False)
		Me.TabPage7.PerformLayout()
		Me.TabPage8.ResumeLayout(False)
		Me.TabPage8.PerformLayout()
		Me.TabPage9.ResumeLayout(False)
		Me.TabPage9.PerformLayout()
		Me.OutlookJournal.ResumeLayout(False)
		Me.OutlookJournal.PerformLayout()
		CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picRibbon, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.InfoPanel, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region

End Class
