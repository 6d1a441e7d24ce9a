Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports ACT_To_Outlook_Pro_2007_Edition

''' <summary>The other jobs of the main window, each driven as a user does.</summary>
Public Class MainWindowJobsTests
    Inherits ProgramTest

    ''' <summary>
    ''' The program runs as a separate process because opening another database ends it and starts
    ''' it again. The test clicks Browse, confirms with Yes, types the other pad's path into the
    ''' Open dialog and acknowledges OK. It then checks that the first process has exited and that a
    ''' new welcome screen appears.
    ''' </summary>
    <Test> Public Sub Browse_Opens_Another_ACT_Database_Refills_The_Users_And_Restarts()
        Dim strOther = WorkDir & "Other2007.pad"
        ' The copy renames Lee Support to Robin Field, so the refilled user list shows that the
        ' users came from the other database.
        File.WriteAllText(strOther, File.ReadAllText(PadPath).Replace("Lee Support", "Robin Field"))
        ' The home folder as the program itself stores it once the user has located the settings.
        Registry_Routines.Set_Registry_Data(7, WorkDir.TrimEnd("/"c) & "\")
        Dim program = Start_Program_Process()
        Try
            Click_Window(Wait_For_Window("Browse"))
            Click_Window(Wait_For_Window("Yes"))
            Wait_For_Window("Open")
            ' xdotool types the quoted path into the focused field of the Open dialog, 20 ms per
            ' key, and Return opens it.
            XDo("type --delay 20 """ & strOther & """")
            XDo("key Return")
            Click_Window(Wait_For_Window("OK"))
            ' The first process must end before the restarted program's welcome screen is waited
            ' for.
            Assert.IsTrue(Has_Exited(program))
            Wait_For_Window("Continue")

            ' The Database_Setting row now names the other pad.
            Assert.AreEqual(strOther, Settings_Value("Database_Setting", Nothing, Nothing, "Database"))
            Dim rstUsers As New ADODB.Recordset
            ' The Users rows are read straight from the settings database. Each user refilled from
            ' the other pad is expected with Conversion_Type 0 and Tag_Calls_Text "Call: ".
            Database_Access_Routines.Open_Records("Users", 3, "test", rstUsers)
            Dim users As New List(Of String)
            Do Until rstUsers.EOF
                users.Add(rstUsers.Fields("UserName").Value & " " & rstUsers.Fields("Conversion_Type").Value & " " & rstUsers.Fields("Tag_Calls_Text").Value)
                rstUsers.MoveNext()
            Loop
            rstUsers.Close()
            ' AreEquivalent ignores the order in which the rows come back.
            CollectionAssert.AreEquivalent({"Chris Admin 0 Call: ", "Pat Sales 0 Call: ", "Robin Field 0 Call: "}, users)
        Finally
            ' Runs even when an assertion fails, killing the first and the restarted process so
            ' none is left on the display.
            End_Program_Processes()
        End Try
    End Sub

    ''' <summary>
    ''' The settings database is moved out of WorkDir so start-up cannot find it. The queued answers
    ''' say Yes to locating it and then pick it in the file dialog.
    ''' </summary>
    <Test> Public Sub Missing_Settings_Database_Is_Located_At_Start()
        Dim strFolder = WorkDir & "located/"
        Directory.CreateDirectory(strFolder)
        File.Move(WorkDir & "a2o2007ConvertionData.mdb", strFolder & "a2o2007ConvertionData.mdb")
        Answers.Enqueue("Yes")
        Answers.Enqueue(Open_File(strFolder & "a2o2007ConvertionData.mdb"))
        Dim frm = Start_Program()

        Assert.That(Dialogs(0), Does.Contain("Failed to find the Index and Settings database"))
        Assert.AreEqual(strFolder & "a2o2007ConvertionData.mdb", GlobalVariables.MainSyncDBPath)
        ' The located folder is stored ending with a backslash, which is the form
        ' Get_Application_Registry_Data gives back.
        Assert.AreEqual(WorkDir & "located\", Registry_Routines.Get_Application_Registry_Data(7))
        ' All three users from the pad are listed once the database is found.
        Assert.AreEqual(3, frm.ListUsers.Items.Count)
    End Sub

    ''' <summary>
    ''' Leaving a user saves that user's fields. This happens both by selecting another user and by
    ''' checking another user's box, which makes that user current.
    ''' </summary>
    <Test> Public Sub User_Settings_And_Checks_Are_Saved_When_Another_User_Is_Selected_And_Shown_After_Restart()
        Dim frm = Start_Program()
        Select_User("Pat Sales")
        frm.txtUsernameLogin.Text = "Pat Sales"
        frm.txtACTUserPassword.Text = "secret"
        ' Index 3 is stored as Conversion_Type 3 and is shown after restart as "Do Not Process
        ' Contacts".
        frm.ComboConversionType.SelectedIndex = 3
        frm.chkConvertAlarms.Checked = True
        frm.txtCallsTag.Text = "Phone: "
        frm.txtUserNotes.Text = "Calls on Fridays"
        ' Checking Lee Support's box makes Lee the current user, and that switch is what saves
        ' Pat's fields here.
        Check_User("Lee Support", True)
        Assert.AreEqual("Lee Support", frm.Current_User.Text)
        ' Leaving Lee now saves Lee's Enabled flag as True.
        Select_User("Pat Sales")

        Assert.AreEqual("Pat Sales", Settings_Value("Users", "UserName", "Pat Sales", "UsernameLogin"))
        Assert.AreEqual(3, Settings_Value("Users", "UserName", "Pat Sales", "Conversion_Type"))
        Assert.AreEqual("Calls on Fridays", Settings_Value("Users", "UserName", "Pat Sales", "User_Notes"))
        Assert.AreEqual(True, Settings_Value("Users", "UserName", "Lee Support", "Enabled"))
        ' A fresh Start_Program reloads the form from the settings database, so the checks below
        ' read saved values, not what is left on the form.
        frm = Start_Program()
        Assert.IsTrue(frm.ListUsers.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Lee Support").Checked)
        Select_User("Pat Sales")
        Assert.AreEqual({"Pat Sales", "secret", "Do Not Process Contacts", "Phone: ", "Calls on Fridays"}, {frm.txtUsernameLogin.Text, frm.txtACTUserPassword.Text, frm.ComboConversionType.Text, frm.txtCallsTag.Text, frm.txtUserNotes.Text})
        Assert.IsTrue(frm.chkConvertAlarms.Checked)
        ' Unchecking is saved the same way, once Lee is left by selecting Pat.
        Check_User("Lee Support", False)
        Select_User("Pat Sales")
        Assert.AreEqual(False, Settings_Value("Users", "UserName", "Lee Support", "Enabled"))
    End Sub

    ''' <summary>
    ''' The form's settings are saved only on exit, so they are changed by real clicks in a
    ''' separately run program. Each click point is measured on this in-process form relative to its
    ''' Browse button. It is then replayed relative to the other program's Browse window, which sits
    ''' at the same place in its form.
    ''' </summary>
    <Test> Public Sub Settings_Changed_On_The_Form_Are_Saved_On_Exit_And_Shown_After_Restart()
        Dim frm = Start_Program()
        ' The user's clicks, each with what is typed after it, found in this window: the program's own is laid out alike.
        Dim steps As New List(Of KeyValuePair(Of Point, String))
        ' Shows the control's tab first so its screen position is real, then stores the point's
        ' offset from BrowseForDatabase's top-left corner together with the text to type, if any.
        Dim Locate = Sub(control As Control, pt As Point, strTyped As String)
                         Show_Tab_Of(control)
                         steps.Add(New KeyValuePair(Of Point, String)(control.PointToScreen(pt) - New Size(frm.BrowseForDatabase.PointToScreen(Point.Empty)), strTyped))
                     End Sub
        ' The first Tab_Centre point is taken relative to the tab strip itself, so each click
        ' lands on that tab's header.
        Locate(frm.SSTab1, Tab_Centre(frm.SSTab1, 1), Nothing)
        Locate(frm.TabControl2, Tab_Centre(frm.TabControl2, 1), Nothing)
        Locate(frm.chkConvertGroupsToCategories, New Point(6, 8), Nothing)
        Locate(frm.TabControl2, Tab_Centre(frm.TabControl2, 2), Nothing)
        Locate(frm.chkConvertNotes, New Point(6, 8), Nothing)
        Locate(frm.TabControl2, Tab_Centre(frm.TabControl2, 3), Nothing)
        Locate(frm.txtFormToUse, New Point(10, 8), "IPM.Contact.Sales")
        Locate(frm.SSTab1, Tab_Centre(frm.SSTab1, 0), Nothing)
        Dim rectPat = frm.ListUsers.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Pat Sales").Bounds
        Locate(frm.ListUsers, New Point(rectPat.Left + 8, rectPat.Top + rectPat.Height \ 2), Nothing)
        Locate(frm.TabControl1, Tab_Centre(frm.TabControl1, 4), Nothing)
        Locate(frm.txtUserNotes, New Point(10, 8), "Calls on Fridays")
        ' These two points are relative to the form's client area: half a menu height above its
        ' top lies on the menu bar, and half below lies on the first item of the opened menu. That
        ' click is expected to end the program, as Has_Exited checks below.
        Locate(frm, New Point(16, -SystemInformation.MenuHeight \ 2), Nothing)
        Locate(frm, New Point(26, SystemInformation.MenuHeight \ 2), Nothing)
        ' The in-process form is hidden and its messages handled, so only the other program's
        ' windows are visible when Wait_For_Window searches by name.
        frm.Hide()
        Application.DoEvents()

        Dim program = Start_Program_Process()
        Try
            Dim strBrowse = Wait_For_Window("Browse")
            For Each kvStep In steps
                Click_Window(strBrowse, kvStep.Key)
                ' ctrl+a selects the box's old text so the typed value replaces it.
                If kvStep.Value IsNot Nothing Then XDo("key ctrl+a") : XDo("type """ & kvStep.Value & """")
            Next
            Assert.IsTrue(Has_Exited(program))
        Finally
            End_Program_Processes()
        End Try

        ' An in-process restart reads back what the separate program saved on exit.
        frm = Start_Program()
        Assert.AreEqual({True, True}, {frm.chkConvertGroupsToCategories.Checked, frm.chkConvertNotes.Checked})
        Assert.AreEqual("IPM.Contact.Sales", frm.txtFormToUse.Text)
        Assert.IsTrue(frm.ListUsers.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Pat Sales").Checked)
        Select_User("Pat Sales")
        Assert.AreEqual("Calls on Fridays", frm.txtUserNotes.Text)
    End Sub

    ''' <summary>
    ''' Covers three cases. A right password logs in directly. A wrong one opens frmValidateUser,
    ''' whose answer with the right password succeeds and is copied back into the password box. A
    ''' second wrong password fails.
    ''' </summary>
    <Test> Public Sub Test_Login_With_Right_And_Wrong_Password()
        Dim frm = Start_Program()
        Select_User("Lee Support")
        Show_Tab_Of(frm.TestLogin)
        frm.txtUsernameLogin.Text = "Lee Support"
        frm.txtACTUserPassword.Text = "support"
        frm.TestLogin.PerformClick()
        Assert.That(Dialogs.Last, Does.EndWith("Login succeeded!"))

        ' Dialogs is cleared so that index 0 is the first dialog of the next click.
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
        ' Dialogs(1) is the failure message shown after the frmValidateUser dialog at index 0.
        Assert.That(Dialogs(1), Does.EndWith("Failed to login to ACT! Database!"))
        Assert.That(Dialogs.Last, Does.EndWith("Login Failed!"))
    End Sub

    <Test> Public Sub Select_Group_Lists_The_Group_Tree_And_Sets_The_Users_Filter()
        Dim frm = Start_Program()
        Select_User("Pat Sales")
        Show_Tab_Of(frm.ComboConversionType)
        ' Conversion type index 2 is saved as Conversion_Type 2, together with the chosen group's
        ' name and ID.
        frm.ComboConversionType.SelectedIndex = 2
        frm.SelectGroup.PerformClick()
        ' The group form is still open after the click, so it is found among the open forms;
        ' Single fails if none or several are open.
        Dim frmGroups = Application.OpenForms.OfType(Of frmSelectGroup).Single()

        ' Each top-level node is written as its text followed by its children's texts in
        ' parentheses, one level deep.
        Dim tree = frmGroups.TreeViewGroup.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text & "(" & String.Join(",", n.Nodes.Cast(Of TreeNode).Select(Function(c) c.Text)) & ")")
        Assert.AreEqual({"Customers(Key Accounts,Prospects)", "Suppliers(Local Suppliers)"}, tree.ToArray())
        ' Nodes(0).Nodes(1) is Prospects under Customers, as the expected tree above orders them.
        frmGroups.TreeViewGroup.SelectedNode = frmGroups.TreeViewGroup.Nodes(0).Nodes(1)
        frmGroups.SelectGroup.PerformClick()
        ' Selecting another user saves Pat's group name, group ID and conversion type.
        Select_User("Lee Support")
        Assert.AreEqual("Prospects", Settings_Value("Users", "UserName", "Pat Sales", "Conversion_Group_Name"))
        Assert.AreEqual("a0000000-0000-4000-8000-000000000003", Settings_Value("Users", "UserName", "Pat Sales", "Conversion_Group_ID"))
        Assert.AreEqual(2, Settings_Value("Users", "UserName", "Pat Sales", "Conversion_Type"))
    End Sub

    ''' <summary>Groups two and three levels deep are listed under their parents; a database
    ''' without groups lists none.</summary>
    <Test> Public Sub Select_Group_Lists_Deeper_Subgroups_And_An_Empty_Group_List(<Values(True, False)> bolGroups As Boolean)
        ' North's parent is the ID the previous test stores for Prospects, and Lakes's parent is
        ' North, giving groups two and three levels deep.
        Dim strGroups = "<group id='a0000000-0000-4000-8000-000000000006' name='North' parent='a0000000-0000-4000-8000-000000000003' />" &
                        "<group id='a0000000-0000-4000-8000-000000000007' name='Lakes' parent='a0000000-0000-4000-8000-000000000006' />"
        Dim strPad = File.ReadAllText(PadPath)
        If bolGroups Then
            File.WriteAllText(PadPath, strPad.Replace("</groups>", strGroups & "</groups>"))
        Else
            ' Singleline lets .* run across line breaks, so everything between the two tags is
            ' removed.
            File.WriteAllText(PadPath, System.Text.RegularExpressions.Regex.Replace(strPad, "<groups>.*</groups>", "<groups></groups>", System.Text.RegularExpressions.RegexOptions.Singleline))
        End If
        Dim frm = Start_Program()
        Select_User("Pat Sales")
        Show_Tab_Of(frm.ComboConversionType)
        frm.ComboConversionType.SelectedIndex = 2
        frm.SelectGroup.PerformClick()

        Dim tree = Application.OpenForms.OfType(Of frmSelectGroup).Single().TreeViewGroup
        If bolGroups Then
            Dim nodProspects = tree.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Prospects")
            Assert.AreEqual("North", nodProspects.Nodes.Cast(Of TreeNode).Single().Text)
            Assert.AreEqual("Lakes", nodProspects.Nodes(0).Nodes.Cast(Of TreeNode).Single().Text)
        Else
            Assert.AreEqual(0, tree.Nodes.Count)
        End If
        ' In both cases, the status list must hold no group selection error.
        Dim lstErrors = GlobalVariables.frmStatusFormDisplay.listErrorWarnings.Items.Cast(Of ListViewItem).Select(Function(i) i.Text)
        Assert.That(lstErrors, Has.None.Contains("Error on selection of groups"))
    End Sub

    ''' <summary>
    ''' Each picker stores the chosen folder's name and the names of its sync tables. The contact
    ''' table names are the same for both users here.
    ''' </summary>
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
        ' The only dialogs are those naming frmWelcomeScreen, so no picker refused or failed.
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
        ' The text after the first ": " of each refusal names the kind of folder that picker
        ' takes. The Contacts folder saved before stays in place.
        Assert.AreEqual({"Choose a Contact Folder Store", "Choose an Calendar Folder Only", "Choose a Tasks Folder Only"}, Dialogs.Select(Function(d) d.Substring(d.IndexOf(": ") + 2)).ToArray())
        Assert.AreEqual("Contacts", Settings_Value("Users", "UserName", "Pat Sales", "Contact_Folder_Name"))

        Dialogs.Clear()
        ' Cancel on the contact picker, answered Yes, clears its folder, its table and the box.
        ' Answered No on the calendar picker, it keeps Calendar.
        Answers.Enqueue("Yes")
        Pick_Folder(frm.PictureBox1, "Cancel")
        Answers.Enqueue("No")
        Pick_Folder(frm.PictureBox2, "Cancel")
        Assert.That(Dialogs, Has.Count.EqualTo(2).And.All.Contains("Do you want to clear"))
        Assert.AreEqual({"", "", ""}, {Settings_Value("Users", "UserName", "Pat Sales", "Contact_Folder_Name"), Settings_Value("Users", "UserName", "Pat Sales", "User_Contacts_Database"), frm.txtContactFolder.Text})
        Assert.AreEqual("Calendar", Settings_Value("Users", "UserName", "Pat Sales", "Calendar_Folder_Name"))

        Dialogs.Clear()
        For Each box In {frm.txtAppointments_Folder, frm.txtTask_Folder}
            ' OnKeyUp is protected, so it is called by reflection to act as a key typed into each
            ' folder box.
            GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.A)})
            Application.DoEvents()
        Next
        Assert.That(Dialogs, Has.Count.EqualTo(2).And.All.EndsWith("You have to select a folder using the pick folder tool."))
    End Sub

    <Test> Public Sub Folder_Picker_Fails_Again_With_An_Outlook_Profile_That_Is_Not_Set_Up()
        ' With a value as the fifth argument, Settings_Value writes the Outlook profile name the
        ' program logs on with.
        Settings_Value("Database_Setting", Nothing, Nothing, "Outlook_Profile_Username", "Nobody")
        Dim frm = Start_Program()
        GlobalVariables.bolValidLicense = True
        GlobalVariables.gOutlookApplication = Nothing ' no Outlook started yet, as in a program just started
        Select_User("Pat Sales")
        Pick_Folder(frm.PictureBox1, "Personal Folders\Contacts")
        ' The picker is clicked twice, and the logon error must show both times, with no folder
        ' saved.
        Pick_Folder(frm.PictureBox1, "Personal Folders\Contacts")

        Assert.That(Dialogs, Has.Exactly(2).Contains("Error on logon to profile: Nobody"))
        Assert.AreEqual("", Settings_Value("Users", "UserName", "Pat Sales", "Contact_Folder_Name"))
    End Sub

    <Test> Public Sub Calendar_And_Task_Pickers_Stop_When_No_User_Is_Selected()
        ' The saved ACT! login fails, so no user is listed or selected.
        Settings_Value("Database_Setting", Nothing, Nothing, "Password", Common_GLobals.Our_License_Manager.VBarEncrypt("wrong"))
        Dim frm = Start_Program()
        GlobalVariables.bolValidLicense = True
        Dialogs.Clear()
        Pick_Folder(frm.PictureBox2, "Personal Folders\Calendar")
        Pick_Folder(frm.PictureBox4, "Personal Folders\Tasks")
        ' Both pickers stop with the message and leave their boxes empty.
        Assert.That(Dialogs, Has.Count.EqualTo(2).And.All.EndsWith("You must first select a user."))
        Assert.AreEqual({"", ""}, {frm.txtAppointments_Folder.Text, frm.txtTask_Folder.Text})
    End Sub

    <Test> Public Sub A_User_Whose_Settings_Fail_To_Load_Is_Told_Why_And_The_List_Goes_On_Working()
        Dim frm = Start_Program()
        Select_User("Pat Sales")
        ' A null Convert_Alarms makes displaying Pat fail. The error text must carry a message
        ' after "Error: ", not end there.
        Settings_Value("Users", "UserName", "Pat Sales", "Convert_Alarms", DBNull.Value)
        Dialogs.Clear()
        Select_User("Pat Sales")
        Assert.That(Dialogs, Has.Count.EqualTo(1).And.All.Contains("Error on Display User Information. Error: ").And.None.EndsWith("Error: "))
        ' The list still works after the failure: checking Lee makes Lee current.
        Check_User("Lee Support", True)
        Assert.AreEqual("Lee Support", frm.Current_User.Text)
    End Sub

    ''' <summary>
    ''' Returns the centre of the tab's header in the TabControl's own coordinates. The TabControl
    ''' is shown first so GetTabRect gives a laid-out rectangle.
    ''' </summary>
    Private Shared Function Tab_Centre(tabs As TabControl, iTab As Integer) As Point
        Show_Tab_Of(tabs)
        Dim rect = tabs.GetTabRect(iTab)
        Return New Point(rect.Left + rect.Width \ 2, rect.Top + rect.Height \ 2)
    End Function

    ''' <summary>Starts the built program from the home folder as a process of its own (its End ends only
    ''' that process) and answers its welcome screen; it is driven with xdotool on the tests' display.</summary>
    Private Function Start_Program_Process() As Process
        ' The test directory's .dll files and the program's exe are copied into WorkDir. The
        ' process thus runs from the home folder, and End_Program_Processes can find it by that
        ' path.
        For Each strFile In Directory.GetFiles(TestContext.CurrentContext.TestDirectory)
            If strFile.EndsWith(".dll") OrElse strFile.EndsWith("Edition.exe") Then File.Copy(strFile, WorkDir & Path.GetFileName(strFile), True)
        Next
        ' Runs under mono with the path quoted. UseShellExecute False starts the process directly.
        Start_Program_Process = Process.Start(New ProcessStartInfo("mono", """" & WorkDir & "ACT-To-Outlook-Professional-2007-Edition.exe""") With {.UseShellExecute = False})
        ' Waits for the welcome screen, focuses the program's window and presses Return, then
        ' waits for the main form's Browse button and pauses 3 seconds.
        Wait_For_Window("Continue")
        XDo("windowfocus " & Wait_For_Window("ACT-To-Outlook Professional 2007 Edition"))
        XDo("key Return")
        Wait_For_Window("Browse")
        Pause(3000)
    End Function

    ''' <summary>Ends every program process started from the home folder (the first and any restarted one).</summary>
    Private Sub End_Program_Processes()
        ' Each numbered directory in /proc has a cmdline file holding one process's command.
        ' Processes whose command contains both WorkDir and ACT-To-Outlook are killed. Entries
        ' that are not processes, or processes that end meanwhile, throw, and the empty Catch
        ' skips them.
        For Each strProc In Directory.GetDirectories("/proc")
            Try
                Dim strCommand = File.ReadAllText(strProc & "/cmdline")
                If strCommand.Contains(WorkDir) AndAlso strCommand.Contains("ACT-To-Outlook") Then Process.GetProcessById(CInt(Path.GetFileName(strProc))).Kill()
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Runs xdotool and waits in 20 ms steps while handling this process's messages, so the
    ''' in-process forms keep answering. Returns the trimmed standard output, which holds window IDs
    ''' for a search.
    ''' </summary>
    Private Shared Function XDo(strArguments As String) As String
        Dim xdotool = Process.Start(New ProcessStartInfo("xdotool", strArguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
        Do Until xdotool.WaitForExit(20)
            Application.DoEvents()
        Loop
        XDo = xdotool.StandardOutput.ReadToEnd().Trim()
    End Function

    ''' <summary>The first shown window of that name (a form's title, a control's text), waited for.</summary>
    Private Shared Function Wait_For_Window(strName As String) As String
        ' Tries up to 150 times, 200 ms apart, about 30 seconds plus search time. ^ and $ anchor
        ' the name so only an exact title matches, and the first of several IDs, one per line, is
        ' returned.
        For i = 1 To 150
            Dim strFound = XDo("search --onlyvisible --name ""^" & strName & "$""")
            If strFound.Length > 0 Then Return strFound.Split(CChar(vbLf))(0)
            Pause(200)
        Next
        Assert.Fail("No window """ & strName & """ was shown.")
        Return Nothing
    End Function

    Private Shared Sub Click_Window(strWindow As String, Optional pt As Point = Nothing)
        ' Point is a structure, so the Nothing default is (0,0), which IsEmpty reads as no point
        ' given; (5,5) then clicks just inside the window's corner.
        If pt.IsEmpty Then pt = New Point(5, 5)
        ' "--" ends xdotool's options, so negative offsets, such as points above or left of the
        ' Browse button, are not read as options.
        XDo("mousemove --window " & strWindow & " -- " & pt.X & " " & pt.Y & " click 1")
        Pause(700)
    End Sub

    Private Shared Function Has_Exited(program As Process) As Boolean
        ' Polls up to 100 times, 200 ms apart: about 20 seconds.
        For i = 1 To 100
            If program.HasExited Then Return True
            Pause(200)
        Next
        Return False
    End Function

    ''' <summary>Waits with this process's windows at work: a window thread left blocked upsets the test agent.</summary>
    Private Shared Sub Pause(iMilliseconds As Integer)
        ' Sleeps in 20 ms steps and handles messages after each, until the time is up.
        Dim dtUntil = Date.Now.AddMilliseconds(iMilliseconds)
        Do While Date.Now < dtUntil
            Threading.Thread.Sleep(20)
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>Checks or unchecks the user's box in the list, as a click on it does.</summary>
    Private Sub Check_User(strUserName As String, bolChecked As Boolean)
        ' Setting Checked raises the list's check events as a click would; DoEvents lets the work
        ' they queue run before the test goes on.
        Main.ListUsers.Items.Cast(Of ListViewItem).First(Function(i) i.Text = strUserName).Checked = bolChecked
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks a folder picker; the Outlook stand-in's picker answers with the folder.</summary>
    Private Shared Sub Pick_Folder(picker As PictureBox, strFolder As String)
        ' The picker reads this variable when it opens, so it must be set before the click.
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", strFolder)
        Click(picker)
    End Sub

    ''' <summary>Answers frmValidateUser with a name and a password.</summary>
    Private Shared Function Log_On_As(strName As String, strPassword As String) As Action(Of Form)
        ' The returned Action is queued in Answers and runs on the frmValidateUser form when it is
        ' shown, filling both boxes and pressing OK.
        Return Sub(f)
                   DirectCast(f, frmValidateUser).txtUsername.Text = strName
                   DirectCast(f, frmValidateUser).txtPassword.Text = strPassword
                   Find_Button(f, "OK").PerformClick()
               End Sub
    End Function

    ''' <summary>Answers a file dialog: types the file name and presses Open.</summary>
    Private Shared Function Open_File(strPath As String) As Action(Of Form)
        Return Sub(f)
                   ' The path goes into whichever control has focus in the dialog, its file name
                   ' box.
                   f.ActiveControl.Text = strPath
                   Find_Button(f, "Open").PerformClick()
               End Sub
    End Function
End Class
