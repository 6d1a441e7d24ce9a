' Loads, creates and edits each user's conversion settings in the Users table, and keeps the main
' form's user list, checkboxes and folder boxes in step with them. Choosing a user in the list
' marks that item as current, stores its ID in the registry and calls Display_User_Information.
' That method seeks the user's row and copies it into the controls or, if no row exists, inserts
' one with default values. While it loads, bolFirstTimeUp is raised so that change handlers that
' test it do not flag the user as edited. The checkbox handlers write single columns back straight
' away, while the View and conversion buttons save any pending settings before they open the next
' form.
Option Strict Off
Option Explicit On
Imports ADODB
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills every settings control from the Users row whose ACT_Unique_ID equals strUserID. If no
    ''' row matches, it inserts one with defaults and shows those defaults. The same values go to
    ''' both the fields and the controls, so the screen matches the stored row in either case.
    ''' strUserName is read only when a new row is created.
    ''' </summary>
    Public Sub Display_User_Information(ByVal strUserID As String, ByRef strUserName As String)

        ' Counts attempts. The error handler jumps back to TryAGAIN until this reaches 5, so there
        ' are at most five tries.
        Dim iReTry As Integer
        Dim rsRecordset As New ADODB.Recordset

        On Error GoTo errHandler

        ' Raised for the whole load. Handlers such as txtUserNotes_TextChanged test
        ' bolFirstTimeUp, so filling the controls here is not taken as a user edit.
        bolFirstTimeUp = True
        bolAccessingDatabaseSettings = True
TryAGAIN:
        iReTry = iReTry + 1
        ' A retry arrives here with the failed attempt's recordset still open, so it is closed
        ' before a new one is made.
        Close_Records(rsRecordset)

        rsRecordset = New ADODB.Recordset
        Open_Records("Users", CursorLocationEnum.adUseServer, "Display User Information 1", rsRecordset)

        With rsRecordset
            ' Seek works against a named index, so the index must be set before the call.
            ' adSeekFirstEQ places the cursor on the first row whose ID equals strUserID, or at
            ' EOF when none matches.
            .Index = "ACT_Unique_ID"
            .Seek(strUserID, ADODB.SeekEnum.adSeekFirstEQ)
            If Not .EOF Then
                'User Was Found
                txtCurrentUserID.Text = strUserID
                ' Text columns go through Check_For_Null. The boolean columns below are read from
                ' .Value directly, so a Null in one of them raises an error and sends the load
                ' down the retry path.
                Me.txtContactFolder.Text = Check_For_Null(.Fields("Contact_Folder_Name"))
                Me.txtContactsEntryID.Text = Check_For_Null(.Fields("Contact_Folder_EntryID"))
                Me.txtContactsStoreID.Text = Check_For_Null(.Fields("Contact_Folder_StoreID"))
                txtUsernameLogin.Text = Check_For_Null(.Fields("UsernameLogin"))
                ' The password column holds encrypted text, which is decrypted by the license
                ' manager before it is shown.
                txtACTUserPassword.Text = Our_License_Manager.VBarDecrypt(Check_For_Null(.Fields("Password")))

                chkConvertMeetings.Checked = .Fields("Convert_Meetings").Value
                txtAppointments_Folder.Text = Check_For_Null(.Fields("Calendar_Folder_Name"))
                txtAppointment_EntryID.Text = Check_For_Null(.Fields("Calendar_Folder_EntryID"))
                txtAppointment_StoreID.Text = Check_For_Null(.Fields("Calendar_Folder_StoreID"))

                chkConvertCalls.Checked = .Fields("Convert_Calls").Value

                chkConvertToDo.Checked = .Fields("Convert_Todos").Value
                txtTask_Folder.Text = Check_For_Null(.Fields("Todo_Folder_Name"))
                txtTask_Folder_EntryID.Text = Check_For_Null(.Fields("Todo_Folder_EntryID"))
                txtTask_Folder_StoreID.Text = Check_For_Null(.Fields("Todo_Folder_StoreID"))

                chkConvertAlarms.Checked = .Fields("Convert_Alarms").Value
                chkEnablePrivateActivities.Checked = .Fields("Include_Private_Activities").Value
                chkModifyCalendar.Checked = .Fields("Modify_Calendar_Subject").Value
                chkModifyTasks.Checked = .Fields("Modify_Tasks_Subject").Value
                chkAddNameToEvent.Checked = .Fields("Add_Name_To_Subject_Line").Value
                chkAddPhoneNumberToActivity.Checked = .Fields("Add_Phone_Number_To_Activity").Value
                chkAddCompanyName.Checked = .Fields("Add_Company_Name_To_Subject_Line").Value
                chkAddOwner.Checked = .Fields("Add_Owner").Value
                chkAddDateToSubject.Checked = .Fields("Add_Date_To_Subject_Line").Value

                'Section 2
                chkIncludePrivate.Checked = .Fields("Convert_Private_Contacts").Value
                chkMatchACTRecordManagerField.Checked = .Fields("Match_Record_Manager_Field").Value
                ' The index is cleared first, so the stored conversion type is always assigned as
                ' a change from no selection, even when it equals the previous user's type.
                ComboConversionType.SelectedIndex = -1
                txtConvertQuery.Text = Check_For_Null(.Fields("Conversion_Query"))
                ComboConversionType.SelectedIndex = .Fields("Conversion_Type").Value
                txtGroupSelected.Text = Check_For_Null(.Fields("Conversion_Group_Name"))
                txtGroupID.Text = Check_For_Null(.Fields("Conversion_Group_ID"))
                chkConvertSubgroups.Checked = .Fields("Conversion_Group_Subgroups").Value

                chkExcludeMyrecordModifications.Checked = .Fields("Exclude_MyRecord_Activity_Modifications").Value
                chkTagCalls.Checked = .Fields("Tag_Calls").Value
                txtCallsTag.Text = Check_For_Null(.Fields("Tag_Calls_Text"))
                chkTagMeetings.Checked = .Fields("Tag_Meetings").Value
                txtMeetingTag.Text = Check_For_Null(.Fields("Tag_Meetings_Text"))
                chkTagTodos.Checked = .Fields("Tag_Todos").Value
                txtTodoTag.Text = Check_For_Null(.Fields("Tag_Todos_Text"))
                txtUserNotes.Text = Check_For_Null(.Fields("User_Notes"))

                chkACTEmail_ima_Convert.Checked = .Fields("ACTEmail_Convert").Value
                chkACTEmail_ExtractEmailText.Checked = .Fields("ACTEmail_Extract_Body").Value
                chkACTEmail_StoreEmails.Checked = .Fields("ACTEmail_Store_Email").Value
                chkACTEmail_Attach_Email.Checked = .Fields("ACTEmail_Attach_Email").Value
                txtOutlookEmailFolderName.Text = Check_For_Null(.Fields("ACTEmail_Outlook_Folder"))
                txtOutlookEmailEntryID.Text = Check_For_Null(.Fields("ACTEmail_Outlook_EntryID"))
                txtOutlookEmailStoreID.Text = Check_For_Null(.Fields("ACTEmail_Outlook_StoreID"))
            Else

                ' The new row takes its key from strUserID and its name from strUserName. Every
                ' other column gets a default here, and the matching control gets the same value.
                .AddNew()
                '' USER WAS NOT FOUND ADD A NEW RECORD -- SET DEFAULT VALUES
                .Fields("ACT_Unique_ID").Value = strUserID
                .Fields("UserName").Value = strUserName

                txtContactFolder.Text = ""
                .Fields("Contact_Folder_Name").Value = ""
                txtContactsEntryID.Text = ""
                .Fields("Contact_Folder_EntryID").Value = ""
                txtContactsStoreID.Text = ""
                .Fields("Contact_Folder_StoreID").Value = ""


                ' Defaults for activity conversion: meetings, calls and to-dos are on, alarms are
                ' off, and every folder name, EntryID and StoreID is empty until a folder is
                ' picked.
                chkConvertMeetings.Checked = True
                .Fields("Convert_Meetings").Value = True
                txtAppointments_Folder.Text = ""
                .Fields("Calendar_Folder_Name").Value = ""
                txtAppointment_EntryID.Text = ""
                .Fields("Calendar_Folder_EntryID").Value = ""
                txtAppointment_StoreID.Text = ""
                .Fields("Calendar_Folder_StoreID").Value = ""

                chkConvertCalls.Checked = True
                .Fields("Convert_Calls").Value = True

                chkConvertToDo.Checked = True
                .Fields("Convert_Todos").Value = True
                txtTask_Folder.Text = ""
                .Fields("Todo_Folder_Name").Value = ""
                txtTask_Folder_EntryID.Text = ""
                .Fields("Todo_Folder_EntryID").Value = ""
                txtTask_Folder_StoreID.Text = ""
                .Fields("Todo_Folder_StoreID").Value = ""

                chkConvertAlarms.Checked = False
                .Fields("Convert_Alarms").Value = False
                chkEnablePrivateActivities.Checked = True
                .Fields("Include_Private_Activities").Value = True
                chkModifyCalendar.Checked = True
                .Fields("Modify_Calendar_Subject").Value = True
                chkModifyTasks.Checked = False
                .Fields("Modify_Tasks_Subject").Value = False
                chkAddNameToEvent.Checked = True
                .Fields("Add_Name_To_Subject_Line").Value = True
                chkAddPhoneNumberToActivity.Checked = True
                .Fields("Add_Phone_Number_To_Activity").Value = True
                chkAddCompanyName.Checked = True
                .Fields("Add_Company_Name_To_Subject_Line").Value = True
                chkAddOwner.Checked = True
                .Fields("Add_Owner").Value = True
                chkAddDateToSubject.Checked = True
                .Fields("Add_Date_To_Subject_Line").Value = True

                ''\Page TWO
                chkIncludePrivate.Checked = True
                .Fields("Convert_Private_Contacts").Value = True
                txtConvertQuery.Text = ""
                .Fields("Conversion_Query").Value = ""
                ComboConversionType.SelectedIndex = 0
                .Fields("Conversion_Type").Value = 0
                txtGroupSelected.Text = ""
                .Fields("Conversion_Group_Name").Value = ""
                txtGroupID.Text = ""
                .Fields("Conversion_Group_ID").Value = ""
                chkConvertSubgroups.Checked = True
                .Fields("Conversion_Group_Subgroups").Value = True

                chkTagCalls.Checked = True
                .Fields("Tag_Calls").Value = True
                txtCallsTag.Text = "Calls: "
                .Fields("Tag_Calls_Text").Value = "Calls: "
                chkTagMeetings.Checked = True
                .Fields("Tag_Meetings").Value = True
                txtMeetingTag.Text = "Mtng: "
                .Fields("Tag_Meetings_Text").Value = "Mtng: "
                chkTagTodos.Checked = False
                .Fields("Tag_Todos").Value = False
                txtTodoTag.Text = "Todo: "
                .Fields("Tag_Todos_Text").Value = "Todo: "


                txtUserNotes.Text = ""
                .Fields("User_Notes").Value = ""
                chkACTEmail_ima_Convert.Checked = True
                .Fields("ACTEmail_Convert").Value = True
                chkACTEmail_ExtractEmailText.Checked = True
                .Fields("ACTEmail_Extract_Body").Value = True
                chkACTEmail_StoreEmails.Checked = True
                .Fields("ACTEmail_Store_Email").Value = True
                chkACTEmail_Attach_Email.Checked = True
                .Fields("ACTEmail_Attach_Email").Value = True
                txtOutlookEmailFolderName.Text = ""
                .Fields("ACTEmail_Outlook_Folder").Value = ""
                txtOutlookEmailEntryID.Text = ""
                .Fields("ACTEmail_Outlook_EntryID").Value = ""
                txtOutlookEmailStoreID.Text = ""
                .Fields("ACTEmail_Outlook_StoreID").Value = ""
                ' Add new record to the USERS table for this user
                .Update()
                ' Refreshes the recordset after the insert. It is closed right after the With
                ' block.
                .Requery()
            End If

        End With
        Close_Records(rsRecordset)
        ' Set on both paths, because the insert branch does not fill this box itself.
        txtCurrentUserID.Text = strUserID
        bolFirstTimeUp = False
        bolAccessingDatabaseSettings = False
        Exit Sub
errHandler:
        ' Trace: the first failure leaves iReTry at 1, so the error is cleared and the load runs
        ' again. Only a fifth failure, with iReTry at 5, falls through to the message.
        If iReTry < 5 Then
            Err.Clear()
            Resume TryAGAIN
        Else
            MsgBox("Error on Display User Information. Error: " & Err.Description)
        End If
        ' After the last failure the recordset is closed and the flags are lowered, so later
        ' edits are handled again.
        Close_Records(rsRecordset)
        bolFirstTimeUp = False
        bolAccessingDatabaseSettings = False
    End Sub
    ''' <summary>
    ''' Marks the profile query as changed only after loading has finished, so values filled in by
    ''' code do not count.
    ''' </summary>
    Private Sub txtOutlookProfilePassword_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If bolFirstTimeUp = False Then
            bolQueryChanged = True
        End If
    End Sub
    Private Sub txtOutlookProfileName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If bolFirstTimeUp = False Then
            bolQueryChanged = True
        End If
    End Sub
    ''' <summary>
    ''' Scans the list in order and returns the index of the first item whose coded Tag holds
    ''' strUserUniqueID as its second item. It returns -1 when nothing matches, and also for an
    ''' empty list.
    ''' </summary>
    Private Function User_Exists_In_User_List(ByVal strUserUniqueID As String) As Integer
        Dim i As Integer
        User_Exists_In_User_List = -1
        For i = 0 To ListUsers.Items.Count - 1
            If Get_Item_From_Coded_String(ListUsers.Items.Item(i).Tag, 2) = strUserUniqueID Then
                'Found 
                User_Exists_In_User_List = i
                Exit Function
            End If
        Next
        User_Exists_In_User_List = -1
    End Function
    Private Sub txtCurrentUserID_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCurrentUserID.TextChanged

    End Sub
    ''' <summary>
    ''' Checking a list item makes it the current user. The previous item is unhighlighted, the new
    ''' one is painted dark, its ID is saved to registry slot 10, and its settings are reloaded.
    ''' </summary>
    Private Sub ListUsers_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles ListUsers.ItemCheck
        Dim rsRecordset As New ADODB.Recordset
        On Error GoTo errHandler

        ' Ignored while a load is in progress, so item checks made by code during startup or
        ' reload do not switch users.
        If bolFirstTimeUp = True Then Exit Sub

        Dim iReTry As Integer
        Dim bolNowSelected As Boolean


        '' NOte - must unselect all before seltting this one to selected
        bolUserSettingsChanged = True
        'Changing a selection
        If Current_User Is Nothing Then
            ' REset the DARK color
            Current_User = ListUsers.Items(eventArgs.Index)
            ' The current user is shown by colour and selection together. The Else branch resets
            ' the old item to white on black before the new one is painted.
            Current_User.BackColor = Color.DarkBlue
            Current_User.ForeColor = Color.White
            Current_User.Selected = True
            bolNowSelected = True

            ' SAVE Changes to the registry
            Set_Registry_Data(10, Get_Item_From_Coded_String(Current_User.Tag, 2))
        Else
            'unhighlight  and unselect the current one
            Current_User.Selected = True
            Current_User.BackColor = Color.White
            Current_User.ForeColor = Color.Black
            Current_User.Selected = False

            ' Highlight and select
            Current_User = ListUsers.Items(eventArgs.Index)
            Current_User.BackColor = Color.DarkBlue
            Current_User.ForeColor = Color.White
            Current_User.Selected = True

            '' SAVE User change to the Registry
            Set_Registry_Data(10, Get_Item_From_Coded_String(Current_User.Tag, 2))
        End If

        ' The coded Tag's second item is the user's unique ID and the item text is the user name.
        ' That name is used only if the user has no row yet.
        Call Display_User_Information(Get_Item_From_Coded_String(Current_User.Tag, 2), Current_User.Text)
        ' Set after the reload: the new check state is not stored yet, and is saved with the row.
        bolUserSettingsChanged = True

        Exit Sub
errHandler:
        MsgBox("Error on Saving checked group subgroups. Error: " & Err.Description)
        ' Resume Next carries on after the failing statement, so the rest of the switch still runs
        ' after the message.
        Resume Next
    End Sub
    ''' <summary>
    ''' Note edits count as a settings change only once loading has finished, and are saved later
    ''' with the rest of the row.
    ''' </summary>
    Private Sub txtUserNotes_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtUserNotes.TextChanged
        If bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If

    End Sub
    Private Sub ComboConversionType_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Guarded by Current_User, because txtCurrentUserID names the row to update. The
    ''' Convert_Meetings column is written right away, not deferred through bolUserSettingsChanged.
    ''' </summary>
    Private Sub chkConvertMeetings_CheckedChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        On Error GoTo errHandler

        If Current_User Is Nothing Then
            MsgBox("You must first select a user.")
        Else
            Update_User_Settings(txtCurrentUserID.Text, "Convert_Meetings", "", chkConvertMeetings.Checked, 0)


            ' The calendar folder box, its label and its picker are usable only while meeting
            ' conversion is on.
            If chkConvertMeetings.Checked = True Then
                txtAppointments_Folder.Enabled = True
                lblAppointmentFolder.Enabled = True
                PictureBox2.Enabled = True


            Else
                txtAppointments_Folder.Enabled = False
                lblAppointmentFolder.Enabled = False
                PictureBox2.Enabled = False

            End If
        End If
        Exit Sub
errHandler:
        MsgBox("Error on chkConvertMeetings. Error: " & Err.Description)
        Resume Next
    End Sub
    ''' <summary>
    ''' Writes Convert_Calls at once for the current user, and needs a selected user first.
    ''' </summary>
    Private Sub chkConvertCalls_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        On Error GoTo errHandler

        If Current_User Is Nothing Then
            MsgBox("You must first select a user.")
        Else
            Update_User_Settings(txtCurrentUserID.Text, "Convert_Calls", "", chkConvertCalls.Checked, 0)
        End If
        Exit Sub
errHandler:
        MsgBox("Error on chkConvertCalls. Error: " & Err.Description)
        Resume Next
    End Sub
    ''' <summary>
    ''' Writes Convert_Todos at once and, as with meetings, enables the task folder box, label and
    ''' picker only while it is checked.
    ''' </summary>
    Private Sub chkConvertToDo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        On Error GoTo errHandler

        If Current_User Is Nothing Then
            MsgBox("You must first select a user.")
        Else
            Update_User_Settings(txtCurrentUserID.Text, "Convert_Todos", "", chkConvertToDo.Checked, 0)

            If chkConvertToDo.Checked = True Then
                txtTask_Folder.Enabled = True
                lblTodosFolder.Enabled = True
                PictureBox4.Enabled = True
            Else
                txtTask_Folder.Enabled = False
                lblTodosFolder.Enabled = False
                PictureBox4.Enabled = False
            End If
        End If
        Exit Sub
errHandler:
        MsgBox("Error on chkConvertTodos. Error: " & Err.Description)
        Resume Next
    End Sub
    ''' <summary>
    ''' Unlike the handlers above, there is no local error handler here, so a failure in
    ''' Update_User_Settings is not caught in this method.
    ''' </summary>
    Private Sub chkConvertAlarms_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Current_User Is Nothing Then
            MsgBox("You must first select a user.")
        Else
            Update_User_Settings(txtCurrentUserID.Text, "Convert_Alarms", "", chkConvertAlarms.Checked, 0)
        End If
    End Sub
    ''' <summary>
    ''' Writes Include_Private_Activities at once for the current user.
    ''' </summary>
    Private Sub chkEnablePrivateActivities_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Current_User Is Nothing Then
            MsgBox("You must first select a user.")
        Else
            Update_User_Settings(txtCurrentUserID.Text, "Include_Private_Activities", "", chkEnablePrivateActivities.Checked, 0)
        End If
    End Sub
    ''' <summary>
    ''' Writes Add_Name_To_Subject_Line at once for the current user.
    ''' </summary>
    Private Sub chkAddNameToEvent_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If Current_User Is Nothing Then
            MsgBox("You must first select a user.")
        Else
            Update_User_Settings(txtCurrentUserID.Text, "Add_Name_To_Subject_Line", "", chkAddNameToEvent.Checked, 0)
        End If

    End Sub
    ''' <summary>
    ''' Writes Add_Phone_Number_To_Activity at once for the current user.
    ''' </summary>
    Private Sub chkAddPhoneNumberToActivity_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        If Current_User Is Nothing Then
            MsgBox("You must first select a user.")
        Else
            Update_User_Settings(txtCurrentUserID.Text, "Add_Phone_Number_To_Activity", "", chkAddPhoneNumberToActivity.Checked, 0)
        End If
    End Sub
    ''' <summary>
    ''' Opens the contact selection form for the current user. It checks the license and saves
    ''' pending user settings first, so the other form reads the stored values.
    ''' </summary>
    Private Sub ViewButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ViewButton.Click
        Dim iCount As Integer
        ' This code is shown in the error message to tell where the failure happened. It is moved
        ' on once the form has been shown.
        Dim strCurrent_Location As String = "110004"
        On Error GoTo errHandler
        If bolValidLicense = False Then
            MsgBox("Your license has expired.")
            Exit Sub
        End If

        If bolUserSettingsChanged = True Then
            Update_All_User_Settings()
        End If

        ' The database path box must name an existing file, or no form is opened.
        If My.Computer.FileSystem.FileExists(Me.txtDatabase.Text) = True Then
            Dim frmNewForm As New frmSelectContacts
            Dim newItem As ListViewItem
            ' Import items from the user list in this form to the one in the other form
            For iCount = 0 To Me.ListUsers.Items.Count - 1
                ' Clones are added, so the other form gets its own items. The item that is
                ' selected here becomes that form's current user and is scrolled into view.
                newItem = frmNewForm.ListUsers.Items.Add(Me.ListUsers.Items.Item(iCount).Clone)
                If Me.ListUsers.Items(iCount).Selected = True Then
                    newItem.Selected = True
                    newItem.EnsureVisible()
                    frmNewForm.Current_User = newItem
                End If
            Next

            frmNewForm.txtUserSelectedID.Text = Me.txtCurrentUserID.Text
            frmNewForm.ListUsers.Focus()
            frmNewForm.Show()
            ' Called after Show, once the form has its user list and the selected user ID.
            frmNewForm.List_Selected_Contacts_For_User(Me.txtCurrentUserID.Text)
        Else
            MsgBox("Database selected does not exist!")
        End If

        strCurrent_Location = "110005"
        ' The handler is switched off before leaving, so nothing after this point reaches
        ' errHandler.
        On Error Resume Next
        Exit Sub
errHandler:
        MsgBox("Error " & strCurrent_Location & " on View Contacts. Error: " & Err.Description)
    End Sub
    ''' <summary>
    ''' Any key released in the box shows this message. The folder name is expected to come from the
    ''' pick folder tool, not from typing.
    ''' </summary>
    Private Sub txtAppointments_Folder_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAppointments_Folder.KeyUp

        MsgBox("You have to select a folder using the pick folder tool.")
    End Sub
    ''' <summary>
    ''' Same message for the calls folder box on each key release.
    ''' </summary>
    Private Sub txtCalls_Folder_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)

        MsgBox("You have to select a folder using the pick folder tool.")
    End Sub
    ''' <summary>
    ''' Same message for the task folder box on each key release.
    ''' </summary>
    Private Sub txtTask_Folder_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtTask_Folder.KeyUp

        MsgBox("You have to select a folder using the pick folder tool.")
    End Sub
    ''' <summary>
    ''' Same message for the contact folder box, raised on key down.
    ''' </summary>
    Private Sub txtContactFolder_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)

        MsgBox("You have to select a folder using the pick folder tool.")
    End Sub
    ''' <summary>
    ''' Same message for the journal folder box, raised on key down.
    ''' </summary>
    Private Sub txtJournal_Folder_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)

        MsgBox("You have to select a folder using the pick folder tool.")
    End Sub
    ''' <summary>
    ''' Starts conversion. Count check trace: with iMaxNumberOfUsers at 5, a list of 5 users passes
    ''' but 6 stops, because only a count above the limit is refused.
    ''' </summary>
    Private Sub Button6_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button6.Click
        Dim frmNewForm As New frmPreConvertScreen
        Dim i As Integer
        Dim newItem As ListViewItem

        ' The MAX number of users has been exceeded for this license
        If Me.ListUsers.Items.Count > iMaxNumberOfUsers Then
            MsgBox("The number of users on your database exceeds the licensed users of ACT-To-Outlook Professional 2007 Edition.")
            Exit Sub
        End If

        If bolValidLicense = False Then
            MsgBox("License has either expired or is invalid. Aborting...")
            Exit Sub
        End If

        ' Pending database and user settings are saved before the conversion form loads, so it
        ' works from the stored values.
        If bolDatabaseSettingsChanged = True Then
            Update_ALL_Database_Settings()
        End If

        If bolUserSettingsChanged = True Then
            Update_All_User_Settings()
        End If
        ' A temporary license shows the evaluation dialog modally before the conversion form
        ' opens.
        If bolTemporary_License = True Then
            Dim frmEval As New frmEvalInformation
            frmEval.ShowDialog()
        End If


        'Load up the selected users onto the OTher Form for Converison later
        For i = 0 To Me.ListUsers.Items.Count - 1
            ' Only checked users are passed on. Their text and coded Tag are copied, so the
            ' conversion form can read each user's ID from the Tag.
            If Me.ListUsers.Items(i).Checked = True Then
                newItem = frmNewForm.ListUsers.Items.Add(Me.ListUsers.Items.Item(i).Text)
                newItem.Tag = Me.ListUsers.Items(i).Tag
            End If
        Next i
        ' Shown modally, so this handler waits until the conversion form is closed.
        frmNewForm.ShowDialog()

    End Sub
End Class
