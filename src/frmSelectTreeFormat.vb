' Lets the user pick one of three Outlook folder layouts, then finds or creates those folders in
' Outlook and records them against every user. The first layout has shared calendar, contacts and
' tasks folders. The second shares calendar and contacts and gives each user a task subfolder. The
' third gives each user both a calendar and a task subfolder. Load fills the three TreeViews from
' the user list on frmMainInterface, and the focus and click handlers on each tree and its label
' record the chosen layout in iSelectedTree and move the single-line border onto that pair.
' NextAction starts Outlook, asks for a parent folder, writes folder identifiers and table names
' into each Users record, and then empties the tables those records name.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class frmSelectTreeFormat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The tree currently marked as chosen. Each selection handler resets its border to Fixed3D
    ''' before replacing it, so this must never be Nothing once Load has run.
    ''' </summary>
    Dim CurrentTreeViewSelected As Windows.Forms.TreeView
    Dim CurrentTreeTextSelected As Windows.Forms.Label
    ''' <summary>
    ''' Load reassigns these three fields for every tree, so after Load they hold the top-level
    ''' nodes of TreeView_Common3. NextAction reads their Text and child nodes whichever layout is
    ''' chosen; this works because all three trees use the same top-level names and tree 3 holds the
    ''' same per-user task children as tree 2.
    ''' </summary>
    Dim ContactParent As TreeNode
    Dim CalendarParent As TreeNode
    Dim TaskParent As TreeNode
    ''' <summary>
    ''' The chosen layout: 1, 2 or 3. Load marks tree 1 visually but leaves this at 0, and it
    ''' changes only when a tree or label gets focus or a click. At 0 the Select Case in NextAction
    ''' matches nothing, so only the contact and shared database fields are written.
    ''' </summary>
    Dim iSelectedTree As Integer

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    ''' <summary>
    ''' Closes the form without touching Outlook or the Users table.
    ''' </summary>
    Private Sub CloseSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseSelection.Click
        Me.Close()
    End Sub

    Private Sub frmSelectTreeFormat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Tree 1 and Label3 start as the chosen pair, so the first selection handler has a current
        ' pair whose borders it can reset.
        CurrentTreeViewSelected = TreeView_Common1
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        CurrentTreeTextSelected = Label3
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle


        ' Tree 1 has three childless top nodes, one shared folder for each kind of item.
        CalendarParent = TreeView_Common1.Nodes.Add("Calendar")
        ContactParent = TreeView_Common1.Nodes.Add("Contacts")
        TaskParent = TreeView_Common1.Nodes.Add("Tasks")

        ' Tree 2 has shared calendar and contacts nodes, plus one task child per user.
        CalendarParent = TreeView_Common2.Nodes.Add("Calendar")
        ContactParent = TreeView_Common2.Nodes.Add("Contacts")
        TaskParent = TreeView_Common2.Nodes.Add("Tasks")

        Dim tnNodeAdded As TreeNode
        For Each lviUser As ListViewItem In frmMainInterface.ListUsers.Items
            ' SubItems(0) is the item's own text; it becomes the subfolder name in Outlook.
            tnNodeAdded = TaskParent.Nodes.Add(lviUser.SubItems(0).Text)
            ' The Tag is copied so that NextAction can match a node to a Users record through
            ' Get_Item_From_Coded_String.
            tnNodeAdded.Tag = lviUser.Tag
        Next

        TaskParent.Expand()
        CalendarParent.EnsureVisible()


        ' Tree 3 has per-user children under both calendar and tasks, while contacts stay shared.
        CalendarParent = TreeView_Common3.Nodes.Add("Calendar")
        For Each lviUser As ListViewItem In frmMainInterface.ListUsers.Items
            tnNodeAdded = CalendarParent.Nodes.Add(lviUser.SubItems(0).Text)
            tnNodeAdded.Tag = lviUser.Tag
        Next
        CalendarParent.Expand()
        ContactParent = TreeView_Common3.Nodes.Add("Contacts")
        TaskParent = TreeView_Common3.Nodes.Add("Tasks")
        For Each lviUser As ListViewItem In frmMainInterface.ListUsers.Items
            tnNodeAdded = TaskParent.Nodes.Add(lviUser.SubItems(0).Text)
            tnNodeAdded.Tag = lviUser.Tag
        Next
        TaskParent.Expand()
        CalendarParent.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Each of the six selection handlers runs the same steps for its pair. The old tree and label
    ''' lose their borders before the references are replaced, which would not happen if the order
    ''' were reversed. Tree 3 pairs with Label2, tree 2 with Label4, and tree 1 with Label3.
    ''' </summary>
    Private Sub TreeView_Common3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView_Common3.GotFocus
        iSelectedTree = 3
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        CurrentTreeViewSelected = TreeView_Common3
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.None
        CurrentTreeTextSelected = Label2
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub TreeView_Common2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView_Common2.GotFocus
        iSelectedTree = 2
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        CurrentTreeViewSelected = TreeView_Common2
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.None
        CurrentTreeTextSelected = Label4
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub TreeView_Common1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView_Common1.GotFocus
        iSelectedTree = 1
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        CurrentTreeViewSelected = TreeView_Common1
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.None
        CurrentTreeTextSelected = Label3
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    End Sub

    ''' <summary>
    ''' Runs the chosen layout against Outlook and the Users table, then closes the form on success.
    ''' </summary>
    Private Sub NextAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextAction.Click

        Dim strOutlookUser As String = ""

        ' Until this is changed, any error jumps to Create_Tree_Error, which shows the message,
        ' closes the recordset and leaves the method.
        On Error GoTo Create_Tree_Error

        Dim strUniqueGoldMineID As String = ""
        Dim strRegardingField As String = ""
        Dim strAttachmentDetails As String = ""

        Dim TaskFolderFound As Object
        Dim CalendarFolderFound As Object
        Dim ContactFolderFound As Object
        Dim UserTaskFolder As Object
        Dim UserCalendarFolder As Object
        Dim rstUsers As ADODB.Recordset


        ' Stops before Outlook is started when bolValidLicense is False.
        If Not bolValidLicense Then
            MsgBox("License has expired. Returning to main menu...")
            Exit Sub
        End If

        Dim objItem As Object
        Dim UserNumber As Integer
        Dim bolOutlookStarted As Boolean = False

        ' When Start_Outlook returns False the method leaves here without a message of its own.
        If Not Start_Outlook(frmMainInterface.txtOutlookProfileName.Text, frmMainInterface.txtOutlookProfilePassword.Text) Then
            Exit Sub
        End If

        ' Lets pending window messages run before Outlook's window is shown.
        System.Windows.Forms.Application.DoEvents()

        objItem = gOutlookApplication.ActiveWindow
        ' A window is displayed only if Outlook has an active one.
        If Not objItem Is Nothing Then  ' If it is a Explorer or not NULL
            objItem.display()
        End If

        Dim olFolder As Object
        ' PickFolder returns Nothing when the user cancels, which ends the method with nothing
        ' written.
        olFolder = gOutlookNamespace.PickFolder

        Me.BringToFront()
        If olFolder Is Nothing Then Exit Sub

        ' Folders.Item raises when no subfolder has that name. The error is cleared and the folder
        ' is created instead. After each lookup errors go to Create_Tree_Error again. 10, 9 and 13
        ' are the Outlook default folder types for contacts, calendar and tasks.
        On Error Resume Next
        ContactFolderFound = olFolder.Folders.Item(ContactParent.Text)
        If Err.Number Then
            Err.Clear()
            On Error GoTo Create_Tree_Error
            ContactFolderFound = olFolder.Folders.Add(ContactParent.Text, olFolderContacts)
        End If
        On Error Resume Next
        CalendarFolderFound = olFolder.Folders.Item(CalendarParent.Text)
        If Err.Number Then
            Err.Clear()
            On Error GoTo Create_Tree_Error
            CalendarFolderFound = olFolder.Folders.Add(CalendarParent.Text, olFolderCalendar)
        End If

        On Error Resume Next
        TaskFolderFound = olFolder.Folders.Item(TaskParent.Text)

        If Err.Number Then
            Err.Clear()
            On Error GoTo Create_Tree_Error
            TaskFolderFound = olFolder.Folders.Add(TaskParent.Text, olFolderTasks)
        End If
        On Error GoTo Create_Tree_Error

        ' Opens the Users table with a client-side cursor into rstUsers; the third argument is
        ' passed through as given.
        rstUsers = New ADODB.Recordset
        Open_Records("Users", ADODB.CursorLocationEnum.adUseClient, "Select Contact Folder: 2", rstUsers)

        ' UserNumber counts records in recordset order starting at 1. Layouts 2 and 3 use it in
        ' table names, so the third record gets "User3_Tasks".
        UserNumber = 0

        Dim CalendarFolderNode As New System.Windows.Forms.TreeNode
        Dim TaskFolderNode As New System.Windows.Forms.TreeNode
        Dim ContactFolderNode As New System.Windows.Forms.TreeNode

        With rstUsers

            If Not .BOF Then .MoveFirst()
            Do While Not .EOF
                UserNumber = UserNumber + 1

                ' Every layout gives every record the same contacts folder and the same fixed
                ' contacts and history table names.
                rstUsers.Fields("Contact_Folder_Name").Value = ContactFolderFound.Name
                rstUsers.Fields("Contact_Folder_EntryID").Value = ContactFolderFound.EntryID
                rstUsers.Fields("Contact_Folder_StoreID").Value = ContactFolderFound.StoreID
                rstUsers.Fields("User_Contacts_Database").Value = "SyncContacts_User1"
                rstUsers.Fields("User_History_Database").Value = "History_List1"

                Select Case iSelectedTree
                    ' Layout 1: all records share one calendar and one task folder, and their
                    ' table names are fixed to User1.
                    Case 1
                        rstUsers.Fields("Calendar_Folder_Name").Value = CalendarFolderFound.Name
                        rstUsers.Fields("Calendar_Folder_EntryID").Value = CalendarFolderFound.EntryID
                        rstUsers.Fields("Calendar_Folder_StoreID").Value = CalendarFolderFound.StoreID
                        rstUsers.Fields("User_Activities_Database").Value = "User1_Activities"

                        rstUsers.Fields("Todo_Folder_Name").Value = TaskFolderFound.Name
                        rstUsers.Fields("Todo_Folder_EntryID").Value = TaskFolderFound.EntryID
                        rstUsers.Fields("Todo_Folder_StoreID").Value = TaskFolderFound.StoreID
                        rstUsers.Fields("User_Tasks_Database").Value = "User1_Tasks"
                    Case 2

                        rstUsers.Fields("Calendar_Folder_Name").Value = CalendarFolderFound.Name
                        rstUsers.Fields("Calendar_Folder_EntryID").Value = CalendarFolderFound.EntryID
                        rstUsers.Fields("Calendar_Folder_StoreID").Value = CalendarFolderFound.StoreID
                        rstUsers.Fields("User_Activities_Database").Value = "User1_Activities"

                        ' Stops on the node whose Tag's second coded item equals this record's
                        ' ACT_Unique_ID, leaving TaskFolderNode on that user's node. TaskParent
                        ' here is tree 3's tasks node, whose children are the same users as tree
                        ' 2's.
                        For Each TaskFolderNode In TaskParent.Nodes
                            If Get_Item_From_Coded_String(TaskFolderNode.Tag, 2) = rstUsers.Fields("ACT_Unique_ID").Value Then Exit For
                        Next

                        On Error Resume Next
                        ' Same find-or-create pattern as the shared folders, one level down: the
                        ' user's subfolder under the shared tasks folder.
                        UserTaskFolder = TaskFolderFound.Folders.Item(TaskFolderNode.Text)
                        If Err.Number Then
                            Err.Clear()
                            On Error GoTo Create_Tree_Error
                            UserTaskFolder = TaskFolderFound.Folders.Add(TaskFolderNode.Text, olFolderTasks)
                        End If
                        On Error GoTo Create_Tree_Error

                        rstUsers.Fields("Todo_Folder_Name").Value = UserTaskFolder.Name
                        rstUsers.Fields("Todo_Folder_EntryID").Value = UserTaskFolder.EntryID
                        rstUsers.Fields("Todo_Folder_StoreID").Value = UserTaskFolder.StoreID
                        ' With per-user folders each record gets its own table name; the second
                        ' record gets "User2_Tasks".
                        rstUsers.Fields("User_Tasks_Database").Value = "User" & CStr(UserNumber) & "_Tasks"

                    Case 3

                        ' Layout 3: the calendar subfolder is matched and found or created the
                        ' same way as the task subfolder below it.
                        For Each CalendarFolderNode In CalendarParent.Nodes
                            If Get_Item_From_Coded_String(CalendarFolderNode.Tag, 2) = rstUsers.Fields("ACT_Unique_ID").Value Then Exit For
                        Next

                        On Error Resume Next
                        UserCalendarFolder = CalendarFolderFound.Folders.Item(CalendarFolderNode.Text)
                        If Err.Number Then
                            Err.Clear()
                            On Error GoTo Create_Tree_Error
                            UserCalendarFolder = CalendarFolderFound.Folders.Add(CalendarFolderNode.Text, olFolderCalendar)
                        End If
                        On Error GoTo Create_Tree_Error


                        For Each TaskFolderNode In TaskParent.Nodes
                            If Get_Item_From_Coded_String(TaskFolderNode.Tag, 2) = rstUsers.Fields("ACT_Unique_ID").Value Then Exit For
                        Next

                        On Error Resume Next
                        UserTaskFolder = TaskFolderFound.Folders.Item(TaskFolderNode.Text)
                        If Err.Number Then
                            Err.Clear()
                            On Error GoTo Create_Tree_Error
                            UserTaskFolder = TaskFolderFound.Folders.Add(TaskFolderNode.Text, olFolderTasks)
                        End If
                        On Error GoTo Create_Tree_Error

                        ' Fields are written only after both subfolders exist, so a failure while
                        ' creating either one leaves this record unwritten.
                        rstUsers.Fields("Calendar_Folder_Name").Value = UserCalendarFolder.Name
                        rstUsers.Fields("Calendar_Folder_EntryID").Value = UserCalendarFolder.EntryID
                        rstUsers.Fields("Calendar_Folder_StoreID").Value = UserCalendarFolder.StoreID
                        rstUsers.Fields("User_Activities_Database").Value = "User" & CStr(UserNumber) & "_Activities"
                        rstUsers.Fields("Todo_Folder_Name").Value = UserTaskFolder.Name
                        rstUsers.Fields("Todo_Folder_EntryID").Value = UserTaskFolder.EntryID
                        rstUsers.Fields("Todo_Folder_StoreID").Value = UserTaskFolder.StoreID
                        rstUsers.Fields("User_Tasks_Database").Value = "User" & CStr(UserNumber) & "_Tasks"

                End Select

                ' Saves this record's field changes before moving on.
                .Update()
                .MoveNext()
            Loop
            ' The second pass rewinds and empties the shared contacts and history tables once,
            ' then each record's activities and tasks tables. In layout 1 every record names
            ' User1_Activities and User1_Tasks, so the same two tables are emptied once per
            ' record.
            .MoveFirst()

            Delete_All_Records_In_Recordset("SyncContacts_User1")
            Delete_All_Records_In_Recordset("History_List1")
            Do While Not .EOF
                Delete_All_Records_In_Recordset(.Fields("User_Activities_Database").Value)
                Delete_All_Records_In_Recordset(.Fields("User_Tasks_Database").Value)
                .MoveNext()
            Loop
        End With

        ' Closed on success here; the error path closes it too.
        Close_Records(rstUsers)

        '' Make sure this is updated to force a refresh of the appropriate fields...

        frmMainInterface.Display_Selected_User(True)

        ' Brings this form back above Outlook so the success message appears over it before the
        ' form closes.
        TopMost = True
        Me.Focus()
        Me.Show()
        System.Windows.Forms.Application.DoEvents()

        MsgBox("Successfully created and mapped the folders.")
        Me.Close()

' Both the error handler and a normal fall-through end here.
Create_Tree_Exit:
        Exit Sub

' Shows Err.Description, closes the recordset, and resumes at the exit label, which also clears
' the error state.
Create_Tree_Error:
        MsgBox("Failed setup of Outlook Tree. Do it manually via the main screen. Error: " & Err.Description)
        Close_Records(rstUsers)
        Resume Create_Tree_Exit

    End Sub

    Private Sub TreeView_Common3_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Common3.AfterSelect

    End Sub

    ''' <summary>
    ''' Clicking or focusing a label selects its tree in the same way as focusing the tree itself.
    ''' </summary>
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        iSelectedTree = 3
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        CurrentTreeViewSelected = TreeView_Common3
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.None
        CurrentTreeTextSelected = Label2
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub Label2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label2.GotFocus
        iSelectedTree = 3
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        CurrentTreeViewSelected = TreeView_Common3
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.None
        CurrentTreeTextSelected = Label2
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub TreeView_Common2_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Common2.AfterSelect

    End Sub

    ''' <summary>
    ''' Label4 selects tree 2 in the same way as focusing TreeView_Common2.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        iSelectedTree = 2
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        CurrentTreeViewSelected = TreeView_Common2
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.None
        CurrentTreeTextSelected = Label4
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub Label4_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.GotFocus
        iSelectedTree = 2
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        CurrentTreeViewSelected = TreeView_Common2
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.None
        CurrentTreeTextSelected = Label4
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub Label4_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles Label4.GiveFeedback

    End Sub

    ''' <summary>
    ''' Label3 selects tree 1, the pair that Load marks visually at start-up.
    ''' </summary>
    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        iSelectedTree = 1
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        CurrentTreeViewSelected = TreeView_Common1
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.None
        CurrentTreeTextSelected = Label3
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub TreeView_Common1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_Common1.AfterSelect

    End Sub

    Private Sub Label3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label3.GotFocus
        iSelectedTree = 1
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.Fixed3D
        CurrentTreeViewSelected = TreeView_Common1
        CurrentTreeViewSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.None
        CurrentTreeTextSelected = Label3
        CurrentTreeTextSelected.BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    End Sub

    Private Sub TreeView_Common1_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeView_Common1.HandleCreated

    End Sub
End Class
