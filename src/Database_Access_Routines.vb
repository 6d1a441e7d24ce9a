' Shared data access for a sync between ACT items and Outlook folders, backed by tables in a Jet
' database at MainSyncDBPath. Open_Records is the common opener. The Open_* index routines use it
' to fill the module-level recordsets rstContactSyncDB, rstActivitiesSyncDB, rstTasksSyncDB and
' rstHistoryUpdate, opened table-direct with a named index. The lookup, exists, update and delete
' routines then call Seek on those recordsets, so the matching Open_* routine must have succeeded
' first, and Close_Records or the Close_* routines release them. Errors are reported through
' LORVITEC_Status_Handling_Module or a message box rather than raised, and failure shows up as a
' False, -1 or default return value. The module also loads settings rows into memory, mounts
' Outlook folders by entry and store ID, and fills the user list view.
Imports ADODB
Imports Act.Framework
Imports Act.Framework.Activities
Module Database_Access_Routines


#Region "Open Records"
    ''' <summary>
    ''' Opens strQuery as a table name (adCmdTableDirect) into the caller's recordset over a new
    ''' connection to the Jet file. Returns 1 on success. On any error it reports the error number,
    ''' query and strCalling_Module and returns -1, so callers test for "&lt;&gt; 1". ADO's Index
    ''' and Seek need table-direct mode with a server cursor, which the index routines pass. Keyset
    ''' with optimistic locking lets callers edit, add and delete rows in place.
    ''' </summary>
    Public Function Open_Records(ByVal strQuery As Object, ByVal adUseClient_Or_Server As Object, ByVal strCalling_Module As Object, ByRef rstRecords As Recordset) As Short

        On Error GoTo Error_Routine

        Dim strConnection As String
        ' The connection string is rebuilt on every call, so each recordset gets its own
        ' connection, and a changed MainSyncDBPath takes effect at the next open.
        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + MainSyncDBPath + ";Persist Security Info=False;"

        With rstRecords
            ' State 1 is adStateOpen. A recordset being reused is closed first, dropping any
            ' pending edit, because ADO only accepts the cursor settings below on a closed
            ' recordset.
            If .State = 1 Then
                If Not .EOF Then .CancelUpdate()
                .Close()
            End If
            .ActiveConnection = strConnection
            .CursorLocation = adUseClient_Or_Server
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockOptimistic

            Err.Clear()
            .Open(strQuery, Options:=CommandTypeEnum.adCmdTableDirect)
        End With
        Open_Records = 1

Error_Routine_Exit:
        Exit Function
Error_Routine:
        ' The query text goes into the report so that a missing or misnamed table shows in the log
        ' next to the calling module.
        LORVITEC_Status_Handling_Module("Error: " & Err.Number & ", " & Err.Description & " Query: " & strQuery & " Module: " & strCalling_Module, True)
        Open_Records = -1
        Resume Error_Routine_Exit

    End Function
#End Region

#Region "Open/Close of Indexes"
    ''' <summary>
    ''' Reopens rstContactSyncDB on the contact sync table named in the settings of user iUserIndex.
    ''' It indexes the table on ACT_Item_ID for Get_Outlook_Record and Update_Contacts_Sync_Data. An
    ''' empty table name returns False before anything is closed, so any recordset already open
    ''' stays as it was. An iUserIndex outside User_Database_Settings raises into the handler, which
    ''' reports and returns False.
    ''' </summary>
    Public Function Open_Contact_Index(ByVal iUserIndex As Integer) As Boolean
        On Error GoTo Open_Contact_Index_Error

        If User_Database_Settings(iUserIndex).User_Contacts_Database.Length = 0 Then
            Exit Function
        End If

        Dim Debug_String As String
        Call Close_Contact_Index()
        Open_Contact_Index = False
        Debug_String = "DB Open: 1001"
        If bolBackgroundVerbose Then 'check the global variable
            LORVITEC_Status_Handling_Module("Opening SyncContacts", False)
        End If
        rstContactSyncDB = New Recordset
        ' Open_Records has already reported its own failure, so this path just returns False.
        If Open_Records(User_Database_Settings(iUserIndex).User_Contacts_Database, CursorLocationEnum.adUseServer, "Open SyncDatabase:" & User_Database_Settings(iUserIndex).User_Contacts_Database, rstContactSyncDB) <> 1 Then Exit Function
        Open_Contact_Index = True

        ' The Index is set after the result becomes True. If setting it raises, the handler turns
        ' the result back to False, although the recordset stays open.
        rstContactSyncDB.Index = "ACT_Item_ID"
Open_Contact_Index_Exit:
        Debug_String = "DB Open: 1003"

        Exit Function
Open_Contact_Index_Error:

        LORVITEC_Status_Handling_Module("Error: " & Debug_String & ", " & Err.Description & " on Open Contact Index.", True)
        Open_Contact_Index = False
        Resume Open_Contact_Index_Exit
    End Function

    ''' <summary>
    ''' Works like Open_Contact_Index, but takes the table name directly and keys rstHistoryUpdate
    ''' on ACT_Unique_ID. The history tracking routines near the end of the module depend on that
    ''' key. An empty name returns False without closing the current history recordset.
    ''' </summary>
    Public Function Open_History_Index(ByVal strHistoryIndexName As String) As Boolean
        On Error GoTo Error_Routine
        If strHistoryIndexName.Length = 0 Then
            Open_History_Index = False
            Exit Function
        End If

        Dim Debug_String As String

        Call Close_History_Index()

        Open_History_Index = False
        Debug_String = "DB Open: 12001"
        If bolBackgroundVerbose Then LORVITEC_Status_Handling_Module("Opening SyncContacts", False)
        rstHistoryUpdate = New Recordset
        If Open_Records(strHistoryIndexName, CursorLocationEnum.adUseServer, "Open SyncDatabase:" & strHistoryIndexName, rstHistoryUpdate) <> 1 Then Exit Function
        Open_History_Index = True

        rstHistoryUpdate.Index = "ACT_Unique_ID"

Error_Routine_Exit:
        Debug_String = "DB Open: 12003"
        Exit Function

Error_Routine:
        LORVITEC_Status_Handling_Module("Error: " & Debug_String & ", " & Err.Description & " on Open History Index.", True)
        Open_History_Index = False
        Resume Error_Routine_Exit
    End Function

    ''' <summary>
    ''' Always returns 0. Close_Records takes the recordset ByRef and already sets rstContactSyncDB
    ''' to Nothing. Get_Outlook_Record and Does_Outlook_Contact_Exist call this on error, so any
    ''' later Seek needs Open_Contact_Index to run again.
    ''' </summary>
    Public Function Close_Contact_Index() As Short
        On Error GoTo eCloseIndex

        Dim Debug_String As String

        Call Close_Records(rstContactSyncDB)
        rstContactSyncDB = Nothing

Close_Index_Exit:
        Close_Contact_Index = 0
        Exit Function
eCloseIndex:

        LORVITEC_Status_Handling_Module("Error: " & Debug_String & ", " & Err.Description & " on Close Contact Index.", True)
        Close_Contact_Index = 0
        Resume Close_Index_Exit
    End Function

    ''' <summary>
    ''' Same as Close_Contact_Index, for rstHistoryUpdate; always returns 0.
    ''' </summary>
    Public Function Close_History_Index() As Short
        On Error GoTo eCloseIndex

        Dim Debug_String As String

        Call Close_Records(rstHistoryUpdate)
        rstHistoryUpdate = Nothing

Close_Index_Exit:
        Close_History_Index = 0
        Exit Function
eCloseIndex:

        LORVITEC_Status_Handling_Module("Error: " & Debug_String & ", " & Err.Description & " on Close History Index.", True)
        Close_History_Index = 0
        Resume Close_Index_Exit
    End Function
#End Region

#Region "Get Outlook Record"
    ''' <summary>
    ''' Looks up one row of the contact sync table by ACT key and returns its Outlook IDs and both
    ''' update dates as an Outlook_ID_Record. New_Record tells the caller whether the row is missing
    ''' or has a Null date.
    ''' </summary>
    Public Function Get_Outlook_Record(ByVal strACT_Unique_ID As String, ByVal iEntryType As Long) As Outlook_ID_Record
        Dim MyNow As Date
        Dim Debug_Step As Long
        Dim OR_Record As Outlook_ID_Record

        OR_Record = Nothing
        On Error GoTo Get_Outlook_Record_Error

        Debug_Step = 19090

        ' Seek matches against the current index, which Open_Contact_Index sets to ACT_Item_ID.
        ' adSeekFirstEQ stops on the first equal key, or leaves EOF True when there is none.
        rstContactSyncDB.Seek(strACT_Unique_ID, SeekEnum.adSeekFirstEQ)

        If Not rstContactSyncDB.EOF Then
            OR_Record.New_Record = False
            OR_Record.Record_ID = rstContactSyncDB.Fields("ID").Value
            OR_Record.EntryID = rstContactSyncDB.Fields("Outlook_EntryID").Value
            OR_Record.StoreID = rstContactSyncDB.Fields("Outlook_StoreID").Value
            OR_Record.ACT_ContactID = rstContactSyncDB.Fields("ACT_Contact_ID").Value
            ' A Null date is replaced by Now and New_Record is set True. The caller then treats an
            ' existing row with a missing date the same way as a missing row.
            If Not IsDBNull(rstContactSyncDB.Fields("Outlook_Update_Date").Value) Then
                OR_Record.Outlook_Update_Date = rstContactSyncDB.Fields("Outlook_Update_Date").Value
            Else
                OR_Record.Outlook_Update_Date = Now
                OR_Record.New_Record = True
            End If
            If Not IsDBNull(rstContactSyncDB.Fields("ACT_Item_Update_Date").Value) Then
                OR_Record.ACT_Update_Date = rstContactSyncDB.Fields("ACT_Item_Update_Date").Value
            Else
                OR_Record.ACT_Update_Date = Now
                OR_Record.New_Record = True
            End If
        Else
            ' With no row, both dates get the same instant, the IDs are empty strings, and
            ' Record_ID and ACT_ContactID keep their default values.
            MyNow = Now
            OR_Record.New_Record = True
            OR_Record.EntryID = ""
            OR_Record.StoreID = ""
            OR_Record.ACT_Update_Date = MyNow
            OR_Record.Outlook_Update_Date = MyNow
        End If

Get_Outlook_Record_Exit:
        Get_Outlook_Record = OR_Record
        Exit Function
' On failure the error is reported and the contact recordset is closed and cleared. The record
' returned holds only the fields filled before the failing line.
Get_Outlook_Record_Error:
        LORVITEC_Status_Handling_Module("Error Get Outlook Record. Error: " & Err.Description, True)
        Err.Clear()
        Call Close_Contact_Index()
        GoTo Get_Outlook_Record_Exit

    End Function
#End Region

#Region "Open and Close Activities Database"


    ''' <summary>
    ''' Closes any current activity recordset before checking the name, so an empty name leaves none
    ''' open and returns False. The ACT_Item_ID index set here is what Get_Activities_Record,
    ''' Does_Activity_Exist and Update_Activities_Sync_Data seek on, and what
    ''' Delete_Record_From_Activities_Database restores.
    ''' </summary>
    Public Function Open_Activity_Synchronization_Database(ByVal strActivityDatabase As String) As Boolean

        On Error GoTo eSetIndex

        Dim Debug_String As String

        Open_Activity_Synchronization_Database = False
        Call Close_Records(rstActivitiesSyncDB)

        If strActivityDatabase.Length = 0 Then
            Open_Activity_Synchronization_Database = False
            Exit Function
        End If

        Debug_String = "DB Open: 1345001"
        LORVITEC_Status_Handling_Module("Opening Activity Sync Database", False)
        rstActivitiesSyncDB = New Recordset
        ' The result is True only when Open_Records returned 1. The Index line still runs after a
        ' failed open, and if it raises, the handler reports and returns False.
        Open_Activity_Synchronization_Database = (Open_Records(strActivityDatabase, CursorLocationEnum.adUseServer, "Open Sync Activities:" & strActivityDatabase, rstActivitiesSyncDB) = 1)
        rstActivitiesSyncDB.Index = "ACT_Item_ID"

Set_Index_Exit:
        Debug_String = "DB Open: 1321003"
        Exit Function
eSetIndex:

        LORVITEC_Status_Handling_Module("Error: " & Debug_String & ", " & Err.Description & " on Open Activity Index.", True)
        Open_Activity_Synchronization_Database = False
        Resume Set_Index_Exit
    End Function

    ''' <summary>
    ''' Close_Records clears rstActivitiesSyncDB through its ByRef parameter.
    ''' </summary>
    Public Sub Close_Activity_Synchronization_Database()

        Call Close_Records(rstActivitiesSyncDB)

    End Sub
#End Region

#Region "Open and Close Tasks Database"

    ''' <summary>
    ''' Same steps as Open_Activity_Synchronization_Database for rstTasksSyncDB. The parameter named
    ''' strActivityDatabase carries the tasks table name here.
    ''' </summary>
    Public Function Open_Tasks_Synchronization_Database(ByVal strActivityDatabase As String) As Boolean

        On Error GoTo eSetIndex

        Dim Debug_String As String

        Open_Tasks_Synchronization_Database = False
        Call Close_Records(rstTasksSyncDB)

        If strActivityDatabase.Length = 0 Then
            Open_Tasks_Synchronization_Database = False
            Exit Function
        End If

        Debug_String = "DB Open: 1345001"
        LORVITEC_Status_Handling_Module("Opening Tasks Sync Database", False)
        rstTasksSyncDB = New Recordset
        Open_Tasks_Synchronization_Database = (Open_Records(strActivityDatabase, CursorLocationEnum.adUseServer, "Open Sync Tasks:" & strActivityDatabase, rstTasksSyncDB) = 1)
        rstTasksSyncDB.Index = "ACT_Item_ID"

Set_Index_Exit:
        Debug_String = "DB Open: 1721003"
        Exit Function
eSetIndex:

        LORVITEC_Status_Handling_Module("Error: " & Debug_String & ", " & Err.Description & " on Open Tasks Index.", True)
        Open_Tasks_Synchronization_Database = False
        Resume Set_Index_Exit
    End Function

    ''' <summary>
    ''' Close_Records clears rstTasksSyncDB through its ByRef parameter.
    ''' </summary>
    Public Sub Close_Tasks_Synchronization_Database()

        Call Close_Records(rstTasksSyncDB)

    End Sub
#End Region

#Region "Close_Records"
    ''' <summary>
    ''' Takes the recordset ByRef, so the caller's variable, often a module-level recordset, is
    ''' Nothing afterwards. A Nothing argument returns at once.
    ''' </summary>
    Public Sub Close_Records(ByRef rstRecords As Recordset)
        'This very simple routine closes a recordset in a consistent matter depending on its status.

        If rstRecords Is Nothing Then
            Exit Sub
        End If

        With rstRecords
            If .State = 1 Then
                ' CancelUpdate runs only while positioned on a record, which discards a pending
                ' AddNew or edit before Close.
                If (Not .EOF And Not .BOF) Then .CancelUpdate()
                .Close()
            End If
        End With

        rstRecords = Nothing


    End Sub
#End Region

#Region "Open and Close Routines"
    ''' <summary>
    ''' Unlike Open_Records, this keeps only success or failure and never hands a recordset back.
    ''' </summary>
    Function Act_On_Records(ByVal strQuery As Object, ByVal strCalling_Module As Object) As Short
        'STATUS: This routine opens a recordset with a given query and closes it, returning 1 on success and -1 after reporting the error, as Open_Records does.
        Dim rstRecords As New Recordset
        On Error GoTo ErrorHandler
        Dim strConnection As String

        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + MainSyncDBPath + ";Persist Security Info=False;"

        With rstRecords

            If .State = 1 Then
                If Not .EOF Then .CancelUpdate()
                .Close()
            End If
            .ActiveConnection = strConnection
            .CursorLocation = CursorLocationEnum.adUseServer
            .CursorType = CursorTypeEnum.adOpenKeyset
            .LockType = LockTypeEnum.adLockOptimistic

            ' No Options argument is given, so the provider works out what strQuery is. A SQL
            ' statement can be passed as well as a table name. The recordset is closed straight
            ' after, so only the effect of running the query remains.
            .Open(strQuery)

        End With
        Call Close_Records(rstRecords)
        Act_On_Records = 1

        Exit Function
ErrorHandler:

        LORVITEC_Status_Handling_Module("Error: " & Err.Number & ", " & Err.Description & " Query: " & strQuery & " Module: " & strCalling_Module, True)
        Err.Clear()
        Act_On_Records = -1
        Exit Function

    End Function

#End Region

#Region "Delete Routines"
    ''' <summary>
    ''' Deletes the first row whose strKeyDeleteIndex key equals strKeyDeleteValue from the activity
    ''' sync table. dbrst refers to the same recordset object as rstActivitiesSyncDB, so the index
    ''' change below applies to the module recordset.
    ''' </summary>
    Public Sub Delete_Record_From_Activities_Database(ByRef strKeyDeleteIndex As String, ByVal strKeyDeleteValue As String)
        On Error GoTo Delete_Error

        Dim dbrst As Recordset

        dbrst = rstActivitiesSyncDB
        dbrst.Index = strKeyDeleteIndex
        dbrst.Seek(strKeyDeleteValue, SeekEnum.adSeekFirstEQ)

        If Not dbrst.EOF Then

            ' adAffectCurrent removes only the row Seek landed on, so a duplicate key leaves its
            ' other rows in place.
            dbrst.Delete(AffectEnum.adAffectCurrent)

        End If
        ' ACT_Item_ID is put back because the other activity routines seek on that key.
        rstActivitiesSyncDB.Index = "ACT_Item_ID"
        dbrst = Nothing

Delete_Error_Exit:
        Exit Sub
Delete_Error:
        ' Errors here appear in a message box, not through the status routine, so no pcrmerr.lis
        ' line is written even in background mode.
        MsgBox("Error on Delete Record From Activities Database. Error: " & Err.Description)
        Err.Clear()
        GoTo Delete_Error_Exit
    End Sub

    ''' <summary>
    ''' Deletes the contact sync row whose ID key equals strDeleteKeyValue. The index is switched to
    ''' ID for the lookup and set back to ACT_Item_ID on both the not-found and the deleted path.
    ''' </summary>
    Public Sub Delete_Record_From_Contacts_Database(ByVal strDeleteKeyValue As String)
        On Error GoTo Delete_Error

        Dim dbrst As Recordset

        dbrst = rstContactSyncDB
        dbrst.Index = "ID"
        dbrst.Seek(strDeleteKeyValue, SeekEnum.adSeekFirstEQ)

        If dbrst.EOF Then
            dbrst.Index = "ACT_Item_ID"
            Exit Sub
        End If

        dbrst.Delete(AffectEnum.adAffectCurrent)

        dbrst.Index = "ACT_Item_ID"
        dbrst = Nothing

Delete_Error_Exit:
        Exit Sub
Delete_Error:
        LORVITEC_Status_Handling_Module("Error on Delete Record From Contacts Database. Error: " & Err.Description, True)
        Err.Clear()
        GoTo Delete_Error_Exit
    End Sub
#End Region

#Region "Status Routines"

    ''' <summary>
    ''' Sends one message to the log file or the status form. In background mode bolErrorMessage is
    ''' ignored. Otherwise True adds a line to the error list and False replaces the status bar
    ''' text.
    ''' </summary>
    Public Sub LORVITEC_Status_Handling_Module(ByVal Error_Messages As String, ByVal bolErrorMessage As Boolean)

        If bolBackgroundProcessing Then

            ' Appends one line to pcrmerr.lis under Home_Directory using file number 1, with the
            ' timestamp directly followed by the message, and then returns without touching the
            ' form.
            FileOpen(1, Home_Directory & "pcrmerr.lis", OpenMode.Append)
            WriteLine(1, Now & Error_Messages)
            FileClose(1)
            Exit Sub
        End If

        If bolErrorMessage = True Then
            Dim itmx As ListViewItem

            itmx = frmStatusFormDisplay.listErrorWarnings.Items.Add(Error_Messages)
            itmx.EnsureVisible()
            ' DoEvents lets the form repaint before control goes back to the caller, which may
            ' still be in a long loop.
            Application.DoEvents()
        Else
            frmStatusFormDisplay.StatusBar1.Panels(0).Text = Error_Messages
            Application.DoEvents()
        End If


    End Sub
#End Region

#Region "Status Pause"
    ''' <summary>
    ''' Waits about iseconds seconds while pumping Windows messages, so the form keeps responding
    ''' during the wait. With iseconds = 5, Trip_Switch is five seconds from now, and the loop runs
    ''' while DateDiff from the current time to it is still positive. A zero or negative value
    ''' returns at once.
    ''' </summary>
    Public Sub pause_time(ByRef iseconds As Integer)

        Dim Trip_Switch As Date

        Trip_Switch = DateAdd(DateInterval.Second, iseconds, System.DateTime.Now)

        While DateDiff(DateInterval.Second, System.DateTime.Now, Trip_Switch) > 0

            Application.DoEvents()

        End While

    End Sub
#End Region

#Region "Mount Outlook Folders"

    ''' <summary>
    ''' Fills the module-level oContacts and oContactItemsInFolder from gOutlookNamespace, which has
    ''' to be set up before this call. An empty entry ID returns False and leaves both as they were.
    ''' Any raised error also returns False, with no report.
    ''' </summary>
    Public Function Mount_Outlook_Contact_Folder(ByVal strEntryID As String, ByVal strStoreID As String) As Boolean
        On Error GoTo Mount_Outlook_Contacts_Error


        Dim Debug_String As String
        Mount_Outlook_Contact_Folder = False

        If strEntryID.Length = 0 Then
            Exit Function
        End If

        'Open Outlook for contacts
        Debug_String = "CS1004 - Incorrect Contact Folder (reset the folder using the pick folder button)"

        oContacts = gOutlookNamespace.GetFolderFromID(strEntryID, strStoreID)

        ' A folder that cannot be resolved is reported in a message box, and False is returned.
        If oContacts Is Nothing Then
            MsgBox("Error on retrieving Contacts Folder. Set the right folder. Aborting Conversion...")
            GoTo Mount_Outlook_Contacts_Exit
        End If

        'Get list of items in folder
        oContactItemsInFolder = oContacts.Items
        Mount_Outlook_Contact_Folder = True


Mount_Outlook_Contacts_Exit:
        Exit Function
Mount_Outlook_Contacts_Error:
        Mount_Outlook_Contact_Folder = False
        Resume Mount_Outlook_Contacts_Exit

    End Function

    ''' <summary>
    ''' Mounts the calendar folder of user iUserIndex into oAppointments and
    ''' oAppointmentItemsInFolder. It does this only when meetings or calls are to be converted.
    ''' With both flags off it returns True without touching Outlook. An empty entry ID or a folder
    ''' that cannot be resolved returns False without a message.
    ''' </summary>
    Public Function Mount_Outlook_Calendar_Folder(ByVal iUserIndex As Integer) As Boolean
        On Error GoTo Mount_Outlook_Calendar_Error

        Dim Debug_String As String

        If User_Database_Settings(iUserIndex).bolConvertMeetings Or User_Database_Settings(iUserIndex).bolConvertCalls Then
            Dim strEntryID As String
            Dim strStoreID As String

            'Open Outlook for Appointments with Link
            strEntryID = User_Database_Settings(iUserIndex).strMeetingsCallsFolderEntryID
            If strEntryID.Length = 0 Then
                Mount_Outlook_Calendar_Folder = False
                Exit Function
            End If

            strStoreID = User_Database_Settings(iUserIndex).strMeetingsCallsFolderStoreID

            Debug_String = "CT1008 "

            oAppointments = gOutlookNamespace.GetFolderFromID(strEntryID, strStoreID)

            If oAppointments Is Nothing Then
                Mount_Outlook_Calendar_Folder = False
                Exit Function
            End If

            'Get list of items in folder
            oAppointmentItemsInFolder = oAppointments.Items

            Debug_String = "CT1009"

        End If
        Mount_Outlook_Calendar_Folder = True
Mount_Outlook_Calendar_Exit:
        Exit Function
Mount_Outlook_Calendar_Error:
        Mount_Outlook_Calendar_Folder = False
        Resume Mount_Outlook_Calendar_Exit

    End Function

    ''' <summary>
    ''' Same pattern as the calendar mount, for oTasks and oTaskItemsInFolder, gated by
    ''' bolConvertTodos. With the flag off it returns True and mounts nothing.
    ''' </summary>
    Public Function Mount_Outlook_Task_Folder(ByVal iUserIndex As Integer) As Boolean
        On Error GoTo Mount_Outlook_Task_Error
        Dim Debug_String As String

        Debug_String = "CS1005 - Incorrect Task Folder (reset the folder using the pick folder button)"

        If User_Database_Settings(iUserIndex).bolConvertTodos Then

            Dim strEntryID As String
            Dim strStoreID As String

            'Open Outlook for tasks
            strEntryID = User_Database_Settings(iUserIndex).strTasksFolderEntryID
            If strEntryID.Length = 0 Then
                Mount_Outlook_Task_Folder = False
                Exit Function
            End If
            strStoreID = User_Database_Settings(iUserIndex).strTasksFolderStoreID

            Debug_String = "CT1006"
            oTasks = gOutlookNamespace.GetFolderFromID(strEntryID, strStoreID)

            If oTasks Is Nothing Then
                Mount_Outlook_Task_Folder = False
                Exit Function
            End If

            'Get list of items in folder
            oTaskItemsInFolder = oTasks.Items
        End If


        Debug_String = "CT1007"

        Mount_Outlook_Task_Folder = True
Mount_Outlook_Task_Exit:
        Exit Function
Mount_Outlook_Task_Error:
        Mount_Outlook_Task_Folder = False
        Resume Mount_Outlook_Task_Exit

    End Function
#End Region

#Region "Retrieve_Into_ListView_Control"
    ''' <summary>
    ''' Adds one ListUsers item per row of the Users table. The items are added to what is already
    ''' in the list, which is not cleared here. A client cursor is used so that RecordCount is exact
    ''' and the For loop runs once per row. strDebugKey marks how far the loop got, for the error
    ''' message.
    ''' </summary>
    Public Sub User_Data_Retrieve_To_List()
        Dim rstRecords As New Recordset
        Dim itmX As ListViewItem
        Dim iCount As Integer
        Dim strDebugKey As String
        On Error GoTo ErrorHandler

        Call Open_Records("Users", CursorLocationEnum.adUseClient, "Retrieve_User", rstRecords)

        strDebugKey = "7839098-1"
        ' MoveFirst is only called when there are rows, because it raises on an empty recordset.
        If rstRecords.BOF = False And rstRecords.RecordCount > 0 Then
            rstRecords.MoveFirst()
        End If

        strDebugKey = "7839098-2"
        For iCount = 1 To rstRecords.RecordCount
            strDebugKey = "7839098-3"
            itmX = frmMainInterface.ListUsers.Items.Add(Check_For_Null(rstRecords.Fields("UserName")))
            strDebugKey = "7839098-4"
            If rstRecords.Fields("Enabled").Value = True Then
                itmX.Checked = True
            Else
                itmX.Checked = False
            End If
            strDebugKey = "7839098-5"
            ' The Tag packs the row ID and ACT_Unique_ID between "-:::-" markers. For example, ID
            ' 12 with a Null ACT_Unique_ID gives "-:::-12-:::--:::-".
            itmX.Tag = "-:::-" & rstRecords.Fields("ID").Value & "-:::-" & Check_For_Null(rstRecords.Fields("ACT_Unique_ID")) & "-:::-"
            strDebugKey = "7839098-6"
            rstRecords.MoveNext()
            strDebugKey = "7839098-7"
        Next

' The error path resumes here as well, so the recordset is closed whether or not the loop
' finished.
ErrorHandler_Exit:
        strDebugKey = "7839098-8"
        Call Close_Records(rstRecords)
        strDebugKey = "7839098-9"
        Exit Sub

ErrorHandler:
        MsgBox("Error: " & strDebugKey & " on User Data Retrieve to List. Error: " & Err.Description)
        Resume ErrorHandler_Exit

    End Sub
#End Region

#Region "Refresh User Settings Based on Current User Settings in Memory"
    Sub Refresh_User_Settings()


    End Sub
#End Region

#Region "Convert Database Fields"
    ''' <summary>
    ''' A DBNull value becomes an empty string. Any other value goes through VB's implicit
    ''' conversion to String, so a numeric 42 gives "42".
    ''' </summary>
    Public Function Check_For_Null(ByVal DatabaseField As Field) As String

        If IsDBNull(DatabaseField.Value) = True Then
            Check_For_Null = ""
        Else
            Check_For_Null = DatabaseField.Value
        End If

    End Function

    ''' <summary>
    ''' A Nothing string becomes an empty string; any other string is returned as it is.
    ''' </summary>
    Public Function Check_For_Null_String(ByRef strStringToTest As String) As String

        If strStringToTest Is Nothing Then
            Check_For_Null_String = ""
        Else
            Check_For_Null_String = strStringToTest
        End If

    End Function

    ''' <summary>
    ''' A Nothing value becomes an empty string; any other object gives its ToString text.
    ''' </summary>
    Public Function Check_For_Null_String_Using_ToString(ByRef strStringToTest As Object) As String

        If strStringToTest Is Nothing Then
            Check_For_Null_String_Using_ToString = ""
        Else
            Check_For_Null_String_Using_ToString = strStringToTest.ToString
        End If

    End Function

    ''' <summary>
    ''' Replaces each double quote with ":::D:::" and each apostrophe with ":::Q:::", so a`"`b'c
    ''' becomes a:::D:::b:::Q:::c. Unique_ID_Reverse_Fixer turns the markers back in the opposite
    ''' order.
    ''' </summary>
    Public Function Unique_ID_Fixer(ByVal strUniqueID As String) As String

        Unique_ID_Fixer = Replace(strUniqueID, """", ":::D:::")
        Unique_ID_Fixer = Replace(Unique_ID_Fixer, "'", ":::Q:::")

    End Function
    Public Function Unique_ID_Reverse_Fixer(ByVal strUniqueID As String) As String

        Unique_ID_Reverse_Fixer = Replace(strUniqueID, ":::D:::", """")
        Unique_ID_Reverse_Fixer = Replace(Unique_ID_Reverse_Fixer, ":::Q:::", "'")

    End Function

    ''' <summary>
    ''' The quoted literal for a Recordset.Find criterion ("Column = " & result); an apostrophe in
    ''' the text is doubled so the criterion stays valid.
    ''' </summary>
    Public Function Search_String_Quote_Fixer(ByVal strSearch As String) As String

        Search_String_Quote_Fixer = "'" & Replace(strSearch, "'", "''") & "'"

    End Function

    ''' <summary>
    ''' A DBNull value becomes 0. Any other value is converted to Integer, so a field holding 7
    ''' returns 7.
    ''' </summary>
    Public Function iDBInteger(ByVal IntegerValue As Field) As Integer

        If IsDBNull(IntegerValue.Value) = True Then
            iDBInteger = 0
        Else
            iDBInteger = IntegerValue.Value
        End If

    End Function
#End Region

#Region "Does Outlook Contact Exist?"
    ''' <summary>
    ''' Checks whether any contact sync row has Outlook_EntryID equal to the given ID. It scans with
    ''' Find from the first row rather than using Seek, because the open index is ACT_Item_ID. On
    ''' any error it closes and reopens the contact recordset for iUserIndex and tries again.
    ''' iAttempt counts passes, so a tenth failure (iAttempt = 10) stops retrying and returns False.
    ''' </summary>
    Function Does_Outlook_Contact_Exist(ByVal Outlook_EntryID As String, ByVal iUserIndex As Integer) As Boolean
        On Error GoTo Do_Contact_Error

        Dim iAttempt As Integer
StartRoutine:
        Does_Outlook_Contact_Exist = False
        iAttempt = 0
startagain:
        iAttempt = iAttempt + 1

        Dim strFilter As String
        With rstContactSyncDB

            ' An empty table returns False without calling MoveFirst, which would raise on no
            ' rows.
            If .RecordCount = 0 Then
                Does_Outlook_Contact_Exist = False
                Exit Function
            End If

            ' Find searches forward from the current row, and earlier Seek calls may have moved
            ' the cursor, so the scan restarts at the first row. An entry ID of AB12 gives the
            ' criterion "Outlook_EntryID = 'AB12'".
            .MoveFirst()
            strFilter = "Outlook_EntryID = " & Search_String_Quote_Fixer(Outlook_EntryID)
            .Find(strFilter, 0, SearchDirectionEnum.adSearchForward)
            If Not .EOF Then
                Does_Outlook_Contact_Exist = True
            Else
                Does_Outlook_Contact_Exist = False
            End If
        End With


Do_Contact_Error_Exit:
        Exit Function
Do_Contact_Error:
        ' Resume startagain jumps past the line that resets iAttempt, so the count carries over
        ' between retries.
        If iAttempt < 10 Then
            Err.Clear()
            Call Close_Contact_Index()
            Call Open_Contact_Index(iUserIndex)
            Resume startagain
        End If
        Does_Outlook_Contact_Exist = False
        Resume Do_Contact_Error_Exit

    End Function
#End Region

#Region "Close ACT Database Object"
    ''' <summary>
    ''' Logs ACTFM off and drops the reference. It does nothing when no object is held, so it can be
    ''' called more than once.
    ''' </summary>
    Sub Close_And_Clear_ACT_Database_Object()

        If Not ACTFM Is Nothing Then
            ACTFM.LogOff()
            ACTFM = Nothing
        End If

    End Sub
#End Region

#Region "Retrieve Database Object From Disk"
    ''' <summary>
    ''' Copies the first Database_Setting row into Current_Database_Settings. With no row the
    ''' settings stay untouched, and True is still returned. An error shows a message box, closes
    ''' the recordset and returns False.
    ''' </summary>
    Public Function Retrieve_Database_Settings_To_Memory() As Boolean
        Dim rstRecords As New Recordset

        On Error GoTo Return_Database_Settings

        Retrieve_Database_Settings_To_Memory = False

        Call Open_Records("Database_Setting", CursorLocationEnum.adUseClient, "Browse File OK: 2", rstRecords)

        If rstRecords.RecordCount > 0 Then

            With Current_Database_Settings
                .strDatabasePath = Check_For_Null(rstRecords.Fields("Database"))

                .strAdminUsername = Check_For_Null(rstRecords.Fields("Username"))
                ' Only non-empty values go through VBarDecrypt, so an empty username or password
                ' stays empty.
                If .strAdminUsername.Length > 0 Then
                    .strAdminUsername = Our_License_Manager.VBarDecrypt(.strAdminUsername)
                End If

                .strAdminPassword = Check_For_Null(rstRecords.Fields("Password"))
                If .strAdminPassword.Length > 0 Then
                    .strAdminPassword = Our_License_Manager.VBarDecrypt(.strAdminPassword)
                End If

                ' These columns are assigned without a Null check. A Null in any of them raises
                ' into the handler, and the whole load returns False.
                .bolClearRecordBeforeUpdate = rstRecords.Fields("Clear_Before_Update").Value
                .bolIgnoreUpdateDates = rstRecords.Fields("Ignore_Update_Date").Value
                .bolTagOutlookItem = rstRecords.Fields("Tag_Outlook_Item").Value
                .bolClearRecordBeforeUpdate = rstRecords.Fields("Clear_Before_Update").Value
                .bolConvertGroupsToCategories = rstRecords.Fields("Groups_Into_Outlook_Categories").Value
                ' The generic columns carry named settings: bolFutureBoolean1 holds secondary
                ' contacts, bolFutureBoolean2 sales opportunities, and strFutureString1 to 3 the
                ' sales, notes and history headings.
                .bolTransferSecondaryContacts = rstRecords.Fields("bolFutureBoolean1").Value

                .bolMergeAddressLines = rstRecords.Fields("Merge_Address_Fields").Value
                .bolMergePhoneNumbers = rstRecords.Fields("Add_Phone_Extension").Value
                .strExtensionPhone = Check_For_Null(rstRecords.Fields("Phone_Extension_To_Add"))
                ' Makes the extension start with a space, so "123" becomes " 123", and an empty
                ' value becomes a single space.
                If Mid(.strExtensionPhone, 1, 1) <> " " Then
                    .strExtensionPhone = " " & .strExtensionPhone
                End If

                .bolAddCountryCode = rstRecords.Fields("Add_Country_Code").Value


                .strCountryCode = Check_For_Null(rstRecords.Fields("Country_Code"))
                .bolAddHiphen = rstRecords.Fields("Add_Hyphen_To_Phone").Value
                .strHyphenToAdd = Check_For_Null(rstRecords.Fields("Hyphen_To_Add"))

                .bolUseCompanyName = rstRecords.Fields("Use_Company_Name").Value
                .iSaveAsSetting = rstRecords.Fields("File_Contact_As").Value
                .bolConvertHistory = rstRecords.Fields("Convert_History").Value
                .bolConvertNotes = rstRecords.Fields("Convert_Notes").Value
                .strSalesHeading = Check_For_Null(rstRecords.Fields("strFutureString1"))
                .strNotesHeading = Check_For_Null(rstRecords.Fields("strFutureString2"))
                .strHistoryHeading = Check_For_Null(rstRecords.Fields("strFutureString3"))
                .bolAddNotesOwner = rstRecords.Fields("Add_Notes_Owner").Value
                .iMaxActivities = rstRecords.Fields("Max_Number_Of_History").Value
                .bolConvertSalesOpportunities = rstRecords.Fields("bolFutureBoolean2").Value
                .bolConvertAttachments = rstRecords.Fields("Convert_Attachments").Value
                .bolIgnoreAttachmentsWithExtension = rstRecords.Fields("Ignore_Attachments_With_Extension").Value
                .bolIgnoreRecordsWithAttachments = rstRecords.Fields("Ignore_Records_With_Attachments").Value
                Set_Attachments_Not_To_Include(Check_For_Null(rstRecords.Fields("Ignore_Extensions_Text")))

                ' Each form name that is Null in the table falls back to "Default".
                If IsDBNull(rstRecords.Fields("Contact_Form_To_Use").Value) = True Then
                    .strContactFormToUse = "Default"
                Else
                    .strContactFormToUse = rstRecords.Fields("Contact_Form_To_Use").Value
                End If

                If IsDBNull(rstRecords.Fields("Calendar_Form_To_Use").Value) = True Then
                    .strCalendarFormToUse = "Default"
                Else
                    .strCalendarFormToUse = rstRecords.Fields("Calendar_Form_To_Use").Value
                End If

                If IsDBNull(rstRecords.Fields("Task_Form_To_Use").Value) = True Then
                    .strTaskFormToUse = "Default"
                Else
                    .strTaskFormToUse = rstRecords.Fields("Task_Form_To_Use").Value
                End If

                If IsDBNull(rstRecords.Fields("Journal_Form_To_Use").Value) = True Then
                    .strJournalFormToUse = "Default"
                Else
                    .strJournalFormToUse = rstRecords.Fields("Journal_Form_To_Use").Value
                End If

            End With


        End If

        Call Close_Records(rstRecords)
        Retrieve_Database_Settings_To_Memory = True

Get_Database_Settings_Exit:
        Exit Function
Return_Database_Settings:
        MsgBox("Error on Retrieve Overall Database Settings To Memory. Error: " & Err.Description)
        Call Close_Records(rstRecords)
        Resume Get_Database_Settings_Exit
    End Function
#End Region

#Region "Update_Sync_Data"

    ''' <summary>
    ''' Saves one contact pairing in the contact sync table, keyed by ACT_Contact_ID on the current
    ''' ACT_Item_ID index. It updates the row in place, or adds it when Seek finds none. iRecordID
    ''' appears only in the error report. Debug_String names the last step reached, so a failed
    ''' field write can be identified in the log.
    ''' </summary>
    Public Sub Update_Contacts_Sync_Data(ByVal iRecordID As Integer, ByVal ACTModificationDate As Date, ByVal strOutlookEntryID As String, ByVal strOutlookStoreID As String, ByVal DateOutlookModTime As Date, ByVal ACT_Contact_ID As String)
        On Error GoTo Update_Contacts_Sync_Data_Error

        Dim Debug_String As String

        Debug_String = "43210A"

        rstContactSyncDB.Seek(ACT_Contact_ID, SeekEnum.adSeekFirstEQ)

        If rstContactSyncDB.EOF = True Then
            rstContactSyncDB.AddNew()
        End If

        Debug_String = "43210C"
        rstContactSyncDB.Fields("ACT_Item_Update_Date").Value = ACTModificationDate

        'redo for item id data type changes
        Debug_String = "43210D"
        ' The same ID goes into both ACT_Contact_ID and ACT_Item_ID, so the indexed key keeps
        ' matching the value the next Seek will use.
        rstContactSyncDB.Fields("ACT_Contact_ID").Value = ACT_Contact_ID
        Debug_String = "43210D1"
        rstContactSyncDB.Fields("ACT_Item_ID").Value = ACT_Contact_ID

        Debug_String = "43210E"
        rstContactSyncDB.Fields("Outlook_EntryID").Value = strOutlookEntryID
        Debug_String = "43210F"
        rstContactSyncDB.Fields("Outlook_StoreID").Value = strOutlookStoreID

        Debug_String = "43210G"
        rstContactSyncDB.Fields("Outlook_Update_Date").Value = DateOutlookModTime

        Debug_String = "43210H"
        ' Update saves the row, and Requery reloads the recordset so that later Seek and Find
        ' calls work on the saved data.
        rstContactSyncDB.Update()
        rstContactSyncDB.Requery()

Update_Contacts_Sync_Data_Exit:
        Exit Sub
Update_Contacts_Sync_Data_Error:

        LORVITEC_Status_Handling_Module("Error" & Debug_String & " ID: " & iRecordID & " update Sync Data. Error: " & Err.Description & vbNewLine & _
                                    "ACT_Item_Update_Date: " & ACTModificationDate & vbNewLine & _
                                    "ACT_Contact_ID: " & ACT_Contact_ID & vbNewLine & _
                                    "ACT_Contact_ID Fixed: " & ACT_Contact_ID & vbNewLine & _
                                    "Outlook Store ID: " & strOutlookStoreID & vbNewLine & _
                                    "Outlook Entry ID: " & strOutlookEntryID & vbNewLine & _
                                    "Outlook Update Date: " & DateOutlookModTime, True)
        Err.Clear()

        GoTo Update_Contacts_Sync_Data_Exit

    End Sub

#End Region

#Region "Does Activity Exist?"
    ''' <summary>
    ''' Returns the sync record for an ACT activity, keyed by ActivityId as text in
    ''' rstActivitiesSyncDB. When the key is missing, it first adds a placeholder row, so every
    ''' activity passed in ends up with a row that Update_Activities_Sync_Data can later fill.
    ''' </summary>
    Public Function Get_Activities_Record(ByRef ContactActivity As Activity) As Outlook_ID_Record
        On Error GoTo Get_A_Record_Error

        Dim OR_Record As Outlook_ID_Record
        Dim Temp_Entry_ID As String
        Dim Temp_Store_ID As String
        Dim strCalendarID As String

        strCalendarID = ContactActivity.ActivityId.ToString

        OR_Record = Nothing

        With rstActivitiesSyncDB

            .Seek(strCalendarID, SeekEnum.adSeekFirstEQ)

            If Not .EOF Then
                Temp_Entry_ID = .Fields("Outlook_EntryID").Value
                Temp_Store_ID = .Fields("Outlook_StoreID").Value
            Else
                Temp_Entry_ID = ""
                Temp_Store_ID = ""
            End If

            If Not .EOF Then

                OR_Record.New_Record = False
                OR_Record.Record_ID = .Fields("ID").Value
                OR_Record.EntryID = .Fields("Outlook_EntryID").Value
                OR_Record.StoreID = .Fields("Outlook_StoreID").Value
                ' ACT_Contact_ID may be Null on activity rows, so it goes through Check_For_Null,
                ' while the Outlook IDs are read directly.
                OR_Record.ACT_ContactID = Check_For_Null(.Fields("ACT_Contact_ID"))

                OR_Record.ACT_UniqueID = .Fields("ACT_Item_ID").Value
                If Not IsDBNull(.Fields("Outlook_Update_Date").Value) Then
                    OR_Record.Outlook_Update_Date = .Fields("Outlook_Update_Date").Value
                Else
                    OR_Record.Outlook_Update_Date = Now
                    OR_Record.New_Record = True
                End If
                If Not IsDBNull(.Fields("ACT_Item_Update_Date").Value) Then
                    OR_Record.ACT_Update_Date = .Fields("ACT_Item_Update_Date").Value
                Else
                    OR_Record.ACT_Update_Date = Now
                    OR_Record.New_Record = True
                End If
            Else
                ' The placeholder row has empty Outlook IDs, an ACT date of now, and an Outlook
                ' date exactly one day later. A row added at 09:30 therefore stores 09:30 today
                ' and 09:30 tomorrow.
                Dim MyNow As Date

                'Add
                MyNow = Now

                ' Add a record
                .AddNew()
                .Fields("ACT_Item_ID").Value = strCalendarID
                .Fields("Outlook_EntryID").Value = Temp_Entry_ID
                OR_Record.EntryID = Temp_Entry_ID
                .Fields("Outlook_StoreID").Value = Temp_Store_ID
                OR_Record.StoreID = Temp_Store_ID
                .Fields("ACT_Item_Update_Date").Value = MyNow
                .Fields("Outlook_Update_Date").Value = MyNow.AddDays(1)

                .Update()
                .Requery()
                ' Temp_Entry_ID is always empty on this path, so a new row always returns
                ' New_Record True. Record_ID and both dates in the returned record stay at their
                ' default values.
                If Temp_Entry_ID.Length = 0 Then
                    OR_Record.New_Record = True
                End If

            End If


        End With

Get_A_Record_Exit:
        Get_Activities_Record = OR_Record
        Exit Function
' After an error, the record returned holds only the fields set before the failure.
Get_A_Record_Error:
        LORVITEC_Status_Handling_Module("Error Get Activities Record. Error: " & Err.Description, True)
        Resume Get_A_Record_Exit

    End Function

#End Region

#Region "Does Activity Exist?"
    ''' <summary>
    ''' True when rstActivitiesSyncDB has a row with this ACT_Item_ID key. An error is reported and
    ''' returns False.
    ''' </summary>
    Public Function Does_Activity_Exist(ByVal strActivityID As String) As Boolean
        On Error GoTo Get_A_Record_Error

        With rstActivitiesSyncDB

            .Seek(strActivityID, SeekEnum.adSeekFirstEQ)

            If Not .EOF Then
                Does_Activity_Exist = True
            Else
                Does_Activity_Exist = False
            End If
        End With

Get_A_Record_Exit:
        Exit Function
Get_A_Record_Error:
        LORVITEC_Status_Handling_Module("Error Does Activity Exist. Error: " & Err.Description, True)
        Resume Get_A_Record_Exit

    End Function

#End Region


#Region "Get_Tasks_Record"
    ''' <summary>
    ''' Same find-or-create logic as Get_Activities_Record, on rstTasksSyncDB. The one difference is
    ''' that a newly added row also stores strContactUniqueID in ACT_Contact_ID.
    ''' </summary>
    Public Function Get_Tasks_Record(ByVal strACT_Unique_ID As String, ByVal strContactUniqueID As String) As Outlook_ID_Record
        On Error GoTo Get_A_Record_Error

        Dim OR_Record As Outlook_ID_Record

        OR_Record = Nothing

        Dim Temp_Entry_ID As String
        Dim Temp_Store_ID As String

        With rstTasksSyncDB

            .Seek(strACT_Unique_ID, SeekEnum.adSeekFirstEQ)


            If Not .EOF Then
                Temp_Entry_ID = .Fields("Outlook_EntryID").Value
                Temp_Store_ID = .Fields("Outlook_StoreID").Value
            Else
                Temp_Entry_ID = ""
                Temp_Store_ID = ""
            End If

            If Not .EOF Then

                OR_Record.New_Record = False
                OR_Record.Record_ID = .Fields("ID").Value
                OR_Record.EntryID = .Fields("Outlook_EntryID").Value
                OR_Record.StoreID = .Fields("Outlook_StoreID").Value
                OR_Record.ACT_ContactID = Check_For_Null(.Fields("ACT_Contact_ID"))

                OR_Record.ACT_UniqueID = .Fields("ACT_Item_ID").Value
                If Not IsDBNull(.Fields("Outlook_Update_Date").Value) Then
                    OR_Record.Outlook_Update_Date = .Fields("Outlook_Update_Date").Value
                Else
                    OR_Record.Outlook_Update_Date = Now
                    OR_Record.New_Record = True
                End If
                If Not IsDBNull(.Fields("ACT_Item_Update_Date").Value) Then
                    OR_Record.ACT_Update_Date = .Fields("ACT_Item_Update_Date").Value
                Else
                    OR_Record.ACT_Update_Date = Now
                    OR_Record.New_Record = True
                End If
            Else
                Dim MyNow As Date

                'Add
                MyNow = Now

                ' Add a record
                .AddNew()
                .Fields("ACT_Item_ID").Value = strACT_Unique_ID
                .Fields("ACT_Contact_ID").Value = strContactUniqueID
                .Fields("Outlook_EntryID").Value = Temp_Entry_ID
                OR_Record.EntryID = Temp_Entry_ID
                .Fields("Outlook_StoreID").Value = Temp_Store_ID
                OR_Record.StoreID = Temp_Store_ID
                .Fields("ACT_Item_Update_Date").Value = MyNow
                .Fields("Outlook_Update_Date").Value = MyNow.AddDays(1)

                .Update()
                .Requery()
                If Temp_Entry_ID.Length = 0 Then
                    OR_Record.New_Record = True
                End If

            End If
        End With

Get_A_Record_Exit:
        Get_Tasks_Record = OR_Record
        Exit Function
Get_A_Record_Error:
        LORVITEC_Status_Handling_Module("Error Get Activities Record. Error: " & Err.Description, True)
        Resume Get_A_Record_Exit

    End Function

#End Region

#Region "Does_Task_Exist"
    ''' <summary>
    ''' True when rstTasksSyncDB has a row with this ACT_Item_ID key. An error is reported and
    ''' returns False.
    ''' </summary>
    Public Function Does_Task_Exist(ByVal strACT_Unique_ID As String) As Boolean
        On Error GoTo Get_A_Record_Error

        With rstTasksSyncDB
            .Seek(strACT_Unique_ID, SeekEnum.adSeekFirstEQ)

            If Not .EOF Then
                Does_Task_Exist = True
            Else
                Does_Task_Exist = False
            End If
        End With

Get_A_Record_Exit:
        Exit Function
Get_A_Record_Error:
        LORVITEC_Status_Handling_Module("Error Get Activities Record. Error: " & Err.Description, True)
        Resume Get_A_Record_Exit

    End Function
#End Region

#Region "Update Sync Data"

    ''' <summary>
    ''' Writes the Outlook IDs and both update dates to the activity sync row keyed by
    ''' strActivityUniqueID. It only updates an existing row: with no match it writes nothing and
    ''' reports nothing. Get_Activities_Record is what creates the row.
    ''' </summary>
    Public Sub Update_Activities_Sync_Data(ByVal iRecordID As Integer, ByVal ACTModificationDate As Date, ByVal strOutlookEntryID As String, ByVal strOutlookStoreID As String, ByVal DateOutlookModTime As Date, ByVal ACT_Contact_ID As String, ByVal Number_Of_Task_Links As Long, ByVal strActivityUniqueID As String)
        On Error GoTo Get_A_Record_Error

        With rstActivitiesSyncDB
            .Seek(strActivityUniqueID, SeekEnum.adSeekFirstEQ)
            If Not .EOF Then
                .Fields("ACT_Item_Update_Date").Value = ACTModificationDate

                'redo for item id data type changes

                .Fields("Outlook_EntryID").Value = strOutlookEntryID
                .Fields("Outlook_StoreID").Value = strOutlookStoreID

                .Fields("Outlook_Update_Date").Value = DateOutlookModTime

                .Update()
                .Requery()
            End If

        End With
Update_Data_Exit:
        Exit Sub
Get_A_Record_Error:

        LORVITEC_Status_Handling_Module("Error update Sync Activities Data. Error: " & Err.Description, True)
        Resume Update_Data_Exit

    End Sub

    ''' <summary>
    ''' Same as Update_Activities_Sync_Data, on rstTasksSyncDB, where Get_Tasks_Record creates the
    ''' rows.
    ''' </summary>
    Public Sub Update_Tasks_Sync_Data(ByVal iRecordID As Integer, ByVal ACTModificationDate As Date, ByVal strOutlookEntryID As String, ByVal strOutlookStoreID As String, ByVal DateOutlookModTime As Date, ByVal ACT_Contact_ID As String, ByVal Number_Of_Task_Links As Long, ByVal strActivityUniqueID As String)
        On Error GoTo Get_A_Record_Error

        With rstTasksSyncDB

            .Seek(strActivityUniqueID, SeekEnum.adSeekFirstEQ)

            If Not .EOF Then

                .Fields("ACT_Item_Update_Date").Value = ACTModificationDate

                'redo for item id data type changes

                .Fields("Outlook_EntryID").Value = strOutlookEntryID
                .Fields("Outlook_StoreID").Value = strOutlookStoreID

                .Fields("Outlook_Update_Date").Value = DateOutlookModTime

                .Update()
                .Requery()
            End If
        End With

Update_Data_Exit:
        Exit Sub
Get_A_Record_Error:

        LORVITEC_Status_Handling_Module("Error update Sync Tasks Data. Error: " & Err.Description, True)
        Resume Update_Data_Exit

    End Sub
#End Region

#Region "Update History Sync DB to Memory"
    ''' <summary>
    ''' Loads the enabled flag of each activity type from the Activities table into
    ''' History_Enabled_Array. Activity_Index is used as the subscript. Rows with a Null in either
    ''' column are skipped, and a later row with the same index overwrites an earlier one. An index
    ''' outside the array raises into the handler, which shows a message and leaves the remaining
    ''' rows unread.
    ''' </summary>
    Sub Set_History_Bit_Array()

        Dim rstRecords As New Recordset
        On Error GoTo Set_User_Error

        Call Open_Records("Activities", CursorLocationEnum.adUseClient, "Set History Bit Array", rstRecords)

        If rstRecords.BOF = False And rstRecords.RecordCount > 0 Then

            rstRecords.MoveFirst()

        End If


        Do While rstRecords.EOF = False
            If Not IsDBNull(rstRecords.Fields("Activity_Enabled").Value) And Not IsDBNull(rstRecords.Fields("Activity_Index").Value) Then
                History_Enabled_Array(rstRecords.Fields("Activity_Index").Value) = rstRecords.Fields("Activity_Enabled").Value

            End If
            rstRecords.MoveNext()

        Loop

Set_User_Error_Exit:
        Call Close_Records(rstRecords)

        Exit Sub
Set_User_Error:

        MsgBox("Error Set History Bit Array. Error: " & Err.Description)
        Resume Set_User_Error_Exit

    End Sub
#End Region

#Region "Set_Attachments_Not_To_Include"
    ''' <summary>
    ''' Fills Attachments_Not_To_Include from the list of extensions to ignore: extensions
    ''' separated by spaces or commas, with or without a dot ("exe, .bat vbs"), kept in lower case
    ''' without the dot.
    ''' </summary>
    Sub Set_Attachments_Not_To_Include(ByVal strExtensions As String)
        Dim strExtension As String

        Total_Attachments_Not_To_Include = 0
        ' The array keeps one empty slot when nothing is parsed, so callers should loop up to
        ' Total_Attachments_Not_To_Include, not the array bound.
        ReDim Attachments_Not_To_Include(0)

        ' For example, "exe, .BAT" becomes "exe  .BAT" and splits into "exe", "" and ".BAT". These
        ' clean to "exe", "" and "bat", so the empty piece is skipped and the total is 2.
        For Each strExtension In Split(Replace(strExtensions, ",", " "), " ")
            strExtension = LCase(Trim(strExtension)).TrimStart("."c)
            If strExtension.Length > 0 Then
                ReDim Preserve Attachments_Not_To_Include(Total_Attachments_Not_To_Include)
                Attachments_Not_To_Include(Total_Attachments_Not_To_Include) = strExtension
                Total_Attachments_Not_To_Include = Total_Attachments_Not_To_Include + 1
            End If
        Next
    End Sub
#End Region

#Region "Get_History_Tracking_Data"
    ''' <summary>
    ''' Reads the last history date, the history count and the last notes date stored for one
    ''' contact in the open history index. A contact without a row, or a Null column, gives
    ''' Date.MinValue and 0. Returns False, reported, when the history index cannot be read.
    ''' </summary>
    Function Get_History_Tracking_Data(ByVal strContactID As String, ByRef DateLastHistoryRecorded As Date, ByRef iTotalHistoryRecords As Integer, ByRef DateLastNotesRecorded As Date) As Boolean
        On Error GoTo ErrorHandler

        Get_History_Tracking_Data = False
        DateLastHistoryRecorded = Date.MinValue
        iTotalHistoryRecords = 0
        DateLastNotesRecorded = Date.MinValue

        With rstHistoryUpdate
            ' Seeks on the ACT_Unique_ID index set by Open_History_Index, which must have
            ' succeeded first. The defaults set above are what the caller gets if this line
            ' raises.
            .Seek(strContactID, SeekEnum.adSeekFirstEQ)
            If Not .EOF Then
                If Not IsDBNull(.Fields("Last_History_Updated").Value) Then DateLastHistoryRecorded = .Fields("Last_History_Updated").Value
                If Not IsDBNull(.Fields("History_Count").Value) Then iTotalHistoryRecords = .Fields("History_Count").Value
                If Not IsDBNull(.Fields("Last_Notes_Updated").Value) Then DateLastNotesRecorded = .Fields("Last_Notes_Updated").Value
            End If
        End With
        Get_History_Tracking_Data = True

ErrorHandler_Exit:
        Exit Function

ErrorHandler:
        LORVITEC_Status_Handling_Module("Error: " & Err.Description & " on Get History Tracking Data.", True)
        Resume ErrorHandler_Exit
    End Function
#End Region

#Region "Update_History_Tracking_DB"
    ''' <summary>
    ''' Stores the last history date and count for one contact, adding the row when it is missing.
    ''' A failed write is reported.
    ''' </summary>
    Sub Update_History_Tracking_DB(ByVal strContactID As String, ByVal DateLastHistoryRecorded As Date, ByVal iTotalHistoryRecords As Integer)
        On Error GoTo ErrorHandler

        Dim SearchString As String

        SearchString = strContactID

        With rstHistoryUpdate
            ' An empty table goes straight to AddNew without a Seek. Both branches store the same
            ' two columns.
            If .RecordCount <> 0 Then


                .Seek(SearchString, SeekEnum.adSeekFirstEQ)

                ' A missing contact gets a new row keyed on ACT_Unique_ID. An existing row is
                ' updated in place, and its Last_Notes_Updated is left untouched.
                If .EOF Then
                    .AddNew()
                    .Fields("ACT_Unique_ID").Value = SearchString
                End If

                .Fields("Last_History_Updated").Value = DateLastHistoryRecorded
                .Fields("History_Count").Value = iTotalHistoryRecords

                .Update()
                .Requery()
            Else
                .AddNew()
                .Fields("ACT_Unique_ID").Value = SearchString
                .Fields("Last_History_Updated").Value = DateLastHistoryRecorded
                .Fields("History_Count").Value = iTotalHistoryRecords
                .Update()
                .Requery()
            End If
        End With
ErrorHandler_Exit:
        Exit Sub

ErrorHandler:
        LORVITEC_Status_Handling_Module("Error: " & Err.Description & " on Update History Tracking DB.", True)
        Err.Clear()
        Resume ErrorHandler_Exit
    End Sub
#End Region

#Region "Update_Notes_Tracking_DB"
    ''' <summary>
    ''' Writes only Last_Notes_Updated. A newly added row gets no history date or count here, and
    ''' a failed write is reported.
    ''' </summary>
    Sub Update_Notes_Tracking_DB(ByVal strContactID As String, ByVal DateLastHistoryRecorded As Date)
        On Error GoTo ErrorHandler

        Dim SearchString As String

        SearchString = strContactID

        With rstHistoryUpdate
            .Seek(SearchString, SeekEnum.adSeekFirstEQ)

            If .EOF Then
                .AddNew()
                .Fields("ACT_Unique_ID").Value = SearchString
            End If

            ' The parameter named DateLastHistoryRecorded is what goes into Last_Notes_Updated.
            ' The history date and count of an existing row are left as they are.
            .Fields("Last_Notes_Updated").Value = DateLastHistoryRecorded

            .Update()
            .Requery()

        End With

ErrorHandler_Exit:
        Exit Sub

ErrorHandler:
        LORVITEC_Status_Handling_Module("Error: " & Err.Description & " on Update Notes Tracking DB.", True)
        Err.Clear()
        Resume ErrorHandler_Exit


    End Sub
#End Region

#Region "Populate_User_Settings_Array_With_Folder_Info_Only"
    ''' <summary>
    ''' Rebuilds User_Database_Settings with one entry per Users row, in the order the rows are
    ''' read. The iUserIndex taken by Open_Contact_Index and the mount routines indexes this array.
    ''' Only folder IDs, table names and the user name are read here, so flags such as
    ''' bolConvertMeetings are not set by this routine.
    ''' </summary>
    Public Sub Populate_User_Settings_Array_With_Folder_Info_Only()
        Dim rstLocal As Recordset
        On Error GoTo eFillSettings

        Total_User_Database_Settings = 0
        ' With no users, the total stays 0 and the array keeps a single default element.
        ReDim User_Database_Settings(0)

        ' The rows are read through the module-level rstUsers with a server cursor. rstUsers stays
        ' open after the loop; only the local reference is dropped at the end.
        Call Open_Records("Users", CursorLocationEnum.adUseServer, "Process Users", rstUsers)

        rstLocal = rstUsers

        Do While Not rstLocal.EOF

            Total_User_Database_Settings = Total_User_Database_Settings + 1
            ' The array grows by one per row. On the third row, for example, the total becomes 3,
            ' the bounds become 0 To 2, and the fields go into element 2.
            ReDim Preserve User_Database_Settings(0 To Total_User_Database_Settings - 1)
            User_Database_Settings(Total_User_Database_Settings - 1).strContactFolderEntryID = Check_For_Null(rstLocal.Fields("Contact_Folder_EntryID"))
            User_Database_Settings(Total_User_Database_Settings - 1).strContactFolderStoreID = Check_For_Null(rstLocal.Fields("Contact_Folder_StoreID"))
            User_Database_Settings(Total_User_Database_Settings - 1).User_Contacts_Database = Check_For_Null(rstLocal.Fields("User_Contacts_Database"))
            User_Database_Settings(Total_User_Database_Settings - 1).User_History_Database = Check_For_Null(rstLocal.Fields("User_History_Database"))
            User_Database_Settings(Total_User_Database_Settings - 1).strMeetingsCallsFolderEntryID = Check_For_Null(rstLocal.Fields("Calendar_Folder_EntryID"))
            User_Database_Settings(Total_User_Database_Settings - 1).strMeetingsCallsFolderStoreID = Check_For_Null(rstLocal.Fields("Calendar_Folder_StoreID"))
            User_Database_Settings(Total_User_Database_Settings - 1).strActivitiesDatabaseName = Check_For_Null(rstLocal.Fields("User_Activities_Database"))
            User_Database_Settings(Total_User_Database_Settings - 1).strTasksFolderEntryID = Check_For_Null(rstLocal.Fields("Todo_Folder_EntryID"))
            User_Database_Settings(Total_User_Database_Settings - 1).strTasksFolderStoreID = Check_For_Null(rstLocal.Fields("Todo_Folder_StoreID"))
            User_Database_Settings(Total_User_Database_Settings - 1).strTasksDatabaseName = Check_For_Null(rstLocal.Fields("User_Tasks_Database"))
            ' UserName is read without a Null check, so a Null raises into the handler and the
            ' rest of the users are not loaded.
            User_Database_Settings(Total_User_Database_Settings - 1).strACTUsername = rstLocal.Fields("UserName").Value
            rstLocal.MoveNext()

        Loop

        rstLocal = Nothing

eFillSettings_Exit:
        Exit Sub

eFillSettings:
        MsgBox("Error:  on Populate_User_Settings_Array_With_Folder_Info_Only. Error: " & Err.Description)
        Resume eFillSettings_Exit

    End Sub
#End Region

End Module
