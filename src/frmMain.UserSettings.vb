' Saves the current user's conversion settings from the form to the Users table, and tracks
' unsaved changes. It also lets the user pick the Outlook calendar and task folders for that user.
' Many change handlers share one pattern: once the form has finished loading (bolFirstTimeUp is
' False), any edit sets bolDatabaseSettingsChanged. Some of them also enable or disable the
' control that goes with a checkbox. Update_All_User_Settings writes every user field back in one
' pass, and uses bolAccessingUsersDatabase so that only one routine writes to the Users table at a
' time. The two folder pickers assign a numbered activities or tasks table name per folder. Users
' who pick the same Outlook folder share that table, so a table is emptied only when a new name is
' allocated.
Imports Microsoft.Win32

Imports ADODB
Imports ACT_To_Outlook_Pro_2007_Edition.actLOGIN
Imports ACT_To_Outlook_Pro_2007_Edition.frmMain
Imports Act.Common

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Copies every user-level control value into the Users row whose ACT_Unique_ID matches
	''' txtCurrentUserID, then clears bolUserSettingsChanged. Nothing is written when no row
	''' matches.
	''' </summary>
	Private Sub Update_All_User_Settings()
		
		Dim Data_Set As New ADODB.Recordset
		
		' Any failure jumps to Err_Handler, which closes the recordset and still resumes at
		' Resume_Next. That way the busy flag is released even when the update fails.
		On Error GoTo Err_Handler
		
		
		' Controls are still being filled during the first load, so saving then would write
		' half-populated values back over the stored row.
		If bolFirstTimeUp Then Exit Sub
		
		
		' Another routine is using the Users table. Wait in one-unit pauses until it clears the
		' flag, then claim the flag ourselves.
		While bolAccessingUsersDatabase
			pause_time(1)
		End While
		
        ' The user ID is captured once, after the wait, so the Seek below uses the user that is
        ' current when the write actually starts.
        Dim Unique_ACT_User_ID As String = txtCurrentUserID.Text
		
		bolAccessingUsersDatabase = True
		
		' A server-side cursor is opened because the ADO Seek/Index pair used below needs a
		' provider-side index. A client cursor does not support it.
		Open_Records("Users", CursorLocationEnum.adUseServer, "Update Users Settings", Data_Set)
		
		With Data_Set
			' Seek requires Index to be set first. adSeekFirstEQ positions on the first row equal
			' to the ID, or at EOF when there is none.
			.Index = "ACT_Unique_ID"
            .Seek(Unique_ACT_User_ID, SeekEnum.adSeekFirstEQ)
			
			If Not .EOF Then
				
				' This is a second guard against an empty table. Field writes only happen when the
				' Seek left the cursor on a real row.
				If Data_Set.RecordCount > 0 Then
					
					' Booleans are stored straight from Checked. ComboConversionType is saved as
					' its zero-based SelectedIndex, so the combo's item order must match whatever
					' later reads this column.
					.Fields("Enabled").Value = Current_User.Checked
					.Fields("Conversion_Type").Value = ComboConversionType.SelectedIndex
					.Fields("Conversion_Group_Name").Value = txtGroupSelected.Text
					.Fields("Conversion_Group_ID").Value = txtGroupID.Text
					.Fields("Conversion_Group_Subgroups").Value = chkConvertSubgroups.Checked
					.Fields("Conversion_Query").Value = txtConvertQuery.Text
					.Fields("Convert_Private_Contacts").Value = chkIncludePrivate.Checked
					.Fields("Match_Record_Manager_Field").Value = chkMatchACTRecordManagerField.Checked
					.Fields("UsernameLogin").Value = txtUsernameLogin.Text
	                ' The password is passed through Our_License_Manager.VBarEncrypt before
	                ' storage. Whatever loads it back must apply the matching reverse call.
	                .Fields("Password").Value = Our_License_Manager.VBarEncrypt(txtACTUserPassword.Text)
					.Fields("Contact_Folder_Name").Value = txtContactFolder.Text
					.Fields("Contact_Folder_EntryID").Value = txtContactsEntryID.Text
					.Fields("Contact_Folder_StoreID").Value = txtContactsStoreID.Text
	                .Fields("Calendar_Folder_Name").Value = txtAppointments_Folder.Text
	                .Fields("Calendar_Folder_EntryID").Value = txtAppointment_EntryID.Text
	                .Fields("Calendar_Folder_StoreID").Value = txtAppointment_StoreID.Text
	                .Fields("Todo_Folder_Name").Value = txtTask_Folder.Text
	                .Fields("Todo_Folder_EntryID").Value = txtTask_Folder_EntryID.Text
	                .Fields("Todo_Folder_StoreID").Value = txtTask_Folder_StoreID.Text
					.Fields("User_Notes").Value = txtUserNotes.Text
					.Fields("Convert_Todos").Value = chkConvertToDo.Checked
					.Fields("Convert_Calls").Value = chkConvertCalls.Checked
					.Fields("Convert_Meetings").Value = chkConvertMeetings.Checked
					.Fields("Convert_Alarms").Value = chkConvertAlarms.Checked
					.Fields("Modify_Calendar_Subject").Value = chkModifyCalendar.Checked
					.Fields("Modify_Tasks_Subject").Value = chkModifyTasks.Checked
					.Fields("Exclude_MyRecord_Activity_Modifications").Value = chkExcludeMyrecordModifications.Checked
					.Fields("Add_Name_To_Subject_Line").Value = chkAddNameToEvent.Checked
					.Fields("Include_Private_Activities").Value = chkEnablePrivateActivities.Checked
					.Fields("Add_Phone_Number_To_Activity").Value = chkAddPhoneNumberToActivity.Checked
					.Fields("Add_Date_To_Subject_Line").Value = chkAddDateToSubject.Checked
					.Fields("Add_Company_Name_To_Subject_Line").Value = chkAddCompanyName.Checked
					.Fields("Add_Owner").Value = chkAddOwner.Checked
					.Fields("Tag_Calls").Value = chkTagCalls.Checked
					.Fields("Tag_Calls_Text").Value = txtCallsTag.Text
					.Fields("Tag_Meetings").Value = chkTagMeetings.Checked
					.Fields("Tag_Meetings_Text").Value = txtMeetingTag.Text
					.Fields("Tag_Todos").Value = chkTagTodos.Checked
					.Fields("Tag_Todos_Text").Value = txtTodoTag.Text
					.Fields("ACTEmail_Convert").Value = chkACTEmail_ima_Convert.Checked
					.Fields("ACTEmail_Extract_Body").Value = chkACTEmail_ExtractEmailText.Checked
					.Fields("ACTEmail_Store_Email").Value = chkACTEmail_StoreEmails.Checked
					.Fields("ACTEmail_Attach_Email").Value = chkACTEmail_Attach_Email.Checked
					.Fields("ACTEmail_Outlook_Folder").Value = txtOutlookEmailFolderName.Text
					.Fields("ACTEmail_Outlook_EntryID").Value = txtOutlookEmailEntryID.Text
					.Fields("ACTEmail_Outlook_StoreID").Value = txtOutlookEmailStoreID.Text
	                ' Update commits the edited row. Requery then refreshes the recordset from the
	                ' table before it is closed.
	                .Update()
	                .Requery()
				End If
			End If
		End With 'Data_Set
		
		Close_Records(Data_Set)
		
' Both the normal path and the error path end here. Either way the Users table is released and the
' form is marked as having no pending user-setting changes.
Resume_Next:
		bolAccessingUsersDatabase = False
		bolUserSettingsChanged = False
		Exit Sub
		
Err_Handler: 
		' The error is shown to the user and not rethrown, so callers cannot tell whether the save
		' succeeded.
		MsgBox("Error on Update_User_Settings. Error: " & Err.Description)
		Close_Records(Data_Set)
		Resume Resume_Next
		
	End Sub
	
	
	
    'UPGRADE_WARNING: Event chkClearRecordBeforeUpdate.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub chkClearRecordBeforeUpdate_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkClearRecordBeforeUpdate.CheckedChanged

        ' Edits made while bolFirstTimeUp is True come from the form being filled on load, so they
        ' are not counted as user changes.
        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    'UPGRADE_WARNING: Event chkIgnoreUpdateDates.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub chkIgnoreUpdateDates_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIgnoreUpdateDates.CheckedChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    'UPGRADE_WARNING: Event chkConvertGroupsToCategories.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub chkConvertGroupsToCategories_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkConvertGroupsToCategories.CheckedChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    'UPGRADE_WARNING: Event chkMergeAddressLines.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub chkMergeAddressLines_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMergeAddressLines.CheckedChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    'UPGRADE_WARNING: Event chkMergePhoneNumbers.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub chkMergePhoneNumbers_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMergePhoneNumbers.CheckedChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

        ' The extension box is only editable while phone-number merging is on.
        If chkMergePhoneNumbers.Checked = True Then
            txtExtensionPhone.Enabled = True
        Else
            txtExtensionPhone.Enabled = False
        End If

    End Sub

    'UPGRADE_WARNING: Event txtExtensionPhone.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtExtensionPhone_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtExtensionPhone.TextChanged
        Dim strTextToFilter As String = txtExtensionPhone.Text


        ' Like the other handlers, this only marks settings as changed once the form has finished
        ' loading.
        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    'UPGRADE_WARNING: Event chkAddCountryCode.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub chkAddCountryCode_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAddCountryCode.CheckedChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

        ' The country-code label and text box are enabled and disabled together, following the
        ' checkbox.
        If chkAddCountryCode.Checked = True Then
            lblCountryCode.Enabled = True
            txtCountryCode.Enabled = True
        Else
            lblCountryCode.Enabled = False
            txtCountryCode.Enabled = False
        End If
    End Sub

    Private Sub txtCountryCode_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCountryCode.TextChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    'UPGRADE_WARNING: Event chkAddHiphen.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub chkAddHiphen_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAddHiphen.CheckedChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

        ' The hyphen text box can only be edited while the add-hyphen option is checked.
        If chkAddHiphen.Checked = True Then
            txtHyphenToAdd.Enabled = True
        Else
            txtHyphenToAdd.Enabled = False
        End If

    End Sub

    'UPGRADE_WARNING: Event chkUseCompanyName.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub chkUseCompanyName_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseCompanyName.CheckedChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    'UPGRADE_WARNING: Event txtHyphenToAdd.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtHyphenToAdd_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHyphenToAdd.TextChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    'UPGRADE_WARNING: Event ComboFileContactAs.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub ComboFileContactAs_SelectedIndexChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboFileContactAs.SelectedIndexChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    'UPGRADE_WARNING: Event chkConvertHistory.CheckedChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub chkConvertHistory_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkConvertHistory.CheckedChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

        ' The history heading text applies only when history conversion is on, so its box follows
        ' the checkbox state.
        If chkConvertHistory.Checked = True Then
            txtHistoryHeading.Enabled = True
        Else
            txtHistoryHeading.Enabled = False
        End If

    End Sub

    'UPGRADE_WARNING: Event txtMaxActivities.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtMaxActivities_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxActivities.TextChanged
        ' Any non-numeric entry is wiped. For example, typing "12a" makes IsNumeric fail, so Text
        ' is set to "". That raises this event again with length 0, and the second pass skips the
        ' clear, so the loop stops after one extra call.
        If txtMaxActivities.Text.Length <> 0 AndAlso Not IsNumeric(txtMaxActivities.Text) Then
            txtMaxActivities.Text = ""
        End If

        ' This runs even after the box was cleared, so a rejected entry still counts as a settings
        ' change.
        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    'UPGRADE_WARNING: Event txtFormToUse.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtFormToUse_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFormToUse.TextChanged


        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    'UPGRADE_WARNING: Event txtCalendarForm.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtCalendarForm_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCalendarForm.TextChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    'UPGRADE_WARNING: Event txtTaskForm.TextChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub txtTaskForm_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTaskForm.TextChanged

        If bolFirstTimeUp = False Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    'UPGRADE_WARNING: Event PictureBox2.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub PictureBox2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PictureBox2.Click

        ' Lets the user pick an Outlook calendar folder for the current user and saves its name,
        ' EntryID and StoreID to that user's row. It also gives the folder an activities table
        ' name: the name of any user already on the same folder is reused, otherwise the first
        ' free name from User1_Activities to User25_Activities is taken.
        Dim appointment_folder As Object
        Dim viewExplorer As Object
        Dim NewFolderSelected As Boolean
        Dim Data_Set As Recordset
        Dim Calendar_Database_Name As String = ""

        ' Errors go to Err_Handler, which reports the failure and resets the red highlight on the
        ' folder label.
        On Error GoTo Err_Handler

        ' The license, database and user checks run before Outlook is started or anything is written.
        If bolValidLicense = False Then
            MsgBox("License has expired. Returning to main menu...")
            Exit Sub
        End If

        ' The license, database file and selected-user checks all return before Outlook is
        ' started, so nothing is changed unless all three pass.
        If My.Computer.FileSystem.FileExists(txtDatabase.Text) = False Then
            MsgBox("You must first select a valid ACT! Database.")
            Exit Sub
        End If

        If Len(txtCurrentUserID.Text) = 0 Then
            MsgBox("You must first select a user.")
            Exit Sub
        End If

        StatusBar1.Panels(0).Text = "Starting Outlook"

        ' If Outlook cannot be started with the profile and password on the form, the routine
        ' stops through Exit_Routine with nothing changed.
        If Start_Outlook(txtOutlookProfileName.Text, txtOutlookProfilePassword.Text) = False Then
            GoTo Exit_Routine
        End If
        
        ' The red label shows which folder is being chosen. DoEvents repaints it before the modal
        ' Outlook picker takes focus.
        lblAppointmentFolder.BackColor = Color.Red
        System.Windows.Forms.Application.DoEvents()

        StatusBar1.Panels(0).Text = "Select Calendar Folder"

        System.Windows.Forms.Application.DoEvents()
        ' Displaying Outlook's active window brings Outlook forward so its folder picker is
        ' visible to the user.
        viewExplorer = gOutlookApplication.ActiveWindow
        If Not viewExplorer Is Nothing Then
            viewExplorer.display()
        End If 

        ' PickFolder returns Nothing when the user cancels the dialog. That case is treated below
        ' as a request to clear the folder.
        appointment_folder = gOutlookNamespace.PickFolder

     
        ' Focus goes back to the main window once the Outlook dialog closes.
        frmMainInterface.Activate()

        StatusBar1.Panels(0).Text = ""


        ' This flag becomes True only when a new activities table name is allocated below. Only
        ' then are that table's old records deleted.
        NewFolderSelected = False

        ' Cancelling the picker offers to clear this user's calendar folder settings. Answering No
        ' leaves everything as it was.
        If appointment_folder Is Nothing Then

            Dim UserAnswer As MsgBoxResult = MsgBox("Do you want to clear all the folder settings?", MsgBoxStyle.YesNo)

            If UserAnswer = MsgBoxResult.No Then
                GoTo Exit_Routine
            End If

            ' The calendar folder is reset with type code 0; the task picker uses 1.
            Reset_Activities_Folder_To_Empty(txtCurrentUserID.Text, 0)

            txtAppointments_Folder.Text = ""
            txtAppointment_EntryID.Text = ""
            txtAppointment_StoreID.Text = ""

        Else
            'Get the folder's user record

            Dim Selected_Calendar_Folder_Name As String = appointment_folder.Name
            ' The folder's identity is read before the type check and before the Users table is
            ' opened. These values are written both to the row and to the form.
            Dim Selected_Calendar_Folder_EntryID As String = appointment_folder.EntryID
            Dim Selected_Calendar_Folder_StoreID As String = appointment_folder.StoreID

            ' Folders whose default item type is not an appointment are rejected before the Users
            ' table is touched.
            If appointment_folder.DefaultMessageClass <> "IPM.Appointment" Then
                MsgBox("Choose an Calendar Folder Only")
                GoTo Exit_Routine
            End If

            Data_Set = New Recordset
            txtAppointments_Folder.Text = appointment_folder.Name

            Open_Records("Users", CursorLocationEnum.adUseServer, "Selecting Calendar 2", Data_Set)

            With Data_Set


                ' The scan below starts from the first row. A table with no rows skips MoveFirst
                ' and drops straight to the allocation branch.
                If .BOF = False Then .MoveFirst()

                ' Loop until last record found
                Do While Not .EOF

                    ' Rows with no calendar EntryID are skipped. The loop stops on the first row,
                    ' of any user, whose Calendar_Folder_EntryID equals the picked folder's.
                    If IsDBNull(.Fields("Calendar_Folder_EntryID").Value) Then
                        .MoveNext()
                    Else
                        If .Fields("Calendar_Folder_EntryID").Value <> appointment_folder.EntryID And Not .EOF() Then
                            .MoveNext()
                        Else
                            Exit Do
                        End If
                    End If

                Loop

                ' A match means another user's row (or this one) already uses this folder. Its
                ' User_Activities_Database name is reused so that users on the same folder share
                ' one table.
                If Not .EOF Then
                    Calendar_Database_Name = .Fields("User_Activities_Database").Value

                    ' The scan moved the cursor, so Seek repositions on the current user's row
                    ' before writing.
                    .Index = "ACT_Unique_ID"
                    .Seek(txtCurrentUserID.Text, SeekEnum.adSeekFirstEQ)

                    If Not .EOF Then
                        .Fields("Calendar_Folder_Name").Value = Selected_Calendar_Folder_Name
                        .Fields("Calendar_Folder_EntryID").Value = Selected_Calendar_Folder_EntryID
                        .Fields("Calendar_Folder_StoreID").Value = Selected_Calendar_Folder_StoreID
                        .Fields("User_Activities_Database").Value = Calendar_Database_Name
                        .Update()
                        .Requery()
                    End If
                Else
                    ' No row uses this folder yet. The loop tries User1_Activities,
                    ' User2_Activities and so on, and takes the first name that no row holds, for
                    ' example User3_Activities when rows already hold 1 and 2. If all 25 are
                    ' taken, the name stays empty and no table is marked new.
                    Dim i As Integer
                    For i = 1 To 25
                        'Look for a calendar database name that is empty
                        .Index = "User_Activities_Database"
                        ' Seek switches to the User_Activities_Database index. EOF after the Seek
                        ' means no row holds that name, so the name is free.
                        .Seek("User" & i & "_Activities", SeekEnum.adSeekFirstEQ)
                        If .EOF Then
                            Calendar_Database_Name = "User" & i & "_Activities"
                            NewFolderSelected = True
                            Exit For
                        End If
                    Next

                    ' Index is switched back to ACT_Unique_ID so the current user's row can be
                    ' found and updated with the chosen name.
                    .Index = "ACT_Unique_ID"
                    .Seek(txtCurrentUserID.Text, SeekEnum.adSeekFirstEQ)

                    If Not .EOF Then
                        .Fields("Calendar_Folder_Name").Value = Selected_Calendar_Folder_Name
                        .Fields("Calendar_Folder_EntryID").Value = Selected_Calendar_Folder_EntryID
                        .Fields("Calendar_Folder_StoreID").Value = Selected_Calendar_Folder_StoreID
                        .Fields("User_Activities_Database").Value = Calendar_Database_Name
                        .Update()
                        .Requery()
                    End If
                End If

                ' The recordset is closed inside the With block. The form fields are then set from
                ' the local values, not read from the closed recordset.
                .Close()

                txtAppointments_Folder.Text = Selected_Calendar_Folder_Name
                txtAppointment_EntryID.Text = Selected_Calendar_Folder_EntryID
                txtAppointment_StoreID.Text = Selected_Calendar_Folder_StoreID

            End With

            ' Only a newly allocated table is emptied, so stale records from an earlier owner of
            ' that name are removed. A reused shared table is kept as it is.
            If Calendar_Database_Name.Length > 0 And NewFolderSelected = True Then
                Delete_All_Records_In_Recordset(Calendar_Database_Name)
            End If
        End If

' Every path that gets past the initial checks ends here, which clears the red highlight on the
' label.
Exit_Routine:
        lblAppointmentFolder.BackColor = System.Drawing.Color.Empty
        Exit Sub

Err_Handler:
        MsgBox("Failed retrieving Activities folder. Error: " & Err.Description)
        ' The recordset is closed on failure before resuming at the common exit.
        Close_Records(Data_Set)
        Resume Exit_Routine

    End Sub

    'UPGRADE_WARNING: Event PictureBox4.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub PictureBox4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PictureBox4.Click

        Dim todos_folder As Object
        Dim viewExplorer As Object
        Dim NewFolderSelected As Boolean
        Dim Data_Set As Recordset
        Dim Tasks_Database_Name As String = ""

        On Error GoTo Err_Handler

        ' As with the calendar picker, license, database and user checks come before Outlook is
        ' started.
        If bolValidLicense = False Then
            MsgBox("License has expired. Returning to main menu...")
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(txtDatabase.Text) = False Then
            MsgBox("You must first select a valid ACT! Database.")
            Exit Sub
        End If

        If Len(txtCurrentUserID.Text) = 0 Then
            MsgBox("You must first select a user.")
            Exit Sub
        End If

        StatusBar1.Panels(0).Text = "Starting Outlook"

        If Start_Outlook(txtOutlookProfileName.Text, txtOutlookProfilePassword.Text) = False Then
            GoTo Exit_Routine
        End If

        ' The status text and red label tell the user which folder the Outlook picker is for.
        StatusBar1.Panels(0).Text = "Select Task folder."
        lblTodosFolder.BackColor = Color.Red
        System.Windows.Forms.Application.DoEvents()

        viewExplorer = gOutlookApplication.ActiveWindow
        If Not viewExplorer Is Nothing Then
            viewExplorer.display()
        End If

        ' A cancelled picker returns Nothing, which leads to the clear-settings prompt below.
        todos_folder = gOutlookNamespace.PickFolder

    

        frmMainInterface.Activate()
        StatusBar1.Panels(0).Text = ""

        ' Clearing resets the stored task folder with code 1 and blanks the three task folder
        ' fields on the form.
        If todos_folder Is Nothing Then

            Dim UserAnswer As MsgBoxResult = MsgBox("Do you want to clear all the folder settings?", MsgBoxStyle.YesNo)

            If UserAnswer = MsgBoxResult.No Then
                GoTo Exit_Routine
            End If


            Reset_Activities_Folder_To_Empty(txtCurrentUserID.Text, 1)

            txtTask_Folder.Text = ""
            txtTask_Folder_EntryID.Text = ""
            txtTask_Folder_StoreID.Text = ""
        Else


            ' The folder's name and IDs are read before the IPM.Task check and are kept for the
            ' row update and the form fields.
            Dim Selected_Task_Folder_Name As String = todos_folder.Name
            Dim Selected_Task_Folder_EntryID As String = todos_folder.EntryID
            Dim Selected_Task_Folder_StoreID As String = todos_folder.StoreID

            'Get the folder's user record

            If todos_folder.DefaultMessageClass <> "IPM.Task" Then
                MsgBox("Choose a Tasks Folder Only")
                GoTo Exit_Routine
            End If

            Data_Set = New Recordset

            txtTask_Folder.Text = todos_folder.Name

            ' A server-side cursor is opened so the Seek calls on the Users table indexes below
            ' can work.
            Open_Records("Users", CursorLocationEnum.adUseServer, "Opening Task Database: 2234", Data_Set)

            With Data_Set

                If .BOF = False Then .MoveFirst()

                ' Loop until last record found
                Do While Not .EOF

                    If IsDBNull(.Fields("Todo_Folder_EntryID").Value) Then
                        .MoveNext()
                    Else
                        If .Fields("Todo_Folder_EntryID").Value <> todos_folder.entryid And Not .EOF() Then
                            .MoveNext()
                        Else
                            Exit Do
                        End If
                    End If
                Loop

                ' When another row already uses this task folder, its User_Tasks_Database name is
                ' copied to the current user's row so they share one table.
                If Not .EOF Then
                    Tasks_Database_Name = .Fields("User_Tasks_Database").Value

                    .Index = "ACT_Unique_ID"
                    .Seek(txtCurrentUserID.Text, SeekEnum.adSeekFirstEQ)

                    If Not .EOF Then
                        .Fields("Todo_Folder_Name").Value = Selected_Task_Folder_Name
                        .Fields("Todo_Folder_EntryID").Value = Selected_Task_Folder_EntryID
                        .Fields("Todo_Folder_StoreID").Value = Selected_Task_Folder_StoreID
                        .Fields("User_Tasks_Database").Value = Tasks_Database_Name
                        .Update()
                        .Requery()
                    End If
                Else
                    Dim i As Integer
                    ' With no match, the first name from User1_Tasks to User25_Tasks that no row
                    ' holds is taken and marked new. If all are used, the name stays empty.
                    For i = 1 To 25
                        'Look for a task database name that is empty
                        .Index = "User_Tasks_Database"
                        .Seek("User" & i & "_Tasks", SeekEnum.adSeekFirstEQ)
                        If .EOF Then
                            Tasks_Database_Name = "User" & i & "_Tasks"
                            NewFolderSelected = True
                            Exit For
                        End If
                    Next

                    ' The cursor is moved back to the current user's row, through the
                    ' ACT_Unique_ID index, before the folder columns are written.
                    .Index = "ACT_Unique_ID"
                    .Seek(txtCurrentUserID.Text, SeekEnum.adSeekFirstEQ)

                    If Not .EOF Then
                        .Fields("Todo_Folder_Name").Value = Selected_Task_Folder_Name
                        .Fields("Todo_Folder_EntryID").Value = Selected_Task_Folder_EntryID
                        .Fields("Todo_Folder_StoreID").Value = Selected_Task_Folder_StoreID
                        .Fields("User_Tasks_Database").Value = Tasks_Database_Name
                        .Update()
                        .Requery()
                    End If
                End If

                ' The form fields are filled from the local variables after the recordset has been
                ' closed.
                .Close()

                txtTask_Folder.Text = Selected_Task_Folder_Name
                txtTask_Folder_EntryID.Text = Selected_Task_Folder_EntryID
                txtTask_Folder_StoreID.Text = Selected_Task_Folder_StoreID

                ' Data_Set is set to Nothing here, but the With block still holds its own
                ' reference to the recordset.
                Data_Set = Nothing

                ' As in the calendar picker, only a newly allocated tasks table has its records
                ' deleted.
                If Tasks_Database_Name.Length > 0 And NewFolderSelected = True Then
                    Delete_All_Records_In_Recordset(Tasks_Database_Name)
                End If

            End With 'Data_Set

        End If

' The task label highlight is cleared on every exit after the initial checks pass.
Exit_Routine:
        lblTodosFolder.BackColor = System.Drawing.Color.Empty
        Exit Sub

' The failure is reported, the recordset is closed, and control resumes at the common exit so the
' label is reset.
Err_Handler:
        MsgBox("Failed retrieving Tasks folder. Error: " & Err.Description)
        Close_Records(Data_Set)
        Resume Exit_Routine
    End Sub

End Class
