' Event handlers for the main settings form: edits to most checkboxes and text boxes mark either
' the database settings or the user settings as changed, and some also enable, disable or clear
' dependent controls. TestLogin_Click checks ACT credentials, and QuickCustomMap_Click creates
' Outlook custom fields for unmapped ACT fields, records them in the Outlook_Fields table and then
' rebuilds the field map. Two picture-box handlers start Outlook, let the user pick a folder,
' check its default message class and store its name, EntryID and StoreID. The contacts picker
' also updates the Users table and assigns contacts and history table names. The state they share
' is bolFirstTimeUp, bolUserSettingsChanged, bolDatabaseSettingsChanged and the global Outlook
' application and namespace objects.
Imports Microsoft.VisualBasic.DateAndTime
Imports ADODB
Imports System.data.OleDb

Imports System.Environment
Imports ACT_To_Outlook_Pro_2007_Edition.Outlook_Modules
Imports ACT_To_Outlook_Pro_2007_Edition.Outlook_To_ACT_Transfer_Modules
Imports ACT_To_Outlook_Pro_2007_Edition.ACT_To_Outlook_Transfer_Modules
Imports ACT_To_Outlook_Pro_2007_Edition.Search_And_Find_Routines
Imports ACT_To_Outlook_Pro_2007_Edition.Filing_Routines
Imports ACT_To_Outlook_Pro_2007_Edition.General_Utilities
Imports ACT_To_Outlook_Pro_2007_Edition.ConversionRoutine
Imports ACT_To_Outlook_Pro_2007_Edition.Outlook_Transfer_Find_Records

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Tries an ACT login with the username, password and database path from the form. Any runtime
    ''' error is shown in a message box and leaves through Login_Exit, so a failed call never ends
    ''' the sub abruptly.
    ''' </summary>
    Private Sub TestLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TestLogin.Click

        Dim CurrentLogin As Login_Record


        On Error GoTo Login_Error

        CurrentLogin = ACT_Login_With_Username_And_Password(txtUsernameLogin.Text, txtACTUserPassword.Text, txtDatabase.Text)

        If CurrentLogin.bolLoginSuccess Then
            MsgBox("Login succeeded!")
            ' Credentials are copied back only when the login record reports a changed password.
            ' Writing txtUsernameLogin.Text also fires its TextChanged handler, and
            ' bolUserSettingsChanged is then set here as well, so the new values are saved either
            ' way.
            If CurrentLogin.bolLoginPasswordChanged Then
                txtUsernameLogin.Text = CurrentLogin.strUsername
                txtACTUserPassword.Text = CurrentLogin.strPassword
                bolUserSettingsChanged = True
            End If
        Else
            MsgBox("Login Failed!")
        End If

Login_Exit:
        Exit Sub

Login_Error:

        MsgBox("Failed on login test. Error: " & Err.Description)
        Resume Login_Exit

    End Sub

    Private Sub Label5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label5.Click

    End Sub

    ''' <summary>
    ''' Notes conversion is a database setting, and the notes heading box can be edited only while
    ''' conversion is on.
    ''' </summary>
    Private Sub chkConvertNotes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConvertNotes.CheckedChanged

        ' While bolFirstTimeUp is True, control changes leave the dirty flag alone; most handlers
        ' below use the same guard.
        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

        If chkConvertNotes.Checked = True Then
            txtNotesHeading.Enabled = True
        Else
            txtNotesHeading.Enabled = False
        End If


    End Sub

    Private Sub TabPage8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TabPage8.Click

    End Sub

    ''' <summary>
    ''' Converting attachments and ignoring records with attachments exclude each other. Turning
    ''' conversion on clears and locks the ignore box and unlocks the ACT e-mail options. Turning it
    ''' off does the reverse and also clears two of the e-mail options.
    ''' </summary>
    Private Sub chkConvertAttachment_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkConvertAttachment.CheckedChanged

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

        If chkConvertAttachment.Checked = True Then
            ' Unchecking here fires chkIgnoreRecordsWithAttachments_CheckedChanged, which may mark
            ' the database settings changed on its own.
            chkIgnoreRecordsWithAttachments.Checked = False
            chkIgnoreRecordsWithAttachments.Enabled = False

            chkIgnoreACTEmailMessages.Enabled = True
            chkACTEmail_ima_Convert.Enabled = True
            chkACTEmail_Attach_Email.Enabled = True
        Else
            chkIgnoreRecordsWithAttachments.Enabled = True

            chkACTEmail_ima_Convert.Enabled = False
            ' Clearing this box fires its mirror handler, which also clears
            ' chkACTEmail_Attach_Email. The explicit clear below then finds that box already
            ' unchecked.
            chkACTEmail_ima_Convert.Checked = False
            ' This box is disabled but keeps its checked state, unlike the two e-mail options
            ' around it.
            chkIgnoreACTEmailMessages.Enabled = False

            chkACTEmail_Attach_Email.Checked = False
            chkACTEmail_Attach_Email.Enabled = False
        End If

    End Sub

    Private Sub chkIgnoreRecordsWithAttachments_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIgnoreRecordsWithAttachments.CheckedChanged

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    ''' <summary>
    ''' The username is a user setting, not a database setting, so it sets the other dirty flag.
    ''' </summary>
    Private Sub txtUsernameLogin_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtUsernameLogin.TextChanged
        If Not bolFirstTimeUp Then
            bolUserSettingsChanged = True
        End If
    End Sub

    Private Sub chkTagOutlookItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTagOutlookItem.CheckedChanged
        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    Private Sub MenuItem17_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem17.Click

    End Sub

    ''' <summary>
    ''' The ignore-attachment list can be edited only while ACT e-mail messages are being ignored.
    ''' </summary>
    Private Sub chkIgnoreACTEmailMessages_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIgnoreACTEmailMessages.CheckedChanged
        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

        If chkIgnoreACTEmailMessages.Checked = True Then
            txtIgnoreAttachmentList.Enabled = True
        Else
            txtIgnoreAttachmentList.Enabled = False
        End If

    End Sub

    Private Sub ListNewOutlookFields_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles ListNewOutlookFields.SelectedIndexChanged

    End Sub

    Private Sub txtIgnoreAttachmentList_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtIgnoreAttachmentList.TextChanged
        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If
    End Sub

    ''' <summary>
    ''' For every list row with no Outlook field yet, this derives an Outlook field name and creates
    ''' the custom field when neither Outlook nor the Outlook_Fields table has it. It then writes
    ''' the name into the row and rebuilds the whole ACT field map.
    ''' </summary>
    Private Sub QuickCustomMap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles QuickCustomMap.Click

        Dim ret As Integer
        Dim rstOutlookFields As New Recordset
        On Error GoTo Failed_Filling_Out_Fields_Error
        Dim strOutlookField As String
        Dim lvItem As ListViewItem
        Dim strACTFieldToMatch As String
        Dim strMatchCriteria As String


        ' Nothing is changed unless the user answers Yes.
        ret = MsgBox("This action will create and map Outlook custom fields for all unnasigned ACT! Fields. Do you want to continue?", MsgBoxStyle.YesNo)


        If ret = MsgBoxResult.No Then
            Exit Sub
        End If

        ' A client-side cursor is used because Find is called on this recordset for each item.
        Open_Records("Outlook_Fields", CursorLocationEnum.adUseClient, "Quick Map:1", rstOutlookFields)

        For Each lvItem In ListFieldsToConvert.Items

            ' Column 2 holds the mapped Outlook field. A non-empty value means the row is already
            ' mapped and is left untouched.
            If lvItem.SubItems(2).Text.Length > 0 Then
                Continue For
            End If

            ' Address lines are skipped entirely, so they stay unmapped after a quick map.
            Select Case lvItem.SubItems(0).Text
                Case "Address 1"
                    Continue For
                Case "Address 2"
                    Continue For
                Case "Address 3"
                    Continue For
                Case "Home Address 1"
                    Continue For
                Case "Home Address 2"
                    Continue For
                Case "Home Address 3"
                    Continue For
            End Select

            strACTFieldToMatch = lvItem.SubItems(0).Text

            ' Six ACT fields map to fixed Outlook property names, such as "User 1" to "User1". All
            ' others get a derived name; for example, "Last Results" becomes "Last-Results".
            Select Case strACTFieldToMatch
                Case "Birth Date"
                    strOutlookField = "Birthday"
                Case "Salutation"
                    strOutlookField = "NickName"
                Case "User 1"
                    strOutlookField = "User1"
                Case "User 2"
                    strOutlookField = "User2"
                Case "User 3"
                    strOutlookField = "User3"
                Case "User 4"
                    strOutlookField = "User4"
                Case Else
                    strOutlookField = Convert_ACT_Field_Name_To_Outlook(strACTFieldToMatch)
            End Select


            ' When Outlook already has the field, nothing is created or recorded, but the jump
            ' still writes the name into the row.
            If Check_If_Outlook_Field_Exists(strOutlookField) = True Then
                GoTo Next_Custom_Field
            End If

            ' Find searches forward from the current row, so the cursor is rewound before each
            ' search. This is skipped when BOF is already set, as on an empty table.
            If rstOutlookFields.BOF = False Then
                rstOutlookFields.MoveFirst()
            End If


            ' The criterion compares Outlook_Field with the derived name.
            ' Search_String_Quote_Fixer builds the quoted value used in the Find expression.
            strMatchCriteria = "Outlook_Field = " & Search_String_Quote_Fixer(strOutlookField)

            rstOutlookFields.Find(strMatchCriteria, , SearchDirectionEnum.adSearchForward)

            ' After a failed Find the cursor sits at EOF, which is how a missing row is detected.
            If rstOutlookFields.EOF Then 'Record not found

                rstOutlookFields.AddNew()

                rstOutlookFields.Fields("Outlook_Field").Value = strOutlookField

                ' Column 1 holds the ACT type code: s, d and n become text, date/time and number.
                ' Any other code creates no Outlook field and sets no type, yet the row with only
                ' its name is still saved.
                Select Case lvItem.SubItems(1).Text
                    Case "s" 'ACT! field is string
                        Add_Outlook_Field(strOutlookField, olText, True)
                        rstOutlookFields.Fields("Outlook_Field_Type").Value = olText
                    Case "d" 'ACT! field is date
                        Add_Outlook_Field(strOutlookField, olDateTime, True)
                        rstOutlookFields.Fields("Outlook_Field_Type").Value = olDateTime
                    Case "n" 'ACT! field is number
                        Add_Outlook_Field(strOutlookField, olNumber, True)
                        rstOutlookFields.Fields("Outlook_Field_Type").Value = olNumber
                End Select

                ' Update commits the new row, and Requery reloads the recordset before the next
                ' item's search.
                rstOutlookFields.Update()
                rstOutlookFields.Requery()

            End If

Next_Custom_Field:
            ' The row shows the name whether the field was just created, was already in the table
            ' or already existed in Outlook.
            lvItem.SubItems(2).Text = strOutlookField

        Next

' The error handler resumes here too, so after a failure the map is still rebuilt from whatever
' rows were filled before it.
Exit_Quick_Map:
        Close_Records(rstOutlookFields)

        Update_The_Whole_ACT_Field_Map()
        Exit Sub

Failed_Filling_Out_Fields_Error:
        Close_Records(rstOutlookFields)

        MsgBox("Error on adding Outlook Field. Error: " & Err.Description)
        Resume Exit_Quick_Map

    End Sub

    ''' <summary>
    ''' Makes an ACT field name usable as an Outlook field name. It turns spaces into dashes and
    ''' removes percent, dollar, double-quote and single-quote characters; every other character
    ''' passes through. For example, "Sales $ %" becomes "Sales-$-%", then "Sales-$-", then
    ''' "Sales--". An empty name stays empty.
    ''' </summary>
    Private Function Convert_ACT_Field_Name_To_Outlook(ByVal strACTFieldToMatch As String) As String

        Dim strFieldNameToMatch As String

        strFieldNameToMatch = strACTFieldToMatch

        'Replace spaces with dashes
        strFieldNameToMatch = Replace(strFieldNameToMatch, " ", "-")

        'Get rid of percent signs
        strFieldNameToMatch = Replace(strFieldNameToMatch, "%", "")

        'Get rid of dollar signs
        strFieldNameToMatch = Replace(strFieldNameToMatch, "$", "")

        'Get rid of double quote signs
        strFieldNameToMatch = Replace(strFieldNameToMatch, Chr(34), "")

        'Get rid of single quote signs
        strFieldNameToMatch = Replace(strFieldNameToMatch, "'", "")


        Convert_ACT_Field_Name_To_Outlook = strFieldNameToMatch

    End Function

    ''' <summary>
    ''' Pending user settings are written first, so they are saved before the modal tree-format
    ''' dialog runs.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem2.Click

        If bolUserSettingsChanged = True Then
            Update_All_User_Settings()
        End If

        Dim frmTreeSelect As frmSelectTreeFormat

        frmTreeSelect = New frmSelectTreeFormat

        frmTreeSelect.ShowDialog()

    End Sub

    Private Sub TabPage7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TabPage7.Click

    End Sub

    Private Sub chkTransferSecondaryContacts_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTransferSecondaryContacts.CheckedChanged

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    ''' <summary>
    ''' The sales heading can be edited only while sales opportunity conversion is on.
    ''' </summary>
    Private Sub chkConvertSalesOpportunities_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkConvertSalesOpportunities.CheckedChanged

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

        If chkConvertSalesOpportunities.Checked = True Then
            txtSalesHeading.Enabled = True
        Else
            txtSalesHeading.Enabled = False
        End If


    End Sub

    Private Sub txtNotesHeading_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtNotesHeading.TextChanged

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    Private Sub txtSalesHeading_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSalesHeading.TextChanged

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    Private Sub txtHistoryHeading_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtHistoryHeading.TextChanged

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    Private Sub chkRenameACTEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick the Outlook e-mail folder. The sub stops early when the license is
    ''' invalid, no ACT database file exists or Outlook fails to start. The label turns red while
    ''' the picker is open and goes back to transparent on every exit after that.
    ''' </summary>
    Private Sub PictureBox6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox6.Click
        '<Pro Version Start>
        On Error GoTo Failed_Retrieving_Email_Folder

        Dim OutlookFolderEntryID As String = ""
        Dim OutlookFolderName As String
        Dim OutlookStoreIDNumber As String = ""
        Dim objOutlookFolder As Object
        Dim ret As Integer
        Dim objWindow As Object

        OutlookFolderName = ""

        If bolValidLicense = False Then
            MsgBox("License has expired. Returning to main menu...")
            Exit Sub
        End If

        If My.Computer.FileSystem.FileExists(txtDatabase.Text) = False Then
            MsgBox("You must first select a valid ACT! Database.")
            Exit Sub
        End If

        Dim bolReturnToMainMenu As Boolean

        bolReturnToMainMenu = False

        StatusBar1.Panels(0).Text = "Starting Outlook"

        If Start_Outlook(txtOutlookProfileName.Text, txtOutlookProfilePassword.Text) = False Then
            GoTo Exit_Routine
        End If

        StatusBar1.Panels(0).Text = "Select Contacts Folder"

        ' Lets the status text and red label repaint before the blocking folder picker opens.
        Application.DoEvents()

        lblOutlookEmailFolder2.BackColor = Color.Red


        objWindow = gOutlookApplication.ActiveWindow
        If Not objWindow Is Nothing Then objWindow.display()

        ' PickFolder returns Nothing when the user cancels the dialog, which leads to the
        ' clear-settings question below.
        objOutlookFolder = gOutlookNamespace.PickFolder

        StatusBar1.Panels(0).Text = ""
        ' Returns focus to the main interface once the Outlook picker closes.
        frmMainInterface.Activate()

        If objOutlookFolder Is Nothing Then
            ' Answering Yes empties the stored folder name, EntryID and StoreID; answering No
            ' leaves them as they were.
            ret = MsgBox("Do you want to clear the Outlook Email Folder settings?", MsgBoxStyle.YesNo)
            If ret = MsgBoxResult.No Then
                GoTo Exit_Routine
            Else
                Me.txtOutlookEmailFolderName.Text = ""
                Me.txtOutlookEmailEntryID.Text = ""
                Me.txtOutlookEmailStoreID.Text = ""
                GoTo Exit_Routine
            End If
        End If


        ' The folder's values are read before validation, but the form is updated only after the
        ' message-class check passes.
        OutlookFolderName = objOutlookFolder.Name
        OutlookFolderEntryID = objOutlookFolder.EntryID
        OutlookStoreIDNumber = objOutlookFolder.StoreID

        ' IPM.Note is the default message class of mail folders, so any other folder type is
        ' rejected and the settings stay unchanged.
        If objOutlookFolder.DefaultMessageClass <> "IPM.Note" Then
            MsgBox("Choose a Email Messages Folder Store")
            GoTo Exit_Routine
        End If

        txtOutlookEmailFolderName.Text = objOutlookFolder.Name
        txtOutlookEmailEntryID.Text = objOutlookFolder.EntryID
        txtOutlookEmailStoreID.Text = objOutlookFolder.StoreID

        ' Only a valid pick marks user settings as changed; a cancel or a rejected folder does
        ' not.
        bolUserSettingsChanged = True

Exit_Routine:


        lblOutlookEmailFolder2.BackColor = Color.Transparent

        Exit Sub

Failed_Retrieving_Email_Folder:

        MsgBox("Failed retrieving Outlook Email Folder. Error: " & Err.Description)

        Resume Exit_Routine

        '<Pro Version End>
    End Sub

    Private Sub chkACTEmail_StoreEmails_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    Private Sub chkACTEmail_ima_Convert_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    Private Sub chkACTEmail_ExtractEmailText_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    Private Sub Label25_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Label25.Click

    End Sub

    Private Sub chkACTEmail_ExtractEmailText_CheckedChanged_1(ByVal sender As Object, ByVal e As EventArgs) Handles chkACTEmail_ExtractEmailText.CheckedChanged
        If Not bolFirstTimeUp Then
            bolUserSettingsChanged = True
        End If
    End Sub

    ''' <summary>
    ''' This box and chkACTEmail_ima_Convert mirror each other. Setting the other box fires its
    ''' handler, which sets this one to the value it already has, so no further event fires and the
    ''' exchange stops after one round. Because of this, a user edit on either box reaches this
    ''' handler and marks user settings changed.
    ''' </summary>
    Private Sub chkACTEmail_Attach_Email_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkACTEmail_Attach_Email.CheckedChanged

        If Not bolFirstTimeUp Then
            bolUserSettingsChanged = True
        End If

        If Me.chkACTEmail_Attach_Email.Checked = True Then
            chkACTEmail_ima_Convert.Checked = True
        Else
            chkACTEmail_ima_Convert.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' This handler sets no dirty flag itself; it relies on the mirrored change reaching
    ''' chkACTEmail_Attach_Email_CheckedChanged.
    ''' </summary>
    Private Sub chkACTEmail_ima_Convert_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkACTEmail_ima_Convert.CheckedChanged

        If Me.chkACTEmail_ima_Convert.Checked = True Then
            chkACTEmail_Attach_Email.Checked = True
        Else
            chkACTEmail_Attach_Email.Checked = False
        End If


    End Sub

    ''' <summary>
    ''' Lets the user pick the Outlook contacts folder and records it in the Users table for the
    ''' current user, pairing it with a contacts table and a history table. The early exits, the red
    ''' label and the picker flow match the e-mail folder picker, but the required message class is
    ''' IPM.Contact.
    ''' </summary>
    Private Sub PictureBox3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBox3.Click

        '<Pro Version Start>
        On Error GoTo Failed_Retrieving_Contacts_Folder

        Dim OutlookContactsEntryID As String = ""
        Dim OutlookContactsName As String
        Dim OutlookContactsStoreID As String = ""

        Dim objOutlookContacts As Object
        Dim ret As Integer
        Dim objWindow As Object
        Dim bolReuseContactDB As Boolean
        Dim rstUsers As ADODB.Recordset

        Dim strContactsDB As String = ""
        Dim strCurrentUsersHistoryDB As String = ""
        Dim i As Integer

        OutlookContactsEntryID = ""
        OutlookContactsStoreID = ""
        OutlookContactsName = ""

        If bolValidLicense = False Then
            MsgBox("License has expired. Returning to main menu...")
            Exit Sub
        End If


        If My.Computer.FileSystem.FileExists(txtDatabase.Text) = False Then
            MsgBox("You must first select a valid ACT! Database.")
            Exit Sub
        End If

        bolReuseContactDB = False

        StatusBar1.Panels(0).Text = "Starting Outlook"

        If Start_Outlook(txtOutlookProfileName.Text, txtOutlookProfilePassword.Text) = False Then
            GoTo Exit_Routine
        End If

        StatusBar1.Panels(0).Text = "Select Contacts Folder"
        lblContactFolder.BackColor = Color.Red

        Application.DoEvents()

        objWindow = gOutlookApplication.ActiveWindow
        If Not objWindow Is Nothing Then objWindow.display()

        objOutlookContacts = gOutlookNamespace.PickFolder

        StatusBar1.Panels(0).Text = ""
        frmMainInterface.Activate()

        If objOutlookContacts Is Nothing Then
            ret = MsgBox("Do you want to clear the contact folder settings?", MsgBoxStyle.YesNo)
            If ret = MsgBoxResult.No Then
                GoTo Exit_Routine
            Else
                ' Clearing also resets the current user's stored folder through
                ' Reset_Activities_Folder_To_Empty, with 2 as the second argument, before the text
                ' boxes are emptied.
                Reset_Activities_Folder_To_Empty(txtCurrentUserID.Text, 2)

                txtContactFolder.Text = ""
                txtContactsEntryID.Text = ""
                txtContactsStoreID.Text = ""

                GoTo Exit_Routine
            End If
        End If

        OutlookContactsName = objOutlookContacts.Name

        OutlookContactsEntryID = objOutlookContacts.EntryID
        OutlookContactsStoreID = objOutlookContacts.StoreID

        If objOutlookContacts.DefaultMessageClass <> "IPM.Contact" Then
            MsgBox("Choose a Contact Folder Store")
            GoTo Exit_Routine
        End If

        rstUsers = New Recordset

        ' The folder name is shown here and set again after the Users table has been updated.
        txtContactFolder.Text = OutlookContactsName

        'Open multiple users

        Open_Records("Users", CursorLocationEnum.adUseServer, "Select Contact Folder: 2", rstUsers)

        With rstUsers
            If .BOF = False Then
                .MoveFirst()
            End If
            ' Scans the Users rows for one whose Contact_Folder_EntryID equals the picked folder's
            ' EntryID, skipping rows where it is null. The loop ends on the first match or at EOF.
            Do While Not .EOF
                If IsDBNull(rstUsers.Fields("Contact_Folder_EntryID").Value) = True Then
                    .MoveNext()
                ElseIf .Fields("Contact_Folder_EntryID").Value <> OutlookContactsEntryID And .EOF = 0 Then
                    .MoveNext()
                Else
                    Exit Do
                End If

            Loop

            ' Reaching here means some user row already uses this folder. Its contacts and history
            ' table names are copied to the current user's row, so both users share those tables
            ' and no data is deleted.
            If Not .EOF Then ' No empty records were found.
                strContactsDB = .Fields("User_Contacts_Database").Value
                strCurrentUsersHistoryDB = .Fields("User_History_Database").Value

                ' Seek needs an index and a server-side cursor, which is why the table was opened
                ' with adUseServer. It positions on the current user's row by ACT unique ID, and
                ' that row is changed only if it is found.
                .Index = "ACT_Unique_ID"

                .Seek(txtCurrentUserID.Text, SeekEnum.adSeekFirstEQ)

                If Not .EOF Then
                    .Fields("Contact_Folder_Name").Value = OutlookContactsName
                    .Fields("Contact_Folder_EntryID").Value = OutlookContactsEntryID
                    .Fields("Contact_Folder_StoreID").Value = OutlookContactsStoreID
                    .Fields("User_Contacts_Database").Value = strContactsDB

                    .Fields("User_History_Database").Value = strCurrentUsersHistoryDB


                    .Update()
                    .Requery()
                End If


            Else

                ' A new folder gets the first free slot from 1 to 25, where free means no row uses
                ' that SyncContacts_User name. The history table uses the same number. For
                ' example, if slots 1 and 2 are taken, slot 3 gives SyncContacts_User3 and
                ' History_List3. If all 25 are taken, both names stay empty and nothing is deleted
                ' later.
                For i = 1 To 25
                    .Index = "User_Contacts_Database"
                    .Seek("SyncContacts_User" & i, SeekEnum.adSeekFirstEQ)
                    If .EOF Then
                        strContactsDB = "SyncContacts_User" & i
                        strCurrentUsersHistoryDB = "History_List" & i
                        bolReuseContactDB = True
                        Exit For
                    End If
                Next i

                .Index = "ACT_Unique_ID"

                .Seek(txtCurrentUserID.Text, SeekEnum.adSeekFirstEQ)

                If Not .EOF Then
                    .Fields("Contact_Folder_Name").Value = OutlookContactsName
                    .Fields("Contact_Folder_EntryID").Value = OutlookContactsEntryID
                    .Fields("Contact_Folder_StoreID").Value = OutlookContactsStoreID
                    .Fields("User_Contacts_Database").Value = strContactsDB

                    .Fields("User_History_Database").Value = strCurrentUsersHistoryDB


                    .Update()
                    .Requery()
                End If

            End If

            ' On the success path the recordset is closed here; the error path closes it through
            ' Close_Records instead.
            .Close()

            txtContactFolder.Text = OutlookContactsName
            txtContactsEntryID.Text = OutlookContactsEntryID
            txtContactsStoreID.Text = OutlookContactsStoreID

            If strContactsDB Is Nothing = False Then
                ' Only a newly assigned slot has its contacts and history tables emptied, so it
                ' starts with no records. A folder shared with another user keeps its data.
                If bolReuseContactDB Then
                    Delete_All_Records_In_Recordset(strContactsDB)
                    Delete_All_Records_In_Recordset(strCurrentUsersHistoryDB)
                End If
            End If

        End With

Exit_Routine:

        ' Resets the label color on every exit, including after an error.
        lblContactFolder.BackColor = System.Drawing.Color.Empty

        Exit Sub

Failed_Retrieving_Contacts_Folder:

        MsgBox("Failed retrieving contact folder. Error: " & Err.Description)

        Close_Records(rstUsers)

        Resume Exit_Routine


        '<Pro Version End>

    End Sub

    Private Sub txtJournal_Attachment_Extensions_To_Ignore_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtJournal_Attachment_Extensions_To_Ignore.TextChanged

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

    End Sub

    ''' <summary>
    ''' Journal settings count as database settings, while the e-mail folder pick above flags user
    ''' settings.
    ''' </summary>
    Private Sub chkJournalNotes_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkJournalNotes.CheckedChanged

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If


    End Sub

    Private Sub txtJournal_Documents_EntryID_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtJournal_Documents_EntryID.TextChanged

    End Sub

    ''' <summary>
    ''' Journal folder name edits mark database settings changed only after the initial load, like
    ''' the journal checkboxes that follow.
    ''' </summary>
    Private Sub txtJournal_Notes_Foldername_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtJournal_Notes_Foldername.TextChanged

        '<Pro Version Start>

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If


        '<Pro Version End>

    End Sub

    Private Sub txtJournal_History_Foldername_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtJournal_History_Foldername.TextChanged

        '<Pro Version Start>

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If


        '<Pro Version End>

    End Sub

    Private Sub txtJournal_Opportunities_Foldername_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtJournal_Opportunities_Foldername.TextChanged

        '<Pro Version Start>

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If


        '<Pro Version End>

    End Sub

    Private Sub txtJournal_Documents_Foldername_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtJournal_Documents_Foldername.TextChanged

        '<Pro Version Start>

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If


        '<Pro Version End>

    End Sub

    Private Sub chkJournalHistory_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkJournalHistory.CheckedChanged

        '<Pro Version Start>

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If

        '<Pro Version End>


    End Sub

    Private Sub chkJournalOpportunities_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkJournalOpportunities.CheckedChanged

        '<Pro Version Start>

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If


        '<Pro Version End>


    End Sub

    Private Sub chkJournalDocuments_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkJournalDocuments.CheckedChanged

        '<Pro Version Start>

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If


        '<Pro Version End>

    End Sub

    ''' <summary>
    ''' Ignoring attachments for journal entries is also stored with the database settings.
    ''' </summary>
    Private Sub chkJournal_Ignore_Attachments_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkJournal_Ignore_Attachments.CheckedChanged

        '<Pro Version Start>

        If Not bolFirstTimeUp Then
            bolDatabaseSettingsChanged = True
        End If


        '<Pro Version End>

    End Sub

End Class
