Imports System.Reflection
Imports System.Xml.Linq
Imports ACT_To_Outlook_Pro_2007_Edition

''' <summary>Process, then Process Users, converts the checked users' ACT! contacts into their
''' Outlook contact folders.</summary>
Public Class ConvertContactsTests
    Inherits ProgramTest

    ''' <summary>The user picks the Outlook folder "Contacts" as the contact folder.</summary>
    Private Sub Start_With_Contact_Folder(user As String, password As String)
        ' The environment value is set just before the click, so the pick made through PictureBox1
        ' is the "Contacts" folder.
        Start_As_User(user, password)
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", "Contacts")
        Click(Main.PictureBox1)
    End Sub

    ''' <summary>
    ''' Gives the first-column text of every row in the status form's error and warning list.
    ''' </summary>
    Private Shared Function Status_Lines() As String()
        Return frmStatusFormDisplay.listErrorWarnings.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>
    ''' Always reads the "Contacts" folder under "Personal Folders". Items is indexed from 1, so the
    ''' range runs from 1 to Count.
    ''' </summary>
    Private Shared Function Outlook_Contacts() As List(Of Object)
        Dim items = New Outlook.Application().GetNamespace("MAPI").Folders.Item("Personal Folders").Folders.Item("Contacts").Items
        Return Enumerable.Range(1, items.Count).Select(Function(i) items.Item(i)).ToList()
    End Function

    ''' <summary>
    ''' Single throws when no contact, or more than one, has that full name, so a missing or
    ''' duplicated contact fails here.
    ''' </summary>
    Private Shared Function Outlook_Contact(fullName As String) As Object
        Return Outlook_Contacts().Single(Function(c) c.FullName = fullName)
    End Function

    <Test> Public Sub A_First_Run_Makes_An_Outlook_Contact_With_The_Mapped_Fields_For_Each_Contact()
        Start_With_Contact_Folder("Chris Admin", "admin")
        ' With Use Company Name, the contact that has only a company takes the company as its full
        ' name. The no-name tests below leave this option off and get the dialog instead.
        Main.chkUseCompanyName.Checked = True

        Process_Users()

        ' Eight contacts: the three users' own records and five others, including the company-only
        ' one.
        CollectionAssert.AreEquivalent({"Chris Admin", "Pat Sales", "Lee Support", "Maria Lopez", "James O'Neill", "Robert Chen", "Emma Fischer", "Riverside Office Furniture"},
                                       Outlook_Contacts().Select(Function(c) CStr(c.FullName)))
        Dim maria = Outlook_Contact("Maria Lopez")
        ' Eight mapped fields, business and home fields alike, are read late bound and compared in
        ' order.
        CollectionAssert.AreEqual({"Purchasing Director", "Apex Industries", "4500 Industrial Parkway", "Sacramento", "(916) 555-0142", "maria.lopez@apex-industries.example", "Davis", "Customer"},
                                  {maria.JobTitle, maria.CompanyName, maria.BusinessAddressStreet, maria.BusinessAddressCity, maria.BusinessTelephoneNumber, maria.Email1Address, maria.HomeAddressCity, maria.Profession})
        ' On a first run every analyzed contact is added: 8 of 8.
        Assert.That(Status_Lines(), Has.Some.StartsWith("Chris Admin: contacts added 8, updated 0, removed 0, analyzed 8;"))
    End Sub

    <Test> Public Sub Later_Runs_Update_Only_Changed_Contacts_And_Remove_Deleted_Ones()
        Start_With_Contact_Folder("Chris Admin", "admin")
        Main.chkUseCompanyName.Checked = True
        Process_Users()
        ' The EntryID is kept to show later that the changed contact is updated in place.
        Dim strMariaEntryID As String = Outlook_Contact("Maria Lopez").EntryID

        Process_Users()
        ' With the data unchanged, nothing is added, updated or removed, while all 8 contacts are
        ' still analyzed.
        Assert.That(Status_Lines(), Has.Some.StartsWith("Chris Admin: contacts added 0, updated 0, removed 0, analyzed 8;"))

        Dim doc = XDocument.Load(PadPath)
        Dim maria = doc.Root.Element("contacts").Elements("contact").Single(Function(c) c.@id = "c0000000-0000-4000-8000-000000000004")
        ' Both the edited time and the job title change, and the run counts one update.
        maria.@edited = "2026-03-10T08:00:00"
        maria.Elements("value").Single(Function(v) v.@field = "TBL_CONTACT.JOBTITLE").Value = "Chief Buyer"
        ' Robert Chen goes, with the group memberships, activities and history that name him.
        Const ROBERT = "c0000000-0000-4000-8000-000000000007"
        ' One pass removes the contact element and every element whose contact attribute names it,
        ' group memberships, activities and history alike; Remove on the query result drops them
        ' all.
        doc.Descendants().Where(Function(e) e.@contact = ROBERT OrElse (e.Name = "contact" AndAlso e.@id = ROBERT)).Remove()
        doc.Save(PadPath)
        Process_Users()

        ' Worked counts: one update, one removal, and 7 analyzed, one fewer than before.
        Assert.That(Status_Lines(), Has.Some.StartsWith("Chris Admin: contacts added 0, updated 1, removed 1, analyzed 7;"))
        Assert.AreEqual("Chief Buyer", Outlook_Contact("Maria Lopez").JobTitle)
        Assert.AreEqual(strMariaEntryID, Outlook_Contact("Maria Lopez").EntryID)
        Assert.AreEqual(7, Outlook_Contacts().Count)
        Assert.IsFalse(Outlook_Contacts().Any(Function(c) c.FullName = "Robert Chen"))
    End Sub

    <Test> Public Sub The_Group_Filter_Takes_The_Members_Of_The_Group_And_Its_Subgroups()
        Start_With_Contact_Folder("Chris Admin", "admin")
        ' Index 2 selects the group filter, and both the group's name and its id are filled in.
        Main.ComboConversionType.SelectedIndex = 2
        Main.txtGroupSelected.Text = "Customers"
        Main.txtGroupID.Text = "a0000000-0000-4000-8000-000000000001"
        Main.chkConvertSubgroups.Checked = True

        Process_Users()

        ' James O'Neill is in the subgroup Prospects; so is Aiko Tanaka, Pat's private contact.
        CollectionAssert.AreEquivalent({"Maria Lopez", "James O'Neill", "Emma Fischer"}, Outlook_Contacts().Select(Function(c) CStr(c.FullName)))
    End Sub

    <Test> Public Sub File_As_Force_Last_Puts_The_Last_Word_Of_The_Full_Name_First()
        Start_With_Contact_Folder("Chris Admin", "admin")
        Main.chkUseCompanyName.Checked = True
        Main.ComboFileContactAs.SelectedIndex = 7 ' Force Last, Remainder (Company)

        Process_Users()

        ' A two-word name gives "Last, First", followed by the company in parentheses.
        Assert.AreEqual("Lopez, Maria (Apex Industries)", Outlook_Contact("Maria Lopez").FileAs)
        ' The company-only contact's full name has three words, so its last word alone moves to
        ' the front, the other two follow, and then comes the company.
        Assert.AreEqual("Furniture, Riverside Office (Riverside Office Furniture)", Outlook_Contact("Riverside Office Furniture").FileAs)
    End Sub

    <Test> Public Sub Address_Lines_Merge_And_Phone_Numbers_Take_Country_Code_And_Extension()
        Start_With_Contact_Folder("Chris Admin", "admin")
        Main.chkMergeAddressLines.Checked = True
        Main.chkMergePhoneNumbers.Checked = True
        Main.txtExtensionPhone.Text = "x"
        Main.chkAddCountryCode.Checked = True
        Main.txtCountryCode.Text = "+1"

        Process_Users()

        Dim maria = Outlook_Contact("Maria Lopez")
        ' The three business address lines are joined with vbCrLf; the home address has one line
        ' and stays as it is.
        Assert.AreEqual("4500 Industrial Parkway" & vbCrLf & "Building C" & vbCrLf & "Suite 210", maria.BusinessAddressStreet)
        Assert.AreEqual("78 Maple Avenue", maria.HomeAddressStreet)
        ' The result is the country code, a space, the number, a space, the extension marker and
        ' the extension 214. The other number has no extension and ends after the number.
        Assert.AreEqual("+1 (916) 555-0142 x214", maria.BusinessTelephoneNumber)
        Assert.AreEqual("+1 (916) 555-0143", maria.OtherTelephoneNumber)
    End Sub

    <Test> Public Sub Groups_Become_Outlook_Categories()
        Start_With_Contact_Folder("Chris Admin", "admin")
        Main.chkConvertGroupsToCategories.Checked = True

        Process_Users()

        ' A contact in several groups gets them joined with ", "; a contact in no group gets "".
        Assert.AreEqual("Customers, Key Accounts", Outlook_Contact("Maria Lopez").Categories)
        Assert.AreEqual("Suppliers", Outlook_Contact("Robert Chen").Categories)
        Assert.AreEqual("", Outlook_Contact("Chris Admin").Categories)
    End Sub

    <Test> Public Sub A_Contact_Without_A_Name_Takes_The_Name_Given_In_The_Dialog()
        Start_With_Contact_Folder("Chris Admin", "admin")

        ' The callback receives the form shown during the run; it types a name and clicks
        ' ApplyFlags as a user would.
        Process_Users(New Action(Of Form)(Sub(f)
                                               DirectCast(f, frmContactNoName).txtUseName.Text = "Riverside Orders"
                                               DirectCast(f, frmContactNoName).ApplyFlags.PerformClick()
                                           End Sub))

        Assert.That(Dialogs, Has.Some.StartsWith("No Name for Contact"))
        ' The typed name becomes the full name, while the company stays on the contact.
        Assert.AreEqual("Riverside Office Furniture", Outlook_Contact("Riverside Orders").CompanyName)
    End Sub

    <Test> Public Sub The_No_Name_Dialog_Shows_The_Contact_And_Can_Name_It_After_Its_Company()
        Start_With_Contact_Folder("Chris Admin", "admin")
        Dim details As String() = Nothing

        Process_Users(New Action(Of Form)(Sub(f)
                                               Dim frm = DirectCast(f, frmContactNoName)
                                               ' Each row is read as "label: value" from its first
                                               ' two columns, so the check can look for the company
                                               ' row.
                                               details = frm.ListContactDetails.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ": " & i.SubItems(1).Text).ToArray()
                                               ' Checking this box names the contact after its
                                               ' company, so no name is typed.
                                               frm.chkMakeNameSameAsCompany.Checked = True
                                               frm.ApplyFlags.PerformClick()
                                           End Sub))

        Assert.That(details, Has.Member("Company: Riverside Office Furniture"))
        Assert.AreEqual("Riverside Office Furniture", Outlook_Contact("Riverside Office Furniture").CompanyName)
    End Sub

    <Test> Public Sub A_User_Defined_Field_Becomes_A_User_Property_Of_Its_Type()
        Start_With_Contact_Folder("Chris Admin", "admin")
        ' A queued "Yes" answers the question that the custom-map click asks.
        Answers.Enqueue("Yes")
        Click(Main.QuickCustomMap)

        Process_Users()

        Dim properties = Outlook_Contact("Maria Lopez").UserProperties
        Dim extension = Enumerable.Range(1, properties.Count).Select(Function(i) properties.Item(i)).Single(Function(p) p.Name = "Phone-Extension")
        ' Type 1 is Outlook's text type, olText, so the extension "214" is stored as text.
        Assert.AreEqual({"214", 1}, {extension.Value, extension.Type})
    End Sub

    <Test> Public Sub A_User_Whose_ACT_Logon_Fails_Is_Reported_And_Skipped()
        Start_With_Contact_Folder("Pat Sales", "")
        ' Replaces the admin's password with a wrong one, while the other user's logon stays
        ' valid.
        Use_User("Chris Admin", "wrong")

        Process_Users("Cancel")

        Dim lines = Status_Lines()
        ' The failed user is reported and skipped, and the next user is still converted, with all
        ' 8 contacts added.
        Assert.That(lines, Has.Member("Failed to log on to ACT! as Chris Admin. The user is skipped."))
        Assert.That(lines, Has.Some.StartsWith("Pat Sales: contacts added 8,"))
        ' Index 0 is the failed user and index 1 the other, in the order the users are held; only
        ' the converted one is marked as processed.
        Assert.IsFalse(User_Database_Settings(0).bolThisUserHasBeenProcessed)
        Assert.IsTrue(User_Database_Settings(1).bolThisUserHasBeenProcessed)
    End Sub
End Class
