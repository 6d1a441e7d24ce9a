Imports System.Xml.Linq
Imports ACT_To_Outlook_Pro_2007_Edition

''' <summary>With the History/Notes Options, Process Users puts the contacts' ACT! history, notes,
''' opportunities and attached files into their Outlook contacts.</summary>
Public Class ConvertHistoryTests
    Inherits ProgramTest

    ''' <summary>
    ''' Unique ID of Maria Lopez's contact in the pad. It is the contact attribute of the history
    ''' and note records added below, and the row key in Chris Admin's history table.
    ''' </summary>
    Private Const MARIA = "c0000000-0000-4000-8000-000000000004"

    ''' <summary>Chris Admin, after looking at the users named (which lists them in the settings
    ''' database), picks the Outlook folder "Contacts" as the contact folder and turns on Convert
    ''' History.</summary>
    Private Sub Start_With_History(ParamArray strUsersViewed As String())
        ' Each named user is selected before logging in as Chris Admin, so the run has rows for
        ' them too. Chris Admin is the user whose contacts get processed.
        Start_Program()
        For Each strUser In strUsersViewed
            Select_User(strUser)
        Next
        GlobalVariables.bolValidLicense = True
        Use_User("Chris Admin", "admin")
        ' The folder picker answers with the folder named in this variable. It must be set before
        ' the click on PictureBox1, which opens the picker.
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", "Contacts")
        Click(Main.PictureBox1)
        Main.chkConvertHistory.Checked = True
        Main.txtHistoryHeading.Text = "History:"
    End Sub

    ''' <summary>
    ''' Walks the Contacts folder by index from 1 to Count, since Outlook collections start at 1,
    ''' and returns the one item whose FullName matches. Single fails the test when there is no such
    ''' item or more than one, so a contact duplicated by a re-run is caught.
    ''' </summary>
    Private Shared Function Outlook_Contact(fullName As String) As Object
        Dim items = New Outlook.Application().GetNamespace("MAPI").Folders.Item("Personal Folders").Folders.Item("Contacts").Items
        Return Enumerable.Range(1, items.Count).Select(Function(i) items.Item(i)).Single(Function(c) c.FullName = fullName)
    End Function

    ''' <summary>
    ''' Finds the single ContactItem in OutlookStore.xml whose FullName property equals the name.
    ''' Returns the Source path of each of its Attachment elements, or an empty array when it has
    ''' none.
    ''' </summary>
    Private Function Attached_Files(fullName As String) As String()
        Return XDocument.Load(WorkDir & "OutlookStore.xml").Descendants("ContactItem").
            Single(Function(c) c.Elements("Property").Any(Function(p) p.@Name = "FullName" AndAlso p.@Value = fullName)).
            Elements("Attachment").Select(Function(a) a.@Source).ToArray()
    End Function

    ''' <summary>
    ''' The expected body has the sections in the order Sales, Notes, History, each followed by a
    ''' blank line. Entries come newest first, with owner names in brackets because
    ''' chkAdd_Notes_Owner is on.
    ''' </summary>
    <Test> Public Sub History_Notes_And_Opportunities_Arrive_Under_Their_Headings_With_Owners()
        Start_With_History("Pat Sales", "Lee Support")
        Main.chkConvertNotes.Checked = True
        Main.txtNotesHeading.Text = "Notes:"
        Main.chkConvertSalesOpportunities.Checked = True
        Main.txtSalesHeading.Text = "Sales:"
        Main.chkAdd_Notes_Owner.Checked = True

        Process_Users()

        Assert.AreEqual(String.Join(vbCrLf, {
            "Sales:",
            "Spring office refit: Proposal, 48,500.00, expected close 2026-04-30",
            "",
            "Notes:",
            "2026-01-15 08:45 Prefers e-mail to phone calls before 10 am. [Chris Admin]",
            "",
            "History:",
            "2026-02-11 16:20 Field Changed: Phone changed from (916) 555-0140 to (916) 555-0142 [Pat Sales]",
            "2026-02-03 15:00 Meeting Held: Site visit - Walked the new office floor; proposal left with Maria. [Chris Admin]",
            "2026-01-14 10:05 Call Completed: Introduced the new catalogue - Interested in the modular desks; asked for a quote. [Chris Admin]"}),
            Outlook_Contact("Maria Lopez").Body)
        ' Each user has a history table of their own, so its name is read from Chris Admin's
        ' settings row. Maria's row there keeps the newest history date (2026-02-11 16:20), 3 for
        ' the three history entries, and the newest note date.
        Dim strHistoryTable = CStr(Settings_Value("Users", "UserName", "Chris Admin", "User_History_Database"))
        Assert.AreEqual({#2/11/2026 4:20:00 PM#, 3, #1/15/2026 8:45:00 AM#},
                        {"Last_History_Updated", "History_Count", "Last_Notes_Updated"}.Select(Function(c) Settings_Value(strHistoryTable, "ACT_Unique_ID", MARIA, c)))
    End Sub

    ''' <summary>
    ''' Processing twice with nothing new checks that a repeat run adds no duplicates. One history
    ''' record and one note for Maria are then added to the pad, and Emma's Outlook item is deleted
    ''' before the third run.
    ''' </summary>
    <Test> Public Sub A_Later_Run_Adds_Only_The_Entries_Added_In_ACT_Since()
        Start_With_History()
        Main.chkConvertNotes.Checked = True
        Main.txtNotesHeading.Text = "Notes:"
        Process_Users()
        Process_Users()

        ' PadPath is the XML file the program reads as its ACT! database, so new records are added
        ' straight into its histories and notes lists.
        Dim doc = XDocument.Load(PadPath)
        doc.Root.Element("histories").Add(<history id="f0000000-0000-4000-8000-000000000099" contact=<%= MARIA %> type="2" date="2026-03-01T09:30:00" regarding="Asked about delivery" owner="Lee Support"/>)
        doc.Root.Element("notes").Add(<note id="b0000000-0000-4000-8000-000000000099" contact=<%= MARIA %> date="2026-03-02T11:00:00" owner="Pat Sales">Moves to the Davis office in May.</note>)
        doc.Save(PadPath)
        ' Deleting Emma makes the third run create her again. That is the "added 1" in the status
        ' line, while Maria's new entries are the "updated 1".
        Outlook_Contact("Emma Fischer").Delete()
        Process_Users()

        ' No owners appear here because chkAdd_Notes_Owner is left off. The two new entries sit at
        ' the top of their sections since each section lists newest first.
        Assert.AreEqual(String.Join(vbCrLf, {
            "Notes:",
            "2026-03-02 11:00 Moves to the Davis office in May.",
            "2026-01-15 08:45 Prefers e-mail to phone calls before 10 am.",
            "",
            "History:",
            "2026-03-01 09:30 Call Received: Asked about delivery",
            "2026-02-11 16:20 Field Changed: Phone changed from (916) 555-0140 to (916) 555-0142",
            "2026-02-03 15:00 Meeting Held: Site visit - Walked the new office floor; proposal left with Maria.",
            "2026-01-14 10:05 Call Completed: Introduced the new catalogue - Interested in the modular desks; asked for a quote."}),
            Outlook_Contact("Maria Lopez").Body)
        ' Emma's item, deleted in Outlook, is made again with all her history.
        Assert.That(Outlook_Contact("Emma Fischer").Body, Does.Contain("E-mail Sent").And.Contain("To-do Done"))
        ' The summary line for Chris Admin gives the counts of the third run alone, so the earlier
        ' runs' work is not counted again.
        Assert.That(frmStatusFormDisplay.listErrorWarnings.Items.Cast(Of ListViewItem).Select(Function(i) i.Text), Has.Some.StartsWith("Chris Admin: contacts added 1, updated 1, removed 0, analyzed 8;"))
    End Sub

    <Test> Public Sub Max_History_Takes_The_Newest_Entries_Of_The_Enabled_Types()
        Start_With_History()
        ' With at most one entry per contact, the newest entry of an enabled type is kept, not
        ' simply the newest entry overall.
        Main.txtMaxActivities.Text = "1"
        ' With a fifth argument, Settings_Value writes that value into the Activities row whose
        ' Activity_Index is 13, turning that type off.
        Settings_Value("Activities", "Activity_Index", "13", "Activity_Enabled", False)

        Process_Users()

        ' Maria's newest entry is a field change (type 13).
        Assert.AreEqual("History:" & vbCrLf & "2026-02-03 15:00 Meeting Held: Site visit - Walked the new office floor; proposal left with Maria.", Outlook_Contact("Maria Lopez").Body)
        ' For Emma, the newest entry of an enabled type is her 2026-02-14 e-mail, so it alone is
        ' kept.
        Assert.AreEqual("History:" & vbCrLf & "2026-02-14 10:00 E-mail Sent: Photos from the trade fair - The attachment came back from Emma's mail filter as unsafe.", Outlook_Contact("Emma Fischer").Body)
    End Sub

    <Test> Public Sub Attached_Files_Are_Attached_But_Not_Those_Of_An_Ignored_Extension()
        Start_With_History()
        Main.chkConvertAttachment.Checked = True
        ' Even with this box on, Emma's e-mail entry still shows in her body (checked below). Only
        ' its file is left unattached, because of the extension list.
        Main.chkIgnoreACTEmailMessages.Checked = True
        ' A comma-separated list of extensions without dots. The space after the comma must not
        ' stop "exe" from matching.
        Main.txtIgnoreAttachmentList.Text = "bat, exe"

        Process_Users()

        ' Attached files are referred to by their path under the Attachments folder in WorkDir.
        Assert.AreEqual({WorkDir & "Attachments/proposal.doc"}, Attached_Files("Maria Lopez"))
        Assert.IsEmpty(Attached_Files("Emma Fischer"))
        Assert.That(Outlook_Contact("Emma Fischer").Body, Does.Contain("E-mail Sent: Photos from the trade fair"))
    End Sub

    <Test> Public Sub Ignore_Records_With_Attachments_Leaves_Those_Entries_Out()
        Start_With_History()
        ' Entries that carry an attached file are dropped from the body entirely. Maria's site
        ' visit goes while her call stays, and Emma is left with only her to-do.
        Main.chkIgnoreRecordsWithAttachments.Checked = True

        Process_Users()

        Assert.That(Outlook_Contact("Maria Lopez").Body, Does.Not.Contain("Site visit").And.Contain("Call Completed"))
        Assert.AreEqual("History:" & vbCrLf & "2026-01-20 17:00 To-do Done: Send onboarding pack", Outlook_Contact("Emma Fischer").Body)
    End Sub
End Class
