Imports System.IO
Imports System.Reflection
Imports ACT_To_Outlook_Pro_2007_Edition

<Assembly: Apartment(System.Threading.ApartmentState.STA)>

''' <summary>
''' Each test gets a home folder of its own (settings database, sample ACT! database, Outlook store)
''' and answers the program's modal dialogs from its side with a timer, as a user would.
''' </summary>
Public MustInherit Class ProgramTest
    Protected WorkDir As String
    Protected PadPath As String
    Friend Main As frmMain
    ''' <summary>Each modal dialog takes the next answer: the text of the button to press, or an
    ''' action that fills and closes the dialog. With none left, OK (else Close) is pressed.</summary>
    Protected Answers As New Queue(Of Object)
    ''' <summary>The title and text of every modal dialog answered.</summary>
    Protected Dialogs As New List(Of String)
    Private WithEvents Answerer As Timer
    ''' <summary>The dialogs answered and still open.</summary>
    Private Answering As New List(Of Form)

    <SetUp> Public Sub PrepareHome()
        WorkDir = Path.Combine(Path.GetTempPath(), "a2o-" & Guid.NewGuid.ToString("N")) & "/"
        Directory.CreateDirectory(WorkDir)
        Dim binDir = TestContext.CurrentContext.TestDirectory
        File.Copy(Path.Combine(binDir, "a2o2007ConvertionData.mdb"), WorkDir & "a2o2007ConvertionData.mdb")
        PadPath = WorkDir & "Sample2007.pad"
        File.Copy(Path.Combine(binDir, "Sample2007.pad"), PadPath)
        Registry_Routines.Set_Registry_Data(7, WorkDir)
        Registry_Routines.Set_Registry_Data(10, "")
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", WorkDir & "OutlookStore.xml")
        Environment.SetEnvironmentVariable("OUTLOOK_PICKFOLDER", Nothing)
        GlobalVariables.MainSyncDBPath = WorkDir & "a2o2007ConvertionData.mdb"
        Dim rstSettings As New ADODB.Recordset
        Database_Access_Routines.Open_Records("Database_Setting", 3, "test", rstSettings)
        rstSettings.Fields("Database").Value = PadPath
        rstSettings.Fields("Username").Value = Common_GLobals.Our_License_Manager.VBarEncrypt("Chris Admin")
        rstSettings.Fields("Password").Value = Common_GLobals.Our_License_Manager.VBarEncrypt("admin")
        rstSettings.Update()
        rstSettings.Close()
        Answers.Clear()
        Dialogs.Clear()
        Answering.Clear()
        Answerer = New Timer With {.Interval = 50}
        Answerer.Start()
    End Sub

    <TearDown> Public Sub LeaveHome()
        Answerer.Stop()
        If Main IsNot Nothing Then Main.Hide()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot Main AndAlso Not TypeOf f Is frmMain Then f.Dispose() Else f.Hide()
        Next
        Database_Access_Routines.Close_And_Clear_ACT_Database_Object()
    End Sub

    ''' <summary>Starts the program as a user does: the main window loads and is shown.</summary>
    Friend Function Start_Program() As frmMain
        Main = New frmMain()
        Main.Show()
        Application.DoEvents()
        Return Main
    End Function

    ''' <summary>Clicks a control as the user does (its Click event).</summary>
    Protected Shared Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Brings the tab page holding the control to the front, as the user does before using it.</summary>
    Protected Shared Sub Show_Tab_Of(control As Control)
        Dim parent = control.Parent
        Do Until parent Is Nothing
            If TypeOf parent Is TabPage Then DirectCast(parent.Parent, TabControl).SelectedTab = DirectCast(parent, TabPage)
            parent = parent.Parent
        Loop
        Application.DoEvents()
    End Sub

    ''' <summary>Selects the named user in the main window's list, as a click does.</summary>
    Friend Sub Select_User(strUserName As String)
        Dim item = Main.ListUsers.Items.Cast(Of ListViewItem).First(Function(i) i.Text = strUserName)
        Main.ListUsers.SelectedItems.Clear()
        item.Selected = True
        Click(Main.ListUsers)
    End Sub

    ''' <summary>Reads (value Nothing) or writes a column of a row of the settings database.</summary>
    Protected Function Settings_Value(strTable As String, strKeyColumn As String, strKey As String, strColumn As String, Optional value As Object = Nothing) As Object
        Dim rstRecords As New ADODB.Recordset
        Database_Access_Routines.Open_Records(strTable, 3, "test", rstRecords)
        Do Until rstRecords.EOF OrElse (strKeyColumn Is Nothing OrElse CStr(rstRecords.Fields(strKeyColumn).Value) = strKey)
            rstRecords.MoveNext()
        Loop
        If value IsNot Nothing Then
            rstRecords.Fields(strColumn).Value = value
            rstRecords.Update()
        End If
        Settings_Value = rstRecords.Fields(strColumn).Value
        rstRecords.Close()
    End Function


    ''' <summary>Starts the program, lets the licence-checked jobs run (the test stands behind the
    ''' licence check) and takes the sample user as the current, checked user.</summary>
    Friend Sub Start_As_User(user As String, password As String)
        Start_Program()
        GlobalVariables.bolValidLicense = True
        Use_User(user, password)
    End Sub

    ''' <summary>Checks the user in the main window's list, which makes it the current user, and
    ''' types its ACT! login.</summary>
    Friend Sub Use_User(user As String, password As String)
        Main.ListUsers.Items.Cast(Of ListViewItem).First(Function(i) i.Text = user).Checked = True
        Application.DoEvents()
        Main.txtUsernameLogin.Text = user
        Main.txtACTUserPassword.Text = password
    End Sub

    ''' <summary>Process on the main window, Process Users on the preview screen, then Close; the
    ''' dialog answers go to the dialogs the conversion opens.</summary>
    Protected Sub Process_Users(ParamArray dialogAnswers As Object())
        Answers.Enqueue(New Action(Of Form)(Sub(f)
                                                Find_Button(f, "Process Users").PerformClick()
                                                f.Close()
                                            End Sub))
        For Each answer In dialogAnswers
            Answers.Enqueue(answer)
        Next
        Main.Button6.PerformClick()
    End Sub

    ''' <summary>Answers the dialog in front (the one opened last) once. The answer is posted, so the
    ''' dialogs it opens in turn are answered while it runs.</summary>
    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        Answering.RemoveAll(Function(f) f.IsDisposed OrElse Not f.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Answering.Contains(f) Then Continue For
            Answering.Add(f)
            Dim text = TryCast(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f), String)
            Dialogs.Add(f.Text & ": " & If(text, f.Name))
            Dim answer As Object = If(Answers.Count > 0, Answers.Dequeue(), "OK")
            f.BeginInvoke(New MethodInvoker(Sub()
                                                If TypeOf answer Is Action(Of Form) Then
                                                    DirectCast(answer, Action(Of Form))(f)
                                                Else
                                                    Dim button = Find_Button(f, CStr(answer))
                                                    If button IsNot Nothing Then button.PerformClick() Else f.Close()
                                                End If
                                            End Sub))
            Exit For
        Next
    End Sub

    Protected Shared Function Find_Button(parent As Control, text As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then Return DirectCast(c, Button)
            Dim inner = Find_Button(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function
End Class
