Imports ACT_To_Outlook_Pro_2007_Edition

Public Class StartTests
    Inherits ProgramTest

    <Test> Public Sub Start_Lists_Users_And_Fields_And_Shows_The_Refused_Licence()
        Dim frm = Start_Program()

        Dim users = frm.ListUsers.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
        CollectionAssert.AreEquivalent({"Chris Admin", "Pat Sales", "Lee Support"}, users)
        Dim fullName = frm.ListFieldsToConvert.Items.Cast(Of ListViewItem).First(Function(i) i.Tag = "-:::-TBL_CONTACT.FULLNAME-:::-")
        Assert.AreEqual("FullName", fullName.SubItems(2).Text)
        Assert.IsFalse(GlobalVariables.bolValidLicense)
        Assert.AreEqual("Your evaluation has expired!", frm.TextEval2.Text)
        Assert.That(Dialogs, Has.Some.Contains("frmWelcomeScreen"))
    End Sub
End Class
