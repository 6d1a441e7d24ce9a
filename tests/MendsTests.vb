Imports System.IO
Imports ACT_To_Outlook_Pro_2007_Edition

''' <summary>Values saved under one name and read under another, and the command line.</summary>
Public Class MendsTests
    Inherits ProgramTest

    ''' <summary>
    ''' An ACT! field and an Outlook field are selected, and AddOutlookField pairs them. After a
    ''' restart, the ACT! field's third column must show Hobby, with no field map error.
    ''' </summary>
    <Test> Public Sub Field_Matched_With_Left_Arrow_Is_Listed_After_Restart()
        Dim frm = Start_Program()
        Show_Tab_Of(frm.ListNewOutlookFields)
        ' The ACT! field is found by its Tag, which holds the table and column between -:::-
        ' markers.
        Dim actField = frm.ListFieldsToConvert.Items.Cast(Of ListViewItem).First(Function(i) i.Tag = "-:::-TBL_CONTACT.USER1-:::-")
        actField.Selected = True
        Dim outlookField = frm.ListNewOutlookFields.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Hobby")
        outlookField.Selected = True
        ' The Outlook list is clicked as a user does before pressing the arrow button.
        Click(frm.ListNewOutlookFields)
        frm.AddOutlookField.PerformClick()

        Dim restarted = Start_Program()
        Dim listed = restarted.ListFieldsToConvert.Items.Cast(Of ListViewItem).First(Function(i) i.Tag = "-:::-TBL_CONTACT.USER1-:::-")
        Assert.AreEqual("Hobby", listed.SubItems(2).Text)
        Assert.That(Dialogs, Has.None.Contains("Error on Update ACT! Field Map"))
    End Sub

    <Test> Public Sub Saving_A_User_Keeps_The_Calendar_And_Task_Store_IDs()
        Start_Program()
        Select_User("Pat Sales")
        ' The store IDs are written straight into Pat's row. Selecting Lee and then Pat loads them
        ' onto the form.
        Settings_Value("Users", "UserName", "Pat Sales", "Calendar_Folder_StoreID", "CALSTORE")
        Settings_Value("Users", "UserName", "Pat Sales", "Todo_Folder_StoreID", "TASKSTORE")
        Select_User("Lee Support")
        Select_User("Pat Sales")
        ' A changed field, followed by leaving Pat, saves Pat's row, and both store IDs must
        ' survive that save.
        Main.chkConvertAlarms.Checked = Not Main.chkConvertAlarms.Checked
        Select_User("Lee Support")

        Assert.AreEqual("CALSTORE", Settings_Value("Users", "UserName", "Pat Sales", "Calendar_Folder_StoreID"))
        Assert.AreEqual("TASKSTORE", Settings_Value("Users", "UserName", "Pat Sales", "Todo_Folder_StoreID"))
    End Sub

    <Test> Public Sub Options_Saved_By_Process_Are_The_Ones_The_Conversion_Reads()
        Dim frm = Start_Program()
        GlobalVariables.bolValidLicense = True
        ' The first user is checked so Process_Users has someone to process.
        frm.ListUsers.Items(0).Checked = True
        frm.chkIgnoreUpdateDates.Checked = True
        frm.chkConvertHistory.Checked = True
        frm.chkConvertNotes.Checked = True
        frm.txtSalesHeading.Text = "Sales:"
        frm.txtNotesHeading.Text = "Notes:"
        frm.txtHistoryHeading.Text = "History:"
        frm.chkEnablePrivateActivities.Checked = True
        Process_Users()

        ' The private-activities option is checked in the per-user settings Process_Users loaded,
        ' not in the database settings.
        Assert.IsTrue(GlobalVariables.User_Database_Settings(0).bolIncludePrivateActivities)
        ' The database settings are reloaded from the settings database, so the checks below read
        ' the names the conversion uses, not the form.
        Database_Access_Routines.Retrieve_Database_Settings_To_Memory()
        With GlobalVariables.Current_Database_Settings
            Assert.IsTrue(.bolIgnoreUpdateDates)
            Assert.IsTrue(.bolConvertHistory)
            Assert.IsTrue(.bolConvertNotes)
            Assert.AreEqual({"Sales:", "Notes:", "History:"}, {.strSalesHeading, .strNotesHeading, .strHistoryHeading})
        End With
        ' A restart shows the saved Ignore Update Dates box checked.
        Assert.IsTrue(Start_Program().chkIgnoreUpdateDates.Checked)
    End Sub

    <Test> Public Sub Background_Switch_Writes_Status_Messages_To_The_Log()
        ' A settings database without its Database_Setting table makes Load report an error.
        Dim strDatabase = File.ReadAllText(WorkDir & "a2o2007ConvertionData.mdb")
        ' The settings database is read as text here. Renaming every Database_Setting tag and name
        ' attribute to Other_Setting leaves that table missing.
        File.WriteAllText(WorkDir & "a2o2007ConvertionData.mdb", strDatabase.Replace("<Database_Setting>", "<Other_Setting>").Replace("</Database_Setting>", "</Other_Setting>").Replace("name=""Database_Setting""", "name=""Other_Setting"""))
        ' -B starts the program in background mode from the test directory. The error it reports
        ' is expected in pcrmerr.lis in WorkDir.
        Dim program = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(TestContext.CurrentContext.TestDirectory, "ACT-To-Outlook-Professional-2007-Edition.exe") & """ -B") With {.UseShellExecute = False})
        Dim strLog = WorkDir & "pcrmerr.lis"
        ' Waits up to 100 times 200 ms for the log file to appear.
        For i = 1 To 100
            If File.Exists(strLog) Then Exit For
            Threading.Thread.Sleep(200)
        Next
        ' The process is killed once the log appears or the wait runs out, and the log must name
        ' the missing table.
        program.Kill()
        Assert.That(File.ReadAllText(strLog), Does.Contain("Database_Setting"))
    End Sub
End Class
