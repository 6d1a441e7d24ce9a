' Lets the user tie each ACT! user to Outlook folders and tracks edits to the sync options on the
' main form. When a contact folder is picked in Outlook, its name, EntryID and StoreID are written
' to the current user's row of the Users table, found by ACT_Unique_ID. That row is also linked to
' a pair of sync tables, either shared with another user on the same folder or claimed fresh from
' a numbered pool. Reset_Activities_Folder_To_Empty undoes the link and empties the tables once no
' other row points at them. The change handlers raise bolUserSettingsChanged or
' bolDatabaseSettingsChanged only after GlobalVariables.bolFirstTimeUp is False, and
' ListUsers_SelectedIndexChanged saves pending user settings before the selection moves.
Imports System.IO
Imports System.IO.StreamReader
Imports Microsoft.Win32
Imports System.data.sqlclient
Imports Microsoft.VisualBasic.Compatibility
Imports ADODB
Imports Act.Framework
Imports Act.Framework.RecordManagers
Imports Act.Framework.Activities
Imports Act.Framework.Contacts
Imports Act.Shared.Collections
Imports Act.Framework.PredefinedQueries


Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the Outlook contact folder for the current user and stores it in the Users table. It
    ''' needs a valid license and an existing database file in txtDatabase. If the picker is
    ''' cancelled, it offers to clear the setting. Otherwise it reuses the sync tables of another
    ''' user already on that folder, or claims the first free numbered pair, and saves the folder
    ''' and table names on the current user's row.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        Dim strContactsDatabase, strHistoryDatabase As String
        Dim Outlook_Goto_Dev_Folders As Object
        Dim iNewSetting As Integer
        Dim bolNewUserDBSet As Boolean
        Dim iReply As Integer

        Dim Contact_Recordset As ADODB.Recordset

        strContactsDatabase = ""
        strHistoryDatabase = ""

        ' Any runtime error shows its description and resumes at Local_Exit, so the red label
        ' highlight set below is removed on failure too. This includes a failed late-bound call on
        ' the picked folder object.
        On Error GoTo Local_Error

        Dim ContactFolder_Name As String = ""
        Dim ContactFolder_EntryID As String = ""
        Dim ContactFolder_ParentStoreID As String = ""

        ' The license is checked first, so neither Outlook nor the Users table is touched with an
        ' expired license.
        If GlobalVariables.bolValidLicense = False Then
            MsgBox("License has expired. Returning to main menu...")
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(txtDatabase.Text) = False Then
            MsgBox("You must first select a valid ACT! Database.")
            Exit Sub
        End If

        ' Set to True only when a fresh table pair is claimed below. It decides whether those two
        ' tables are emptied at the end.
        bolNewUserDBSet = False

        'Start Outlook Session Logon.
        StatusBar1.Panels(0).Text = "Starting Outlook"

        ' Start_Outlook signs into the profile named in the two text boxes. On failure nothing
        ' else is changed and the method leaves through Local_Exit.
        If Not Outlook_Modules.Start_Outlook(txtOutlookProfileName.Text, txtOutlookProfilePassword.Text) Then
            GoTo Local_Exit
        End If

        StatusBar1.Panels(0).Text = "Select Contacts Folder"

        ' Red marks the contact folder label while the picker is open. Local_Exit resets it to
        ' Color.Empty.
        lblContactFolder.BackColor = Color.Red

        ' Lets the status text and label colour repaint before the modal folder picker blocks the
        ' UI thread.
        Application.DoEvents()

        Dim objWindow As Object
        objWindow = GlobalVariables.gOutlookApplication.ActiveWindow()
        If Not objWindow Is Nothing Then
            objWindow.display()
        End If

        'Need to set manually to IPM.Contact else you get all folders.
        Outlook_Goto_Dev_Folders = GlobalVariables.gOutlookNamespace.PickFolder()

        StatusBar1.Panels(0).Text = ""

        ' Brings the main form back to the front after the Outlook picker closes.
        GlobalVariables.frmMainInterface.Activate()

        ' Nothing means the picker was cancelled, which is offered as a way to clear the current
        ' user's contact folder.
        If Outlook_Goto_Dev_Folders Is Nothing Then
            iReply = MsgBox("Do you want to clear the contact folder settings?", MsgBoxStyle.YesNo)

            If iReply = MsgBoxResult.No Then
                GoTo Local_Exit
            End If

            ' Type 2 selects the contact folder fields and the contacts and history table fields.
            ' If this user was the only one on the folder, the tables are also emptied.
            Reset_Activities_Folder_To_Empty(txtCurrentUserID.Text, 2)

            txtContactFolder.Text = ""
            txtContactsEntryID.Text = ""
            txtContactsStoreID.Text = ""

        Else

            'CLEAR OUT OLD USER DB SETTINGS.
            ContactFolder_Name = Outlook_Goto_Dev_Folders.Name
            ContactFolder_EntryID = Outlook_Goto_Dev_Folders.EntryID
            ContactFolder_ParentStoreID = Outlook_Goto_Dev_Folders.StoreID

            ' Only folders whose default item class is IPM.Contact are accepted. Any other folder
            ' is rejected before the Users table is opened, so the stored settings stay unchanged.
            If Not Outlook_Goto_Dev_Folders.DefaultMessageClass = "IPM.Contact" Then
                MsgBox("Choose a Contact Folder Store")
                GoTo Local_Exit
            End If

            Contact_Recordset = New ADODB.Recordset

            txtContactFolder.Text = ContactFolder_Name

            ' A server-side cursor is needed because Index and Seek are used below, and ADO
            ' supports Seek only on server-side cursors.
            Database_Access_Routines.Open_Records("Users", CursorLocationEnum.adUseServer, "Select Contact Folder: 2", Contact_Recordset)
            With Contact_Recordset
                If Not .BOF Then
                    .MoveFirst()
                End If

                ' Linear scan for a row whose Contact_Folder_EntryID equals the picked folder's
                ' EntryID. Null entries are skipped. The loop stops on the first match, leaving
                ' the recordset on that row, or runs to EOF when no row holds this folder yet.
                Do While Not .EOF

                    'If record deleted then may be entry id was saved but database not used. so check IsDBNull first.
                    If IsDBNull(.Fields("Contact_Folder_EntryID").Value) = True Then
                        .MoveNext()
                    Else

                        If .Fields("Contact_Folder_EntryID").Value <> ContactFolder_EntryID And .EOF = False Then
                            .MoveNext()
                        Else
                            Exit Do
                        End If
                    End If

                Loop

                ' A match means some row already syncs this folder. Its table names are copied so
                ' both users share the same pair instead of creating new tables.
                If Not .EOF Then
                    strContactsDatabase = .Fields("User_Contacts_Database").Value
                    strHistoryDatabase = .Fields("User_History_Database").Value

                    'Must update both databases if change this query by checking for calls too.
                    .Index = "ACT_Unique_ID"
                    .Seek(txtCurrentUserID.Text, SeekEnum.adSeekFirstEQ)

                    If Not .EOF Then
                        .Fields("Contact_Folder_Name").Value = ContactFolder_Name
                        .Fields("Contact_Folder_EntryID").Value = ContactFolder_EntryID
                        .Fields("Contact_Folder_StoreID").Value = ContactFolder_ParentStoreID

                        .Fields("User_Contacts_Database").Value = strContactsDatabase
                        .Fields("User_History_Database").Value = strHistoryDatabase

                        .Update()
                        .Requery()

                    End If

                Else 'This is a new database selection so give a default database name.
                    ' Claims the first numbered table name from 1 to 25 that no row uses. Example:
                    ' with SyncContacts_User1 and SyncContacts_User2 taken, iNewSetting 3 gives
                    ' SyncContacts_User3 and History_List3. If all 25 are taken, both names stay
                    ' empty, the flag stays False, and the row is saved with empty table names.
                    For iNewSetting = 1 To 25
                        .Index = "User_Contacts_Database"
                        .Seek("SyncContacts_User" & iNewSetting, SeekEnum.adSeekFirstEQ)

                        ' EOF after Seek means no row holds this name, so it is free to claim.
                        If .EOF Then
                            strContactsDatabase = "SyncContacts_User" & iNewSetting
                            strHistoryDatabase = "History_List" & iNewSetting

                            bolNewUserDBSet = True

                            Exit For
                        End If
                    Next

                    .Index = "ACT_Unique_ID"
                    .Seek(txtCurrentUserID.Text, SeekEnum.adSeekFirstEQ)

                    If Not .EOF Then
                        .Fields("Contact_Folder_Name").Value = ContactFolder_Name
                        .Fields("Contact_Folder_EntryID").Value = ContactFolder_EntryID
                        .Fields("Contact_Folder_StoreID").Value = ContactFolder_ParentStoreID

                        .Fields("User_Contacts_Database").Value = strContactsDatabase
                        .Fields("User_History_Database").Value = strHistoryDatabase

                        .Update()
                        .Requery()

                    End If

                End If

                .Close()
                ' The text boxes take the picked folder's values even when no row for the current
                ' user was found to update.
                txtContactFolder.Text = ContactFolder_Name
                txtContactsEntryID.Text = ContactFolder_EntryID
                txtContactsStoreID.Text = ContactFolder_ParentStoreID

                ' Only a newly claimed pair is emptied. A pair shared with another user keeps the
                ' records that user relies on.
                If strContactsDatabase Is Nothing = False Then
                    If bolNewUserDBSet = True Then
                        'Clear out all the records and start afresh.
                        Delete_All_Records_In_Recordset(strContactsDatabase)
                        Delete_All_Records_In_Recordset(strHistoryDatabase)
                    End If
                End If
            End With


        End If

' Shared exit for the success, cancel, rejected-folder and error paths.
Local_Exit:
        lblContactFolder.BackColor = Color.Empty

        Exit Sub

Local_Error:

        MsgBox("Failed retrieving contact folder. Error: " & Err.Description)

        Resume Local_Exit
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reloads the user settings through Database_Access_Routines.
        Database_Access_Routines.Refresh_User_Settings()
    End Sub

    ''' <summary>
    ''' Like the other change handlers here, marks the per-user settings as changed. This is skipped
    ''' while bolFirstTimeUp is True, so filling the controls during load is not counted as an edit.
    ''' </summary>
    Private Sub txtGroupSelected_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupSelected.TextChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub SelectGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectGroup.Click
        Dim frmSelectGroup_var As frmSelectGroup

        'Need to select which ACT! group to sync to Outlook.
        frmSelectGroup_var = New frmSelectGroup
        ' Show is non-modal, so this handler returns at once and reads nothing back from the group
        ' picker.
        frmSelectGroup_var.Show()
    End Sub

    Private Sub chkConvertMeetings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConvertMeetings.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub


    Private Sub chkConvertAlarms_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConvertAlarms.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkConvertCalls_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConvertCalls.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkConvertToDo_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConvertToDo.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkEnablePrivateActivities_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnablePrivateActivities.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkAddDateToSubject_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddDateToSubject.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkAddNameToEvent_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddNameToEvent.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkAddPhoneNumberToActivity_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddPhoneNumberToActivity.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Besides marking settings as changed, enables the call tag box only while call tagging is
    ''' checked. The meeting and to-do handlers below do the same for their own boxes.
    ''' </summary>
    Private Sub chkTagCalls_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTagCalls.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If

        If chkTagCalls.Checked = True Then
            txtCallsTag.Enabled = True
        Else
            txtCallsTag.Enabled = False
        End If
    End Sub

    Private Sub chkTagMeetings_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTagMeetings.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
        If chkTagMeetings.Checked = True Then
            txtMeetingTag.Enabled = True
        Else
            txtMeetingTag.Enabled = False
        End If
    End Sub

    Private Sub chkTagTodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTagTodos.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If

        If chkTagTodos.Checked = True Then
            txtTodoTag.Enabled = True
        Else
            txtTodoTag.Enabled = False
        End If
    End Sub

    Private Sub txtCallsTag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCallsTag.TextChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub txtMeetingTag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMeetingTag.TextChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub txtTodoTag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTodoTag.TextChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkConvertSubgroups_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConvertSubgroups.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkIncludePrivate_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncludePrivate.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub txtConvertQuery_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtConvertQuery.TextChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub txtGroupID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupID.TextChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Pending edits are saved first, while Current_User still refers to the user being left,
    ''' before the selection moves.
    ''' </summary>
    Private Sub ListUsers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListUsers.SelectedIndexChanged
        If bolUserSettingsChanged = True Then
            Update_All_User_Settings()
        End If

        ' The event also fires when the selection is cleared. With nothing selected, Current_User
        ' and the highlight stay as they are.
        If ListUsers.SelectedItems.Count <= 0 Then Exit Sub

        ' First selection after startup: no previous item needs resetting. The chosen user's ID,
        ' item 2 of the tag, is written to registry slot 10.
        If Current_User Is Nothing Then
            'Set startup selection.
            Current_User = ListUsers.SelectedItems(0)

            Current_User.BackColor = Color.DarkBlue
            Current_User.ForeColor = Color.White
            Current_User.Selected = True

            'Added this so I can save the current user.
            Registry_Routines.Set_Registry_Data(10, Outlook_Modules.Get_Item_From_Coded_String(Me.Current_User.Tag, 2))

        Else

            ' Selection colours are painted by hand, so the previous item goes back to black on
            ' white before the new one is highlighted.
            Current_User.BackColor = Color.White
            Current_User.ForeColor = Color.Black

            Current_User = ListUsers.SelectedItems(0)

            Current_User.BackColor = Color.DarkBlue
            Current_User.ForeColor = Color.White
        End If

        ' Called after Current_User is switched, so it works on the newly selected user.
        Display_Selected_User(True)

    End Sub

    Private Sub chkAddCompanyName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddCompanyName.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkModifyCalendar_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModifyCalendar.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkModifyTasks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModifyTasks.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    ''' <summary>
    ''' The admin name, profile password and notes-owner handlers set bolDatabaseSettingsChanged
    ''' rather than the per-user flag.
    ''' </summary>
    Private Sub txtAdminUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAdminUsername.TextChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    Private Sub txtOutlookProfileName_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If GlobalVariables.bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    Private Sub txtOutlookProfilePassword_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOutlookProfilePassword.TextChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Adds to ListUsers every user from GetContactsUsers whose ID is not already listed. Matching
    ''' uses the ID kept as item 2 of each item's Tag. Existing items are never removed or renamed,
    ''' so users deleted or renamed in the database keep their old entries.
    ''' </summary>
    Private Sub Check_ACT_Users_Vs_Listed_Users()

        Dim objList As ListViewItem
        Dim Current_Username As String
        Dim Current_Users As Object
        Dim ACT_User As Act.Framework.Contacts.Contact
        Dim iCounter As Integer
        Dim Contact_Recordset As ADODB.Recordset
        Dim bolAddUserToList As Boolean
        Dim strUserId As String

        Contact_Recordset = New ADODB.Recordset

        On Error GoTo Local_Error

        'Need to reopen the ACT database to get the latest users.
        Reopen_ACT_Database()

        If GlobalVariables.ACTFM.IsLoggedOn Then

            Current_Users = GlobalVariables.ACTFM.Contacts.GetContactsUsers(Nothing)
            'Do not clear and requery as ACT! advises of potential performance hit when using requery (NOTE when set to manual DB updates.

            If Current_Users.count = 0 Then
                ' An empty user collection leaves ListUsers untouched.
                Exit Sub
            End If

            For Each ACT_User In Current_Users

                ' Users without a full name are skipped and never added.
                If ACT_User.FullName Is Nothing Then
                    'In case user name deleted in Act! 2005 vxx
                Else
                    Current_Username = ACT_User.FullName

                    strUserId = ACT_User.ID.ToString

                    bolAddUserToList = True

                    ' Each user is compared against every listed item, so the cost grows with list
                    ' size times user count.
                    For iCounter = 0 To ListUsers.Items.Count - 1
                        If Outlook_Modules.Get_Item_From_Coded_String(ListUsers.Items(iCounter).Tag, 2) = strUserId Then
                            bolAddUserToList = False
                            Exit For
                        End If
                    Next

                    If bolAddUserToList = True Then
                        objList = ListUsers.Items.Add(Current_Username)

                        ' The tag format is -:::-position-:::-userId-:::-. Count is read after
                        ' Add, so the third item gets position 3, and
                        ' Get_Item_From_Coded_String(tag, 2) returns the ID part.
                        objList.Tag = "-:::-" & ListUsers.Items.Count & "-:::-" & strUserId & "-:::-"
                    End If

                End If

            Next
        End If


Local_Exit:
        Exit Sub

Local_Error:

        MsgBox("Error on Add ACT Users To User Database. Error: " & Err.Description)

        Resume Local_Exit

    End Sub

    Private Sub chkMatchACTRecordManagerField_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMatchACTRecordManagerField.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkExcludeMyrecordModifications_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExcludeMyrecordModifications.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the Outlook clean-up dialog modally, but only with a valid license.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim frmOutlookClean_var As frmOutlookClean

        If GlobalVariables.bolValidLicense = False Then
            MsgBox("Your license has expired.")
            Exit Sub
        End If


        frmOutlookClean_var = New frmOutlookClean()

        frmOutlookClean_var.ShowDialog()

    End Sub

    ''' <summary>
    ''' Asks the running application for its open database path through late-bound COM. After
    ''' confirmation it puts that path in txtDatabase and calls
    ''' Open_New_ACT_Database_Login_And_Set_All_Fields, which the prompt warns resets all user and
    ''' field mappings.
    ''' </summary>
    Private Sub mnuRetrieveCurrentACTDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        On Error GoTo Local_Error

        Dim iReply As Long
        Dim varACTApp As Object
        Dim strACTDatabaseName As String

        If GlobalVariables.bolValidLicense = False Then
            MsgBox("Your license has expired.")
            Exit Sub
        End If

        iReply = MsgBox("This action will reset all user and field mappings. Do you want to continue?", MsgBoxStyle.YesNoCancel)

        ' Only Yes continues. No or Cancel leaves every setting as it was.
        If iReply = vbCancel Or iReply = vbNo Then Exit Sub

        ' If the COM object cannot be created or queried, the error handler shows the same message
        ' as an empty path, asking the user to open the application first.
        varACTApp = CreateObject("ACTOLE.APPOBJECT")
        strACTDatabaseName = varACTApp.GetOpenDBName

        If Len(strACTDatabaseName) > 0 Then
            txtDatabase.Text = strACTDatabaseName

            Open_New_ACT_Database_Login_And_Set_All_Fields(strACTDatabaseName)

        Else
            MsgBox("Failed to retrieve ACT! Database Path from ACT!" & Chr(13) & Chr(10) & "Open ACT! and then run this command.")

            Exit Sub
        End If



Local_Exit:
        Exit Sub

Local_Error:

        MsgBox("Failed to retrieve ACT! Database Path from ACT!" & Chr(13) & Chr(10) & "Open ACT! and then run this command.")

        Resume Local_Exit

    End Sub

    Private Sub mnuHelpTopics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpTopics.Click

        ' The compiled help file is looked up in Home_Directory.
        System.Windows.Forms.Help.ShowHelp(Me, Home_Directory & "\a2opro2007Editionhelp.chm")

    End Sub


    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click

        Dim ProductVersion As String

        ' The running executable's file version is added as a query parameter of the support page,
        ' which opens in the default browser.
        ProductVersion = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion

        Process.Start("http://www.software-vendor.example/problem-act-to-outlook.htm?product=ACT-To-Outlook-Pro-2007-Ed&versionnumber=" & ProductVersion & "&licensenumber=Enter-License-Here")

    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Need to call web page for purchase options.
        Process.Start(GlobalVariables.Reseller_Pages.strReseller_Product_Page)
    End Sub


    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Process.Start(GlobalVariables.Reseller_Pages.strReseller_Product_Page)
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click

        'Check our website for more recent update of this software
        Process.Start("http://www.software-vendor.example/act-to-outlook-professional-v2007-Releases-And-Patches.htm")

    End Sub

    Private Sub txtDatabase_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDatabase.TextChanged
        Dim bolFirstTimeUp As Boolean

        bolFirstTimeUp = False

    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click

        ' Licensed-only refresh. The confirmation below is shown even when
        ' Check_ACT_Users_Vs_Listed_Users has already reported an error, because that routine
        ' handles its own errors.
        If GlobalVariables.bolValidLicense = False Then
            MsgBox("Your license has expired.")
            Exit Sub
        End If

        Check_ACT_Users_Vs_Listed_Users()
        MsgBox("User list has been refreshed.")
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click

        On Error GoTo Local_Error

        Dim myLogin As GlobalVariables.Login_Record
        Dim iReply As Integer

        If GlobalVariables.bolValidLicense = False Then
            MsgBox("Your license has expired.")
            Exit Sub
        End If

        iReply = MsgBox("This action will reset the User Administration Name and Password. Do you want to continue?", MsgBoxStyle.YesNoCancel)

        If iReply = vbCancel Or iReply = vbNo Then Exit Sub


        ' Logs in again against the database in txtDatabase. On success the returned credentials
        ' replace both the text boxes and the admin globals before Initialize_Database_Fields
        ' runs. On failure nothing is changed.
        myLogin = ACT_Login_With_Username_And_Password("Enter Username Here", "Enter Password Here", txtDatabase.Text)

        If myLogin.bolLoginSuccess = True Then
            txtAdminUsername.Text = myLogin.strUsername
            txtAdminPassword.Text = myLogin.strPassword
            ACT_Admin_Username = myLogin.strUsername
            ACT_Admin_Password = myLogin.strPassword
            MsgBox("Succeeded to re-open")
            Initialize_Database_Fields()
        Else
            MsgBox("Failed to re-login under a different username. Username and/or password failed.")

        End If

Local_Exit:
        Exit Sub

Local_Error:

        MsgBox("Error on Open Database. Error: " & Err.Description)

        Resume Local_Exit
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        Dim frmEnterProfile_var As frmEnterProfile

        If GlobalVariables.bolValidLicense = False Then
            MsgBox("Your license has expired.")
            Exit Sub
        End If

        frmEnterProfile_var = New frmEnterProfile()

        frmEnterProfile_var.ShowDialog()

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Process.Start("http://www.software-vendor.example/help-act-to-outlook-professional-2007/act-to-outlook-pro-2007-edition.pdf")
    End Sub

    Private Sub chkAdd_Notes_Owner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdd_Notes_Owner.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub


    ''' <summary>
    ''' iActivity 0 selects the calendar fields, 1 the to-do fields, and 2 the contact fields plus
    ''' the history table. It blanks the folder name, EntryID, StoreID and table names on the user's
    ''' row. The tables are emptied only when this user was the only row on that folder.
    ''' </summary>
    Private Sub Reset_Activities_Folder_To_Empty(ByVal strContactUniqueId As String, ByVal iActivity As Integer)

        Dim strFieldNameId, strFieldNameStoreID, strFieldNameFolderName As String
        Dim Contact_Recordset As ADODB.Recordset

        'Test to see how many Goto Dev records have this folder id set
        Dim iRecordCounter As Integer

        Dim strFolderId As String

        Dim strDatabaseName, strDatabaseName2 As String
        Dim strDatabaseValue, strDatabaseValue2 As String

        strFieldNameFolderName = ""
        strFieldNameId = ""
        strFieldNameStoreID = ""

        strDatabaseName = ""
        strDatabaseName2 = ""

        On Error GoTo Local_Error

        If GlobalVariables.bolValidLicense = False Then
            MsgBox("License has expired. Returning to main menu...")
            Exit Sub
        End If


        Select Case iActivity
            Case 0, 1
                Select Case iActivity
                    Case 0
                        strFieldNameFolderName = "Calendar_Folder_Name"
                        strFieldNameId = "Calendar_Folder_EntryID"
                        strFieldNameStoreID = "Calendar_Folder_StoreID"

                        strDatabaseName = "User_Activities_Database"
                        strDatabaseName2 = ""

                    Case 1
                        strFieldNameFolderName = "Todo_Folder_Name"
                        strFieldNameId = "Todo_Folder_EntryID"
                        strFieldNameStoreID = "Todo_Folder_StoreID"

                        strDatabaseName = "User_Tasks_Database"
                        strDatabaseName2 = ""
                End Select


            Case 2
                strFieldNameFolderName = "Contact_Folder_Name"
                strFieldNameId = "Contact_Folder_EntryID"
                strFieldNameStoreID = "Contact_Folder_StoreID"

                strDatabaseName = "User_Contacts_Database"
                strDatabaseName2 = "User_History_Database"
        End Select

        Contact_Recordset = New ADODB.Recordset

        Open_Records("Users", CursorLocationEnum.adUseServer, "Reset Folder To Empty: 2", Contact_Recordset)

        With Contact_Recordset
            .Index = "ACT_Unique_ID"
            .Seek(strContactUniqueId, SeekEnum.adSeekFirstEQ)

            ' The folder ID is read first. An empty or null ID means nothing is assigned, and the
            ' method exits without changes.
            strFolderId = Check_For_Null(.Fields(strFieldNameId))

            If strFolderId.Length = 0 Then
                GoTo Local_Exit
            End If

            If Not .BOF Then
                .MoveFirst()
            End If

            iRecordCounter = 0

            ' Counts every row, this user's included, whose folder EntryID equals strFolderId.
            ' Example: two users on one calendar folder give 2; a lone user gives 1.
            Do While Not .EOF

                'If record deleted then may be entry id was saved but database not used. so check IsDBNull first.
                If IsDBNull(Contact_Recordset.Fields(strFieldNameId).Value) = True Then
                    .MoveNext()
                Else

                    If .Fields(strFieldNameId).Value = strFolderId And .EOF = False Then
                        iRecordCounter = iRecordCounter + 1
                    End If

                    .MoveNext()
                End If

            Loop


            ' The scan left the recordset at EOF, so the user's row is sought again before
            ' editing.
            .Index = "ACT_Unique_ID"
            .Seek(strContactUniqueId, SeekEnum.adSeekFirstEQ)

            If .EOF Then
                GoTo Local_Exit
            End If

            ' The table names are read before the fields are blanked, because the deletes after
            ' Update still need them.
            strDatabaseValue = .Fields(strDatabaseName).Value

            If strDatabaseName2.Length > 0 Then
                strDatabaseValue2 = .Fields(strDatabaseName2).Value
            Else
                strDatabaseValue2 = ""
            End If

            .Fields(strFieldNameFolderName).Value = ""
            .Fields(strFieldNameId).Value = ""
            .Fields(strFieldNameStoreID).Value = ""

            .Fields(strDatabaseName).Value = ""

            If strDatabaseName2.Length > 0 Then
                .Fields(strDatabaseName2).Value = "" 'mail box name now.
            End If

            .Update()
            .Requery()

            ' Exactly one match means only this user referenced the folder, so its tables are
            ' emptied. With 2 or more, the tables stay for the other users.
            If iRecordCounter = 1 Then
                Delete_All_Records_In_Recordset(strDatabaseValue)

                If strDatabaseValue2.Length > 0 Then
                    Delete_All_Records_In_Recordset(strDatabaseValue2)
                End If
            End If
        End With


' Reached on every path after the recordset is created. It closes the recordset and clears the
' label highlight.
Local_Exit:
        Close_Records(Contact_Recordset)

        lblContactFolder.BackColor = Color.Empty

        Exit Sub

Local_Error:

        MsgBox("Failed retrieving contact folder. Error: " & Err.Description)

        Resume Local_Exit

    End Sub

    Private Sub chkAddOwner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAddOwner.CheckedChanged
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        ' Opens manual license entry through Our_License_Manager.
        Our_License_Manager.Manual_Enter_License()
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click

        Process.Start(GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_25_Users)

    End Sub


    Private Sub MenuItem23_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click

        Process.Start(GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_10_Users)

    End Sub

    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click

        ' Blocks the 5-user purchase page when more than 5 users are listed. The 10- and 25-user
        ' pages open without this check.
        If ListUsers.Items.Count > 5 Then
            MsgBox("You have more than 5 users defined. A 5 user license will not work with this installation.")
            Exit Sub
        End If

        Process.Start(GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_5_Users)

    End Sub



End Class
