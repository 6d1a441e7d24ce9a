Option Strict Off
Option Explicit On

Imports ADODB
Imports Act.Framework.Activities
Imports Act.Framework.Contacts
''' <summary>
''' The calendar and to-do passes of the conversion: a user's ACT! calls and meetings into the
''' user's Outlook calendar folder, the to-dos into the user's task folder.
''' </summary>
Module ACT_To_Outlook_Activity_Modules

    ''' <summary>
    ''' The calendar pass of one user, logged on to ACT! as that user: adds or updates the
    ''' appointments of the user's calls (Convert Calls) and meetings (Convert Meetings), then
    ''' removes those of activities cleared or deleted in ACT!. Without a calendar folder the pass
    ''' is skipped with a message.
    ''' </summary>
    Public Sub Process_Calendar_Of_User(ByVal iUserIndex As Integer)
        Dim All_Activities As New Dictionary(Of String, Activity)
        Dim ACT_Activity As Activity
        Dim OR_Record As Outlook_ID_Record
        Dim outItem As Object
        Dim strDebug As String

        On Error GoTo Calendar_Error

        strDebug = "PA1001"
        If Not (Current_User_Database_Settings.bolConvertCalls Or Current_User_Database_Settings.bolConvertMeetings) Then Exit Sub
        If Not Mount_Outlook_Calendar_Folder(iUserIndex) OrElse Not Open_Activity_Synchronization_Database(Current_User_Database_Settings.strActivitiesDatabaseName) Then
            LORVITEC_Status_Handling_Module("The calendar folder of " & Current_User_Database_Settings.strACTUsername & " is not set or could not be opened: calls and meetings are skipped.", True)
            Exit Sub
        End If

        For Each ACT_Activity In ACTFM.Activities.GetActivities()
            strDebug = "PA1002"
            All_Activities(ACT_Activity.ActivityId.ToString) = ACT_Activity
            If Is_Activity_Selected(ACT_Activity) Then
                With Current_User_Database_Settings.Statistics
                    Select Case ACT_Activity.ActivityType
                        Case "Call"
                            If Current_User_Database_Settings.bolConvertCalls Then
                                .iCallsChecked = .iCallsChecked + 1
                                Convert_ACT_Appointment(ACT_Activity, .iCallsAdded, .iCallsUpdated)
                            End If
                        Case "Meeting"
                            If Current_User_Database_Settings.bolConvertMeetings Then
                                .iMeetingsChecked = .iMeetingsChecked + 1
                                Convert_ACT_Appointment(ACT_Activity, .iMeetingsAdded, .iMeetingsUpdated)
                            End If
                    End Select
                End With
            End If
            If bolCancelConversion Then GoTo Calendar_Exit
        Next

        strDebug = "PA1003"
        For Each OR_Record In Get_Rows_Of_Cleared_Activities(rstActivitiesSyncDB, All_Activities)
            outItem = Find_Outlook_Item(OR_Record.EntryID, OR_Record.StoreID)
            If Not outItem Is Nothing Then outItem.Delete()
            If Does_Activity_Exist(OR_Record.ACT_UniqueID) Then Delete_Record_From_Activities_Database("ACT_Item_ID", OR_Record.ACT_UniqueID)
            ' An activity deleted in ACT! leaves no type behind: it is counted with the meetings.
            With Current_User_Database_Settings.Statistics
                If All_Activities.ContainsKey(OR_Record.ACT_UniqueID) AndAlso All_Activities(OR_Record.ACT_UniqueID).ActivityType = "Call" Then
                    .iCallsRemoved = .iCallsRemoved + 1
                Else
                    .iMeetingsRemoved = .iMeetingsRemoved + 1
                End If
            End With
        Next

Calendar_Exit:
        Close_Activity_Synchronization_Database()
        Exit Sub
Calendar_Error:
        LORVITEC_Status_Handling_Module("Error: " & strDebug & " on Process Calendar. Error: " & Err.Description, True)
        Resume Calendar_Exit
    End Sub

    ''' <summary>
    ''' The to-do pass of one user, logged on to ACT! as that user: adds or updates the tasks of the
    ''' user's to-dos (Convert To Do's), then removes those of to-dos cleared or deleted in ACT!.
    ''' Without a task folder the pass is skipped with a message.
    ''' </summary>
    Public Sub Process_Tasks_Of_User(ByVal iUserIndex As Integer)
        Dim All_Activities As New Dictionary(Of String, Activity)
        Dim ACT_Activity As Activity
        Dim OR_Record As Outlook_ID_Record
        Dim outItem As Object
        Dim strDebug As String

        On Error GoTo Tasks_Error

        strDebug = "PT1001"
        If Not Current_User_Database_Settings.bolConvertTodos Then Exit Sub
        If Not Mount_Outlook_Task_Folder(iUserIndex) OrElse Not Open_Tasks_Synchronization_Database(Current_User_Database_Settings.strTasksDatabaseName) Then
            LORVITEC_Status_Handling_Module("The task folder of " & Current_User_Database_Settings.strACTUsername & " is not set or could not be opened: to-dos are skipped.", True)
            Exit Sub
        End If

        For Each ACT_Activity In ACTFM.Activities.GetActivities()
            strDebug = "PT1002"
            All_Activities(ACT_Activity.ActivityId.ToString) = ACT_Activity
            If ACT_Activity.ActivityType = "To-do" AndAlso Is_Activity_Selected(ACT_Activity) Then
                Current_User_Database_Settings.Statistics.iTasksChecked = Current_User_Database_Settings.Statistics.iTasksChecked + 1
                Convert_ACT_Task(ACT_Activity)
            End If
            If bolCancelConversion Then GoTo Tasks_Exit
        Next

        strDebug = "PT1003"
        For Each OR_Record In Get_Rows_Of_Cleared_Activities(rstTasksSyncDB, All_Activities)
            outItem = Find_Outlook_Item(OR_Record.EntryID, OR_Record.StoreID)
            If Not outItem Is Nothing Then outItem.Delete()
            ' Does_Task_Exist leaves the cursor on the row.
            If Does_Task_Exist(OR_Record.ACT_UniqueID) Then rstTasksSyncDB.Delete(AffectEnum.adAffectCurrent)
            Current_User_Database_Settings.Statistics.iTasksRemoved = Current_User_Database_Settings.Statistics.iTasksRemoved + 1
        Next

Tasks_Exit:
        Close_Tasks_Synchronization_Database()
        Exit Sub
Tasks_Error:
        LORVITEC_Status_Handling_Module("Error: " & strDebug & " on Process Tasks. Error: " & Err.Description, True)
        Resume Tasks_Exit
    End Sub

    ''' <summary>
    ''' True for an activity the user's Activities Options take, whatever its type: not cleared,
    ''' scheduled for the user, private only with Include Private Activities, with Match ACT!
    ''' Record Manager Field only when its (first) contact is managed by the user, and with Exclude
    ''' Modifications with MyRecord Info not when the user's own My Record is its only contact.
    ''' </summary>
    Private Function Is_Activity_Selected(ByVal ACT_Activity As Activity) As Boolean
        Dim ACT_Contact As Contact
        Dim Contact_IDs() As Guid

        Is_Activity_Selected = False
        With Current_User_Database_Settings
            If ACT_Activity.IsCleared Then Exit Function
            If String.Compare(ACT_Activity.ScheduledForID.ToString, .strACTUniqueID, True) <> 0 Then Exit Function
            If ACT_Activity.IsPrivate And Not .bolIncludePrivateActivities Then Exit Function
            If .bolMatchManagerField Then
                ACT_Contact = ACT_Activity.Contacts.FirstOrDefault()
                If ACT_Contact Is Nothing Then Exit Function
                If String.Compare(ACT_Contact.RecordManagerID.ToString, .strACTUniqueID, True) <> 0 Then Exit Function
            End If
            If .bolExcludeMyRecordModifications Then
                Contact_IDs = ACT_Activity.ContactIDs
                If Contact_IDs.Length = 1 AndAlso String.Compare(Contact_IDs(0).ToString, .strACTUniqueID, True) = 0 Then Exit Function
            End If
        End With
        Is_Activity_Selected = True
    End Function

    ''' <summary>
    ''' Adds or updates the appointment of one ACT! call or meeting in the mounted calendar folder
    ''' and records it in the user's calendar sync table; iAdded or iUpdated counts it. An
    ''' appointment is updated only when the activity changed since the last conversion, or
    ''' always with Force Overwrite (bolIgnoreUpdateDates).
    ''' </summary>
    Private Sub Convert_ACT_Appointment(ByVal ACT_Activity As Activity, ByRef iAdded As Integer, ByRef iUpdated As Integer)
        Dim OR_Record As Outlook_ID_Record
        Dim bolNewItem As Boolean
        Dim strDebug As String

        On Error GoTo Convert_Error

        strDebug = "CA1001"
        LORVITEC_Status_Handling_Module("Analyzing " & LCase(ACT_Activity.ActivityType) & ": " & ACT_Activity.Regarding, False)
        OR_Record = Get_Activities_Record(ACT_Activity)
        outAppointment = Nothing
        If OR_Record.EntryID.Length > 0 Then outAppointment = Find_Outlook_Item(OR_Record.EntryID, OR_Record.StoreID)
        bolNewItem = outAppointment Is Nothing
        ' An appointment unchanged since the last conversion is left as it is.
        If Not (bolNewItem Or OR_Record.New_Record Or Current_Database_Settings.bolIgnoreUpdateDates Or ACT_Activity.EditDate > OR_Record.ACT_Update_Date) Then Exit Sub

        strDebug = "CA1002"
        If bolNewItem Then outAppointment = oAppointmentItemsInFolder.Add()
        outAppointment.Subject = Build_Activity_Subject(ACT_Activity)
        outAppointment.Start = ACT_Activity.StartTime
        outAppointment.[End] = ACT_Activity.EndTime
        outAppointment.Body = ACT_Activity.Details
        outAppointment.ReminderSet = Current_User_Database_Settings.bolConvertAlarms And ACT_Activity.HasAlarm
        If outAppointment.ReminderSet Then outAppointment.ReminderMinutesBeforeStart = ACT_Activity.LeadMinutes

        strDebug = "CA1003"
        outAppointment.Save()
        Update_Activities_Sync_Data(OR_Record.Record_ID, ACT_Activity.EditDate, outAppointment.EntryID, oAppointments.StoreID, outAppointment.LastModificationTime, OR_Record.ACT_ContactID, 0, ACT_Activity.ActivityId.ToString)
        If bolNewItem Then iAdded = iAdded + 1 Else iUpdated = iUpdated + 1

Convert_Exit:
        Exit Sub
Convert_Error:
        LORVITEC_Status_Handling_Module("Error: " & strDebug & " on Convert Activity " & ACT_Activity.Regarding & ". Error: " & Err.Description, True)
        Resume Convert_Exit
    End Sub

    ''' <summary>
    ''' Adds or updates the task of one ACT! to-do in the mounted task folder and records it in the
    ''' user's task sync table, as Convert_ACT_Appointment does for appointments. The priority
    ''' gives the importance.
    ''' </summary>
    Private Sub Convert_ACT_Task(ByVal ACT_Activity As Activity)
        Dim OR_Record As Outlook_ID_Record
        Dim ACT_Contact As Contact
        Dim strContactID As String
        Dim bolNewItem As Boolean
        Dim strDebug As String

        On Error GoTo Convert_Error

        strDebug = "CT1001"
        LORVITEC_Status_Handling_Module("Analyzing to-do: " & ACT_Activity.Regarding, False)
        strContactID = ""
        ACT_Contact = ACT_Activity.Contacts.FirstOrDefault()
        If Not ACT_Contact Is Nothing Then strContactID = ACT_Contact.ID.ToString
        OR_Record = Get_Tasks_Record(ACT_Activity.ActivityId.ToString, strContactID)
        outTask = Nothing
        If OR_Record.EntryID.Length > 0 Then outTask = Find_Outlook_Item(OR_Record.EntryID, OR_Record.StoreID)
        bolNewItem = outTask Is Nothing
        ' A task unchanged since the last conversion is left as it is.
        If Not (bolNewItem Or OR_Record.New_Record Or Current_Database_Settings.bolIgnoreUpdateDates Or ACT_Activity.EditDate > OR_Record.ACT_Update_Date) Then Exit Sub

        strDebug = "CT1002"
        If bolNewItem Then outTask = oTaskItemsInFolder.Add()
        outTask.Subject = Build_Activity_Subject(ACT_Activity)
        outTask.StartDate = ACT_Activity.StartTime
        outTask.DueDate = ACT_Activity.EndTime
        outTask.Body = ACT_Activity.Details
        Select Case ACT_Activity.Priority
            Case "High"
                outTask.Importance = olImportanceHigh
            Case "Low"
                outTask.Importance = olImportanceLow
            Case Else
                outTask.Importance = olImportanceNormal
        End Select
        outTask.ReminderSet = Current_User_Database_Settings.bolConvertAlarms And ACT_Activity.HasAlarm
        If outTask.ReminderSet Then outTask.ReminderTime = ACT_Activity.StartTime.AddMinutes(-ACT_Activity.LeadMinutes)

        strDebug = "CT1003"
        outTask.Save()
        Update_Tasks_Sync_Data(OR_Record.Record_ID, ACT_Activity.EditDate, outTask.EntryID, oTasks.StoreID, outTask.LastModificationTime, strContactID, 0, ACT_Activity.ActivityId.ToString)
        With Current_User_Database_Settings.Statistics
            If bolNewItem Then .iTasksAdded = .iTasksAdded + 1 Else .iTasksUpdated = .iTasksUpdated + 1
        End With

Convert_Exit:
        Exit Sub
Convert_Error:
        LORVITEC_Status_Handling_Module("Error: " & strDebug & " on Convert To-do " & ACT_Activity.Regarding & ". Error: " & Err.Description, True)
        Resume Convert_Exit
    End Sub

    ''' <summary>
    ''' The subject of an activity's Outlook item: its regarding text. With Modify Calendar (calls,
    ''' meetings) or Modify Tasks (to-dos) the type's tag comes first when it is on, then come
    ''' " - " and its (first) contact's name, company and business phone, " - " and the start
    ''' date, and " (scheduling user)", each as its option asks. Empty parts are left out.
    ''' </summary>
    Private Function Build_Activity_Subject(ByVal ACT_Activity As Activity) As String
        Dim ACT_Contact As Contact
        Dim strSubject As String
        Dim strTag As String
        Dim strOwner As String
        Dim bolModifySubject As Boolean
        Dim iUser As Integer

        strSubject = Check_For_Null_String(ACT_Activity.Regarding)
        strTag = ""
        With Current_User_Database_Settings
            Select Case ACT_Activity.ActivityType
                Case "Call"
                    bolModifySubject = .bolModifyCalendar
                    If .bolTagCalls Then strTag = .strTagCallsText
                Case "Meeting"
                    bolModifySubject = .bolModifyCalendar
                    If .bolTagMeetings Then strTag = .strTagMeetingsText
                Case Else
                    bolModifySubject = .bolModifyTasks
                    If .bolTagTodos Then strTag = .strTagTodosText
            End Select
            If Not bolModifySubject Then Return strSubject

            strSubject = strTag & strSubject
            ACT_Contact = ACT_Activity.Contacts.FirstOrDefault()
            If Not ACT_Contact Is Nothing Then
                If .bolAddNameToEvent Then strSubject = Add_Subject_Part(strSubject, ACT_Contact.FullName)
                If .bolAddCompanyName Then strSubject = Add_Subject_Part(strSubject, ACT_Contact.FieldValue("TBL_CONTACT.COMPANYNAME"))
                If .bolAddPhoneNumberToActivity Then strSubject = Add_Subject_Part(strSubject, ACT_Contact.FieldValue("TBL_CONTACT.BUSINESS_PHONE"))
            End If
            If .bolAddDateToSubjectLine Then strSubject = Add_Subject_Part(strSubject, FormatDateTime(ACT_Activity.StartTime, DateFormat.ShortDate))
            If .bolAddOwner Then
                strOwner = ""
                For iUser = 0 To Total_Quick_User_Name_And_ID_Array - 1
                    If String.Compare(User_Quick_Look_Array(iUser).strUserUniqueID, ACT_Activity.ScheduledByID.ToString, True) = 0 Then strOwner = User_Quick_Look_Array(iUser).strUserName
                Next
                If strOwner.Length > 0 Then strSubject = strSubject & " (" & strOwner & ")"
            End If
        End With

        Build_Activity_Subject = strSubject
    End Function

    ''' <summary>
    ''' strSubject & " - " & strPart, or strSubject alone when strPart is empty or Nothing.
    ''' </summary>
    Private Function Add_Subject_Part(ByVal strSubject As String, ByVal strPart As String) As String
        If Len(strPart) = 0 Then Return strSubject
        Add_Subject_Part = strSubject & " - " & strPart
    End Function

    ''' <summary>
    ''' The rows of a sync table (rstActivitiesSyncDB or rstTasksSyncDB) whose ACT! activity is
    ''' cleared or no longer in All_Activities (keyed by ActivityId text): ACT_UniqueID, EntryID and
    ''' StoreID of each. The rows are collected first because deleting moves the cursor.
    ''' </summary>
    Private Function Get_Rows_Of_Cleared_Activities(ByVal rstSyncDB As Recordset, ByVal All_Activities As Dictionary(Of String, Activity)) As List(Of Outlook_ID_Record)
        Dim Cleared_Rows As New List(Of Outlook_ID_Record)
        Dim OR_Record As Outlook_ID_Record
        Dim ACT_Activity As Activity

        OR_Record = Nothing
        With rstSyncDB
            If .RecordCount > 0 Then .MoveFirst()
            Do While Not .EOF
                OR_Record.ACT_UniqueID = LCase(Check_For_Null(.Fields("ACT_Item_ID")))
                ACT_Activity = Nothing
                If Not All_Activities.TryGetValue(OR_Record.ACT_UniqueID, ACT_Activity) OrElse ACT_Activity.IsCleared Then
                    OR_Record.EntryID = Check_For_Null(.Fields("Outlook_EntryID"))
                    OR_Record.StoreID = Check_For_Null(.Fields("Outlook_StoreID"))
                    Cleared_Rows.Add(OR_Record)
                End If
                .MoveNext()
            Loop
        End With

        Get_Rows_Of_Cleared_Activities = Cleared_Rows
    End Function

    ''' <summary>
    ''' The calls, meetings and to-dos figures of the user's summary line.
    ''' </summary>
    Public Function Activity_Statistics_Text() As String
        With Current_User_Database_Settings.Statistics
            Activity_Statistics_Text = "; calls added " & .iCallsAdded & ", updated " & .iCallsUpdated & ", removed " & .iCallsRemoved & ", checked " & .iCallsChecked & _
                "; meetings added " & .iMeetingsAdded & ", updated " & .iMeetingsUpdated & ", removed " & .iMeetingsRemoved & ", checked " & .iMeetingsChecked & _
                "; to-dos added " & .iTasksAdded & ", updated " & .iTasksUpdated & ", removed " & .iTasksRemoved & ", checked " & .iTasksChecked
        End With
    End Function

End Module
