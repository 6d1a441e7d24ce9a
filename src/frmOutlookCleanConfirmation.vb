''' <summary>
''' Confirmation form that clears Outlook folders and matching index tables for a list of users. The
''' caller sets the two public flags to pick which data is cleared. The user may press Delete to
''' drop rows from the list, then clicks Button1 to run. The run starts Outlook with the profile
''' name and password typed on the main form. For each remaining row, it uses the row's Tag to look
''' up that user's settings in User_Database_Settings. It passes folder entry and store IDs to
''' Clean_Items_From_Outlook_Folder and "Delete * from" statements to Act_On_Records, showing
''' progress both here and on the shared status form.
''' </summary>
Public Class frmOutlookCleanConfirmation
    ''' <summary>
    ''' When True, each user's contact folder plus the contact and history index tables are cleared.
    ''' </summary>
    Public bolCleanContacts As Boolean
    ''' <summary>
    ''' When True, calendar and task folders plus the activities and tasks tables are cleared. The
    ''' two flags are checked separately, so both can apply to one user.
    ''' </summary>
    Public bolCleanCalendarandTasks As Boolean

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub CloseForm_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles CloseForm.Click
        Me.Close()
    End Sub

    Private Sub ListUsersConfirmed_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListUsersConfirmed.SelectedIndexChanged

    End Sub

    Private Sub ListUsersConfirmed_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListUsersConfirmed.KeyUp
        'This routine here is for capturing the user pressing the delete key on the form.
        If e.KeyValue = Keys.Delete Then 'Delete key hit.
            'Remove the item selected in the list view.
            For i As Integer = ListUsersConfirmed.SelectedItems.Count - 1 To 0 Step -1
                ListUsersConfirmed.SelectedItems(i).Remove()
            Next

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any runtime error jumps straight to ErrorHandler. Users not yet processed are left
        ' untouched, and the status form stays open.
        On Error GoTo ErrorHandler

        Dim NextItem As Integer
        Dim ErrorLine As String = "10001"
        'Start outlook automation if not already started.
        If Start_Outlook(frmMainInterface.txtOutlookProfileName.Text, frmMainInterface.txtOutlookProfilePassword.Text) = False Then
            MsgBox("Failed to start outlook. Exiting.")
            Exit Sub

        End If
        ErrorLine = "10002"
        'Close the status screen if it's open and create a new one.
        If frmStatusFormDisplay IsNot Nothing Then frmStatusFormDisplay.Close()
        frmStatusFormDisplay = New frmStatusForm
        'Load the status form.
        frmStatusFormDisplay.Show()

        'Now go through the list of users we are processing in ACT.
        For NextItem = 0 To ListUsersConfirmed.Items.Count - 1

            'Set the status bar to the ACT User we are currently working on
            Me.StatusBar1.Panels(0).Text = "Cleaning User: " & User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strACTUsername
            'Show the same user on the status screen.
            frmStatusFormDisplay.StatusBar1.Panels(0).Text = "Cleaning User: " & User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strACTUsername
            If bolCleanContacts = True Then

                'Clean the Contact folder.
                Me.StatusBar1.Panels(1).Text = "Cleaning up Contacts."
                ' An empty entry ID only skips the Outlook folder call. The index tables below are
                ' still cleared on their own length checks. A Nothing string here raises an error
                ' and lands in ErrorHandler.
                If User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strContactFolderEntryID.Length > 0 Then
                    frmStatusFormDisplay.StatusBar1.Panels(0).Text = "Cleaning Contacts for User: " & User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strACTUsername

                    Clean_Items_From_Outlook_Folder(User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strContactFolderEntryID, User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strContactFolderStoreID, Me.StatusBar1.Panels(1).Text)

                End If
                'Cleanup the ACT Contacts Indexes
                If User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).User_Contacts_Database.Length > 0 Then
                    Me.StatusBar1.Panels(1).Text = "Cleaning up Contact Indexes."
                    frmStatusFormDisplay.StatusBar1.Panels(1).Text = "Cleaning up Contact Indexes."
                    ' The table name is joined straight onto the statement. For example, a table
                    ' named Contacts1 gives "Delete * from Contacts1", which removes every row.
                    Dim strDelete As String = "Delete * from " & User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).User_Contacts_Database
                    Act_On_Records(strDelete, "frmoutlookCleanConfirmation 1003")
                End If
                'Clean up the history index too.
                If User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).User_History_Database.Length > 0 Then
                    Me.StatusBar1.Panels(1).Text = "Cleaning up History Indexes."
                    frmStatusFormDisplay.StatusBar1.Panels(1).Text = "Cleaning up History Indexes."
                    Dim strDelete As String = "Delete * from " & User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).User_History_Database
                    Act_On_Records(strDelete, "frmoutlookCleanConfirmation 1003")
                End If
            End If

            ' This block is independent of the contacts block, so with both flags set one user
            ' gets all five stages.
            If bolCleanCalendarandTasks = True Then
                'Clean the Calendar folder.
                Me.StatusBar1.Panels(1).Text = "Cleaning up the Calendar Folder."
                If User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strMeetingsCallsFolderEntryID.Length > 0 Then
                    frmStatusFormDisplay.StatusBar1.Panels(0).Text = "Cleaning up Calendar for " & User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strACTUsername
                    Clean_Items_From_Outlook_Folder(User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strMeetingsCallsFolderEntryID, User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strMeetingsCallsFolderStoreID, Me.StatusBar1.Panels(1).Text)

                End If
                If User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strActivitiesDatabaseName.Length > 0 Then
                    Me.StatusBar1.Panels(1).Text = "Cleaning up Calendar Index."
                    frmStatusFormDisplay.StatusBar1.Panels(1).Text = "Cleaning Up Calendar Index."
                    Dim strDelete As String = "Delete * from " & User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strActivitiesDatabaseName
                    Act_On_Records(strDelete, "frmoutlookClean 4")

                End If
                'Clean the Tasks folder.
                Me.StatusBar1.Panels(1).Text = "Cleaning up the Tasks Folder."
                If User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strTasksFolderEntryID.Length > 0 Then
                    frmStatusFormDisplay.StatusBar1.Panels(0).Text = "Cleaning up Tasks for " & User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strACTUsername
                    Clean_Items_From_Outlook_Folder(User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strTasksFolderEntryID, User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strTasksFolderStoreID, Me.StatusBar1.Panels(1).Text)

                End If
                If User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strTasksDatabaseName.Length > 0 Then
                    'Cleanup the ACT Task Index.
                    Me.StatusBar1.Panels(1).Text = "Cleaning up Todo's Indexes."
                    frmStatusFormDisplay.StatusBar1.Panels(1).Text = "Cleaning Tasks Index."
                    Dim strDelete As String = "Delete * from " & User_Database_Settings(ListUsersConfirmed.Items(NextItem).Tag).strTasksDatabaseName
                    Act_On_Records(strDelete, "frmoutlookClean 5")

                End If

            End If
            ' This resets only this form's status bar after each user. The status form keeps the
            ' last detailed message until the loop ends.
            ErrorLine = "10012"
            Me.StatusBar1.Panels(0).Text = "Cleaning Done"
            Me.StatusBar1.Panels(1).Text = ""

        Next
        'Cleaning done so update the status screen.
        frmStatusFormDisplay.StatusBar1.Panels(0).Text = "Cleaning Done"
        frmStatusFormDisplay.StatusBar1.Panels(1).Text = "Cleaning Done"
        MsgBox("Outlook Cleaning Done.")

        ' Both windows close only after the user dismisses the completion message box.
        Me.Close()
        frmStatusFormDisplay.Close()

        ' This line keeps the success path from falling through into the error message.
        Exit Sub
ErrorHandler:
        ' Err.Description reports the error that triggered the jump. Neither window is closed
        ' here.
        MsgBox("Error of Cleaning Outlook Folders. Error: " & Err.Description)
    End Sub

    Private Sub frmOutlookCleanConfirmation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
