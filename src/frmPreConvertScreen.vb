' Gathers conversion settings for each user in the list and then starts the contact conversion.
' Button1_Click looks up each listed user's row in the Users recordset, copies its columns into
' the shared User_Database_Settings array and builds User_Quick_Look_Array from every row. It then
' calls Process_User_Contacts, which takes no arguments, so both arrays and the reset cancel flag
' must be ready before it runs. Should_A_New_User_Be_Added compares a candidate user row against
' the stored settings and decides whether it adds a new combination.
Option Explicit On

Public Class frmPreConvertScreen

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub ListUsers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListUsers.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Pressing Delete removes every selected user from the list, so those users are left out of
    ''' the next conversion.
    ''' </summary>
    Private Sub ListUsers_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListUsers.KeyUp
        Dim I As Integer
        If e.KeyValue = Keys.Delete Then
            ' The loop runs from the last selected item down to the first because each Remove
            ' shrinks SelectedItems; counting upward would skip items or run past the end of the
            ' collection.
            For I = ListUsers.SelectedItems.Count - 1 To 0 Step -1
                ListUsers.SelectedItems(I).Remove()
            Next I
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' strMessage holds a progress code that the error handler reports, so a failure message shows
    ''' which group of columns was being read when it happened.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo Err_Handler
        Dim strMessage As String
        Dim I As Integer
        Dim strCurrentUserRecord As String
        ' An empty list stops here, before the status form opens or any shared array is reset.
        If ListUsers.Items.Count = 0 Then
            MsgBox("Error. There are no users listed to be processed.")
            Exit Sub
        End If
        ' The shared cancel flag is cleared so that a cancel from an earlier run does not stop
        ' this one at once.
        bolCancelConversion = False
        ' Any status form left open from a previous run is closed first, so only one status form
        ' is on screen and the shared reference points to the new one.
        If Not frmStatusFormDisplay Is Nothing Then frmStatusFormDisplay.Close()
        frmStatusFormDisplay = New frmStatusForm
        frmStatusFormDisplay.Show()
        frmStatusFormDisplay.BringToFront()
        frmStatusFormDisplay.PictureStop.Visible = True
        frmStatusFormDisplay.StatusBar1.Panels(0).Text = ""
        frmStatusFormDisplay.StatusBar1.Panels(1).Text = ""

        'Build the Filter List
        Total_User_Database_Settings = 0
        ' The settings array is reset to a single empty slot and then grows by one element for
        ' each listed user, so element Total_User_Database_Settings - 1 is always the user being
        ' filled in.
        ReDim User_Database_Settings(0)
        'Build the record of which users to process.
        Open_Records("Users", ADODB.CursorLocationEnum.adUseServer, "Process Users", rstUsers)
        strMessage = "P10001"
        With rstUsers
            For I = 0 To ListUsers.Items.Count - 1
                ' The second field of the item's coded Tag string is the unique ID used as the
                ' Seek key on the ACT_Unique_ID index.
                strCurrentUserRecord = Get_Item_From_Coded_String(ListUsers.Items(I).Tag, 2)
                .Index = "ACT_Unique_ID"
                .Seek(strCurrentUserRecord, ADODB.SeekEnum.adSeekFirstEQ)

                Total_User_Database_Settings = Total_User_Database_Settings + 1
                ' ReDim Preserve keeps the users already stored while the array grows; with three
                ' listed users the upper bounds go 0, 1, 2.
                ReDim Preserve User_Database_Settings(Total_User_Database_Settings - 1)

                strMessage = "P10002"
                'Start with the Folder IDs (Contact or Calendar)
                User_Database_Settings(Total_User_Database_Settings - 1).strContactFolderEntryID = Check_For_Null(.Fields("Contact_Folder_EntryID"))
                User_Database_Settings(Total_User_Database_Settings - 1).strContactFolderStoreID = Check_For_Null(.Fields("Contact_Folder_StoreID"))
                User_Database_Settings(Total_User_Database_Settings - 1).User_Contacts_Database = Check_For_Null(.Fields("User_Contacts_Database"))
                User_Database_Settings(Total_User_Database_Settings - 1).User_History_Database = Check_For_Null(.Fields("User_History_Database"))
                User_Database_Settings(Total_User_Database_Settings - 1).bolIncludePrivateContacts = (.Fields("Convert_Private_Contacts").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolMatchManagerField = (.Fields("Match_Record_Manager_Field").Value)

                strMessage = "P10003"
                User_Database_Settings(Total_User_Database_Settings - 1).strMeetingsCallsFolderEntryID = Check_For_Null(.Fields("Calendar_Folder_EntryID"))
                User_Database_Settings(Total_User_Database_Settings - 1).strMeetingsCallsFolderStoreID = Check_For_Null(.Fields("Calendar_Folder_StoreID"))
                User_Database_Settings(Total_User_Database_Settings - 1).strActivitiesDatabaseName = Check_For_Null(.Fields("User_Activities_Database"))


                strMessage = "P10004"
                User_Database_Settings(Total_User_Database_Settings - 1).strTasksFolderEntryID = Check_For_Null(.Fields("Todo_Folder_EntryID"))
                User_Database_Settings(Total_User_Database_Settings - 1).strTasksFolderStoreID = Check_For_Null(.Fields("Todo_Folder_StoreID"))
                User_Database_Settings(Total_User_Database_Settings - 1).strTasksDatabaseName = Check_For_Null(.Fields("User_Tasks_Database"))

                strMessage = "P10005"
                User_Database_Settings(Total_User_Database_Settings - 1).bolACTEmail_Convert = (.Fields("ACTEmail_Convert").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolACTEmail_Extract_Email = (.Fields("ACTEmail_Extract_Body").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolACTEmail_Store_Emails = (.Fields("ACTEmail_Store_Email").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolACTEmail_Attach_Emails = (.Fields("ACTEmail_Attach_Email").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).strACTEmail_Folder_Name = (.Fields("ACTEmail_Outlook_Folder").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).strACTEmail_Folder_EntryID = (.Fields("ACTEmail_Outlook_EntryID").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).strACTEmail_Folder_StoreID = (.Fields("ACTEmail_Outlook_StoreID").Value)

                strMessage = "P10006"
                User_Database_Settings(Total_User_Database_Settings - 1).bolConvertAlarms = (.Fields("Convert_Alarms").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolIncludePrivateActivities = (.Fields("Include_Private_Activities").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolConvertCalls = (.Fields("Convert_Calls").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolConvertMeetings = (.Fields("Convert_Meetings").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolConvertTodos = (.Fields("Convert_Todos").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolModifyCalendar = (.Fields("Modify_Calendar_Subject").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolModifyTasks = (.Fields("Modify_Tasks_Subject").Value)

                strMessage = "P10007"
                User_Database_Settings(Total_User_Database_Settings - 1).bolExcludeMyRecordModifications = (.Fields("Exclude_MyRecord_Activity_Modifications").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolAddNameToEvent = (.Fields("Add_Name_To_Subject_Line").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolAddPhoneNumberToActivity = (.Fields("Add_Phone_Number_To_Activity").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolAddDateToSubjectLine = (.Fields("Add_Date_To_Subject_Line").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolAddCompanyName = (.Fields("Add_Company_Name_To_Subject_Line").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolAddOwner = (.Fields("Add_Owner").Value)

                strMessage = "P10008"
                User_Database_Settings(Total_User_Database_Settings - 1).bolTagCalls = (.Fields("Tag_Calls").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).strTagCallsText = (.Fields("Tag_Calls_Text").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolTagMeetings = (.Fields("Tag_Meetings").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).strTagMeetingsText = (.Fields("Tag_Meetings_Text").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).bolTagTodos = (.Fields("Tag_Todos").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).strTagTodosText = (.Fields("Tag_Todos_Text").Value)

                strMessage = "P10009"
                User_Database_Settings(Total_User_Database_Settings - 1).strACTUniqueID = (.Fields("ACT_Unique_ID").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).strACTUsername = (.Fields("UserName").Value)
                User_Database_Settings(Total_User_Database_Settings - 1).strACTUsernameLogin = Check_For_Null(.Fields("UsernameLogin"))

                ' The stored password is checked for Null and then passed through
                ' Our_License_Manager.VBarDecrypt before it is kept in memory for this user.
                User_Database_Settings(Total_User_Database_Settings - 1).strACTUserPassword = Our_License_Manager.VBarDecrypt(Check_For_Null(.Fields("Password")))

                strMessage = "P10010"
                User_Database_Settings(Total_User_Database_Settings - 1).iFilteringType = (.Fields("Conversion_Type").Value)
                'Select Case the various types of filter...

                strMessage = "P10012"
                ' Only filtering type 2 loads the group ID and the subgroup flag. Type 0, and any
                ' other value, leaves those two fields at their defaults.
                Select Case User_Database_Settings(Total_User_Database_Settings - 1).iFilteringType
                    Case 0
                    Case 2
                        User_Database_Settings(Total_User_Database_Settings - 1).strGroupID = (.Fields("Conversion_Group_ID").Value)
                        User_Database_Settings(Total_User_Database_Settings - 1).bolIncludeSubgroups = (.Fields("Conversion_Group_Subgroups").Value)
                End Select

                ' The same progress code is used again here, so an error report cannot tell this
                ' step apart from the Select Case above.
                strMessage = "P10012"
                'Now specify that this person has not been processed yet.
                User_Database_Settings(Total_User_Database_Settings - 1).bolThisUserHasBeenProcessed = False
            Next I
        End With

        ' The quick look array is built from every row in the Users recordset, not only from the
        ' listed users, so names and IDs can be matched for anyone.
        Total_Quick_User_Name_And_ID_Array = 0
        ReDim User_Quick_Look_Array(0)
        'Build the quick look array.
        With rstUsers
            ' MoveFirst is needed because the Seek calls above left the cursor on the last
            ' looked-up row.
            .MoveFirst()
            Do Until .EOF
                Total_Quick_User_Name_And_ID_Array = Total_Quick_User_Name_And_ID_Array + 1
                ReDim Preserve User_Quick_Look_Array(Total_Quick_User_Name_And_ID_Array)
                User_Quick_Look_Array(Total_Quick_User_Name_And_ID_Array - 1).strUserName = .Fields("Username").Value
                User_Quick_Look_Array(Total_Quick_User_Name_And_ID_Array - 1).strUserUniqueID = .Fields("ACT_Unique_ID").Value
                .MoveNext()
            Loop
        End With
        'Back to processing here
        Process_User_Contacts()
' The error handler resumes here as well, so the stop picture is hidden and "Conversion Done." is
' reported even after a failure.
Leave_click:
        frmStatusFormDisplay.PictureStop.Visible = False
        LORVITEC_Status_Handling_Module("Conversion Done.", False)
        LORVITEC_Status_Handling_Module("Conversion Done.", True)
        frmStatusFormDisplay.Show()
        frmStatusFormDisplay.BringToFront()

        Exit Sub

Err_Handler:
        ' The report joins the last progress code with the error text before the cleanup code
        ' above runs.
        LORVITEC_Status_Handling_Module("Error: " & strMessage & " on Process Contacts. Error: " & Err.Description, True)
        Resume Leave_click
    End Sub

    ''' <summary>
    ''' Returns True unless some stored user with the same contact folder entry ID already covers
    ''' this row. An error shows a message box and returns the value held at that point.
    ''' </summary>
    Function Should_A_New_User_Be_Added(ByVal rstUsersData As ADODB.Recordset) As Boolean
        On Error GoTo Err_Handler

        Dim I As Integer
        Dim bolOKToAdd As Boolean
        bolOKToAdd = True
        'ID was found. Need to get which data belongs here.
        'Right now, we select all the same users.
        For I = 0 To Total_User_Database_Settings - 1
            If User_Database_Settings(I).strContactFolderEntryID = rstUsersData.Fields("Contact_Folder_EntryID").Value Then
                ' With no stored user sharing the folder, the loop finds nothing and the result
                ' stays True.
                Select Case User_Database_Settings(I).iFilteringType
                    Case 0
                        'OK. Do nothing. This is the environment we usually work in.
                        'Select all, add all.
                        'Check to see if we should convert private contacts.
                        If User_Database_Settings(I).bolIncludePrivateContacts = False Then
                            If rstUsersData.Fields("Convert_Private_Contacts").Value = False Then
                                bolOKToAdd = False
                                Should_A_New_User_Be_Added = bolOKToAdd
                                Exit Function
                            End If
                        Else
                            'Just add in private contact info.
                            bolOKToAdd = False
                            Should_A_New_User_Be_Added = bolOKToAdd
                            Exit Function
                        End If
                    Case 1
                        '1 contact to convert only. Always add it.
                        bolOKToAdd = True
                        Should_A_New_User_Be_Added = bolOKToAdd
                        Exit Function
                    Case 2
                        'Group selection.
                        If User_Database_Settings(I).strGroupID = rstUsersData.Fields("Conversion_Group_ID").Value And _
                            User_Database_Settings(I).bolIncludeSubgroups = rstUsersData.Fields("Conversion_Group_Subgroups").Value Then
                            bolOKToAdd = False
                            Should_A_New_User_Be_Added = bolOKToAdd
                            Exit Function
                        End If
                End Select
            End If
        Next I
Leave_Routine:
        ' When an error jumps here, bolOKToAdd still holds True, because every path that sets it
        ' to False leaves the function at once.
        Should_A_New_User_Be_Added = bolOKToAdd
        Exit Function

Err_Handler:
        MsgBox("Error on Should a New User be Added. Error: " & Err.Description)
        Resume Leave_Routine
    End Function

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged

    End Sub
End Class
