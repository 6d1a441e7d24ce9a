''' <summary>
''' Shows every user from the settings array in a checkbox list and sends the checked ones, with the
''' chosen clean options, to a confirmation dialog. Each row keeps its array index in Tag, so later
''' code can find the user's settings again.
''' </summary>
Public Class frmOutlookClean
    Private Sub CloseForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseForm.Click
        Close()
    End Sub
    ''' <summary>
    ''' Holds the state for the column-0 header toggle. It starts False, so the first click checks
    ''' every row and the second unchecks them.
    ''' </summary>
    Private bolChecked As Boolean
    Private Sub frmOutlookClean_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L1
        ' This must run before the loop, because the loop reads Total_User_Database_Settings and
        ' User_Database_Settings.
        Populate_User_Settings_Array_With_Folder_Info_Only()
        Dim objUsernames As ListViewItem
        For i = 0 To Total_User_Database_Settings - 1
            ' The first column has empty text so that it only shows the checkbox. The username
            ' goes in subitem 1, which CleanAllItems_Click reads.
            objUsernames = ListUsers.Items.Add("")
            objUsernames.SubItems.Add(User_Database_Settings(i).strACTUsername)
            objUsernames.Tag = i
            objUsernames.Checked = False
        Next i
L0:
        Exit Sub
L1:
        MsgBox("Error on load of frmOutlookClean. Error: " & Err.Description)
        Resume L0
    End Sub
    Private Sub CleanAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CleanAllItems.Click
        Dim frmOutlookCleanConfirm As New frmOutlookCleanConfirmation
        ' At least one of the two options must be on. Otherwise nothing opens.
        If chkCleanContacts.Checked = False And chkCleanTasks.Checked = False Then
            MsgBox("You need to have one of the options to clean a folder enabled.")
            Exit Sub
        End If

        frmOutlookCleanConfirm.bolCleanContacts = chkCleanContacts.Checked
        frmOutlookCleanConfirm.bolCleanCalendarandTasks = chkCleanTasks.Checked

        For i = 0 To ListUsers.Items.Count - 1
            If ListUsers.Items.Item(i).Checked Then
                Dim objUsernames As ListViewItem
                objUsernames = frmOutlookCleanConfirm.ListUsersConfirmed.Items.Add(ListUsers.Items.Item(i).SubItems(1).Text)
                ' This copies the array index so the confirmation form can map each name back to
                ' its settings.
                objUsernames.Tag = ListUsers.Items.Item(i).Tag
            End If
        Next i

        frmOutlookCleanConfirm.ShowDialog()
        ' This form closes after the dialog returns, whatever the user chose there.
        Close()
    End Sub
    Private Sub ListUsers_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListUsers.SelectedIndexChanged
        On Error Resume Next
        ' This clears any selection so rows never stay highlighted. On Error Resume Next covers
        ' the event firing when nothing is selected, where SelectedItems(0) would throw.
        ListUsers.SelectedItems(0).Selected = False
    End Sub

    Private Sub ListUsers_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListUsers.ColumnClick
        If e.Column <> 0 Then Exit Sub

        For Each item As ListViewItem In Me.ListUsers.Items
            If Me.bolChecked Then
                item.Checked = False
            Else
                item.Checked = True
            End If
        Next
        Me.bolChecked = Not Me.bolChecked
    End Sub
End Class
