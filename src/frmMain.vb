' Declares the main window's controls, menus, dialogs, image list, tooltip and status bar panels,
' followed by a small set of flags and current selections that the rest of the form's code reads
' and writes. Because the class is Partial, these members merge with every other Partial frmMain
' declaration into one Form subclass, so a field named here cannot be declared again in another
' part. Most controls are declared WithEvents, which lets methods with Handles clauses bind to
' their events. The trailing fields hold per-form state, and the two Shared fields hold state
' common to all instances.
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds an IContainer and stays Nothing until other code assigns it; disposing a container
    ''' disposes every component added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Unlike most controls here, this is not declared WithEvents, so no Handles clause can target
    ''' it. Because the class itself is Friend, Public members like this one are reachable only from
    ''' inside the assembly.
    ''' </summary>
    Public MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    ''' <summary>
    ''' With WithEvents, assigning a different Button to this field detaches the Handles-bound
    ''' handlers from the old control and attaches them to the new one. The same applies to every
    ''' WithEvents field below.
    ''' </summary>
    Friend WithEvents ViewButton As System.Windows.Forms.Button
    Friend WithEvents CommandsImages As System.Windows.Forms.ImageList
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' ListView fields keep their rows in the Items collection, and each row is a ListViewItem that
    ''' can carry subitems for the extra columns.
    ''' </summary>
    Friend WithEvents ListUsers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents ListFieldsToConvert As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListNewOutlookFields As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents txtExtensionPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtHyphenToAdd As System.Windows.Forms.TextBox
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents txtUserNotes As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' The context menu is declared WithEvents, so its Popup event and its items' Click events can
    ''' be handled through Handles clauses.
    ''' </summary>
    Friend WithEvents ACT_Field_Context_Menu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents Outlook_Field_Context_Menu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' TextBox.Text returns an empty String, not Nothing, when the box is blank, so code reading
    ''' these ID boxes gets a String either way.
    ''' </summary>
    Friend WithEvents txtAppointment_StoreID As System.Windows.Forms.TextBox
    Friend WithEvents txtAppointment_EntryID As System.Windows.Forms.TextBox
    Friend WithEvents txtTask_Folder_StoreID As System.Windows.Forms.TextBox
    Friend WithEvents txtTask_Folder_EntryID As System.Windows.Forms.TextBox
    Friend WithEvents txtCurrentUserID As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboConversionType As System.Windows.Forms.ComboBox
    Friend WithEvents FrameConvertQuery As System.Windows.Forms.GroupBox
    Friend WithEvents frameConvertCalendar As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents frameConvertAll As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOutlookProfilePassword As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtGroupSelected As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents SelectGroup As System.Windows.Forms.Button
    Friend WithEvents frameGroupConvert As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkTagTodos As System.Windows.Forms.CheckBox
    Friend WithEvents txtTodoTag As System.Windows.Forms.TextBox
    Friend WithEvents txtCallsTag As System.Windows.Forms.TextBox
    Friend WithEvents chkTagCalls As System.Windows.Forms.CheckBox
    Friend WithEvents txtMeetingTag As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtConvertQuery As System.Windows.Forms.TextBox
    Friend WithEvents chkConvertSubgroups As System.Windows.Forms.CheckBox
    Friend WithEvents txtGroupID As System.Windows.Forms.TextBox
    Friend WithEvents chkTagMeetings As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A StatusBarPanel is drawn only while its StatusBar has ShowPanels set to True and the panel
    ''' is in that bar's Panels collection.
    ''' </summary>
    Friend WithEvents InfoPanel As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chkModifyCalendar As System.Windows.Forms.CheckBox
    Friend WithEvents chkModifyTasks As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatchACTRecordManagerField As System.Windows.Forms.CheckBox
    Friend WithEvents chkExcludeMyrecordModifications As System.Windows.Forms.CheckBox
    Friend WithEvents frameNoContactsConverted As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents chkAdd_Notes_Owner As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents txtJournal_Attachment_Extensions_To_Ignore As System.Windows.Forms.TextBox
    Friend WithEvents chkJournal_Ignore_Attachments As System.Windows.Forms.CheckBox
    Friend WithEvents chkJournalDocuments As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents txtOutlookEmailEntryID As System.Windows.Forms.TextBox
    Friend WithEvents txtOutlookEmailStoreID As System.Windows.Forms.TextBox
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents chkACTEmail_StoreEmails As System.Windows.Forms.CheckBox
    Friend WithEvents chkACTEmail_ExtractEmailText As System.Windows.Forms.CheckBox
    Friend WithEvents chkACTEmail_ima_Convert As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents chkACTEmail_Attach_Email As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents AutoCreateFolders As System.Windows.Forms.Button
    ''' <summary>
    ''' A single ToolTip component serves many controls, and the text for each control is set
    ''' through SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtJournal_Documents_StoreID As System.Windows.Forms.TextBox
    Friend WithEvents txtJournal_Documents_EntryID As System.Windows.Forms.TextBox
    Friend WithEvents txtJournal_Opportunities_StoreID As System.Windows.Forms.TextBox
    Friend WithEvents txtJournal_Opportunities_EntryID As System.Windows.Forms.TextBox
    Friend WithEvents txtJournal_History_StoreID As System.Windows.Forms.TextBox
    Friend WithEvents txtJournal_History_EntryID As System.Windows.Forms.TextBox
    Friend WithEvents txtJournal_Notes_StoreID As System.Windows.Forms.TextBox
    Friend WithEvents txtJournal_Notes_EntryID As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label

#Region "Upgrade Support "
    ''' <summary>
    ''' Shared, so one value is common to all frmMain instances; it is Nothing until something
    ''' assigns it.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmMain
    ''' <summary>
    ''' Shared Boolean, common to all instances and False until set.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
#End Region

    ''' <summary>
    ''' Dim at class level gives Private access; the reference is Nothing until assigned.
    ''' </summary>
    Dim Current_Tab_Frame_Selected As System.Windows.Forms.GroupBox 'frame enabled determing which tab is selected
    ''' <summary>
    ''' False by default, so any conversion that reads it starts as not cancelled unless it is set
    ''' first.
    ''' </summary>
    Private bolCancelConvert As Boolean

    Private bolSettings_Changed As Boolean
    ''' <summary>
    ''' This field and the next two hold references to ListViewItem objects and are Nothing until
    ''' assigned. If an item is later removed from its ListView, the field still refers to it, but
    ''' the item's ListView property becomes Nothing.
    ''' </summary>
    Public Current_Field_To_Convert As ListViewItem
    Public Current_Outlook_Item As ListViewItem
    Public Current_User As ListViewItem
    ''' <summary>
    ''' A Short ranges from -32768 to 32767 and starts at 0, so 0 is the value seen before any
    ''' assignment.
    ''' </summary>
    Public iDateSelection As Short

    ''' <summary>
    ''' A separate GroupBox reference from Current_Tab_Frame_Selected, so the two can refer to
    ''' different frames at the same time.
    ''' </summary>
    Private Current_Conversion_Frame As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Defaults to False, meaning no change is recorded until code sets it.
    ''' </summary>
    Private bolQueryChanged As Boolean

    ''' <summary>
    ''' The flags from here to the end start False. bolDatabaseSettingsChanged is the only Public
    ''' Boolean field in the class, so it is the only one that code outside the form can set
    ''' directly.
    ''' </summary>
    Private bolAccessingUsersDatabase As Boolean
    Private bolAccessingDatabaseSettings As Boolean
    Private bolUserSettingsChanged As Boolean
    ''' <summary>
    ''' Public, unlike the other flags, so a value set from outside the form is seen by this form's
    ''' own code.
    ''' </summary>
    Public bolDatabaseSettingsChanged As Boolean
    ''' <summary>
    ''' Private and False by default, like the other per-form flags.
    ''' </summary>
    Private bolDisplayingUserInfo As Boolean
End Class
