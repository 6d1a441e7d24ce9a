Imports ACT_To_Outlook_Pro_2007_Edition

''' <summary>View on the main window lists the ACT! contacts the current user's filter selects.</summary>
Public Class ViewContactsTests
    Inherits ProgramTest

    ''' <summary>
    ''' Clicks View on the main window and returns the last frmSelectContacts that
    ''' Application.OpenForms lists, so a test that calls this again after changing a setting checks
    ''' the newest list.
    ''' </summary>
    Private Function View_Contacts() As frmSelectContacts
        Main.ViewButton.PerformClick()
        Return Application.OpenForms.OfType(Of frmSelectContacts).Last()
    End Function

    ''' <summary>
    ''' Reads the second column of ListContacts2 in display order; CollectionAssert.AreEqual
    ''' compares order as well, so the tests also fix the sort.
    ''' </summary>
    Private Shared Function Names(frm As frmSelectContacts) As String()
        Return frm.ListContacts2.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray()
    End Function

    <Test> Public Sub View_Lists_Every_Contact_The_User_Can_See()
        Start_As_User("Chris Admin", "admin")

        Dim frm = View_Contacts()

        ' Pat's private contact is not Chris's to see; the company-only record has no name.
        CollectionAssert.AreEqual({"Chris Admin", "Pat Sales", "Lee Support", "Maria Lopez", "James O'Neill", "Robert Chen", "Emma Fischer", ""}, Names(frm))
        ' Item 3 is Maria Lopez, and its first column holds her company.
        Assert.AreEqual("Apex Industries", frm.ListContacts2.Items(3).Text)
        ' Checks ListContacts, not ListContacts2: Single finds the one row whose first column is
        ' blank, which is the company-only record, and fails if there are none or several.
        Assert.AreEqual("Riverside Office Furniture", frm.ListContacts.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "").SubItems(1).Text)
        ' The count of 8 includes the unnamed record.
        Assert.AreEqual("Total Contacts: 8", frm.StatusBar1.Panels(0).Text)
    End Sub

    <Test> Public Sub View_Lists_The_Contacts_With_Activities_Scheduled_For_The_User()
        Start_As_User("Chris Admin", "admin")
        ' Index 1 switches the selection to contacts with activities scheduled for the user.
        Main.ComboConversionType.SelectedIndex = 1

        Dim frm = View_Contacts()

        CollectionAssert.AreEqual({"Maria Lopez", "James O'Neill", "Emma Fischer", ""}, Names(frm))
        Assert.AreEqual("Total Contacts: 4", frm.StatusBar1.Panels(0).Text)

        ' Pat's only activity is private.
        Use_User("Pat Sales", "")
        ' The index is set again for Pat before the next View.
        Main.ComboConversionType.SelectedIndex = 1
        CollectionAssert.AreEqual({"Aiko Tanaka"}, Names(View_Contacts()))
        ' Clearing this option drops Pat's private activity, so Aiko Tanaka no longer qualifies
        ' and the count becomes 0.
        Main.chkEnablePrivateActivities.Checked = False
        Assert.AreEqual("Total Contacts: 0", View_Contacts().StatusBar1.Panels(0).Text)
    End Sub

    <Test> Public Sub View_Lists_The_Members_Of_The_Users_Group_And_With_Subgroups_On_Theirs()
        Start_As_User("Chris Admin", "admin")
        ' Index 2 selects by group, and both the group name and its ID are set.
        Main.ComboConversionType.SelectedIndex = 2
        Main.txtGroupSelected.Text = "Customers"
        Main.txtGroupID.Text = "a0000000-0000-4000-8000-000000000001"
        Main.chkConvertSubgroups.Checked = False

        Dim frm = View_Contacts()

        CollectionAssert.AreEqual({"Maria Lopez", "Emma Fischer"}, Names(frm))
        Assert.AreEqual("Total Contacts: 2", frm.StatusBar1.Panels(0).Text)

        ' James O'Neill is in the subgroup Prospects only: the contacts Process converts.
        Main.chkConvertSubgroups.Checked = True
        frm = View_Contacts()
        CollectionAssert.AreEqual({"Maria Lopez", "James O'Neill", "Emma Fischer"}, Names(frm))
        Assert.AreEqual("Total Contacts: 3", frm.StatusBar1.Panels(0).Text)
    End Sub

    <Test> Public Sub View_Leaves_Out_Private_Contacts_And_Keeps_Only_Managed_Ones_As_Set()
        Start_As_User("Pat Sales", "")
        ' With private contacts left out and the record manager matched, Pat sees only Pat Sales
        ' and James O'Neill.
        Main.chkIncludePrivate.Checked = False
        Main.chkMatchACTRecordManagerField.Checked = True

        CollectionAssert.AreEqual({"Pat Sales", "James O'Neill"}, Names(View_Contacts()))

        Main.chkIncludePrivate.Checked = True
        ' Including private contacts adds Pat's own private contact, Aiko Tanaka.
        CollectionAssert.AreEqual({"Pat Sales", "James O'Neill", "Aiko Tanaka"}, Names(View_Contacts()))
    End Sub

    <Test> Public Sub View_Lists_Nothing_For_A_User_Whose_ACT_Password_Is_Wrong()
        Start_As_User("Lee Support", "wrong")
        ' Cancel is queued as the reply to the prompt that follows the failed ACT! login.
        Answers.Enqueue("Cancel")

        Dim frm = View_Contacts()

        Assert.AreEqual("Total Contacts: 0", frm.StatusBar1.Panels(0).Text)
        Assert.AreEqual(0, frm.ListContacts2.Items.Count)
        ' Passes if any shown message contains the text.
        Assert.That(Dialogs, Has.Some.Contains("Failed to login to the ACT! Database"))
    End Sub
End Class
