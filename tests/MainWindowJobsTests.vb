Imports System.IO
Imports System.Reflection
Imports ACT_To_Outlook_Pro_2007_Edition

''' <summary>The other jobs of the main window, each driven as a user does.</summary>
Public Class MainWindowJobsTests
    Inherits ProgramTest

    <Test> Public Sub Missing_Settings_Database_Is_Located_At_Start()
        Dim strFolder = WorkDir & "located/"
        Directory.CreateDirectory(strFolder)
        File.Move(WorkDir & "a2o2007ConvertionData.mdb", strFolder & "a2o2007ConvertionData.mdb")
        Answers.Enqueue("Yes")
        Answers.Enqueue(Open_File(strFolder & "a2o2007ConvertionData.mdb"))
        Dim frm = Start_Program()

        Assert.That(Dialogs(0), Does.Contain("Failed to find the Index and Settings database"))
        Assert.AreEqual(strFolder & "a2o2007ConvertionData.mdb", GlobalVariables.MainSyncDBPath)
        Assert.AreEqual(WorkDir & "located\", Registry_Routines.Get_Application_Registry_Data(7))
        Assert.AreEqual(3, frm.ListUsers.Items.Count)
    End Sub

    <Test> Public Sub User_Settings_And_Checks_Are_Saved_When_Another_User_Is_Selected_And_Shown_After_Restart()
        Dim frm = Start_Program()
        Select_User("Pat Sales")
        frm.txtUsernameLogin.Text = "Pat Sales"
        frm.txtACTUserPassword.Text = "secret"
        frm.ComboConversionType.SelectedIndex = 3
        frm.chkConvertAlarms.Checked = True
        frm.txtCallsTag.Text = "Phone: "
        frm.txtUserNotes.Text = "Calls on Fridays"
        Check_User("Lee Support", True)
        Assert.AreEqual("Lee Support", frm.Current_User.Text)
        Select_User("Pat Sales")

        Assert.AreEqual("Pat Sales", Settings_Value("Users", "UserName", "Pat Sales", "UsernameLogin"))
        Assert.AreEqual(3, Settings_Value("Users", "UserName", "Pat Sales", "Conversion_Type"))
        Assert.AreEqual("Calls on Fridays", Settings_Value("Users", "UserName", "Pat Sales", "User_Notes"))
        Assert.AreEqual(True, Settings_Value("Users", "UserName", "Lee Support", "Enabled"))
        frm = Start_Program()
        Assert.IsTrue(frm.ListUsers.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Lee Support").Checked)
        Select_User("Pat Sales")
        Assert.AreEqual({"Pat Sales", "secret", "Do Not Process Contacts", "Phone: ", "Calls on Fridays"}, {frm.txtUsernameLogin.Text, frm.txtACTUserPassword.Text, frm.ComboConversionType.Text, frm.txtCallsTag.Text, frm.txtUserNotes.Text})
        Assert.IsTrue(frm.chkConvertAlarms.Checked)
        Check_User("Lee Support", False)
        Select_User("Pat Sales")
        Assert.AreEqual(False, Settings_Value("Users", "UserName", "Lee Support", "Enabled"))
    End Sub

    <Test> Public Sub Test_Login_With_Right_And_Wrong_Password()
        Dim frm = Start_Program()
        Select_User("Lee Support")
        Show_Tab_Of(frm.TestLogin)
        frm.txtUsernameLogin.Text = "Lee Support"
        frm.txtACTUserPassword.Text = "support"
        frm.TestLogin.PerformClick()
        Assert.That(Dialogs.Last, Does.EndWith("Login succeeded!"))

        Dialogs.Clear()
        frm.txtACTUserPassword.Text = "wrong"
        Answers.Enqueue(Log_On_As("Lee Support", "support"))
        frm.TestLogin.PerformClick()
        Assert.AreEqual("ACT! Login: frmValidateUser", Dialogs(0))
        Assert.That(Dialogs.Last, Does.EndWith("Login succeeded!"))
        Assert.AreEqual("support", frm.txtACTUserPassword.Text)

        Dialogs.Clear()
        frm.txtACTUserPassword.Text = "wrong"
        Answers.Enqueue(Log_On_As("Lee Support", "still wrong"))
        frm.TestLogin.PerformClick()
        Assert.That(Dialogs(1), Does.EndWith("Failed to login to ACT! Database!"))
        Assert.That(Dialogs.Last, Does.EndWith("Login Failed!"))
    End Sub

    <Test> Public Sub Select_Group_Lists_The_Group_Tree_And_Sets_The_Users_Filter()
        Dim frm = Start_Program()
        Select_User("Pat Sales")
        Show_Tab_Of(frm.ComboConversionType)
        frm.ComboConversionType.SelectedIndex = 2
        frm.SelectGroup.PerformClick()
        Dim frmGroups = Application.OpenForms.OfType(Of frmSelectGroup).Single()

        Dim tree = frmGroups.TreeViewGroup.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text & "(" & String.Join(",", n.Nodes.Cast(Of TreeNode).Select(Function(c) c.Text)) & ")")
        Assert.AreEqual({"Customers(Key Accounts,Prospects)", "Suppliers(Local Suppliers)"}, tree.ToArray())
        frmGroups.TreeViewGroup.SelectedNode = frmGroups.TreeViewGroup.Nodes(0).Nodes(1)
        frmGroups.SelectGroup.PerformClick()
        Select_User("Lee Support")
        Assert.AreEqual("Prospects", Settings_Value("Users", "UserName", "Pat Sales", "Conversion_Group_Name"))
        Assert.AreEqual("a0000000-0000-4000-8000-000000000003", Settings_Value("Users", "UserName", "Pat Sales", "Conversion_Group_ID"))
        Assert.AreEqual(2, Settings_Value("Users", "UserName", "Pat Sales", "Conversion_Type"))
    End Sub

    <Test> Public Sub Folder_Pickers_Store_Folders_Of_Their_Kind_With_Their_Sync_Tables()
        Dim frm = Start_Program()
        GlobalVariables.bolValidLicense = True
        Select_User("Pat Sales")
        Pick_Folder(frm.PictureBox1, "Personal Folders\Contacts")
        Pick_Folder(frm.PictureBox2, "Personal Folders\Calendar")
        Pick_Folder(frm.PictureBox4, "Personal Folders\Tasks")
        Select_User("Lee Support")
        Pick_Folder(frm.PictureBox1, "Personal Folders\Contacts")

        For Each strUser In {"Pat Sales", "Lee Support"}
            Assert.AreEqual("Contacts", Settings_Value("Users", "UserName", strUser, "Contact_Folder_Name"))
            Assert.AreEqual("SyncContacts_User1", Settings_Value("Users", "UserName", strUser, "User_Contacts_Database"))
            Assert.AreEqual("History_List1", Settings_Value("Users", "UserName", strUser, "User_History_Database"))
        Next
        Assert.AreEqual(frm.txtContactsEntryID.Text, Settings_Value("Users", "UserName", "Pat Sales", "Contact_Folder_EntryID"))
        Assert.AreEqual("Calendar", Settings_Value("Users", "UserName", "Pat Sales", "Calendar_Folder_Name"))
        Assert.AreEqual("User1_Activities", Settings_Value("Users", "UserName", "Pat Sales", "User_Activities_Database"))
        Assert.AreEqual("Tasks", Settings_Value("Users", "UserName", "Pat Sales", "Todo_Folder_Name"))
        Assert.AreEqual("User1_Tasks", Settings_Value("Users", "UserName", "Pat Sales", "User_Tasks_Database"))
        Assert.That(Dialogs, Has.All.Contains("frmWelcomeScreen"))
    End Sub

    <Test> Public Sub Folder_Pickers_Refuse_Other_Kinds_Offer_To_Clear_On_Cancel_And_Refuse_Typing()
        Dim frm = Start_Program()
        GlobalVariables.bolValidLicense = True
        Select_User("Pat Sales")
        Pick_Folder(frm.PictureBox1, "Personal Folders\Contacts")
        Pick_Folder(frm.PictureBox2, "Personal Folders\Calendar")
        Dialogs.Clear()
        Pick_Folder(frm.PictureBox1, "Personal Folders\Tasks")
        Pick_Folder(frm.PictureBox2, "Personal Folders\Inbox")
        Pick_Folder(frm.PictureBox4, "Personal Folders\Contacts")
        Assert.AreEqual({"Choose a Contact Folder Store", "Choose an Calendar Folder Only", "Choose a Tasks Folder Only"}, Dialogs.Select(Function(d) d.Substring(d.IndexOf(": ") + 2)).ToArray())
        Assert.AreEqual("Contacts", Settings_Value("Users", "UserName", "Pat Sales", "Contact_Folder_Name"))

        Dialogs.Clear()
        Answers.Enqueue("Yes")
        Pick_Folder(frm.PictureBox1, "Cancel")
        Answers.Enqueue("No")
        Pick_Folder(frm.PictureBox2, "Cancel")
        Assert.That(Dialogs, Has.Count.EqualTo(2).And.All.Contains("Do you want to clear"))
        Assert.AreEqual({"", "", ""}, {Settings_Value("Users", "UserName", "Pat Sales", "Contact_Folder_Name"), Settings_Value("Users", "UserName", "Pat Sales", "User_Contacts_Database"), frm.txtContactFolder.Text})
        Assert.AreEqual("Calendar", Settings_Value("Users", "UserName", "Pat Sales", "Calendar_Folder_Name"))

        Dialogs.Clear()
        For Each box In {frm.txtAppointments_Folder, frm.txtTask_Folder}
            GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.A)})
            Application.DoEvents()
        Next
        Assert.That(Dialogs, Has.Count.EqualTo(2).And.All.EndsWith("You have to select a folder using the pick folder tool."))
    End Sub

    ''' <summary>Checks or unchecks the user's box in the list, as a click on it does.</summary>
    Private Sub Check_User(strUserName As String, bolChecked As Boolean)
        Main.ListUsers.Items.Cast(Of ListViewItem).First(Function(i) i.Text = strUserName).Checked = bolChecked
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a folder picker; the Outlook stand-in's picker answers with the folder.</summary>
    Private Shared Sub Pick_Folder(picker As PictureBox, strFolder As String)
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", strFolder)
        Click(picker)
    End Sub

    ''' <summary>Answers frmValidateUser with a name and a password.</summary>
    Private Shared Function Log_On_As(strName As String, strPassword As String) As Action(Of Form)
        Return Sub(f)
                   DirectCast(f, frmValidateUser).txtUsername.Text = strName
                   DirectCast(f, frmValidateUser).txtPassword.Text = strPassword
                   Find_Button(f, "OK").PerformClick()
               End Sub
    End Function

    ''' <summary>Answers a file dialog: types the file name and presses Open.</summary>
    Private Shared Function Open_File(strPath As String) As Action(Of Form)
        Return Sub(f)
                   f.ActiveControl.Text = strPath
                   Find_Button(f, "Open").PerformClick()
               End Sub
    End Function
End Class
