Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq
Imports ACT_To_Outlook_Pro_2007_Edition

''' <summary>The field mapping buttons, the Tools and Registration menus and Help > About.</summary>
Public Class ToolsJobsTests
    Inherits ProgramTest

#Region "Helpers"
    ''' <summary>An Outlook store with the profiles "Outlook" and "Sales": Contacts holds Ann Berg (user
    ''' fields Region, text, and Visited, date) and Cole; Calendar and Tasks one item each; Team (Lee's
    ''' contacts) one item; Export is empty.</summary>
    Private Sub Write_Store()
        File.WriteAllText(WorkDir & "OutlookStore.xml",
            "<OutlookStore><Profile Name='Outlook' /><Profile Name='Sales' />" &
            "<Folder Name='Personal Folders' EntryID='ROOT' StoreID='S1' DefaultMessageClass='IPM.Note'>" &
            "<Folder Name='Contacts' EntryID='CONTACTS' StoreID='S1' DefaultMessageClass='IPM.Contact'>" &
            "<ContactItem EntryID='C1'><Property Name='FirstName' Value='Ann' /><Property Name='LastName' Value='Berg' />" &
            "<UserProperty Name='Region' Type='1' /><UserProperty Name='Visited' Type='5' /></ContactItem>" &
            "<ContactItem EntryID='C2'><Property Name='LastName' Value='Cole' /></ContactItem></Folder>" &
            "<Folder Name='Calendar' EntryID='CAL' StoreID='S1' DefaultMessageClass='IPM.Appointment'><ContactItem EntryID='C3' /></Folder>" &
            "<Folder Name='Tasks' EntryID='TASKS' StoreID='S1' DefaultMessageClass='IPM.Task'><ContactItem EntryID='C4' /></Folder>" &
            "<Folder Name='Team' EntryID='TEAM' StoreID='S1' DefaultMessageClass='IPM.Contact'><ContactItem EntryID='C5' /></Folder>" &
            "<Folder Name='Export' EntryID='EXPORT' StoreID='S1' DefaultMessageClass='IPM.Note' /></Folder></OutlookStore>")
    End Sub

    ''' <summary>The folder at the path under Personal Folders ("Export\Tasks") in the store file.</summary>
    Private Function Store_Folder(strPath As String) As XElement
        Dim elmFolder = XDocument.Load(WorkDir & "OutlookStore.xml").Root.Elements("Folder").First()
        For Each strName In strPath.Split("\"c)
            elmFolder = elmFolder?.Elements("Folder").FirstOrDefault(Function(e) e.@Name = strName)
        Next
        Return elmFolder
    End Function

    Private Function Field_Item(strFieldNumber As String) As ListViewItem
        Return Main.ListFieldsToConvert.Items.Cast(Of ListViewItem).First(Function(i) i.Tag = "-:::-" & strFieldNumber & "-:::-")
    End Function

    ''' <summary>The values of one column of a table of the settings database.</summary>
    Private Function Column(strTable As String, strColumn As String) As List(Of Object)
        Dim rstRecords As New ADODB.Recordset
        Column = New List(Of Object)
        Database_Access_Routines.Open_Records(strTable, 3, "test", rstRecords)
        Do Until rstRecords.EOF
            Column.Add(rstRecords.Fields(strColumn).Value)
            rstRecords.MoveNext()
        Loop
        rstRecords.Close()
    End Function

    Private Sub Add_Row(strTable As String, strKeyColumn As String)
        Dim rstRecords As New ADODB.Recordset
        Database_Access_Routines.Open_Records(strTable, 3, "test", rstRecords)
        rstRecords.AddNew()
        rstRecords.Fields(strKeyColumn).Value = "X"
        rstRecords.Update()
        rstRecords.Close()
    End Sub

    ''' <summary>An answer that uses the dialog, of type T, once funReady says so.</summary>
    Private Function Use(Of T As Form)(actUse As Action(Of T), Optional funReady As Func(Of T, Boolean) = Nothing) As Action(Of Form)
        Dim actAnswer As Action(Of Form) = Nothing
        actAnswer = Sub(f)
                        If funReady IsNot Nothing AndAlso Not funReady(DirectCast(f, T)) Then f.BeginInvoke(New MethodInvoker(Sub() actAnswer(f))) : Return
                        actUse(DirectCast(f, T))
                    End Sub
        Return actAnswer
    End Function
#End Region

#Region "Field mapping"
    <Test> Public Sub Unmapped_Field_Stays_Unmapped_After_Restart()
        Dim frm = Start_Program()
        Show_Tab_Of(frm.ListFieldsToConvert)
        Field_Item("TBL_CONTACT.BUSINESS_EMAIL").Selected = True
        Click(frm.ListFieldsToConvert)
        frm.UnsetACTFieldMatch.PerformClick()

        CollectionAssert.DoesNotContain(Column("Field_Match", "ACT_Field_Number"), "TBL_CONTACT.BUSINESS_EMAIL")
        Start_Program()
        Assert.AreEqual("", Field_Item("TBL_CONTACT.BUSINESS_EMAIL").SubItems(2).Text)
        Assert.AreEqual("FullName", Field_Item("TBL_CONTACT.FULLNAME").SubItems(2).Text)
    End Sub

    <Test> Public Sub Outlook_User_Field_Is_Checked_Added_And_Removed()
        Dim frm = Start_Program()
        Show_Tab_Of(frm.ListNewOutlookFields)
        frm.AddProperty.PerformClick()
        Dim frmAdd = Application.OpenForms.OfType(Of frmAddOutlookUserProperty).Single()
        Dialogs.Clear()
        For Each strName In {"", "Sales_Region", "hobby", "Region", "Region"}
            frmAdd.txtOutlookUserField.Text = strName
            frmAdd.CreateUserfield.PerformClick()
        Next

        Assert.That(Dialogs.Count = 4 AndAlso Dialogs(0).Contains("may not have a [, ], _, or #") AndAlso Dialogs(1).Contains("already exists") AndAlso
                    Dialogs(2).Contains("Field Region added to Outlook User fields.") AndAlso Dialogs(3).Contains("already exists"), String.Join(" | ", Dialogs))
        Assert.AreEqual({"Region"}, Column("Outlook_Fields", "Outlook_Field"))
        Assert.AreEqual(1, Settings_Value("Outlook_Fields", "Outlook_Field", "Region", "Outlook_Field_Type"))
        Dim region = frm.ListNewOutlookFields.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Region")

        frm.ListNewOutlookFields.SelectedItems.Clear()
        region.Selected = True
        Answers.Enqueue("Yes")
        frm.RemoveProperty.PerformClick()
        Assert.IsEmpty(Column("Outlook_Fields", "Outlook_Field"))
        Assert.IsFalse(frm.ListNewOutlookFields.Items.Contains(region))
    End Sub

    <Test> Public Sub Retrieve_Adds_The_User_Fields_Of_An_Outlook_Contact(<Values("Contacts", "Archive\Contacts")> strFolder As String)
        Write_Store()
        ' A second store, Archive, with a contacts folder of its own.
        File.WriteAllText(WorkDir & "OutlookStore.xml", File.ReadAllText(WorkDir & "OutlookStore.xml").Replace("</OutlookStore>",
            "<Folder Name='Archive' EntryID='ARCHIVE' StoreID='S2' DefaultMessageClass='IPM.Note'><Folder Name='Contacts' EntryID='OLD' StoreID='S2' DefaultMessageClass='IPM.Contact'>" &
            "<ContactItem EntryID='C9'><Property Name='LastName' Value='Berg' /><UserProperty Name='Region' Type='1' /><UserProperty Name='Visited' Type='5' /></ContactItem></Folder></Folder></OutlookStore>"))
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", strFolder)
        Dim frm = Start_Program()
        Show_Tab_Of(frm.ListNewOutlookFields)
        Answers.Enqueue("OK")
        ' Load lists the folder's contacts with DoEvents; the contact is picked once it is done.
        Answers.Enqueue(Use(Of frmRetrieveUserFields)(Sub(r)
                                                          r.ListNewContacts.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Berg").Selected = True
                                                          Click(r.ListNewContacts)
                                                          r.RetrieveUserFields.PerformClick()
                                                      End Sub, Function(r) r.StatusBar1.Panels(1).Text.StartsWith("Contact Folder")))
        frm.RetrieveProperty.PerformClick()

        Assert.AreEqual({1, 5}, {"Region", "Visited"}.Select(Function(s) Settings_Value("Outlook_Fields", "Outlook_Field", s, "Outlook_Field_Type")))
        Assert.AreEqual({"s", "d"}, {"Region", "Visited"}.Select(Function(s) frm.ListNewOutlookFields.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = s).SubItems(1).Text))
    End Sub

    <Test> Public Sub Quick_Custom_Map_Maps_Unmapped_Fields_And_Reset_Restores_The_Defaults()
        Dim frm = Start_Program()
        Show_Tab_Of(frm.ListFieldsToConvert)
        Answers.Enqueue("Yes")
        frm.QuickCustomMap.PerformClick()

        Assert.AreEqual({"Phone-Extension", "Birthday", "User1", ""}, {"BUSINESS_PHONE_EXT", "BIRTHDATE", "USER1", "BUSINESS_LINE2"}.Select(Function(s) Field_Item("TBL_CONTACT." & s).SubItems(2).Text))
        Assert.AreEqual(1, Settings_Value("Outlook_Fields", "Outlook_Field", "Phone-Extension", "Outlook_Field_Type"))
        Assert.AreEqual("Phone-Extension", Settings_Value("Field_Match", "ACT_Field_Number", "TBL_CONTACT.BUSINESS_PHONE_EXT", "Outlook_Field_Name"))
        Assert.IsTrue(Settings_Value("Field_Match", "ACT_Field_Number", "TBL_CONTACT.BUSINESS_PHONE_EXT", "Outlook_User_Defined_Field"))

        Answers.Enqueue("Yes")
        frm.ResetFieldList.PerformClick()
        Assert.AreEqual({"", "", "FullName"}, {"BUSINESS_PHONE_EXT", "USER1", "FULLNAME"}.Select(Function(s) Field_Item("TBL_CONTACT." & s).SubItems(2).Text))
        CollectionAssert.DoesNotContain(Column("Field_Match", "ACT_Field_Number"), "TBL_CONTACT.BUSINESS_PHONE_EXT")
        Assert.AreEqual("FullName", Settings_Value("Field_Match", "ACT_Field_Number", "TBL_CONTACT.FULLNAME", "Outlook_Field_Name"))
    End Sub
#End Region

#Region "Tools"
    <Test> Public Sub Outlook_Clean_Empties_The_Checked_Users_Folders_And_Sync_Tables()
        Write_Store()
        Dim frm = Start_Program()
        Select_User("Pat Sales")
        Select_User("Lee Support")
        For Each strSetting In {"Contact_Folder_EntryID=CONTACTS", "Calendar_Folder_EntryID=CAL", "Todo_Folder_EntryID=TASKS", "User_Contacts_Database=SyncContacts_User2",
                                "User_History_Database=History_List2", "User_Activities_Database=User2_Activities", "User_Tasks_Database=User2_Tasks"}
            Settings_Value("Users", "UserName", "Pat Sales", strSetting.Split("="c)(0), strSetting.Split("="c)(1))
        Next
        Settings_Value("Users", "UserName", "Lee Support", "Contact_Folder_EntryID", "TEAM")
        Settings_Value("Users", "UserName", "Lee Support", "User_Contacts_Database", "SyncContacts_User3")
        For Each strTable In {"SyncContacts_User2", "User2_Activities", "User2_Tasks", "SyncContacts_User3"}
            Add_Row(strTable, "ACT_Item_ID")
        Next
        Add_Row("History_List2", "ACT_Unique_ID")
        GlobalVariables.bolValidLicense = True
        Answers.Enqueue(Use(Of frmOutlookClean)(Sub(c)
                                                    c.chkCleanContacts.Checked = True
                                                    c.chkCleanTasks.Checked = True
                                                    For Each item As ListViewItem In c.ListUsers.Items
                                                        item.Checked = item.SubItems(1).Text = "Pat Sales"
                                                    Next
                                                    c.CleanAllItems.PerformClick()
                                                End Sub))
        Answers.Enqueue(Use(Of frmOutlookCleanConfirmation)(Sub(c) c.Button1.PerformClick()))
        Answers.Enqueue("OK")
        frm.MenuItem4.PerformClick()

        Assert.That(Dialogs, Has.Some.EndsWith("Outlook Cleaning Done."))
        Assert.AreEqual({0, 0, 0, 1}, {"Contacts", "Calendar", "Tasks", "Team"}.Select(Function(s) Store_Folder(s).Elements("ContactItem").Count()))
        Assert.AreEqual({0, 0, 0, 0, 1}, {"SyncContacts_User2", "History_List2", "User2_Activities", "User2_Tasks", "SyncContacts_User3"}.Select(Function(s) Column(s, If(s.StartsWith("History"), "ACT_Unique_ID", "ACT_Item_ID")).Count))
    End Sub

    <Test> Public Sub Outlook_Clean_Reports_A_User_Row_Without_A_Name_And_Lists_The_Users_Before_It()
        Dim frm = Start_Program()
        Select_User("Pat Sales")
        Select_User("Lee Support")
        Settings_Value("Users", "UserName", "Lee Support", "UserName", DBNull.Value)
        GlobalVariables.bolValidLicense = True
        Dim lstListed As New List(Of String)
        Answers.Enqueue("OK")
        Answers.Enqueue(Use(Of frmOutlookClean)(Sub(c)
                                                    lstListed.AddRange(c.ListUsers.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                                                    c.Close()
                                                End Sub))
        frm.MenuItem4.PerformClick()

        Assert.That(Dialogs, Has.Some.Contains("on Populate_User_Settings_Array_With_Folder_Info_Only"))
        CollectionAssert.IsSupersetOf(lstListed, {"Chris Admin", "Pat Sales"})
    End Sub

    <Test> Public Sub Refresh_Users_Lists_A_User_Added_To_The_ACT_Database()
        Dim frm = Start_Program()
        GlobalVariables.bolValidLicense = True
        File.WriteAllText(PadPath, File.ReadAllText(PadPath).Replace("<users>", "<users><user login='Sam New' password='' contact='d0000000-0000-4000-8000-000000000001'/>").Replace(
            "<contacts>", "<contacts><contact id='d0000000-0000-4000-8000-000000000001' recordManager='Sam New'><value field='TBL_CONTACT.FULLNAME'>Sam New</value></contact>"))
        frm.MenuItem11.PerformClick()

        Assert.That(Dialogs, Has.Some.EndsWith("User list has been refreshed."))
        Assert.AreEqual("-:::-4-:::-d0000000-0000-4000-8000-000000000001-:::-", frm.ListUsers.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Sam New").Tag)
    End Sub

    <Test> Public Sub Changed_Administration_Login_Is_The_One_Used_Afterwards()
        Dim frm = Start_Program()
        GlobalVariables.bolValidLicense = True
        Answers.Enqueue("Yes")
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                Dim frmLogin = DirectCast(f, frmValidateUser)
                                                frmLogin.txtUsername.Text = "Lee Support"
                                                frmLogin.txtPassword.Text = "support"
                                                frmLogin.OK.PerformClick()
                                            End Sub))
        frm.MenuItem12.PerformClick()
        Assert.That(Dialogs, Has.Some.EndsWith("Succeeded to re-open"))
        Assert.AreEqual("Lee Support", frm.txtAdminUsername.Text)

        ' The old admin login no longer works: the next logon of Refresh Users asks for none.
        File.WriteAllText(PadPath, File.ReadAllText(PadPath).Replace("password=""admin""", "password=""changed"""))
        Dialogs.Clear()
        frm.MenuItem11.PerformClick()
        Assert.That(Dialogs, Has.None.Contains("frmValidateUser"))
        Assert.That(Dialogs, Has.Some.EndsWith("User list has been refreshed."))
    End Sub

    <Test> Public Sub Outlook_Profile_Is_Tested_And_Saved()
        Write_Store()
        Dim frm = Start_Program()
        GlobalVariables.bolValidLicense = True
        Dim lstShown As New List(Of String)
        Answers.Enqueue(Use(Of frmEnterProfile)(Sub(p)
                                                    For Each strProfile In {"Nobody", "Sales"}
                                                        p.txtProfileName.Text = strProfile
                                                        p.Test_Profile.PerformClick()
                                                        lstShown.Add(frm.txtOutlookProfileName.Text)
                                                    Next
                                                    p.txtProfileName.Text = "Other"
                                                    p.txtProfilePassword.Text = "secret"
                                                    p.Save_Profile.PerformClick()
                                                    p.Close()
                                                End Sub))
        For i = 1 To 5
            Answers.Enqueue("OK")
        Next
        frm.MenuItem13.PerformClick()

        Assert.AreEqual({"", "Sales"}, lstShown)
        Assert.That(Dialogs, Has.Some.Contains("Error on logon to profile: Nobody"))
        Assert.That(Dialogs, Has.Some.EndsWith("Login into Outlook Failed."))
        Assert.That(Dialogs, Has.Some.EndsWith("Login into Outlook Succeeded."))
        Assert.AreEqual({"Other", "secret"}, {frm.txtOutlookProfileName.Text, frm.txtOutlookProfilePassword.Text})
        Assert.IsTrue(frm.bolDatabaseSettingsChanged)
    End Sub

    <Test> Public Sub Folder_Tree_Is_Created_And_Mapped_For_Every_User(<Values(1, 2, 3)> iLayout As Integer)
        Write_Store()
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", "Personal Folders\Export")
        Dim frm = Start_Program()
        Select_User("Pat Sales")
        Select_User("Lee Support")
        GlobalVariables.bolValidLicense = True
        Answers.Enqueue(Use(Of frmSelectTreeFormat)(Sub(t)
                                                        Click({t.Label3, t.Label4, t.Label2}(iLayout - 1))
                                                        t.NextAction.PerformClick()
                                                    End Sub))
        Answers.Enqueue("OK")
        frm.MenuItem2.PerformClick()

        Assert.That(Dialogs, Has.Some.EndsWith("Successfully created and mapped the folders."))
        Dim strUsers = {"Chris Admin", "Pat Sales", "Lee Support"}
        For n = 1 To 3
            Dim strUser = strUsers(n - 1)
            Dim strCalendar = If(iLayout = 3, "Export\Calendar\" & strUser, "Export\Calendar")
            Dim strTasks = If(iLayout >= 2, "Export\Tasks\" & strUser, "Export\Tasks")
            Assert.AreEqual({Store_Folder("Export\Contacts").@EntryID, "SyncContacts_User1", "History_List1",
                             Store_Folder(strCalendar).@EntryID, "User" & If(iLayout = 3, n, 1) & "_Activities",
                             Store_Folder(strTasks).@EntryID, "User" & If(iLayout >= 2, n, 1) & "_Tasks"},
                            {"Contact_Folder_EntryID", "User_Contacts_Database", "User_History_Database", "Calendar_Folder_EntryID", "User_Activities_Database",
                             "Todo_Folder_EntryID", "User_Tasks_Database"}.Select(Function(s) Settings_Value("Users", "UserName", strUser, s)), strUser)
        Next
        Assert.AreEqual({"IPM.Contact", "IPM.Appointment", "IPM.Task"}, {"Contacts", "Calendar", "Tasks"}.Select(Function(s) Store_Folder("Export\" & s).@DefaultMessageClass))
    End Sub

    <Test> Public Sub Folder_Tree_With_No_Users_Reports_A_Failure_Also_Where_Tasks_Exists()
        Write_Store()
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", "Personal Folders")
        ' No ACT! database chosen yet, so no user is listed or stored.
        Settings_Value("Database_Setting", Nothing, Nothing, "Database", "")
        Start_Program()
        GlobalVariables.bolValidLicense = True
        Answers.Enqueue(Use(Of frmSelectTreeFormat)(Sub(t)
                                                        t.NextAction.PerformClick()
                                                        t.Close()
                                                    End Sub))
        Main.MenuItem2.PerformClick()

        Assert.That(Dialogs, Has.Some.Contains("Failed setup of Outlook Tree"))
        Assert.That(Dialogs, Has.None.Contains("Successfully created and mapped the folders."))
    End Sub
#End Region

#Region "Licence and About"
    <Test> Public Sub Licence_Stays_Refused_And_Checked_Jobs_Say_It_Has_Expired()
        Dim frm = Start_Program()
        Dialogs.Clear()
        For Each mnuActivate In {frm.MenuItem44, frm.MenuItem34, frm.MenuItem35, frm.MenuItem36, frm.MenuItem45, frm.MenuItem37, frm.MenuItem38, frm.MenuItem39}
            mnuActivate.PerformClick()
        Next
        Assert.That(Dialogs, Has.Exactly(6).EndsWith("No licence can be granted: the licence server is not available."))
        Assert.That(Dialogs, Has.Exactly(2).Contains("ONLY work with databases with 1 user or less"))
        Assert.IsFalse(GlobalVariables.bolValidLicense)
        Assert.AreEqual(1000, GlobalVariables.iMaxNumberOfUsers)
        Assert.IsNull(Common_GLobals.Our_License_Manager.UserRegistry5)
        Assert.IsTrue(frm.mnuRegistration.Visible)

        Dialogs.Clear()
        For Each mnuTool In {frm.MenuItem4, frm.MenuItem11, frm.MenuItem12, frm.MenuItem13}
            mnuTool.PerformClick()
        Next
        For Each ctlJob As Control In {frm.Button6, frm.ViewButton, frm.PictureBox1, frm.PictureBox2, frm.PictureBox4}
            Show_Tab_Of(ctlJob)
            Click(ctlJob)
        Next
        Answers.Enqueue(Use(Of frmSelectTreeFormat)(Sub(t)
                                                        t.NextAction.PerformClick()
                                                        t.Close()
                                                    End Sub))
        frm.MenuItem2.PerformClick()

        Dim lstMessages = Dialogs.Where(Function(s) Not s.EndsWith("frmSelectTreeFormat")).ToList()
        Assert.That(lstMessages.Count = 10 AndAlso lstMessages.All(Function(s) s Like "*icense has*expired*"), String.Join(" | ", lstMessages))
        Assert.AreEqual({frm}, Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible))
        Assert.IsFalse(File.Exists(WorkDir & "OutlookStore.xml"))
    End Sub

    <Test> Public Sub About_Shows_The_Version_A_Serial_Number_And_The_User_Limit()
        Dim frm = Start_Program()
        frm.mnuAboutACT2OPro.PerformClick()

        Dim frmShown = frmAbout.DefInstance
        Assert.IsTrue(frmShown.Visible)
        Assert.AreEqual(FileVersionInfo.GetVersionInfo(GetType(frmMain).Assembly.Location).FileVersion, frmShown.txtVersionNumber.Text)
        Assert.That(frmShown.txtSerialNumber.Text, Does.Match("^\d{5}-\d{4}-\d{4}-\d{4}$"))
        Assert.AreEqual("1000", frmShown.txtMaxUsers.Text)
    End Sub
#End Region
End Class
