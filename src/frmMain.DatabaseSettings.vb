' Moves the program's settings between the Database_Setting record and the main form's controls,
' and writes single fields of that record or of a Users record. Retrieve_Overall_Database_Settings
' fills the controls from the record, decrypting the stored admin username, admin password and
' Outlook profile password. Update_ALL_Database_Settings writes those controls back, encrypting
' the same three values again, so the two methods must keep matching field lists.
' Update_Database_Settings and Update_User_Settings each change one named column, picking which of
' their three value arguments to store from that column's ADO type. The writers do nothing while
' GlobalVariables.bolFirstTimeUp is set, and they use Boolean flags to wait for one another.
Imports ADODB
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO


Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the current Database_Setting record into the form's controls and into
    ''' ACT_Admin_Username and ACT_Admin_Password, then sets which heading and country-code controls
    ''' are enabled to match the loaded check boxes.
    ''' </summary>
    Private Sub Retrieve_Overall_Database_Settings()
        Dim Database_Setting_Recordset As ADODB.Recordset
        Dim strTempString As String

        On Error GoTo Display_Err_Msg

        Database_Setting_Recordset = New ADODB.Recordset
        ' A client-side cursor makes RecordCount report the real number of rows, so the check
        ' below is reliable.
        Call Open_Records("Database_Setting", CursorLocationEnum.adUseClient, "Browse File OK: 2", Database_Setting_Recordset)

        ' With no record, no control or variable is touched, and they keep whatever they held
        ' before.
        If Database_Setting_Recordset.RecordCount > 0 Then

            txtDatabase.Text = Check_For_Null(Database_Setting_Recordset.Fields("Database"))

            ' Decryption runs only on a non-empty value, so an empty or null column leaves the
            ' admin username as an empty string.
            strTempString = Check_For_Null(Database_Setting_Recordset.Fields("Username"))
            If strTempString.Length > 0 Then
                strTempString = Our_License_Manager.VBarDecrypt(strTempString)
            End If
            ACT_Admin_Username = strTempString
            txtAdminUsername.Text = strTempString

            strTempString = Check_For_Null(Database_Setting_Recordset.Fields("Password"))
            If strTempString.Length > 0 Then
                strTempString = Our_License_Manager.VBarDecrypt(strTempString)
            End If
            ACT_Admin_Password = strTempString
            txtAdminPassword.Text = strTempString

            ' The profile name is stored as plain text and only the profile password is encrypted,
            ' which matches how Update_ALL_Database_Settings writes them.
            txtOutlookProfileName.Text = Check_For_Null(Database_Setting_Recordset.Fields("Outlook_Profile_Username"))
            txtOutlookProfilePassword.Text = Check_For_Null(Database_Setting_Recordset.Fields("Outlook_Profile_Password"))
            If txtOutlookProfilePassword.Text.Length > 0 Then
                txtOutlookProfilePassword.Text = Our_License_Manager.VBarDecrypt(txtOutlookProfilePassword.Text)
            End If

            ' Boolean columns go straight into Checked without Check_For_Null, so a null in any of
            ' them raises an error. Control then jumps to Display_Err_Msg, and every control after
            ' that point keeps its earlier value.
            chkClearRecordBeforeUpdate.Checked = Database_Setting_Recordset.Fields("Clear_Before_Update").Value
            chkIgnoreUpdateDates.Checked = Database_Setting_Recordset.Fields("Ignore_Update_Date").Value
            chkTagOutlookItem.Checked = Database_Setting_Recordset.Fields("Tag_Outlook_Item").Value
            chkConvertGroupsToCategories.Checked = Database_Setting_Recordset.Fields("Groups_Into_Outlook_Categories").Value
            chkMergeAddressLines.Checked = Database_Setting_Recordset.Fields("Merge_Address_Fields").Value
            chkMergePhoneNumbers.Checked = Database_Setting_Recordset.Fields("Add_Phone_Extension").Value
            txtExtensionPhone.Text = Check_For_Null(Database_Setting_Recordset.Fields("Phone_Extension_To_Add"))

            chkAddCountryCode.Checked = Database_Setting_Recordset.Fields("Add_Country_Code").Value
            txtCountryCode.Text = Check_For_Null(Database_Setting_Recordset.Fields("Country_Code"))

            chkAddHiphen.Checked = Database_Setting_Recordset.Fields("Add_Hyphen_To_Phone").Value
            txtHyphenToAdd.Text = Check_For_Null(Database_Setting_Recordset.Fields("Hyphen_To_Add"))

            chkUseCompanyName.Checked = Database_Setting_Recordset.Fields("Use_Company_Name").Value

            ' A null column selects the first entry. Any other value is the stored integer used
            ' directly as the list index, the same number Update_ALL_Database_Settings saves from
            ' SelectedIndex.
            If IsDBNull(Database_Setting_Recordset.Fields("File_Contact_As").Value) Then
                ComboFileContactAs.SelectedIndex = 0
            Else
                ComboFileContactAs.SelectedIndex = Database_Setting_Recordset.Fields("File_Contact_As").Value
            End If

            txtFileSaveAsBuild.Text = Check_For_Null(Database_Setting_Recordset.Fields("File_Contact_As_String"))

            chkConvertNotes.Checked = Database_Setting_Recordset.Fields("Convert_Notes").Value
            chkConvertSalesOpportunities.Checked = Database_Setting_Recordset.Fields("bolFutureBoolean2").Value

            ' Inverting the box first means any CheckedChanged handler runs at least once. If the
            ' stored value equals the old state, the box flips and flips back, raising two events.
            ' If it differs, the flip already sets it, and the next line changes nothing.
            chkConvertAttachment.Checked = Not (chkConvertAttachment.Checked)
            chkConvertAttachment.Checked = Database_Setting_Recordset.Fields("Convert_Attachments").Value
            txtSalesHeading.Text = Check_For_Null(Database_Setting_Recordset.Fields("strFutureString1"))
            txtNotesHeading.Text = Check_For_Null(Database_Setting_Recordset.Fields("strFutureString2"))
            txtHistoryHeading.Text = Check_For_Null(Database_Setting_Recordset.Fields("strFutureString3"))

            chkIgnoreACTEmailMessages.Checked = Database_Setting_Recordset.Fields("Ignore_Attachments_With_Extension").Value
            txtIgnoreAttachmentList.Text = Check_For_Null(Database_Setting_Recordset.Fields("Ignore_Extensions_Text"))
            chkIgnoreRecordsWithAttachments.Checked = Database_Setting_Recordset.Fields("Ignore_Records_With_Attachments").Value

            chkConvertHistory.Checked = Database_Setting_Recordset.Fields("Convert_History").Value
            ' Read without Check_For_Null, so a null here also ends loading through the error
            ' handler.
            txtMaxActivities.Text = Database_Setting_Recordset.Fields("Max_Number_Of_History").Value

            chkAdd_Notes_Owner.Checked = Database_Setting_Recordset.Fields("Add_Notes_Owner").Value

            ' When no form name is stored, "Default" is shown, and the same applies to the
            ' calendar and task forms below.
            If IsDBNull(Database_Setting_Recordset.Fields("Contact_Form_To_Use").Value) Then
                txtFormToUse.Text = "Default"
            Else
                txtFormToUse.Text = Database_Setting_Recordset.Fields("Contact_Form_To_Use").Value
            End If
            If IsDBNull(Database_Setting_Recordset.Fields("Calendar_Form_To_Use").Value) Then
                txtCalendarForm.Text = "Default"
            Else
                txtCalendarForm.Text = Database_Setting_Recordset.Fields("Calendar_Form_To_Use").Value
            End If

            If IsDBNull(Database_Setting_Recordset.Fields("Task_Form_To_Use").Value) Then
                txtTaskForm.Text = "Default"
            Else
                txtTaskForm.Text = Database_Setting_Recordset.Fields("Task_Form_To_Use").Value
            End If


            ' Each heading box is enabled only when its matching convert option is checked, so the
            ' loaded state matches the check boxes.
            If chkConvertSalesOpportunities.Checked Then
                txtSalesHeading.Enabled = True
            Else
                txtSalesHeading.Enabled = False
            End If

            If chkConvertNotes.Checked Then
                txtNotesHeading.Enabled = True
            Else
                txtNotesHeading.Enabled = False
            End If

            If chkConvertHistory.Checked Then
                txtHistoryHeading.Enabled = True
            Else
                txtHistoryHeading.Enabled = False
            End If

            If chkAddCountryCode.Checked Then
                lblCountryCode.Enabled = True
                txtCountryCode.Enabled = True
            Else
                lblCountryCode.Enabled = False
                txtCountryCode.Enabled = False
            End If

            ' The journal fields are read without null checks as well, and each StoreID column
            ' sets the Enabled state of its text box rather than its Text.
            chkTransferSecondaryContacts.Checked = Database_Setting_Recordset.Fields("bolFutureBoolean1").Value
            chkJournalNotes.Checked = Database_Setting_Recordset.Fields("Journal_Notes_Enabled").Value
            txtJournal_Notes_Foldername.Text = Database_Setting_Recordset.Fields("Journal_Notes_Name").Value
            txtJournal_Notes_EntryID.Text = Database_Setting_Recordset.Fields("Journal_Notes_EntryID").Value
            txtJournal_Notes_StoreID.Enabled = Database_Setting_Recordset.Fields("Journal_Notes_StoreID").Value

            chkJournalHistory.Checked = Database_Setting_Recordset.Fields("Journal_History_Enabled").Value
            txtJournal_History_Foldername.Text = Database_Setting_Recordset.Fields("Journal_History_Name").Value
            txtJournal_History_EntryID.Text = Database_Setting_Recordset.Fields("Journal_History_EntryID").Value
            txtJournal_History_StoreID.Enabled = Database_Setting_Recordset.Fields("Journal_History_StoreID").Value

            chkJournalOpportunities.Checked = Database_Setting_Recordset.Fields("Journal_Opportunities_Enabled").Value
            txtJournal_Opportunities_Foldername.Text = Database_Setting_Recordset.Fields("Journal_Opportunities_Name").Value
            txtJournal_Opportunities_EntryID.Text = Database_Setting_Recordset.Fields("Journal_Opportunities_EntryID").Value
            txtJournal_Opportunities_StoreID.Enabled = Database_Setting_Recordset.Fields("Journal_Opportunities_StoreID").Value

            chkJournalDocuments.Checked = Database_Setting_Recordset.Fields("Journal_Documents_Enabled").Value
            txtJournal_Documents_Foldername.Text = Database_Setting_Recordset.Fields("Journal_Documents_Name").Value
            txtJournal_Documents_EntryID.Text = Database_Setting_Recordset.Fields("Journal_Documents_EntryID").Value
            txtJournal_Documents_StoreID.Enabled = Database_Setting_Recordset.Fields("Journal_Documents_StoreID").Value

            chkJournal_Ignore_Attachments.Checked = Database_Setting_Recordset.Fields("Journal_Ignore_Attachments").Value
            txtJournal_Attachment_Extensions_To_Ignore.Text = Database_Setting_Recordset.Fields("Journal_Ignore_Attachments_Extension").Value

        End If

        ' Runs only on success. The error path closes the recordset itself before resuming at
        ' EndSub.
        Call Close_Records(Database_Setting_Recordset)
EndSub:
        Exit Sub
Display_Err_Msg:
        MsgBox("Error on Retrieve Overall Database Settings. Error: " & Err.Description)
        Call Close_Records(Database_Setting_Recordset)
        Resume EndSub

    End Sub

    ''' <summary>
    ''' Writes one column of the settings record. Only the argument whose kind matches the column's
    ''' ADO type is stored. For example, a column of type adBoolean given ("", True, 0) receives
    ''' True. A column of any other type is left unchanged, but Update is still called.
    ''' </summary>
    Private Sub Update_Database_Settings(ByVal strFieldName As String, ByVal strNewField_Value As String, ByVal bolNewField_Value As Boolean, ByVal iNewFieldValue As Integer)
        Dim Database_Setting_Recordset As ADODB.Recordset
        On Error GoTo Display_Err_Msg

        ' Skipped while bolFirstTimeUp is set, before the flag is taken, so no flag is left set by
        ' this early exit.
        If GlobalVariables.bolFirstTimeUp Then Exit Sub

        ' bolAccessingDatabaseSettings is shared with Update_ALL_Database_Settings, and this loop
        ' polls through pause_time until the other writer clears it.
        If bolAccessingDatabaseSettings Then
            While bolAccessingDatabaseSettings
                pause_time(1)
            End While
        End If

        bolAccessingDatabaseSettings = True
        Database_Setting_Recordset = New ADODB.Recordset
        ' Unlike the loader, this opens with a server-side cursor, because the record is edited
        ' and saved in place.
        Call Open_Records("Database_Setting", CursorLocationEnum.adUseServer, "Update Database Settings", Database_Setting_Recordset)

        If Database_Setting_Recordset.RecordCount > 0 Then
            ' Fields(strFieldName) raises an error for an unknown column name, which sends control
            ' to the handler and skips the write.
            Select Case Database_Setting_Recordset.Fields(strFieldName).Type
                Case DataTypeEnum.adVarWChar
                    Database_Setting_Recordset.Fields(strFieldName).Value = strNewField_Value
                Case DataTypeEnum.adBoolean
                    Database_Setting_Recordset.Fields(strFieldName).Value = bolNewField_Value
                Case DataTypeEnum.adInteger
                    Database_Setting_Recordset.Fields(strFieldName).Value = iNewFieldValue
            End Select

            ' Update saves the change, and Requery then reloads the recordset from the database.
            Database_Setting_Recordset.Update()
            Database_Setting_Recordset.Requery()
        End If
        Call Close_Records(Database_Setting_Recordset)

' Both the normal path and the error path arrive here, so the flag is always released and later
' writers don't wait forever.
EndSub:
        bolAccessingDatabaseSettings = False
        Exit Sub

Display_Err_Msg:
        MsgBox("Error on Update_Database_Settings. Error: " & Err.Description)
        Resume EndSub

    End Sub
    ''' <summary>
    ''' Saves every settings control back into the Database_Setting record in one Update, mirroring
    ''' the fields read by Retrieve_Overall_Database_Settings. It also stores Last_UserID_Viewed,
    ''' which the loader does not read.
    ''' </summary>
    Private Sub Update_ALL_Database_Settings()
        Dim Database_Setting_Recordset As ADODB.Recordset
        On Error GoTo Display_Err_Msg

        If GlobalVariables.bolFirstTimeUp Then Exit Sub

        If bolAccessingDatabaseSettings Then
            While bolAccessingDatabaseSettings
                pause_time(1)
            End While
        End If
        ' Called after the wait and before the VBarEncrypt calls below.
        Set_Registration_And_Encryption_Variables(29)

        bolAccessingDatabaseSettings = True
        Database_Setting_Recordset = New ADODB.Recordset
        Call Open_Records("Database_Setting", CursorLocationEnum.adUseServer, "Update Database Settings", Database_Setting_Recordset)

        With Database_Setting_Recordset
            If .RecordCount > 0 Then

                ' The admin username, admin password and Outlook password are encrypted here, and
                ' the loader decrypts them only when they are non-empty.
                .Fields("Username").Value = Our_License_Manager.VBarEncrypt(txtAdminUsername.Text)
                .Fields("Password").Value = Our_License_Manager.VBarEncrypt(txtAdminPassword.Text)
                .Fields("Outlook_Profile_Username").Value = txtOutlookProfileName.Text
                .Fields("Outlook_Profile_Password").Value = Our_License_Manager.VBarEncrypt(txtOutlookProfilePassword.Text)
                .Fields("Clear_Before_Update").Value = chkClearRecordBeforeUpdate.Checked
                .Fields("Ignore_Update_Date").Value = chkIgnoreUpdateDates.Checked
                .Fields("Tag_Outlook_Item").Value = chkTagOutlookItem.Checked
                .Fields("Groups_Into_Outlook_Categories").Value = chkConvertGroupsToCategories.Checked
                .Fields("Merge_Address_Fields").Value = chkMergeAddressLines.Checked
                .Fields("Add_Phone_Extension").Value = chkMergePhoneNumbers.Checked
                .Fields("Phone_Extension_To_Add").Value = txtExtensionPhone.Text
                .Fields("Add_Country_Code").Value = chkAddCountryCode.Checked
                .Fields("Country_Code").Value = txtCountryCode.Text
                .Fields("Add_Hyphen_To_Phone").Value = chkAddHiphen.Checked
                .Fields("Hyphen_To_Add").Value = txtHyphenToAdd.Text
                .Fields("Use_Company_Name").Value = chkUseCompanyName.Checked

                ' The index is saved as a number, which the loader puts back into SelectedIndex.
                .Fields("File_Contact_As").Value = ComboFileContactAs.SelectedIndex
                .Fields("File_Contact_As_String").Value = txtFileSaveAsBuild.Text

                .Fields("Convert_History").Value = chkConvertHistory.Checked

                .Fields("Ignore_Attachments_With_Extension").Value = chkIgnoreACTEmailMessages.Checked
                .Fields("Ignore_Extensions_Text").Value = txtIgnoreAttachmentList.Text

                .Fields("Convert_Attachments").Value = chkConvertAttachment.Checked
                .Fields("Convert_Notes").Value = chkConvertNotes.Checked

                .Fields("strFutureString1").Value = txtSalesHeading.Text
                .Fields("strFutureString2").Value = txtNotesHeading.Text
                .Fields("strFutureString3").Value = txtHistoryHeading.Text
                .Fields("bolFutureBoolean2").Value = chkConvertSalesOpportunities.Checked

                .Fields("Ignore_Records_With_Attachments").Value = chkIgnoreRecordsWithAttachments.Checked
                ' The text box content is assigned directly to the column, so the provider must
                ' accept the typed text for that column.
                .Fields("Max_Number_Of_History").Value = txtMaxActivities.Text

                .Fields("Add_Notes_Owner").Value = chkAdd_Notes_Owner.Checked
                .Fields("Contact_Form_To_Use").Value = txtFormToUse.Text
                .Fields("Calendar_Form_To_Use").Value = txtCalendarForm.Text
                .Fields("Task_Form_To_Use").Value = txtTaskForm.Text

                .Fields("Last_UserID_Viewed").Value = txtCurrentUserID.Text

                .Fields("bolFutureBoolean1").Value = chkTransferSecondaryContacts.Checked

                .Fields("Journal_Notes_Enabled").Value = chkJournalNotes.Checked
                .Fields("Journal_Notes_Name").Value = txtJournal_Notes_Foldername.Text
                .Fields("Journal_Notes_EntryID").Value = txtJournal_Notes_EntryID.Text
                ' The StoreID columns take the text boxes' Enabled state, the same value the
                ' loader puts into Enabled.
                .Fields("Journal_Notes_StoreID").Value = txtJournal_Notes_StoreID.Enabled

                .Fields("Journal_History_Enabled").Value = chkJournalHistory.Checked
                .Fields("Journal_History_Name").Value = txtJournal_History_Foldername.Text
                .Fields("Journal_History_EntryID").Value = txtJournal_History_EntryID.Text
                .Fields("Journal_History_StoreID").Value = txtJournal_History_StoreID.Enabled

                .Fields("Journal_Opportunities_Enabled").Value = chkJournalOpportunities.Checked
                .Fields("Journal_Opportunities_Name").Value = txtJournal_Opportunities_Foldername.Text
                .Fields("Journal_Opportunities_EntryID").Value = txtJournal_Opportunities_EntryID.Text
                .Fields("Journal_Opportunities_StoreID").Value = txtJournal_Opportunities_StoreID.Enabled

                .Fields("Journal_Documents_Enabled").Value = chkJournalDocuments.Checked
                .Fields("Journal_Documents_Name").Value = txtJournal_Documents_Foldername.Text
                .Fields("Journal_Documents_EntryID").Value = txtJournal_Documents_EntryID.Text
                .Fields("Journal_Documents_StoreID").Value = txtJournal_Documents_StoreID.Enabled

                .Fields("Journal_Ignore_Attachments").Value = chkJournal_Ignore_Attachments.Checked
                .Fields("Journal_Ignore_Attachments_Extension").Value = txtJournal_Attachment_Extensions_To_Ignore.Text

                ' Every column change above is saved in this single Update, followed by a Requery.
                .Update()
                .Requery()

            End If
        End With 'Database_Setting_Recordset
        Call Close_Records(Database_Setting_Recordset)

' bolDatabaseSettingsChanged is cleared on the error path too, because the handler resumes here.
EndSub:
        bolAccessingDatabaseSettings = False
        bolDatabaseSettingsChanged = False
        Exit Sub

' Reports the failure and resumes at EndSub, which releases the shared flag.
Display_Err_Msg:
        MsgBox("Error on Update_ALL_Database_Settings. Error: " & Err.Description)
        Resume EndSub

    End Sub

    ''' <summary>
    ''' Finds the Users row whose ACT_Unique_ID equals strUserID and writes one column. It uses the
    ''' same type-based choice of value as Update_Database_Settings, with its own lock flag
    ''' bolAccessingUsersDatabase.
    ''' </summary>
    Private Sub Update_User_Settings(ByVal strUserID As String, ByVal strFieldName As String, ByVal strNewField_Value As String, ByVal bolNewField_Value As Boolean, ByVal iNewFieldValue As Integer)
        Dim User_Recordset As ADODB.Recordset

        On Error GoTo Display_Err_Msg

        If GlobalVariables.bolFirstTimeUp Then Exit Sub

        ' Waits until any other user-table writer has cleared bolAccessingUsersDatabase before
        ' taking it.
        If bolAccessingUsersDatabase Then
            While bolAccessingUsersDatabase
                pause_time(1)
            End While
        End If

        bolAccessingUsersDatabase = True

        User_Recordset = New ADODB.Recordset

        ' Index and Seek work only with a server-side cursor, which is why adUseServer is passed
        ' here.
        Call Open_Records("Users", CursorLocationEnum.adUseServer, "Update Users Settings", User_Recordset)
        User_Recordset.Index = "ACT_Unique_ID"
        ' adSeekFirstEQ positions on the first row whose key equals strUserID, and leaves EOF true
        ' when no row matches.
        User_Recordset.Seek(strUserID, SeekEnum.adSeekFirstEQ)

        ' With no matching user, nothing is written and the recordset is closed.
        If Not (User_Recordset.EOF) Then
            If User_Recordset.RecordCount > 0 Then

                ' As in Update_Database_Settings, a column of a type other than adVarWChar,
                ' adBoolean or adInteger is left unchanged before Update.
                Select Case User_Recordset.Fields(strFieldName).Type
                    Case DataTypeEnum.adVarWChar
                        User_Recordset.Fields(strFieldName).Value = strNewField_Value

                    Case DataTypeEnum.adBoolean
                        User_Recordset.Fields(strFieldName).Value = bolNewField_Value

                    Case DataTypeEnum.adInteger
                        User_Recordset.Fields(strFieldName).Value = iNewFieldValue

                End Select

                User_Recordset.Update()
                User_Recordset.Requery()

            End If
        End If
        Call Close_Records(User_Recordset)

' Reached from both success and error, so the users flag is always cleared.
EndSub:
        bolAccessingUsersDatabase = False
        Exit Sub

' Closes the recordset before resuming, so a failed seek or write doesn't leave it open.
Display_Err_Msg:
        MsgBox("Error on Update_User_Settings. Error: " & Err.Description)
        Call Close_Records(User_Recordset)
        Resume EndSub

    End Sub

End Class
