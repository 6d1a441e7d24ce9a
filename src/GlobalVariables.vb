Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility

Imports ADODB

Imports Act.Framework
Imports Act.Framework.Contacts


''' <summary>
''' All members here are program-wide shared state, created the first time the module is touched and
''' held without any locking. Any work on a second thread reads and writes the same values as the
''' forms.
''' </summary>
Module GlobalVariables

    'Purpose: keyword used when checking licenses
    'Where to change: only change in this module
    'Where used: license checks
    Public Const Crypto_Keyword_For_Licenses = "LICENSE_KEYWORD_PLACEHOLDER"

    'Purpose: Keep track of valid licenses
    'Where to change: set at form load only
    'Where used: used by several submodules/forms
    Public bolValidLicense As Boolean

    'Purpose: keep track of number of integrated contacts
    Public iNumber_Of_Integrated_Contacts As Integer

    'Purpose: Track whether to cancel a long conversion processing
    'Where to change: frmmain, frmupdating, 
    'Where used: actconversion, outlookconversion, megaconversion
    Public bolCancelConversion As Boolean

    'Purpose: Track the outlook contact record added
    'Where to change: outlookConversion
    'Where used: in a few subs in outlookconversion
    Public outContact As Object

    'Purpose: When logging into ACT from Outlook, this variable is used to log the last user directory where an update was done in ACT. This is used to show the nice little form in actEmail that displays Outlook emails from the ACT history.
    'Where to change: in frmMain after log in
    'Where used: in actemail after log in
    Public strLastUserIDAccessed As String

    '***************************************************************
    'Reopen limit
    '***************************************************************
    Public Const iReopenLimit As Integer = 200
    '***************************************************************
    '***************************************************************

    'Purpose: ACT framework instance
    Public ACTFM As ActFramework

    'Contact collection
    Public ACT_Contact_List As ContactList

    'Purpose: track that SwITCH Verbose was passed as a parameter. if so, the frmStatus form is shown instead of frmUpdating
    'Where to change: initailize in frmMain form_load event based on paramters passed
    'Where used: in actconversion, in outlookconversion, in megaconversion
    Public bolBackgroundProcessing As Boolean

    'Purpose: track that SwITCH Verbose was passed as a parameter. if so, the frmStatus form is shown instead of frmUpdating
    'Where to change: initailize in frmMain form_load event based on paramters passed
    'Where used: in actconversion, in outlookconversion, in megaconversion forms
    Public bolBackgroundVerbose As Boolean

    'Purpose: track if ACTOContact application was run from within ACT
    'Where to change: frmIcon_Menu, and frmMain on Form_load
    'Where used: from various modules
    Public bolCalledFromACTIcon As Boolean

    'Purpose: track if ACTOContact application was run from within ACT, if so minimum messages are displayed onscreen
    'Where to change: frmIcon_Menu, and frmMain on Form_load
    'Where used: from various modules
    Public bolCalledFromACTMinimumMessages As Boolean

    'What kind of conversion options did they want: from ACT to Outlook (1), Out to ACT (2), both ways (3), ACT Email Conversion (4), Database Maintenance (5)
    Public iProcessOption As Integer

    'Purpose: Keep track of main ACT database access. ADP version.
    'Where to change: 	Current_User_Database_Settings formActConversion, outlookConversion, frmLogin
    'Where used:  addReocrdtoACtDB, AddRecordToACTDBACTConv formActConversion, outlookConversion, frmLogin
    'NOTE: DON'T need for VB version, thanks to ACT-Framework instead.
    Public Const MainDataProvider As String = "Microsoft.Jet.OLEDB.4.0"
    Public MainSyncDBPath As String     'DON'T need for VB version, thanks to ACT-Framework instead.

    'Purpose: track whether to process only emails to matching deleted contacts. The function is to track contacts deleted from ACT
    'Where to change: cleared in frmSelectContacts when requersting convert all contacts or matching deleted ones.
    'Where used: in ACtConversion when processing all contats
    Public bolFolderLimitationEnabled As Boolean

    'Used to track whether frmSelectContacts is open so it can be reconverted or frmmain
    Public frmMainInterface As frmMain
    Public frmSelectContactsInterface As frmSelectContacts

    'Purpose: Part of frmAbout
    'Where used: called from frmMain
    Public Const Our_Purchase_Page As String = "http://www.regsoft.net/purchase.php3?productid=PRODUCT_ID_PLACEHOLDER"
    Public Const Our_Product_Page As String = "http://www.sync-vendor.example"
    Public Const Home_Page As String = "http://www.sync-vendor.example"
    Public Const Our_Registration_Page As String = "http://www.sync-vendor.example/manual-registration-form.htm"

    'Purpose: Determine the default home directory for saving data files and access of the program
    'Where used: used in each form's Form_Load() subroutine
    Public Home_Directory As String
    Public bolDebug_Mode As Boolean

    'Purpose: Use to keep track of tasks added
    'Where used: OoutlookConv submodule
    Public outTask As Object

    'Purpose: Use to keep track of appointments added
    'Where used: OoutlookConv submodule
    Public outAppointment As Object

    '******************************************************
    'Purpose: Keep track of the number of ACT entries added
    '******************************************************
    Public Number_Of_New_Contacts As Integer

    '****************************************************************************************
    'Purpose: Use to keep track of the Database settings
    '****************************************************************************************
    Structure Database_Settings
        ''' <summary>
        ''' Every member starts at its type's default: False, 0 or Nothing. The defaults noted
        ''' beside some members, such as true for bolTransferSecondaryContacts, hold only if the
        ''' loading code sets them; a new Database_Settings value has that flag False. String
        ''' members start as Nothing. Visual Basic's = treats Nothing like "", but calling .Length
        ''' or .Trim on one throws NullReferenceException.
        ''' </summary>
        Dim strDatabasePath As String
        Dim strAdminUsername As String
        Dim strAdminPassword As String
        Dim bolClearRecordBeforeUpdate As Boolean
        Dim bolIgnoreUpdateDates As Boolean
        Dim bolTagOutlookItem As Boolean
        Dim bolConvertGroupsToCategories As Boolean
        Dim bolTransferSecondaryContacts As Boolean 'default=true
        Dim bolMergeAddressLines As Boolean 'default=false
        Dim bolMergePhoneNumbers As Boolean 'default=false
        Dim strExtensionPhone As String
        Dim bolAddCountryCode As Boolean
        Dim strCountryCode As String
        Dim bolAddHiphen As Boolean
        Dim strHyphenToAdd As String
        Dim bolUseCompanyName As Boolean
        Dim iSaveAsSetting As Integer 'default=1 ending with extension
        Dim bolConvertHistory As Boolean
        Dim strHistoryHeading As String
        Dim bolConvertNotes As Boolean
        Dim strNotesHeading As String
        Dim bolConvertSalesOpportunities As Boolean
        Dim strSalesHeading As String
        Dim bolConvertAttachments As Boolean
        Dim bolIgnoreAttachmentsWithExtension As Boolean
        Dim bolIgnoreRecordsWithAttachments As Boolean
        Dim iMaxActivities As Integer
        Dim bolAddNotesOwner As Boolean
        Dim strContactFormToUse As String
        Dim strCalendarFormToUse As String
        Dim strTaskFormToUse As String
        Dim strJournalFormToUse As String
        Dim strOutlookProfileName As String
        Dim strOutlookProfilePassword As String
        Dim bolJournal_Notes As Boolean
        Dim strJournal_Notes_Name As String
        Dim strJournal_Notes_EntryID As String
        Dim strJournal_Notes_StoreID As String
        Dim bolJournal_History As Boolean
        Dim strJournal_History_Name As String
        Dim strJournal_History_EntryID As String
        Dim strJournal_History_StoreID As String
        Dim bolJournal_Opportunities As Boolean
        Dim strJournal_Opportunities_Name As String
        Dim strJournal_Opportunities_EntryID As String
        Dim strJournal_Opportunities_StoreID As String
        Dim bolJournal_Documents As Boolean
        Dim strJournal_Documents_Name As String
        Dim strJournal_Documents_EntryID As String
        Dim strJournal_Documents_StoreID As String
        Dim bolJournal_Ignore_Attachments As Boolean
        Dim strJournal_Ignore_Attachments_Extensions As String
    End Structure

    'Purpose: Product Settings values
    'Where to change: initialized at start in frmmain
    'Where used: in most other forms
    Public Current_Database_Settings As Database_Settings
    '****************************************************************************************
    '****************************************************************************************

    '****************************************************************************************
    'Purpose: easy lookup of users and their ID. To make seraching for previous files easier
    '****************************************************************************************
    Structure User_Name_And_ID
        Dim strUserName As String
        Dim strUserUniqueID As String
    End Structure


    'Purpose: Product Settings values
    'Where to change: initialized at start in frmmain
    'Where used: in most other forms
    Public User_Quick_Look_Array() As User_Name_And_ID
    Public Total_Quick_User_Name_And_ID_Array As Integer
    '****************************************************************************************
    '****************************************************************************************

    '****************************************************************************************
    'Purpose: all the attachment extensions that we don't want to include when we're converting the attachments found from ACT
    '****************************************************************************************
    Public Attachments_Not_To_Include() As String
    Public Total_Attachments_Not_To_Include As Integer
    '****************************************************************************************
    '****************************************************************************************

    '****************************************************************************************
    'Purpose: statistics of a conversion run
    '****************************************************************************************
    Structure Conversion_Statistic
        Dim iNumberOfContacts As Integer
        Dim iTotalContactsAnalyzed As Integer
        Dim iMeetingsUpdated As Integer
        Dim iMeetingsChecked As Integer
        Dim iMeetingsAdded As Integer
        Dim iMeetingsRemoved As Integer
        Dim iCallsUpdated As Integer
        Dim iCallsChecked As Integer
        Dim iCallsAdded As Integer
        Dim iCallsRemoved As Integer
        Dim iContactsAdded As Integer
        Dim iContactsUpdated As Integer
        Dim iContactsRemoved As Integer
        Dim iTasksUpdated As Integer
        Dim iTasksAdded As Integer
        Dim iTasksChecked As Integer
        Dim iTasksRemoved As Integer
    End Structure

    'Purpose: To track different name, contact database locations for each user. Information read in from the ACT! database
    'Where to change: added to in the initialization phase of the program and from the form accessing the user settings for each username in ACT
    'Where used: in various forms when setting up ties the between ACT user and Outlook 
    Structure User_Specific_Database_Structure
        '*** Applies to ACT 3 DB users only ****
        '*** Variables that apply to  User_Specific_Database_Locations routine re-named to distinguish user directory locaitons from Corporate database locations. The User_Specific_Database_Locations routines in frmUserIDAccess and frmUserLogin still use the older version.
        Dim strContactFolderEntryID As String
        Dim strContactFolderStoreID As String

        Dim User_Contacts_Database As String
        Dim User_History_Database As String
        Dim strMeetingsCallsFolderEntryID As String
        Dim strMeetingsCallsFolderStoreID As String
        Dim strActivitiesDatabaseName As String
        Dim strTasksFolderEntryID As String
        Dim strTasksFolderStoreID As String
        Dim strTasksDatabaseName As String

        Dim strACTUniqueID As String
        Dim strACTUsername As String
        Dim strACTUsernameLogin As String
        Dim strACTUserPassword As String

        '*** Variables specific to this user and which database they want to include, exclude, contact filtering, activity filtering ****
        Dim bolIncludePrivateActivities As Boolean 'default = true
        Dim iFilteringType As Integer                           '0 = no filter, 1=group selection filter, 2=database query as set in Options->filter
        Dim strDatabaseQuery As String
        Dim strGroupID As String

        Dim bolIncludeSubgroups As Boolean 'Default = false
        Dim bolIncludePrivateContacts As Boolean
        Dim bolMatchManagerField As Boolean 'default=false

        ''' <summary>
        ''' Each user's counts live in this nested copy. Totals for a run have to be read from the
        ''' array entry that was written back, not from an earlier copy.
        ''' </summary>
        Dim Statistics As Conversion_Statistic
        Dim bolConvertCalls As Boolean
        Dim bolConvertMeetings As Boolean
        Dim bolConvertTodos As Boolean
        Dim bolConvertAlarms As Boolean
        Dim bolModifyCalendar As Boolean
        Dim bolModifyTasks As Boolean
        Dim bolAddNameToEvent As Boolean
        Dim bolAddPhoneNumberToActivity As Boolean
        Dim bolAddDateToSubjectLine As Boolean
        Dim bolAddCompanyName As Boolean
        Dim bolAddOwner As Boolean
        Dim bolExcludeMyRecordModifications As Boolean
        Dim bolTagCalls As Boolean
        Dim strTagCallsText As String
        Dim bolTagMeetings As Boolean
        Dim strTagMeetingsText As String
        Dim bolTagTodos As Boolean
        Dim strTagTodosText As String

        Dim bolThisUserHasBeenProcessed As Boolean
        Dim bolACTEmail_Convert As Boolean
        Dim bolACTEmail_Extract_Email As Boolean
        Dim bolACTEmail_Store_Emails As Boolean
        Dim bolACTEmail_Attach_Emails As Boolean
        Dim strACTEmail_Folder_Name As String
        Dim strACTEmail_Folder_EntryID As String
        Dim strACTEmail_Folder_StoreID As String

    End Structure
    ''' <summary>
    ''' The array is Nothing until the first ReDim, and the count starts at 0. Check the count
    ''' before indexing.
    ''' </summary>
    Public User_Database_Settings() As User_Specific_Database_Structure
    Public Total_User_Database_Settings As Integer
    ''' <summary>
    ''' Structures are value types. Assigning an entry of User_Database_Settings to this variable
    ''' copies it, the nested Statistics included. Changes made here, counts included, stay here
    ''' until the value is copied back into the array.
    ''' </summary>
    Public Current_User_Database_Settings As User_Specific_Database_Structure

    '****************************************************************************************
    'Purpose: processing options of a contact folder
    '****************************************************************************************
    Structure Contact_Folders_Processing_Options
        Dim EntryID As String
        Dim StoreID As String
        Dim Query_Type As Integer
        Dim Query_String As String
        Dim Query_Subgroups As Integer
    End Structure

    'Purpose: the answers of frmContactNoName for a contact without a name
    'Where to change: frmContactNoName
    'Where used: the contact conversion
    Public bolIgnoreThisContact As Boolean
    Public bolDoNotAskAgain As Boolean
    Public strContact_Name_Entered As String

    '****************************************************************************************
    'Purpose: result of a log in
    '****************************************************************************************
    Structure Login_Record
        Dim bolLoginSuccess As Boolean
        Dim bolLoginPasswordChanged As Boolean
        Dim strUsername As String
        Dim strPassword As String
    End Structure

    '****************************************************************************************
    'Custom ACT fileas Fields. This array must be pre-set per user with advances record fields
    '****************************************************************************************
    Public Enum ACT_Field_Types
        ''' <summary>
        ''' Only the explicit numbers matter, not the listed order: Date is 10, Time 11 and DateTime
        ''' 12 even though DateTime is listed first. Any stored or compared type code depends on
        ''' these exact numbers.
        ''' </summary>
        ACT_Character = 1
        ACT_Number = 7
        ACT_Currency = 8
        ACT_DateTime = 12
        ACT_Date = 10
        ACT_Time = 11
    End Enum

    'Purpose: add user record to structure
    'Where used: frmlogin
    Structure Custom_Fileas_Field
        Dim Field_Name As String
        Dim Field_ID As String
    End Structure

    'Purpose: list of the custom fileas fields, kept so the listing need not be requested every time
    Public Custom_Fileas_Fields() As Custom_Fileas_Field
    Public Total_Custom_FileAs As Integer

    '****************************************************************************************
    '* purpose: keep track of all contacts which are groups.
    '*          We need to eliminate them from processing
    '****************************************************************************************
    Public Group_Contacts() As Guid
    ''' <summary>
    ''' Entries are Guid.Empty until filled, so the count alone says how many are real.
    ''' </summary>
    Public Total_Group_Contacts As Integer

    Structure Group_Name_Record
        Dim Parent_Group_Name As String
        Dim Parent_Group_ID As String
    End Structure

    'load the parent group names for reference purposes
    'Purpose: Track Parent Groups REmains
    'Where to change: declaratoin only once
    'Where used: frmSync
    Public Parent_Groups() As Group_Name_Record
    Public Total_Parent_Groups As Integer

    '****************************************************************************************

    '****************************************************************************************
    'List all the ACT users, with unique ID number, for purposes of converting sales opportunities, notes and history
    'Where to change: add on initialization of data module
    'Where used: in the frmSyncExportContact module/form
    '****************************************************************************************
    Structure ACT_Users
        Dim strUsername As String
        Dim strUniqueID As String
    End Structure
    Public ACT_Users_All() As ACT_Users
    Public Total_Number_Of_Users As Integer
    Structure Purchase_Link_Record
        Dim strReseller_Name As String
        Dim strReseller_Home_Page As String
        Dim strReseller_Product_Page As String
        Dim strReseller_Purchase_Page_1_Users As String
        Dim strReseller_Purchase_Page_5_Users As String
        Dim strReseller_Purchase_Page_10_Users As String
        Dim strReseller_Purchase_Page_25_Users As String
        Dim iNumberOfUsersLicensed As Integer
    End Structure
    Public Reseller_Pages As Purchase_Link_Record


    ' purpose: 30 day limit when product is not licensed
    Public Trial_Period_Left As Short


    'flaged when setting if a trial period licenese is valid
    Public bolTemporary_License As Boolean

    'setting privilege file
    Public ACT_Admin_Username As String
    Public ACT_Admin_Password As String
    Public bolFirstTimeUp As Boolean
    ''' <summary>
    ''' Integer starts at 0, so until this is set every comparison with a user count sees a limit of
    ''' zero.
    ''' </summary>
    Public iMaxNumberOfUsers As Integer


    '*******************************************************************************
    ' Purpose: ADO cursor locations
    '*******************************************************************************
    Public Const adUseServer = 2
    Public Const adUseClient = 3

    'Purpose: record of the fields in ACT_Fields_To_Convert
    'Where changed: Once at data module load time
    'Where used: various times
    Structure DB_Fields
        Dim Field_Name As String
        ''' <summary>
        ''' Field_ID is an Integer while the CF_ constants are Short. Short widens to Integer
        ''' without loss, so comparing the two works numerically.
        ''' </summary>
        Dim Field_ID As Integer
        Dim Field_Type As Short
        Dim Outlook_Correspondent As String
    End Structure

    'Purpose: keeps track of the Contact fields for processing
    'Where to initialize (or change): initialized in main data module
    'Where used: various times
    Public Fields_To_Convert() As DB_Fields
    Public iNumber_Of_Fields As Integer


    '********************************************************
    'convert outlook field description array
    '********************************************************

    'Purpose: record of the entries in outlook fields list
    'Where changed: Once at data module load time
    'Where used: can be used anytime field conversion from outlook is required
    Structure Field_Conversion_Record
        ''' <summary>
        ''' The ACT field id is held as text here, unlike DB_Fields.Field_ID. Compare these ids
        ''' consistently as numbers or as text, since as text "9" &gt; "10".
        ''' </summary>
        Dim ACT_Field_ID As String
        Dim Outlook_Field_Name As String
        Dim Outlook_Field_Type As String
        Dim User_Defined As Boolean
    End Structure

    'Purpose: track the fields used for converting outlook fields to ACT history database
    'Where to change: only change in this module
    'Where used: Modules actConversion, outlookConversion, 
    Public Outlook_Fields_To_Convert() As Field_Conversion_Record
    Public iNumber_Outlook_Fields As Integer

    'Purpose: track how many user defined fields we need to deal with
    'Where to change: only change in this module
    'Where used: Modules actConversion, outlookConversion, 
    Public iNumber_Of_User_Defined_Outlook_Fields As Integer


    'Purpose: track whether contact Outlook adress folder was defined
    'Where to change: in module Outlook conversion aka subroutine DefineContactFolder
    'Where used: Modules actConversion, outlookConversion
    Public bolContactFolderDefined As Boolean

    ' Purpose: Store a copy of the Microsoft Outlook Application
    'Where to change: upon module startup
    'Where used: Modules actConversion, outlookConversion
    Public gOutlookApplication As Object

    ' Purpose: Store a copy of the Microsoft Outlook Namespace
    'Where to change: upon module startup
    'Where used: Modules actConversion, outlookConversion
    Public gOutlookNamespace As Object


    'Purpose: track the Outlook Contacts object
    'Where to change: only change in this module
    'Where used: Modules actConversion, outlookConversion 
    Public oContacts As Object

    'Purpose: track the number of items in the contact folder
    'Where to change: only change in this module
    'Where used: Modules actConversion, outlookConversion 
    Public oContactItemsInFolder As Object

    'Purpose: track the Outlook Tasks object
    'Where to change: only change in this module
    'Where used: Modules actConversion, outlookConversion 
    Public oTasks As Object

    'Purpose: track the number of items in the tasks folder
    'Where to change: only change in this module
    'Where used: Modules actConversion, outlookConversion 
    Public oTaskItemsInFolder As Object

    ' Purpose: Store a copy of the Microsoft Outlook Calendar module
    'Where to change: upon module startup
    'Where used: Modules actConversion, outlookConversion
    Public oAppointments As Object

    'Purpose: track the number of items in the calendar folder
    'Where to change: only change in this module
    'Where used: Modules actConversion, outlookConversion 
    Public oAppointmentItemsInFolder As Object

    ' Purpose: Object of the folder we want the deleted items to be processed from
    'Where to change: in Module frmmain at initialization time
    'Where used: Module deletedConversion
    Public oEmailFolder As Object

    ' Purpose: Object of the actual user who owns the foolder we're processsing
    'Where to change: in Module frmmain at initialization time
    'Where used: Module deletedConversion
    Public oEmailFolderOwner As Object

    ' ****************************************************

    'Purpose: Secondary email conversion object to make sure we set the correct propoerties on this object before sending
    'Where to change: when converted email in Module ACTOtheroutlookroutines
    'Where used: In conversion of ACT Details History tab to Outlook Journal entries submodule
    Public SafeEmailConversionObject As Object

    'Status form
    Public frmStatusFormDisplay As New frmStatusForm

    'Purpose: ADO recordsets of the sync databases
    Public rstContactSyncDB As New Recordset
    ''' <summary>
    ''' Each recordset here and rstContactSyncDB is a single shared instance, made when the module
    ''' is first used. ADO raises an error when Open is called on a recordset that is already open,
    ''' so it has to be closed before it is opened again. CursorLocation takes effect only if it is
    ''' set before Open.
    ''' </summary>
    Public rstActivitiesSyncDB As New Recordset
    Public rstTasksSyncDB As New Recordset
    Public rstHistoryUpdate As New Recordset
    Public rstUsers As New Recordset

    'Purpose: Used for tagging activities when added from ACT and they go to outlook.
    '         This is to avoid the same record going back into ACT
    'Where to change: only change in this module
    'Where used: Modules actConversion, outlookConversion
    Public Activity_Number As Integer
    Public Tasks_Number As Integer
    Public NoteHistory As Integer

    'Purpose: highest contact field ID
    Public Const MAX_FIELDID As Short = 98
    '
    ' -------------- contact fields -----------------
    '
    Public Const CF_UniqueID As Short = 1           '.rstContactSyncDB("Contact.ContactID")
    Public Const CF_CreateTimestamp As Short = 2    '.rstContactSyncDB("Contact.ContactCreateDate")
    Public Const CF_EditTimestamp As Short = 3      '.rstContactSyncDB("Contact.ContactEditDate")
    Public Const CF_MergeTimestamp As Short = 4
    Public Const CF_PublicPrivate As Short = 5      'this is not implemented
    Public Const CF_RecordManager As Short = 6      'this is not implemented
    Public Const CF_Company As Short = 25           'rstContactSyncDB("Contact.ContactCompany")
    Public Const CF_Name As Short = 26              'rstContactSyncDB("Contact.ContactName")   'THIS IS THE KEY. IF NOTHING PRESENT YOU CAN'T ADD NEW CONTACT
    Public Const CF_Address1 As Short = 27          'rstContactSyncDB("Contact.Addr1")
    Public Const CF_Address2 As Short = 28          'rstContactSyncDB("Contact.Addr2")
    Public Const CF_Address3 As Short = 29          'rstContactSyncDB("Contact.Addr3")
    Public Const CF_City As Short = 30
    Public Const CF_State As Short = 31
    Public Const CF_Zip As Short = 32
    Public Const CF_Country As Short = 33
    Public Const CF_IDStatus As Short = 34
    Public Const CF_Phone As Short = 35
    Public Const CF_Fax As Short = 36
    Public Const CF_HomePhone As Short = 37           'Contact.CustomTextArray1
    Public Const CF_MobilePhone As Short = 38         'Contact.CustomTextArray2
    Public Const CF_Pager As Short = 39               'Contact.CustomTextArray3
    Public Const CF_Salutation As Short = 40          ''Contact.CustomTextArray5
    Public Const CF_LastMeet As Short = 41            'Contact.CustomDateArray1
    Public Const CF_LastReach As Short = 42           'Contact.CustomDateArray2
    Public Const CF_LastAttempt As Short = 43         'Contact.CustomDateArray3
    Public Const CF_LetterDate As Short = 44          'Contact.CustomDateArray4
    Public Const CF_Unused1 As Short = 45             'Contact.CustomDateArray5
    Public Const CF_Title As Short = 46
    Public Const CF_Assistant As Short = 47
    Public Const CF_LastResults As Short = 48
    Public Const CF_ReferredBy As Short = 49
    Public Const CF_User1 As Short = 50
    Public Const CF_User2 As Short = 51
    Public Const CF_User3 As Short = 52
    Public Const CF_User4 As Short = 53
    Public Const CF_User5 As Short = 54
    Public Const CF_User6 As Short = 55
    Public Const CF_User7 As Short = 56
    Public Const CF_User8 As Short = 57
    Public Const CF_User9 As Short = 58
    Public Const CF_User10 As Short = 59
    Public Const CF_User11 As Short = 60
    Public Const CF_User12 As Short = 61
    Public Const CF_User13 As Short = 62
    Public Const CF_User14 As Short = 63
    Public Const CF_User15 As Short = 64
    Public Const CF_AltAddress1 As Short = 65
    Public Const CF_AltAddress2 As Short = 66
    Public Const CF_AltCity As Short = 67
    Public Const CF_AltState As Short = 68
    Public Const CF_AltZip As Short = 69
    Public Const CF_AltCountry As Short = 70
    Public Const CF_AltPhone As Short = 71
    Public Const CF_Name2 As Short = 72
    Public Const CF_Title2 As Short = 73
    Public Const CF_Phone2 As Short = 74
    Public Const CF_Name3 As Short = 75
    Public Const CF_Title3 As Short = 76
    Public Const CF_Phone3 As Short = 77
    Public Const CF_FirstName As Short = 78           'rstContactSyncDB("Contact.First Name")
    Public Const CF_LastName As Short = 79            'rstContactSyncDB("Contact.Last Name")
    Public Const CF_Ext As Short = 80
    Public Const CF_FaxExt As Short = 81
    Public Const CF_AltPhoneExt As Short = 82
    Public Const CF_Phone2Ext As Short = 83
    Public Const CF_Phone3Ext As Short = 84
    Public Const CF_AsstTitle As Short = 85
    Public Const CF_AsstPhone As Short = 86
    Public Const CF_AsstExt As Short = 87
    Public Const CF_Department As Short = 88
    Public Const CF_Spouse As Short = 89
    Public Const CF_Creator As Short = 90             'Contact.CustomTextArray4
    Public Const CF_UsersCompany As Short = 91
    Public Const CF_Alt1Reach As Short = 92           'Contact.CustomDateArray6
    Public Const CF_Alt2Reach As Short = 93           'Contact.CustomDateArray7
    Public Const CF_URL As Short = 94                 'Contact.WebAddress
    Public Const CF_TickerSymbol As Short = 95
    Public Const CF_ContactType As Short = 125
    Public Const CVF_EmailAddress As Short = 200
    Public Const CVF_Note As Short = 201
    Public Const CVF_EmailLogon As Short = 202
    Public Const CVF_EmailCarrier As Short = 203
    '
    ' -------------- group fields ------------------------- '
    Public Const GF_UniqueID As Short = 1
    Public Const GF_CreateTimestamp As Short = 2
    Public Const GF_EditTimestamp As Short = 3
    Public Const GF_MergeTimestamp As Short = 4
    Public Const GF_PublicPrivate As Short = 5 'NOT IMPLEMENTED
    Public Const GF_RecordManager As Short = 6 'NOT IMPLEMENTED
    Public Const GF_Name As Short = 25
    Public Const GF_Division As Short = 26
    Public Const GF_Address1 As Short = 27
    Public Const GF_Address2 As Short = 28
    Public Const GF_Address3 As Short = 29
    Public Const GF_City As Short = 30
    Public Const GF_State As Short = 31
    Public Const GF_Zip As Short = 32
    Public Const GF_Country As Short = 33
    Public Const GF_Priority As Short = 35
    Public Const GF_User1 As Short = 36
    Public Const GF_User2 As Short = 37
    Public Const GF_User3 As Short = 38
    Public Const GF_User4 As Short = 39
    Public Const GF_Description As Short = 40
    Public Const GF_User5 As Short = 47
    Public Const GF_User6 As Short = 48
    Public Const GF_Creator As Short = 54
    Public Const GF_ParentId As Short = 55
    Public Const GF_GroupLevel As Short = 56
    Public Const GF_Region As Short = 57
    Public Const GF_Industry As Short = 58
    Public Const GF_SicCode As Short = 59
    Public Const GF_Employees As Short = 60
    Public Const GF_Revenue As Short = 61
    Public Const GF_TotalInGroup As Short = 100
    Public Const GVF_Note As Short = 200
    '
    ' -------------- activity fields -------------------- '
    Public Const AF_UniqueID As Short = 1
    Public Const AF_CreateTimestamp As Short = 2
    Public Const AF_EditTimestamp As Short = 3
    Public Const AF_MergeTimestamp As Short = 4
    ''' <summary>
    ''' The public/private flag for activities has its own code here, while the matching contact and
    ''' group codes are marked as not implemented. Check which table a code belongs to before
    ''' relying on it.
    ''' </summary>
    Public Const AF_PublicPrivate As Short = 5
    Public Const AF_Type As Short = 25
    Public Const AF_Priority As Short = 26
    Public Const AF_Regarding As Short = 27
    Public Const AF_StartTime As Short = 28
    Public Const AF_EndTime As Short = 29
    Public Const AF_Duration As Short = 30
    Public Const AF_TimelessStatus As Short = 31
    Public Const AF_LeadTime As Short = 32
    Public Const AF_AlarmStatus As Short = 33
    Public Const AF_BannerColor As Short = 34
    Public Const AF_EmailStatus As Short = 35
    Public Const AF_Recurring As Short = 36
    Public Const AF_ScheduledFor As Short = 37
    Public Const AF_ScheduledBy As Short = 38
    Public Const AF_GroupId As Short = 39
    Public Const AF_FirstScheduledWith As Short = 40
    Public Const AF_ClearedStatus As Short = 41
    Public Const AF_RecurringId As Short = 42
    Public Const AF_Exceptions As Short = 43
    Public Const AF_ExceptionDate As Short = 44
    Public Const AF_Details As Short = 45
    Public Const AF_TotalInActivity As Short = 100
    Public Const AF_TotalDuration As Short = 101
    Public Const AVF_ScheduledDate As Short = 200
    Public Const AVF_ScheduledTime As Short = 201
    ' -------------- note/history fields ----------------- '
    Public Const NHF_UniqueID As Short = 1
    Public Const NHF_CreateTimestamp As Short = 2
    Public Const NHF_EditTimestamp As Short = 3
    Public Const NHF_MergeTimestamp As Short = 4
    Public Const NHF_UserID As Short = 6
    Public Const NHF_Type As Short = 25
    Public Const NHF_Text As Short = 26
    Public Const NHF_UserTime As Short = 27
    Public Const NHF_Attachment As Short = 28
    Public Const NHF_ContactId As Short = 29
    Public Const NHF_GroupId As Short = 30
    Public Const NHF_ActivityId As Short = 31
    Public Const NHVF_RecordedDate As Short = 200
    Public Const NHVF_RecordedTime As Short = 201
    '
    ' -------------- email address fields ----------------
    Public Const EF_UniqueID As Short = 1
    Public Const EF_CreateTimestamp As Short = 2
    Public Const EF_EditTimestamp As Short = 3
    Public Const EF_MergeTimestamp As Short = 4
    Public Const EF_Logon As Short = 25
    Public Const EF_Carrier As Short = 26
    Public Const EF_PrimaryStatus As Short = 27
    Public Const EF_ContactId As Short = 28
    '
    ' -------------- sales fields ------------------------- '
    Public Const SLF_UniqueID As Short = 1
    Public Const SLF_CreateTimestamp As Short = 2
    Public Const SLF_EditTimestamp As Short = 3
    Public Const SLF_MergeTimestamp As Short = 4
    Public Const SLF_ContactId As Short = 25
    Public Const SLF_GroupId As Short = 26
    Public Const SLF_Status As Short = 27
    Public Const SLF_ProductId As Short = 28
    Public Const SLF_TypeId As Short = 29
    Public Const SLF_Probability As Short = 30
    Public Const SLF_SaleDate As Short = 31
    Public Const SLF_Units As Short = 32
    Public Const SLF_UnitPrice As Short = 33
    Public Const SLF_Amount As Short = 34
    Public Const SLF_SaleStartDate As Short = 35
    Public Const SLF_Notes As Short = 36
    Public Const SLF_CompetitorsId As Short = 37
    Public Const SLF_Reason As Short = 38
    Public Const SLF_SalesStage As Short = 39
    Public Const SLVF_ProductName As Short = 200

    Public Const LTF_UniqueID As Short = 1
    Public Const LTF_Type As Short = 25
    Public Const LTF_Name As Short = 26

    '
    ' -------------- ACTIVITY & ACTION TYPES, PRIORITIES, -------------- '
    '
    Public Const activitytype_call As Short = 0
    Public Const activitytype_meeting As Short = 1
    Public Const activitytype_todo As Short = 2
    '
    Public Const activitypriority_high As Short = 0
    Public Const activitypriority_medium As Short = 1
    Public Const activitypriority_low As Short = 2
    '
    ' -------------- HISTORY TYPES ------------------------- '
    '
    Public Const history_callattempt As Short = 0
    Public Const history_callcomplete As Short = 1
    Public Const history_callreceived As Short = 2
    Public Const history_lettersent As Short = 5
    Public Const history_meetingdone As Short = 6
    Public Const history_meetingnotdone As Short = 7
    Public Const history_tododone As Short = 8
    Public Const history_todonotdone As Short = 9
    Public Const history_timer As Short = 10
    Public Const history_callerased As Short = 11
    Public Const history_deletedcontact As Short = 12
    Public Const history_updatecontact As Short = 13
    Public Const history_updateconact As Short = 14
    Public Const history_updatedelact As Short = 15
    Public Const history_msgemailsent As Short = 16
    Public Const history_callleftmessage As Short = 17
    Public Const history_faxsent As Short = 18
    Public Const history_syncsent As Short = 19
    Public Const history_syncreceived As Short = 20
    Public Const history_replacefieldslog As Short = 21
    Public Const history_todoerased As Short = 22
    Public Const history_meetingerased As Short = 23
    Public Const history_error As Short = 24
    '
    ' -------------- WEEKDAY RECURRENCE TYPES -------------- '
    '
    Public Const day_sunday As Short = 1
    Public Const day_monday As Short = 2
    Public Const day_tuesday As Short = 4
    Public Const day_wednesday As Short = 8
    Public Const day_thursday As Short = 16
    Public Const day_friday As Short = 32
    Public Const day_saturday As Short = 64
    '
    ' -------------- WEEK OF MONTH RECURRENCE TYPES -------------- '
    '
    Public Const week_one As Short = 1
    Public Const week_two As Short = 2
    Public Const week_three As Short = 4
    Public Const week_four As Short = 8
    Public Const week_last As Short = 16
    '
    ' -------------- RECURRENCE TYPES -------------------- '
    '
    Public Const recurring_none As Short = 0
    Public Const recurring_days As Short = 1
    Public Const recurring_weekdays As Short = 2
    Public Const recurring_daysofmonth As Short = 3
    Public Const recurring_daysandweeksofmonth As Short = 4
    '
    ' -------------- RECORD TYPES -------------------- '
    '                if new record type is added, its
    '                changed in frmmain, frmconvert,
    '                frmdblayout, and frmstandard
    '
    Public Const TABLE_CONTACT As Short = 1
    Public Const TABLE_ACTIVITY As Short = 2    'also used to indicate activity and activity/answer types
    Public Const TABLE_NOTEHISTORY As Short = 4
    Public Const TABLE_EMAILADDRESS As Short = 8
    Public Const TABLE_GROUP As Short = 16
    Public Const TABLE_SALES As Short = 32

    Public Const SALESSTATUS_OPEN As Short = 0
    Public Const SALESSTATUS_WON As Short = 1
    Public Const SALESSTATUS_LOST As Short = 2

    ''' <summary>
    ''' Day-of-month bit flags: day n is 2^(n-1). Days are combined with Or and tested with And. For
    ''' example, the 1st and the 15th give 1 Or 16384 = 16385, and (16385 And MONTHDAYS_15) &lt;&gt;
    ''' 0 tests the 15th.
    ''' </summary>
    Public Const MONTHDAYS_1 As Short = 1
    Public Const MONTHDAYS_2 As Short = 2
    Public Const MONTHDAYS_3 As Short = 4
    Public Const MONTHDAYS_4 As Short = 8
    Public Const MONTHDAYS_5 As Short = 16
    Public Const MONTHDAYS_6 As Short = 32
    Public Const MONTHDAYS_7 As Short = 64
    Public Const MONTHDAYS_8 As Short = 128
    Public Const MONTHDAYS_9 As Short = 256
    Public Const MONTHDAYS_10 As Short = 512
    Public Const MONTHDAYS_11 As Short = 1024
    Public Const MONTHDAYS_12 As Short = 2048
    Public Const MONTHDAYS_13 As Short = 4096
    Public Const MONTHDAYS_14 As Short = 8192
    Public Const MONTHDAYS_15 As Short = 16384
    ''' <summary>
    ''' From here on the constants are Integer, because 32768 is one more than Short.MaxValue
    ''' (32767). All 31 days together give 2^31 - 1 = 2147483647, exactly Integer.MaxValue, so a
    ''' day-of-month mask must be held in an Integer, never a Short.
    ''' </summary>
    Public Const MONTHDAYS_16 As Integer = 32768
    Public Const MONTHDAYS_17 As Integer = 65536
    Public Const MONTHDAYS_18 As Integer = 131072
    Public Const MONTHDAYS_19 As Integer = 262144
    Public Const MONTHDAYS_20 As Integer = 524288
    Public Const MONTHDAYS_21 As Integer = 1048576
    Public Const MONTHDAYS_22 As Integer = 2097152
    Public Const MONTHDAYS_23 As Integer = 4194304
    Public Const MONTHDAYS_24 As Integer = 8388608
    Public Const MONTHDAYS_25 As Integer = 16777216
    Public Const MONTHDAYS_26 As Integer = 33554432
    Public Const MONTHDAYS_27 As Integer = 67108864
    Public Const MONTHDAYS_28 As Integer = 134217728
    Public Const MONTHDAYS_29 As Integer = 268435456
    Public Const MONTHDAYS_30 As Integer = 536870912
    Public Const MONTHDAYS_31 As Integer = 1073741824

    ''' <summary>
    ''' Record_ID is a 64-bit Long, so it can hold any Integer or Long id without overflow.
    ''' </summary>
    Structure Outlook_ID_Record
        Dim New_Record As Boolean
        Dim ACT_UniqueID As String
        Dim ACT_ContactID As String
        ''' <summary>
        ''' Date members start at Date.MinValue, 1 January of year 1. A record whose dates were
        ''' never filled in compares as older than any real update on either side.
        ''' </summary>
        Dim ACT_Update_Date As Date
        Dim Record_ID As Long
        Dim EntryID As String
        Dim StoreID As String
        Dim Outlook_Update_Date As Date
    End Structure

    Structure Member_Record
        Dim strMemberName As String
        Dim strMemberCompany As String
        Dim strMemberID As String
    End Structure

    Structure History_Return_Data
        Dim strHistory_Type_Description As String
        Dim strHistory_String_Description As String
    End Structure

    'Outlook Constant values
    'pulled from declaration in vb6 source code of Outlook Primary Interoperability Assemblly
    'copied from Visual BAsic VBComp
    ' from oppinewvb_objects.bas for Outlook 2000 vrs 9.0

    Public Const olAppointment As Integer = 26 '&H1A
    Public Const olAppointmentItem As Integer = 1 '&H1
    Public Const olBusy As Integer = 2 '&H2
    Public Const olCombination As Integer = 19 '&H13
    Public Const olContact As Integer = 40 '&H28
    Public Const olContactItem As Integer = 2 '&H2
    Public Const olCurrency As Integer = 14 '&HE
    Public Const olDateTime As Integer = 5 '&H5
    Public Const olDuration As Integer = 7 '&H7
    ''' <summary>
    ''' GetDefaultFolder with these ids returns the folder from the default store of the profile
    ''' that is logged on, not from a store chosen by EntryID/StoreID.
    ''' </summary>
    Public Const olFolderCalendar As Integer = 9 '&H9
    Public Const olFolderContacts As Integer = 10 '&HA
    Public Const olFolderInbox As Integer = 6 '&H6
    Public Const olFolderJournal As Integer = 11 '&HB
    Public Const olFolderNotes As Integer = 12 '&HC
    Public Const olFolderTasks As Integer = 13 '&HD
    Public Const olFormula As Integer = 18 '&H12
    Public Const olImportanceHigh As Integer = 2 '&H2
    Public Const olImportanceLow As Integer = 0 '&H0
    Public Const olImportanceNormal As Integer = 1 '&H1
    Public Const olJournalItem As Integer = 4 '&H4
    Public Const olKeywords As Integer = 1 '&H1
    Public Const olMailItem As Integer = 43 '&H2B
    Public Const olNoteItem As Integer = 5 '&H5
    Public Const olNumber As Integer = 3 '&H3
    Public Const olPercent As Integer = 12 '&HC
    Public Const olPrivate As Integer = 2 '&H2
    Public Const olRecursDaily As Integer = 0 '&H0
    Public Const olRecursMonthly As Integer = 2 '&H2
    Public Const olRecursMonthNth As Integer = 3 '&H3
    Public Const olRecursWeekly As Integer = 1 '&H1
    Public Const olRecursYearly As Integer = 5 '&H5
    Public Const olRecursYearNth As Integer = 6 '&H6
    Public Const olTask As Integer = 48 '&H30
    Public Const olTaskItem As Integer = 3 '&H3
    Public Const olText As Integer = 1 '&H1
    Public Const olYesNo As Integer = 6 '&H6

    ''' <summary>
    ''' Holds 103 flags, indices 0 to 102, all False when created. An index of 103 or more throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public History_Enabled_Array As New System.Collections.BitArray(102 + 1) ' Option Range (0 To 102)


End Module


''' <summary>
''' Orders ListView rows by the text of one column. Column is ReadOnly, so sorting on another column
''' takes a new instance.
''' </summary>
Public Class ListSorter : Implements System.Collections.IComparer
    Public ReadOnly Column As Integer

    Public Sub New(ByVal columnIndex As Integer)
        Column = columnIndex
    End Sub

    ''' <summary>
    ''' Returns 1, 0 or -1 for ascending order only; swapping the arguments is the only way to get
    ''' descending order from it.
    ''' </summary>
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        ' DirectCast throws InvalidCastException for anything that is not a ListViewItem, so this
        ' comparer fits only a ListView's ListViewItemSorter.
        Dim itemX As ListViewItem = DirectCast(x, ListViewItem)
        Dim itemY As ListViewItem = DirectCast(y, ListViewItem)

        ' The comparison is on the displayed text, using Visual Basic string rules under the
        ' project's Option Compare setting. Numbers and dates therefore sort as text: "10" comes
        ' before "9", and "31/01/2020" after "01/12/2021". SubItems(Column) throws
        ' ArgumentOutOfRangeException when a row has fewer than Column + 1 sub-items, so every row
        ' needs a sub-item at that index; index 0 is the item's own text.
        If (itemX.SubItems(Column).Text > itemY.SubItems(Column).Text) Then
            Return 1

        ElseIf (itemX.SubItems(Column).Text = itemY.SubItems(Column).Text) Then
            Return 0
        Else
            Return -1
        End If
    End Function

End Class
