' Switches the program to a chosen ACT database and maintains the Field_Match table, which pairs
' ACT fields with target fields picked from two ListViews. UI events such as the file dialog, list
' clicks and buttons call helpers that open ADODB recordsets through Open_Records/Close_Records,
' or through a direct Jet connection on MainSyncDBPath. The form fields Current_Field_To_Convert
' and Current_Outlook_Item carry the selections, and list clicks must set both before
' AddOutlookField can write a mapping. Item Tags hold coded strings read with
' Get_Item_From_Coded_String. On ACT-field items, index 1 is the field number that keys
' Field_Match; on new-field items, index 2 is 1 for user-defined fields and 0 otherwise.
Imports ADODB
Imports ACT.FrameWork
Imports Act.FrameWork.UserFields
Imports acProcesses = ACT.FrameWork.Processes
Imports ACT.Shared.Collections
Imports AlsomeProduct = alsome54123a

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub Open_New_ACT_Database_Login_And_Set_All_Fields(ByVal strNewACTDatabase As String)
        Dim I As Integer
        Dim Login_Record As Login_Record
        Dim Data As Object
        Dim RecDb As New Recordset

        Dim strActLoginName As String = ""
        Dim strActLoginPassword As String = ""

        Try

            ' Credentials come only from ACT_Admin_Username/Password; when the username is empty,
            ' login is attempted with two empty strings.
            If ACT_Admin_Username.Length > 0 Then
                strActLoginName = ACT_Admin_Username
                strActLoginPassword = ACT_Admin_Password
            End If

            If bolDebug_Mode = True Then

                MsgBox("Open_New_ACT_Database 1")

            End If

            ' All table changes below run only when the login succeeds; on failure the method
            ' falls through to the last debug message and stored settings stay as they were.
            Login_Record = ACT_Login_With_Username_And_Password(strActLoginName, strActLoginPassword, strNewACTDatabase)

            If Login_Record.bolLoginSuccess Then

                ' Even after a successful login, the framework session must report logged on,
                ' otherwise the method leaves before any local table is touched.
                If ACTFM.IsLoggedOn = False Then
                    Exit Sub
                End If

                If bolDebug_Mode = True Then

                    MsgBox("Open_New_ACT_Database 3")

                End If

                Data = ACTFM.Contacts.GetContactsUsers(Nothing)

                ' Data is declared As Object, so Count is resolved late, at run time.
                I = Data.Count

                ' Example: with iMaxNumberOfUsers = 5 and six ACT users, the switch stops here,
                ' before the settings row or any sync table is rewritten.
                If I > iMaxNumberOfUsers Then
                    MsgBox("This database exceeds the maximum number of licenses users.")
                    Data = Nothing
                    Exit Sub
                End If

                ListUsers.Items.Clear()

                If bolDebug_Mode = True Then

                    MsgBox("Open_New_ACT_Database 4")

                End If

                Open_Records("Database_Setting", CursorLocationEnum.adUseServer, "Browse File OK: 2", RecDb)

                If bolDebug_Mode = True Then

                    MsgBox("Open_New_ACT_Database 5")

                End If

                With RecDb
                    ' Database_Setting is used as a single-row table: a row is added only when the
                    ' table is empty, otherwise the current row is overwritten.
                    If .RecordCount = 0 Then
                        .AddNew()
                    End If

                    .Fields("Database").Value = strNewACTDatabase
                    ' The stored username and password are the values returned by VBarEncrypt, not
                    ' the raw text.
                    .Fields("Username").Value = Our_License_Manager.VBarEncrypt(ACT_Admin_Username)
                    .Fields("Password").Value = Our_License_Manager.VBarEncrypt(ACT_Admin_Password)
                    .Update()
                End With

                Close_Records(RecDb)


                txtDatabase.Text = strNewACTDatabase

                If bolDebug_Mode = True Then

                    MsgBox("Open_New_ACT_Database 5")

                End If

                ' Order matters here: old user rows and per-user tables are emptied before
                ' Add_ACT_Users_To_User_Database refills Users from the new database, so no rows
                ' from the previous database remain.
                Delete_All_Records_In_Recordset("Users")

                If bolDebug_Mode = True Then

                    MsgBox("Open_New_ACT_Database 6")

                End If

                ' Per-user tables are numbered 1 through 25, and both SyncContacts_UserN and
                ' UserN_Activities are emptied for each N.
                For I = 1 To 25
                    Delete_All_Records_In_Recordset("SyncContacts_User" & I)
                    Delete_All_Records_In_Recordset("User" & I & "_Activities")
                Next

                If bolDebug_Mode = True Then

                    MsgBox("Open_New_ACT_Database 7")

                End If

                ' Field_Match is cleared because its ACT field numbers refer to the database being
                ' replaced.
                Delete_All_Records_In_Recordset("Field_Match")

                If bolDebug_Mode = True Then

                    MsgBox("Open_New_ACT_Database 8")

                End If

                Add_ACT_Users_To_User_Database()

                If bolDebug_Mode = True Then

                    MsgBox("Open_New_ACT_Database 9")

                End If

                User_Data_Retrieve_To_List()

                If bolDebug_Mode = True Then

                    MsgBox("Open_New_ACT_Database 10")

                End If

                Initialize_Database_Fields()

                If bolDebug_Mode = True Then

                    MsgBox("Open_New_ACT_Database 11")

                End If

                ' Folder settings are blanked so none from the previous database carries over.
                txtAppointments_Folder.Text = ""
                txtContactFolder.Text = ""
                txtTask_Folder.Text = ""

            End If

            If bolDebug_Mode = True Then

                MsgBox("Open_New_ACT_Database 2")

            End If

        Catch excError As Exception

            ' Errors go to the status handler; the Finally block releases RecDb on every exit
            ' path, including the early Exit Sub returns.
            LORVITEC_Status_Handling_Module("Error on Open New ACT Database Login And set all fields. Error: " & Err.Description, True)
        Finally

            Close_Records(RecDb)

        End Try

    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk

        Dim RecFM As New Recordset

        On Error GoTo L1

        If e.Cancel Then
            Exit Sub
        End If

        ' The dialog's DefaultExt picks the action. "pad" switches the ACT database and restarts
        ' the program, "mdb" moves the local sync database, and any other extension does nothing.
        Select Case OpenFileDialog1.DefaultExt
            Case "pad"
                Open_New_ACT_Database_Login_And_Set_All_Fields(OpenFileDialog1.FileName)
                MsgBox("The software now has to restart.")
                ' Backslashes are replaced with the platform directory separator before a new
                ' instance is started from Home_Directory.
                System.Diagnostics.Process.Start(Replace(Home_Directory & "\ACT-To-Outlook-Professional-2007-Edition.exe", "\", IO.Path.DirectorySeparatorChar))

                ' bolRestart is set before Me.Close so it is visible while the form closes; End
                ' then terminates the process.
                bolRestart = True
                Me.Close()
                End

            Case "mdb"
                ' Home_Directory becomes the chosen file's folder with a trailing backslash, e.g.
                ' C:\Data\Sync.mdb gives "C:\Data\". It is saved in registry slot 7, and the file
                ' path becomes MainSyncDBPath, which Update_ACT_Field_Map connects to.
                Home_Directory = My.Computer.FileSystem.GetParentPath(OpenFileDialog1.FileName) & "\"
                Call Set_Registry_Data(7, Home_Directory)
                MainSyncDBPath = OpenFileDialog1.FileName
        End Select

L0:
        Exit Sub
L1:
        ' The error is reported, and Resume L0 leaves through the normal exit.
        LORVITEC_Status_Handling_Module("Error on Open File Dialog. Error: " & Err.Description, True)
        Resume L0

    End Sub

    ''' <summary>
    ''' Appends one Users row for each ACT user contact with a non-null FullName, keyed by the
    ''' contact ID as text and filled with default options. Rows are appended, not merged, so the
    ''' table must be emptied first, as Open_New_ACT_Database_Login_And_Set_All_Fields does.
    ''' </summary>
    Private Sub Add_ACT_Users_To_User_Database()

        Dim RecFM As New Recordset

        On Error GoTo L1

        If ACTFM.IsLoggedOn = True Then

            Dim Users As ACT.FrameWork.Contacts.ContactList
            Users = ACTFM.Contacts.GetContactsUsers(Nothing)

            If Users.Count > 0 Then
                Open_Records("Users", CursorLocationEnum.adUseServer, "Add ACT users for user database: 5", RecFM)

                For Each FWContact As ACT.FrameWork.Contacts.Contact In Users
                    Dim sName, sID As String
                    If FWContact.FullName IsNot Nothing Then
                        sName = FWContact.FullName

                        With RecFM

                            .AddNew()

                            .Fields("UserName").Value = sName

                            sID = FWContact.ID.ToString()

                            .Fields("ACT_Unique_ID").Value = sID
                            .Fields("Conversion_Type").Value = 0
                            .Fields("Add_Name_To_Subject_Line").Value = True
                            .Fields("Include_Private_Activities").Value = True
                            .Fields("Add_Phone_Number_To_Activity").Value = True
                            .Fields("Add_Date_To_Subject_Line").Value = True
                            .Fields("Add_Company_Name_To_Subject_Line").Value = False
                            .Fields("Add_Owner").Value = True
                            .Fields("Convert_Private_Contacts").Value = True

                            .Fields("Convert_Todos").Value = True
                            .Fields("Convert_Calls").Value = True
                            .Fields("Convert_Meetings").Value = True
                            .Fields("Convert_Alarms").Value = False

                            .Fields("Modify_Calendar_Subject").Value = True
                            .Fields("Modify_Tasks_Subject").Value = True
                            .Fields("Exclude_MyRecord_Activity_Modifications").Value = True

                            .Fields("Tag_Calls").Value = True
                            .Fields("Tag_Calls_Text").Value = "Call: "

                            .Fields("Tag_Meetings").Value = True
                            .Fields("Tag_Meetings_Text").Value = "Mtng: "

                            .Fields("Tag_Todos").Value = True
                            .Fields("Tag_Todos_Text").Value = "Todo: "

                            .Fields("ACTEmail_Convert").Value = True
                            .Fields("ACTEmail_Attach_Email").Value = True
                            .Fields("ACTEmail_Extract_Body").Value = False
                            .Fields("ACTEmail_Store_Email").Value = False

                            .Update()
                            ' Requery after each Update refreshes the server-side recordset before
                            ' the next AddNew.
                            .Requery()

                        End With

                    End If

                Next

            End If

        End If

        Close_Records(RecFM)

L0:
        Exit Sub
L1:
        ' Users added before a failure stay in the table; the recordset is closed and the method
        ' exits through L0.
        MsgBox("Error on Add ACT Users To User Database. Error: " & Err.Description)
        Close_Records(RecFM)
        Resume L0

    End Sub

    Private Sub TabControl2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl2.SelectedIndexChanged

    End Sub

    Private Sub ACT_Field_Menu_Popup(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Current_Field_To_Convert keeps the selected ACT row for AddOutlookField and
    ''' UnsetACTFieldMatch, and only that row is drawn in the highlight colours.
    ''' </summary>
    Private Sub ListFieldsToConvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListFieldsToConvert.Click

        'Make the field darker and the text in black.
        On Error GoTo L1

        If Current_Field_To_Convert IsNot Nothing Then

            Current_Field_To_Convert.ForeColor = Color.Black
            Current_Field_To_Convert.BackColor = Color.White

        End If

        ' With nothing selected, SelectedItems(0) raises and control resumes at L0. The previous
        ' row is already un-highlighted, and Current_Field_To_Convert keeps its old item.
        Current_Field_To_Convert = ListFieldsToConvert.SelectedItems(0)

        Current_Field_To_Convert.ForeColor = Color.White
        Current_Field_To_Convert.BackColor = Color.Blue

L0:
        Exit Sub
L1:
        Resume L0

    End Sub

    Private Sub AddOutlookField_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddOutlookField.Click

        ' And evaluates both operands, which is harmless here because each only compares a
        ' reference to Nothing.
        If Current_Field_To_Convert IsNot Nothing And Current_Outlook_Item IsNot Nothing Then

            ' SubItems(1) holds the field type in both lists; a mismatch only warns, and the
            ' mapping still proceeds.
            If Current_Field_To_Convert.SubItems(1).Text <> Current_Outlook_Item.SubItems(1).Text Then
                MsgBox("Warning. The field types are different. You may have conversion innequalities.")

            End If

            ' Column 2 of the ACT row shows the mapped name. The Field_Match row keyed by the ACT
            ' field number (Tag index 1) is then inserted or updated, with the user-defined flag
            ' taken from the target item's Tag index 2.
            Current_Field_To_Convert.SubItems(2).Text = Current_Outlook_Item.SubItems(0).Text
            Update_ACT_Field_Map(Current_Field_To_Convert.Text, Get_Item_From_Coded_String(Current_Field_To_Convert.Tag, 1), Current_Outlook_Item.SubItems(0).Text, CInt(Get_Item_From_Coded_String(Current_Outlook_Item.Tag, 2)), Current_Field_To_Convert.SubItems(1).Text)

        Else
            If Current_Field_To_Convert Is Nothing Then
                MsgBox("First select an ACT! field to match with.")
            Else
                MsgBox("First select an Outlook field to match with.")
            End If
        End If

    End Sub

    Private Sub ListNewOutlookFields_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListNewOutlookFields.Click

        ' The clicked item becomes the mapping target used by AddOutlookField.
        Current_Outlook_Item = ListNewOutlookFields.SelectedItems(0)

    End Sub

    Private Sub UnsetACTFieldMatch_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnsetACTFieldMatch.Click

        ' Clears the shown mapping and deletes the Field_Match row for this ACT field number; with
        ' no ACT row selected, nothing happens.
        If Current_Field_To_Convert IsNot Nothing Then
            Current_Field_To_Convert.SubItems(2).Text = ""
            Delete_Field_Match_From_Database(Get_Item_From_Coded_String(Current_Field_To_Convert.Tag, 1))
        End If

    End Sub

    Private Sub AddProperty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddProperty.Click

        Dim frmAddUserProperty As New frmAddOutlookUserProperty
        frmAddUserProperty.Show()

    End Sub

    Private Sub RemoveProperty_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveProperty.Click

        Dim answer As Short
        Dim RecFM As New ADODB.Recordset

        Try

            ' Confirmation is asked before the selection is checked.
            answer = MsgBox("Are you sure you want to remove the selected user fields? ", MsgBoxStyle.YesNo)

            If answer = MsgBoxResult.No Then
                Exit Sub
            End If

            If ListNewOutlookFields.SelectedItems.Count = 0 Then
                MsgBox("You must select items to remove.")
                Exit Sub
            End If

            Open_Records("Outlook_Fields", CursorLocationEnum.adUseServer, "Removing Outlook Field", RecFM)

            ' ADO Seek needs a server-side cursor and a named Index, so the index is set once
            ' before the loop.
            RecFM.Index = "Outlook_Field"

            For Each item As ListViewItem In ListNewOutlookFields.SelectedItems
                ' Items whose Tag index 2 is 0 are skipped; they stay in both the table and the
                ' list.
                If Val(Get_Item_From_Coded_String(item.Tag, 2)) = 0 Then
                    Continue For
                End If

                Dim strOutlook_Field_Name As String

                With item
                    strOutlook_Field_Name = .Text

                End With

                ' searches for the record
                RecFM.Seek(strOutlook_Field_Name)
                ' test if there is a record or not
                If RecFM.EOF = False Then
                    ' deletes the record
                    RecFM.Delete()
                End If
                With ListNewOutlookFields
                    .Items.Remove(item)
                End With
            Next

            Close_Records(RecFM)

        Catch excError As Exception
            MsgBox("Error on Remove Outlook Property. Error: " & Err.Description)
            Close_Records(RecFM)
        Finally

            RecFM = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Every mapping column is blanked and Field_Match is emptied, then List_The_Field_Matches
    ''' rebuilds the display from the emptied table.
    ''' </summary>
    Private Sub ResetFieldList_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ResetFieldList.Click
        'Reset field matching list.

        Dim answer As Short
        Dim I As Integer

        answer = MsgBox("Do you want to reset the field matching to Default?", MsgBoxStyle.YesNo)

        If answer = MsgBoxResult.No Then
            Exit Sub
        End If

        For I = 0 To ListFieldsToConvert.Items.Count - 1
            ListFieldsToConvert.Items(I).SubItems(2).Text = ""
        Next

        Delete_All_Records_In_Recordset("Field_Match")
        List_The_Field_Matches()

    End Sub

    ''' <summary>
    ''' Inserts or updates the single Field_Match row for one ACT field number, over a direct Jet
    ''' connection to MainSyncDBPath rather than through Open_Records.
    ''' </summary>
    Private Sub Update_ACT_Field_Map(ByVal strACTFieldName As String, ByVal strActFieldNumber As String, ByVal strNewMap As String, ByVal OutlookUserDefined As Short, ByVal Field_Type As String)

        Dim RecFM As New ADODB.Recordset
        Dim strSearch As String

        On Error GoTo L1

        ' The field number is wrapped in double quotes with embedded quotes doubled: 12 gives =
        ' "12", and a"b gives = "a""b".
        strSearch = "Select * From Field_Match Where ((Field_Match.ACT_Field_Number) = " & Chr(34) & Replace(strActFieldNumber, Chr(34), Chr(34) & Chr(34)) & Chr(34) & ");"

        RecFM.Open(strSearch, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + MainSyncDBPath + ";Persist Security Info=False;", CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic)

        With RecFM

            ' With no match the query returns an empty set and a new row is added; otherwise the
            ' first matching row is overwritten.
            If .EOF = True Then
                .AddNew()
            End If

            .Fields("ACT_Field_Name").Value = strACTFieldName
            .Fields("ACT_Field_Number").Value = strActFieldNumber
            .Fields("Outlook_Field_Name").Value = strNewMap
            ' Any nonzero OutlookUserDefined, not only 1, stores True.
            If OutlookUserDefined = 0 Then
                .Fields("Outlook_User_Defined_Field").Value = False
            Else
                .Fields("Outlook_User_Defined_Field").Value = True
            End If
            .Fields("Outlook_Field_Name").Value = strNewMap

            .Fields("Field_Type").Value = Field_Type

            .Update()
            .Requery()

        End With

        Close_Records(RecFM)

L0:
        Exit Sub
L1:
        MsgBox("Error on Update ACT! Field Map. Error: " & Err.Description)
        Close_Records(RecFM)
        Resume L0
    End Sub

    ''' <summary>
    ''' Writes every mapped row of ListFieldsToConvert into Field_Match, using Seek on
    ''' ACT_Field_Number to update an existing row or add one. Rows with an empty mapping column are
    ''' skipped, and their existing records are left in place.
    ''' </summary>
    Private Sub Update_The_Whole_ACT_Field_Map()

        Dim item As ListViewItem
        Dim RecFM As New ADODB.Recordset

        On Error GoTo L1

        Open_Records("Field_Match", CursorLocationEnum.adUseServer, "Update ALL ACT Field Map", RecFM)

        With RecFM

            .Index = "ACT_Field_Number"

            For Each item In ListFieldsToConvert.Items

                If item.SubItems(2).Text.Length = 0 Then
                    Continue For
                End If

                ' searches for the record
                .Seek(Get_Item_From_Coded_String(item.Tag, 1))

                ' test if there is a record or not
                If .EOF = True Then
                    .AddNew()
                End If

                .Fields("ACT_Field_Name").Value = item.SubItems(0).Text
                .Fields("ACT_Field_Number").Value = Get_Item_From_Coded_String(item.Tag, 1)
                .Fields("Outlook_Field_Name").Value = item.SubItems(2).Text

                ' Unlike Update_ACT_Field_Map, the user-defined flag is found by looking up the
                ' mapped name in ListNewOutlookFields.
                If Outlook_User_Defined(item.SubItems(2).Text) = False Then
                    .Fields("Outlook_User_Defined_Field").Value = False
                Else
                    .Fields("Outlook_User_Defined_Field").Value = True
                End If
                .Fields("Field_Type").Value = item.SubItems(1).Text
                .Update()
                .Requery()

            Next

        End With

        Close_Records(RecFM)

L0:
        Exit Sub
L1:
        MsgBox("Error on Update ACT! Field Map. Error: " & Err.Description)
        Close_Records(RecFM)
        Resume L0

    End Sub

    ''' <summary>
    ''' Compares names case-insensitively against column 0, and the first match decides. The result
    ''' is True only when that item's Tag index 2 equals exactly 1, and False when the name is not
    ''' in the list.
    ''' </summary>
    Private Function Outlook_User_Defined(ByVal strOutlookFieldName As String) As Boolean
        'Determine if a field is an Outlook User Defined field.

        Dim bolReturn As Boolean = False
        Dim item As ListViewItem

        For Each item In ListNewOutlookFields.Items

            If UCase(strOutlookFieldName) = UCase(item.SubItems(0).Text) Then

                If CInt(Get_Item_From_Coded_String(item.Tag, 2)) = 1 Then
                    bolReturn = True
                Else
                    bolReturn = False
                End If

                Exit For

            End If

        Next item

        Return bolReturn

    End Function

    ''' <summary>
    ''' bolDisplayingUserInfo blocks re-entry while a display is in progress. Pending setting
    ''' changes are saved first so they are not lost, then the user is shown, and the user's Tag
    ''' index 2 value is stored in registry slot 10.
    ''' </summary>
    Public Sub Display_Selected_User(ByVal bolForceDisplay As Boolean)
        'This calls the routine to display all of the info for the selected user.

        If bolDisplayingUserInfo = True Then

            Exit Sub

        End If

        If bolUserSettingsChanged = True Then

            Update_All_User_Settings()

        End If


        bolDisplayingUserInfo = True
        Display_User_Information(Get_Item_From_Coded_String(Current_User.Tag, 2), Current_User.Text)

        Call Set_Registry_Data(10, Get_Item_From_Coded_String(Current_User.Tag, 2))

        bolDisplayingUserInfo = False

    End Sub


    Private Sub ListUsers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListUsers.Click

    End Sub

    Private Sub ListActivitiesFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Changes raised during the initial load (bolFirstTimeUp) are ignored, so only later
        ' selections mark the database settings as changed.
        If bolFirstTimeUp = True Then
            Exit Sub
        End If

        bolDatabaseSettingsChanged = True


    End Sub

End Class
