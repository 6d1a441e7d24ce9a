Imports System.Xml.Linq
Imports ACT_To_Outlook_Pro_2007_Edition

''' <summary>Process, then Process Users, converts the checked users' ACT! calls and meetings into
''' their Outlook calendar folders and their to-dos into their task folders.</summary>
Public Class ConvertActivitiesTests
    Inherits ProgramTest

    ''' <summary>
    ''' The ids of sample activities that the tests change or delete. Each is matched against an
    ''' activity element's id attribute in the sample database, so an id that is not there makes
    ''' Single throw.
    ''' </summary>
    Private Const CALL_SPRING_ORDER = "e0000000-0000-4000-8000-000000000001"
    Private Const MEETING_ACCOUNT_REVIEW = "e0000000-0000-4000-8000-000000000003"
    Private Const TODO_PRICE_LIST = "e0000000-0000-4000-8000-000000000005"
    Private Const TODO_SUPPLIER_CONTRACT = "e0000000-0000-4000-8000-000000000006"

    ''' <summary>The user picks the Outlook folders "Calendar" and "Tasks" for calls, meetings and to-dos.</summary>
    Private Sub Start_With_Activity_Folders(user As String, password As String)
        ' Each OUTLOOK_PICKFOLDER value is set just before its click, so "Calendar" goes with
        ' PictureBox2 and "Tasks" goes with PictureBox4; the order of these four lines keeps that
        ' pairing.
        Start_As_User(user, password)
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", "Calendar")
        Click(Main.PictureBox2)
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", "Tasks")
        Click(Main.PictureBox4)
    End Sub

    ''' <summary>
    ''' Gives the first-column text of every row in the status form's error and warning list, where
    ''' the per-user totals and the skip messages appear.
    ''' </summary>
    Private Shared Function Status_Lines() As String()
        Return frmStatusFormDisplay.listErrorWarnings.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>
    ''' Opens the named folder under "Personal Folders" and copies its items into a list. Items is
    ''' indexed from 1, so the range runs from 1 to Count, and an empty folder gives an empty list
    ''' rather than an error.
    ''' </summary>
    Private Shared Function Outlook_Items(strFolder As String) As List(Of Object)
        Dim items = New Outlook.Application().GetNamespace("MAPI").Folders.Item("Personal Folders").Folders.Item(strFolder).Items
        Return Enumerable.Range(1, items.Count).Select(Function(i) items.Item(i)).ToList()
    End Function

    ''' <summary>
    ''' The items come back as Object, so Subject is read late bound; an item of any class that has
    ''' a Subject can be listed.
    ''' </summary>
    Private Shared Function Subjects(strFolder As String) As IEnumerable(Of String)
        Return Outlook_Items(strFolder).Select(Function(i) CStr(i.Subject))
    End Function

    ''' <summary>
    ''' Single throws unless exactly one subject in the folder starts with the prefix. Callers
    ''' therefore pass prefixes such as "Mtng:" or "Send" that fit one item, and a missing or
    ''' duplicated item fails here.
    ''' </summary>
    Private Shared Function Outlook_Item(strFolder As String, strSubjectStart As String) As Object
        Return Outlook_Items(strFolder).Single(Function(i) CStr(i.Subject).StartsWith(strSubjectStart))
    End Function

    ''' <summary>Changes the sample database: sets the attributes of an activity.</summary>
    Private Sub Change_Activity(strID As String, ParamArray attributes As String())
        ' Edits the sample database file in place: finds the one activity with that id, sets the
        ' attributes and saves, so the next Process_Users run sees the change.
        Dim doc = XDocument.Load(PadPath)
        Dim activity = doc.Root.Element("activities").Elements("activity").Single(Function(a) a.@id = strID)
        ' The attributes come as name, value pairs, so an even count is needed. For example,
        ' "cleared", "true" sets cleared="true", and four strings set two attributes.
        For i = 0 To attributes.Length - 1 Step 2
            activity.SetAttributeValue(attributes(i), attributes(i + 1))
        Next
        doc.Save(PadPath)
    End Sub

    ''' <summary>
    ''' Counts the rows of a sync table read through Open_Records; the test compares this count with
    ''' the activities and to-dos that are still converted.
    ''' </summary>
    Private Function Sync_Rows(strTable As String) As Integer
        Dim rstRows As New ADODB.Recordset
        Database_Access_Routines.Open_Records(strTable, 3, "test", rstRows)
        Sync_Rows = rstRows.RecordCount
        rstRows.Close()
    End Function

    <Test> Public Sub A_First_Run_Puts_Calls_And_Meetings_In_The_Calendar_And_To_Dos_In_The_Task_Folder()
        Start_With_Activity_Folders("Chris Admin", "admin")

        Process_Users()

        ' The meeting's owner, Pat Sales, has no settings yet, so no name is known for her.
        CollectionAssert.AreEquivalent({"Calls: Follow up on spring order - Maria Lopez - Apex Industries - (916) 555-0142 - " & #3/2/2026#.ToShortDateString() & " (Chris Admin)",
                                        "Mtng: Quarterly account review - Emma Fischer - Apex Industries - (916) 555-0150 - " & #3/10/2026#.ToShortDateString()},
                                       Subjects("Calendar"))
        ' The to-do subjects are the bare text, with no tag, contact, phone or date, while the
        ' calendar subjects carry all of these under the default options.
        CollectionAssert.AreEquivalent({"Send revised price list", "Renew supplier contract"}, Subjects("Tasks"))
        Dim meeting = Outlook_Item("Calendar", "Mtng:")
        ' The meeting runs from 9:00 to 10:30, 90 minutes, and keeps its text as Body. The call
        ' has no reminder here, because this test leaves Convert Alarms off; compare
        ' Alarms_Become_Reminders_With_Convert_Alarms.
        CollectionAssert.AreEqual(New Object() {#3/10/2026 9:00 AM#, #3/10/2026 10:30 AM#, "Review support tickets and the renewal plan. Room 2.", False},
                                  {meeting.Start, meeting.[End], meeting.Body, Outlook_Item("Calendar", "Calls:").ReminderSet})
        Dim todo = Outlook_Item("Tasks", "Send")
        ' Start and due date are the same moment. Importance 0 differs from the TaskItem default
        ' of 1, so the conversion has set it.
        CollectionAssert.AreEqual(New Object() {#3/5/2026 9:00 AM#, #3/5/2026 9:00 AM#, "Include the volume discounts discussed on the phone.", 0},
                                  {todo.StartDate, todo.DueDate, todo.Body, todo.Importance})
        ' No contact folder is picked, and all contact counts stay 0. For each kind of activity,
        ' added equals checked on this first run: 1, 1 and 2.
        Assert.That(Status_Lines(), Has.Member("Chris Admin: contacts added 0, updated 0, removed 0, analyzed 0; calls added 1, updated 0, removed 0, checked 1; meetings added 1, updated 0, removed 0, checked 1; to-dos added 2, updated 0, removed 0, checked 2"))
    End Sub

    <Test> Public Sub Later_Runs_Update_Changed_Activities_And_Remove_Cleared_And_Deleted_Ones()
        Start_With_Activity_Folders("Chris Admin", "admin")
        Process_Users()
        ' The EntryID is kept so that, after the edit, the test can show the meeting was changed
        ' in place rather than deleted and added again.
        Dim strMeetingEntryID As String = Outlook_Item("Calendar", "Mtng:").EntryID

        ' A run with nothing changed adds, updates and removes nothing, while checked still counts
        ' every item: 1, 1 and 2.
        Process_Users()
        Assert.That(Status_Lines(), Has.Some.EndsWith("; calls added 0, updated 0, removed 0, checked 1; meetings added 0, updated 0, removed 0, checked 1; to-dos added 0, updated 0, removed 0, checked 2"))

        ' The next run then meets three cases at once: the meeting gets a new text and a later
        ' edited time, the call is marked cleared, and the supplier to-do is deleted outright.
        Change_Activity(MEETING_ACCOUNT_REVIEW, "regarding", "Half-year account review", "edited", "2026-03-09T08:00:00")
        Change_Activity(CALL_SPRING_ORDER, "cleared", "true")
        Dim doc = XDocument.Load(PadPath)
        ' Change_Activity only sets attributes and cannot delete an element, so the file is loaded
        ' and saved again here.
        doc.Root.Element("activities").Elements("activity").Single(Function(a) a.@id = TODO_SUPPLIER_CONTRACT).Remove()
        doc.Save(PadPath)
        Process_Users()

        ' Worked result: the cleared call is removed and no longer checked (removed 1, checked 0),
        ' the meeting is updated once, and the deleted to-do is removed, which leaves 1 to-do
        ' checked.
        Assert.That(Status_Lines(), Has.Some.EndsWith("; calls added 0, updated 0, removed 1, checked 0; meetings added 0, updated 1, removed 0, checked 1; to-dos added 0, updated 0, removed 1, checked 1"))
        Assert.That(Subjects("Calendar"), Has.Exactly(1).StartsWith("Mtng: Half-year account review - Emma Fischer"))
        ' An unchanged EntryID shows that the update rewrote the existing Outlook item.
        Assert.AreEqual(strMeetingEntryID, Outlook_Item("Calendar", "Mtng:").EntryID)
        CollectionAssert.AreEqual({"Send revised price list"}, Subjects("Tasks"))
        ' Each sync table holds one row, matching the meeting and the price-list to-do that
        ' remain. Rows left over for the removed call and to-do would make each count 2.
        Assert.AreEqual({1, 1}, {Sync_Rows("User1_Activities"), Sync_Rows("User1_Tasks")})
    End Sub

    <Test> Public Sub The_Subject_Takes_Tag_Name_Company_Phone_Date_And_Owner_As_The_Options_Ask()
        Start_With_Activity_Folders("Chris Admin", "admin")
        ' Looking at the other users gives them settings, and so names for the owners.
        Select_User("Pat Sales")
        Select_User("Lee Support")
        Select_User("Chris Admin")
        Main.chkAddCompanyName.Checked = False
        Main.txtCallsTag.Text = "Phone: "
        Main.chkTagMeetings.Checked = False
        Main.chkModifyTasks.Checked = True
        Main.chkTagTodos.Checked = True

        Process_Users()

        ' Traced order: tag, text, contact, phone, date, then the owner in parentheses, with the
        ' parts joined by " - " and the company part left out.
        CollectionAssert.AreEquivalent({"Phone: Follow up on spring order - Maria Lopez - (916) 555-0142 - " & #3/2/2026#.ToShortDateString() & " (Chris Admin)",
                                        "Quarterly account review - Emma Fischer - (916) 555-0150 - " & #3/10/2026#.ToShortDateString() & " (Pat Sales)"},
                                       Subjects("Calendar"))
        ' The supplier to-do has no contact name part, so its subject goes from the text straight
        ' to the phone number.
        CollectionAssert.AreEquivalent({"Todo: Send revised price list - James O'Neill - (206) 555-0163 - " & #3/5/2026#.ToShortDateString() & " (Pat Sales)",
                                        "Todo: Renew supplier contract - (360) 555-0110 - " & #3/20/2026#.ToShortDateString() & " (Lee Support)"},
                                       Subjects("Tasks"))
    End Sub

    <Test> Public Sub Private_Activities_Are_Converted_Only_With_Include_Private_Activities()
        Start_With_Activity_Folders("Pat Sales", "")
        ' The same user and folder are used for two runs. The first run, without private
        ' activities, leaves the calendar empty; the second adds the private meeting.
        Main.chkEnablePrivateActivities.Checked = False
        Process_Users()
        Assert.AreEqual(0, Outlook_Items("Calendar").Count)

        Main.chkEnablePrivateActivities.Checked = True
        Process_Users()
        ' Exactly one match also shows that the private meeting is added once.
        Assert.That(Subjects("Calendar"), Has.Exactly(1).StartsWith("Mtng: Portfolio review over lunch - Aiko Tanaka"))
    End Sub

    <Test> Public Sub Alarms_Become_Reminders_With_Convert_Alarms()
        Start_With_Activity_Folders("Chris Admin", "admin")
        Main.chkConvertAlarms.Checked = True
        ' Only the price-list to-do gets an alarm, with 30 minutes' lead, so the supplier to-do
        ' shows the case without one.
        Change_Activity(TODO_PRICE_LIST, "alarm", "true", "leadMinutes", "30")

        Process_Users()

        Dim phoneCall = Outlook_Item("Calendar", "Calls:")
        Dim todo = Outlook_Item("Tasks", "Send")
        ' Worked times: the to-do is due 3/5/2026 at 9:00 AM, and 30 minutes before that gives a
        ' ReminderTime of 8:30 AM. This test does not set the call's 15 minutes. The meeting and
        ' the other to-do stay without reminders.
        CollectionAssert.AreEqual(New Object() {True, 15, False, True, #3/5/2026 8:30 AM#, False},
                                  {phoneCall.ReminderSet, phoneCall.ReminderMinutesBeforeStart, Outlook_Item("Calendar", "Mtng:").ReminderSet,
                                   todo.ReminderSet, todo.ReminderTime, Outlook_Item("Tasks", "Renew").ReminderSet})
    End Sub

    <Test> Public Sub Record_Manager_And_My_Record_Options_Choose_The_Activities_Whatever_The_Contact_Filter()
        Start_With_Activity_Folders("Chris Admin", "admin")
        ' The contact folder is picked too, to show that Do Not Process Contacts leaves it empty
        ' while the record-manager options still filter the activities.
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", "Contacts")
        Click(Main.PictureBox1)
        Main.chkMatchACTRecordManagerField.Checked = True
        Main.chkExcludeMyrecordModifications.Checked = True
        Main.ComboConversionType.SelectedIndex = 3 ' Do Not Process Contacts
        ' A meeting with Chris's own My Record only: excluded by "Exclude Modifications with MyRecord Info".
        Dim doc = XDocument.Load(PadPath)
        ' The new meeting is scheduled both for and by the logged-on user and links only that
        ' contact, so it would appear as "Mtng: Own planning" if the exclusion did not apply.
        doc.Root.Element("activities").Add(New XElement("activity", New XAttribute("id", "e0000000-0000-4000-8000-000000000099"), New XAttribute("type", "Meeting"),
                                                        New XAttribute("regarding", "Own planning"), New XAttribute("start", "2026-03-11T09:00:00"),
                                                        New XAttribute("scheduledFor", "Chris Admin"), New XAttribute("scheduledBy", "Chris Admin"),
                                                        New XElement("contact", New XAttribute("id", "c0000000-0000-4000-8000-000000000001"))))
        doc.Save(PadPath)

        Process_Users()

        ' Maria (call) and Emma (meeting) are managed by Chris; James and Riverside (to-dos) are not.
        Assert.AreEqual(0, Outlook_Items("Contacts").Count)
        ' Subjects are cut at the first " - " so that only the tag and text are compared; a
        ' subject without " - " would make Substring throw.
        CollectionAssert.AreEquivalent({"Calls: Follow up on spring order", "Mtng: Quarterly account review"}, Subjects("Calendar").Select(Function(s) s.Substring(0, s.IndexOf(" - "))))
        Assert.AreEqual(0, Outlook_Items("Tasks").Count)
    End Sub

    <Test> Public Sub A_User_Without_A_Calendar_Folder_Gets_Only_The_To_Dos_And_A_Message()
        Start_As_User("Chris Admin", "admin")
        ' Only the task folder is picked here; the calendar folder stays unset.
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", "Tasks")
        Click(Main.PictureBox4)

        Process_Users()

        Assert.That(Status_Lines(), Has.Member("The calendar folder of Chris Admin is not set or could not be opened: calls and meetings are skipped."))
        ' The skip affects calls and meetings only: the calendar stays empty while both to-dos
        ' still arrive.
        Assert.AreEqual(0, Outlook_Items("Calendar").Count)
        Assert.AreEqual(2, Outlook_Items("Tasks").Count)
    End Sub

    <Test> Public Sub Sync_Tables_Missing_From_The_Settings_Database_Skip_The_Calendar_And_To_Dos_With_A_Message()
        Start_With_Activity_Folders("Chris Admin", "admin")
        ' The user's activity and task tables are pointed at names the settings database does not
        ' hold, even though both folders were picked.
        Settings_Value("Users", "UserName", "Chris Admin", "User_Activities_Database", "User26_Activities")
        Settings_Value("Users", "UserName", "Chris Admin", "User_Tasks_Database", "User26_Tasks")

        Process_Users()

        ' Missing tables give the same messages as a missing folder, one for the calendar and one
        ' for the task folder.
        Assert.That(Status_Lines(), Has.Member("The calendar folder of Chris Admin is not set or could not be opened: calls and meetings are skipped."))
        Assert.That(Status_Lines(), Has.Member("The task folder of Chris Admin is not set or could not be opened: to-dos are skipped."))
    End Sub
End Class
