Imports Microsoft.VisualBasic.Compatibility
Imports ADODB

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a new form whenever the stored one is missing or has been disposed, so a closed main
    ''' form is rebuilt on next access. m_InitializingDefInstance is True only while the constructor
    ''' runs.
    ''' </summary>
    Public Shared Property DefInstance() As frmMain
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmMain()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmMain)
            ' Assigning replaces the stored instance. Assigning Nothing makes the next Get build a
            ' new form.
            m_vb6FormDefInstance = Value
        End Set
    End Property

#Region " Wizard Area Code "

    Private Sub BrowseForDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BrowseForDatabase.Click
        On Error GoTo PROC_ERR

        If Len(txtDatabase.Text) > 0 Then
            Dim lngResponse As Integer
            ' Only Yes continues. Cancel and No both leave the current database untouched.
            lngResponse = MsgBox("Reloading a different database will erase all user specific data. Do you want to continue?", MsgBoxStyle.YesNoCancel)
            If lngResponse = vbCancel Or lngResponse = vbNo Then
                Exit Sub
            End If
        End If

        OpenFileDialog1.DefaultExt = "pad"
        OpenFileDialog1.Filter = "ACT Database Files (*.pad)|*.pad"

        OpenFileDialog1.ShowDialog()

PROC_EXIT:
        Exit Sub

PROC_ERR:
        ' Errors end the handler silently, with no message.
        Resume PROC_EXIT
    End Sub

    Private Sub Cancel_Click()
        Me.Close()
        End
    End Sub

    Private Sub ComboFileContactAs_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The comparison ignores case, so any casing of "Custom" shows the build controls.
        If UCase(ComboFileContactAs.Text) = "CUSTOM" Then
            txtFileSaveAsBuild.Visible = True
            BuildFileSaveAs.Visible = True
            ' Reloads the saved custom build string each time Custom is typed in, replacing
            ' whatever the box held.
            txtFileSaveAsBuild.Text = Get_Application_Registry_Data(90)
        Else
            txtFileSaveAsBuild.Visible = False
            BuildFileSaveAs.Visible = False
        End If

    End Sub

    Private Sub ComboFileContactAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The choice is saved as soon as the selection changes, before the build controls are
        ' toggled.
        Set_Registry_Data(83, ComboFileContactAs.Text)
        If UCase(ComboFileContactAs.Text) = "CUSTOM" Then
            txtFileSaveAsBuild.Visible = True
            BuildFileSaveAs.Visible = True
        Else
            txtFileSaveAsBuild.Visible = False
            BuildFileSaveAs.Visible = False
        End If

    End Sub

#End Region

    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo PROC_ERR

        Dim lngCounter As Integer
        Dim lngResponse As Integer
        Dim strNewResponse As String
        Dim strLineOfInputConfigurationReseller As String
        Dim strResellerConfiguration As String
        Dim strResellerFilename As String

        ' Set before anything else, because the licensed branch resizes the form through this
        ' global reference.
        GlobalVariables.frmMainInterface = Me

        ' The switches the program itself was started with (-B background, -V verbose ...).
        If System.Reflection.Assembly.GetEntryAssembly() Is System.Reflection.Assembly.GetExecutingAssembly() Then Parse_Command_Line_Parameters(Command())

        ' Showing the form and pumping messages now lets the status bar text below be painted
        ' while Load is still running.
        Show()
        System.Windows.Forms.Application.DoEvents()

        StatusBar1.Panels(0).Text = "Setting Up Lists and Properties"
        Dim iACT_Version As Short
        iACT_Version = Get_ACT_Version_Number()

        StatusBar1.Panels(1).Text = "Checking ACT! Version Number"

        ' Any version other than 9 ends the process here, before settings, database or licence are
        ' touched.
        Select Case iACT_Version
            Case 9
                'The version of ACT! is 2007, thus we are OK for this version.
            Case Else
                'we have a problem
                MsgBox("ACT-To-Outlook Professional - 2007 Edition is designed to only work with ACT! 2007/9.0." + vbCrLf + "The version of ACT! that you are running is not compatible with this product." + vbCrLf + "Please access www.sync-vendor.example for the compatible version." + vbCrLf + "Our apologies for the inconvenience.")
                End
        End Select

        'If the CommandButtonImages are preloaded in the main form, then clicking will not cause the program to slow down.
        ViewButton.Image = Me.CommandsImages.Images(1)

        Dim lngKeyPosition As Integer

        'Load the appropriate values into our working dataset.
        Set_Registration_And_Encryption_Variables(29)

        StatusBar1.Panels(1).Text = "Retrieving Distributor Settings"

        'Check for reseller-specific configuration pages keys and add defaults
        Home_Directory = Get_Application_Registry_Data(7)
        strResellerConfiguration = "1000053"

        strResellerFilename = Home_Directory + "\" + Reseller_Page_Name
        strResellerConfiguration = "1000053a"

        ' Only the first line of the reseller file is read. Items 1 to 7 are, in order: name, home
        ' page, product page, and the purchase pages for 1, 5, 10 and 25 users. An empty file
        ' makes LineInput raise an error and Load stops with code 1000053a.
        If My.Computer.FileSystem.FileExists(strResellerFilename) Then
            ' File number 1 is fixed. It is closed straight after the read so the number is free
            ' again.
            FileOpen(1, strResellerFilename, OpenMode.Input)  ' Open file for input.
            strLineOfInputConfigurationReseller = LineInput(1) ' Read line of data.
            FileClose(1) ' Close file.

            GlobalVariables.Reseller_Pages.strReseller_Name = Get_Item_From_Coded_String(strLineOfInputConfigurationReseller, 1)
            GlobalVariables.Reseller_Pages.strReseller_Home_Page = Get_Item_From_Coded_String(strLineOfInputConfigurationReseller, 2)
            GlobalVariables.Reseller_Pages.strReseller_Product_Page = Get_Item_From_Coded_String(strLineOfInputConfigurationReseller, 3)
            GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_1_Users = Get_Item_From_Coded_String(strLineOfInputConfigurationReseller, 4)
            GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_5_Users = Get_Item_From_Coded_String(strLineOfInputConfigurationReseller, 5)
            GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_10_Users = Get_Item_From_Coded_String(strLineOfInputConfigurationReseller, 6)
            GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_25_Users = Get_Item_From_Coded_String(strLineOfInputConfigurationReseller, 7)

        Else

            GlobalVariables.Reseller_Pages.strReseller_Name = "Sync Vendor Inc."
            GlobalVariables.Reseller_Pages.strReseller_Home_Page = "http://www.sync-vendor.example"
            GlobalVariables.Reseller_Pages.strReseller_Product_Page = "http://www.sync-vendor.example"
            GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_1_Users = "http://www.sync-vendor.example"
            GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_5_Users = "http://www.sync-vendor.example"
            GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_10_Users = "http://www.sync-vendor.example"
            GlobalVariables.Reseller_Pages.strReseller_Purchase_Page_25_Users = "http://www.sync-vendor.example"


        End If

        strResellerConfiguration = "1000054"

        'END OF RESELLER CODE

        'GENERAL SETTINGS
        GlobalVariables.bolFolderLimitationEnabled = False         'Disable the folder limitation

        strResellerConfiguration = "1000050"

        StatusBar1.Panels(1).Text = "Retrieving Database Settings"

        MainSyncDBPath = Home_Directory + "a2o2007ConvertionData.mdb"

        ' Answering No ends the program, because nothing below works without the settings
        ' database.
        If Not My.Computer.FileSystem.FileExists(MainSyncDBPath) Then
            lngResponse = MsgBox("Failed to find the Index and Settings database. Contact support." + vbCrLf + "Do you want to select the index database?", MsgBoxStyle.YesNo)
            If lngResponse = vbYes Then
                OpenFileDialog1.DefaultExt = "mdb"
                OpenFileDialog1.FileName = "a2o2007ConvertionData.mdb"
                OpenFileDialog1.Filter = "ACT-To-Outlook Professional 2007 Edition (*.mdb)|*.mdb"
                OpenFileDialog1.Multiselect = False
                OpenFileDialog1.ShowDialog()
            Else
                End
            End If
        End If

        StatusBar1.Panels(1).Text = "Cheking Activation Status"

        ' First run only: open the trial page, create the hidden and temporary keys, then store
        ' the evaluation marker. Later runs skip this block.
        If Not Our_License_Manager.Check_If_Software_Already_Installed Then
            ' We Have A Trial Installation - Trial Period:
            MsgBox("ACT-To-Outlook Professional 2007 Edition will start your web browser to register this trial" + vbCrLf + "Registering your evaluation anables you to receive FREE email support for the time of the evaluation.")

            strNewResponse = "http://www.sync-vendor.example/trial-activation.htm"
            System.Diagnostics.Process.Start(strNewResponse)

            'Create the hidden registry and set the default value... MUST BE DONE AFTER ONE RUN
            'This will generate only one entry in the registry.
            Our_License_Manager.Create_Hidden_Key()

            'Create the hidden registry for screenwarning, etc.
            Create_Temporary_Registry_Keys()

            ' This stores the evaluation marker that the key check below reads back as 495.
            ' Changing the number here without changing that Case leaves new trials counted as
            ' licensed for 495 users.
            strNewResponse = Our_License_Manager.VBarEncrypt(495)
            Our_License_Manager.UserRegistry5 = strNewResponse

        End If

        'Activation Section
        strResellerConfiguration = "1000051"
        strNewResponse = Our_License_Manager.UserRegistry5
        lngKeyPosition = Our_License_Manager.VBarDecrypt(strNewResponse)

        StatusBar1.Panels(1).Text = "Retrieving Overall Database Settings"

        Set_Registration_And_Encryption_Variables(29)
        Retrieve_Overall_Database_Settings()

        ' UserRegistry5 is read again after Retrieve_Overall_Database_Settings, and this value is
        ' the one the licence check below uses.
        strNewResponse = Our_License_Manager.UserRegistry5

        StatusBar1.Panels(1).Text = "User Check"
        If strNewResponse Is Nothing Then
            lngKeyPosition = 0
        Else
            lngKeyPosition = Our_License_Manager.VBarDecrypt(strNewResponse)
        End If

        ' The decrypted key decides the licence. 0 (no stored value) means unlicensed with a 1000
        ' user limit. 495 is the value stored at first run, so it means evaluation and defers to
        ' Is_License_Valid. Any other value is taken as the licensed number of users.
        Select Case lngKeyPosition
            Case Is = 0
                'key not defined.
                'Assign max user number 1000 - assume hacker.
                GlobalVariables.iMaxNumberOfUsers = 1000
                GlobalVariables.bolTemporary_License = False
                GlobalVariables.bolValidLicense = False

            Case Is = 495 'Check if 495 case, if 495 or 0 case then no max user limitation.
                GlobalVariables.iMaxNumberOfUsers = 1000

                'Evaluation Case.
                Select Case Our_License_Manager.Is_License_Valid 'returns the value of the lic status... (lsNot_Valid, lsTemporary_Valid, lsAlways_Valid)
                    Case Is = alsome54123a.licStatus.lsNot_Valid
                        GlobalVariables.bolTemporary_License = False
                        GlobalVariables.bolValidLicense = False
                    Case Is = alsome54123a.licStatus.lsTemporary_Valid
                        GlobalVariables.bolTemporary_License = True
                        GlobalVariables.bolValidLicense = True
                    Case Is = alsome54123a.licStatus.lsAlways_Valid
                        GlobalVariables.bolTemporary_License = False
                        GlobalVariables.bolValidLicense = True
                End Select

            Case Else
                'Licensed Case.
                GlobalVariables.iMaxNumberOfUsers = lngKeyPosition
                GlobalVariables.bolTemporary_License = False
                GlobalVariables.bolValidLicense = True
        End Select

        'Check evaluation entries as opposed to evaluation presence verified above.
        If GlobalVariables.bolTemporary_License = True AndAlso Our_License_Manager.Counter_Remain <= 0 Then
            'if we have used all the contact conversions
            GlobalVariables.bolValidLicense = False
            ' Both flags are cleared so an evaluation with no conversions left goes to the expired
            ' branch below, not the temporary one.
            GlobalVariables.bolTemporary_License = False
        End If

        ' Hidden by default and shown again only in the fully licensed branch below.
        MenuItem15.Visible = False

        'Check for activation, and logically display things that should be displayed based on such activation.
        StatusBar1.Panels(1).Text = "Activation Check"

        ' There are three outcomes. A temporary licence shows days and conversions left. No valid
        ' licence shows the expired screen. A full licence hides every purchase and evaluation
        ' control and shrinks the form.
        If GlobalVariables.bolTemporary_License = True Then
            Dim newEvalScreen As New frmWelcomeScreen

            newEvalScreen.txtExpirationMessage.Text = "Your Temporary License Expires In " & Our_License_Manager.Days_Until_Dead & " Days!"
            newEvalScreen.ShowDialog()
            Me.Show()
            System.Windows.Forms.Application.DoEvents()
            strResellerConfiguration = "1000057A"
            TextEval2.Text = "You have " & Our_License_Manager.Counter_Remain & " Contact Conversions Left."
            strResellerConfiguration = "1000057B"
        Else
            If GlobalVariables.bolValidLicense = False Then
                'Check Here if we have a dead license to turn the software in full demo.
                Dim newLicenseAge As New frmWelcomeScreen
                newLicenseAge.txtExpirationMessage.Text = "Your license has expired!"
                newLicenseAge.ShowDialog()

                TextEval2.Text = "Your evaluation has expired!"
            Else
                'We are marking this as a valid license.
                'Only here can we turn this to TRUE.
                GlobalVariables.bolValidLicense = True
                GlobalVariables.bolTemporary_License = False
                mnuRegistration.Visible = False
                Purchase.Visible = False
                TextEval.Visible = False
                TextEval2.Visible = False
                ' Hide guarantee notice and resize frmMain appropriately
                GlobalVariables.frmMainInterface.Height = VB6.TwipsToPixelsY(5500)
                lblGuarantee.Visible = False
                lblGuarantee2.Visible = False
                picRibbon.Visible = False
                MenuItem15.Visible = True
            End If
        End If

        If bolBackgroundProcessing = False Then
            'If we don't need to run in background mode... then show main dialog
            Me.Show()
            'Change the tab to the first tab (old interface)
            SSTab1.SelectedIndex = 0
        End If

        Me.Show()
        System.Windows.Forms.Application.DoEvents()
        ' Pumps messages for about one second so the shown form finishes drawing before the ACT!
        ' database work starts.
        pause_time(1)

        strResellerConfiguration = "1000060"

        StatusBar1.Panels(1).Text = "Retrieving ACT! Database Settings"

        ' Without an existing ACT! database file the user list stays empty and only the prompt
        ' below is shown.
        If My.Computer.FileSystem.FileExists(txtDatabase.Text) Then
            'Retrieve the users from both the database and the registry, to get one list.
            User_Data_Retrieve_To_List()

            System.Windows.Forms.Application.DoEvents()
            strResellerConfiguration = "1000061A"

            ' Set up access to the ACT database files.
            actLOGIN.Initialize_Database_Fields()
            strResellerConfiguration = "1000061B"

            ' See if we are connected to the database. If so, we have a valid username. If not, we have an invalid username.
            If ListFieldsToConvert.Items.Count = 0 Then
                MsgBox("Failed to login to the database. No conversions will be allowed!")
            Else
                'we are the check making sure the ACT User versus the actual user processed 
                Check_ACT_Users_Vs_Listed_Users()
            End If

            ' Restores the last selected user. If that user is not found, or none was stored, the
            ' first list entry is used instead. An empty list leaves Current_User unchanged.
            strLastUserIDAccessed = Get_Application_Registry_Data(10)
            If strLastUserIDAccessed.Length > 0 Then
                lngCounter = User_Exists_In_User_List(strLastUserIDAccessed)
                ' User_Exists_In_User_List returns -1 when the ID is not in the list.
                If lngCounter > -1 Then
                    Current_User = ListUsers.Items(lngCounter)
                    'we found the user.
                    'Now set the current user and the form.
                    Current_User.BackColor = System.Drawing.Color.DarkBlue
                    Current_User.ForeColor = System.Drawing.Color.White

                    'Display the correct first entry to setup the form interface.
                    Display_User_Information(strLastUserIDAccessed, Current_User.Text)
                    ListUsers.Items(lngCounter).Selected = True
                    ListUsers.Items(lngCounter).EnsureVisible()
                Else
                    'we did not find the user, however, if there is at least one item in the list view, then we select the first, and first user..
                    If ListUsers.Items.Count > 0 Then
                        ' Item 2 of the list item's coded Tag is the user ID passed on as the
                        ' current user.
                        Display_User_Information(Get_Item_From_Coded_String(ListUsers.Items(0).Tag, 2), ListUsers.Items(0).Text)
                        txtCurrentUserID.Text = Get_Item_From_Coded_String(ListUsers.Items(0).Tag, 2)
                        'SELECTED ITEMS WILL NOT CALL THE USER CHECK CHANGED OTHER THAN ON USER PRESS. SELECT OR DRAW OUT EVENTS
                        ListUsers.Items(0).Selected = True
                        ListUsers.Items(0).EnsureVisible() 'Actually scrolls the listview data down to this item...
                        'we are placing the first user to be the current user.
                        Current_User = ListUsers.Items(0)
                        'Now set the current user and the form.
                        Current_User.BackColor = System.Drawing.Color.DarkBlue
                        Current_User.ForeColor = System.Drawing.Color.White
                    End If
                End If
            Else
                If ListUsers.Items.Count > 0 Then
                    Display_User_Information(Get_Item_From_Coded_String(ListUsers.Items(0).Tag, 2), ListUsers.Items(0).Text)
                    txtCurrentUserID.Text = Get_Item_From_Coded_String(ListUsers.Items(0).Tag, 2)
                    'SELECTED ITEMS WILL NOT CALL THE USER CHECK CHANGED OTHER THAN ON USER PRESS. SELECT OR DRAW OUT EVENTS
                    ListUsers.Items(0).Selected = True
                    ListUsers.Items(0).EnsureVisible() 'Actually scrolls the listview data down to this item...
                    'we are placing the first user to be the current user.
                    Current_User = ListUsers.Items(0)
                    'Now set the current user and the form.
                    Current_User.BackColor = System.Drawing.Color.DarkBlue
                    Current_User.ForeColor = System.Drawing.Color.White
                End If
            End If

            If bolBackgroundVerbose = True Then
                StatusBar1.Panels(1).Text = ""
            End If
        Else
            MsgBox("Please select ACT! database using the browse button on the main screen.")
        End If

        strResellerConfiguration = "1000062"

        StatusBar1.Panels(1).Text = "Done"

        ' Cleared only at the end of Load. Until then ComboConversionType changes are not counted
        ' as user edits, so restoring saved settings does not mark them dirty.
        GlobalVariables.bolFirstTimeUp = False

        StatusBar1.Panels(0).Text = ""
        StatusBar1.Panels(1).Text = ""

        If GlobalVariables.bolBackgroundProcessing = False Then
            'if background processing is off then set the focus to the list
            ListUsers.Focus()
        End If

        Me.TopMost = False
        Exit Sub
PROC_ERR:
        GlobalVariables.bolValidLicense = False
        ' Every error in Load lands here and forces the licence to invalid, whatever was decided
        ' before. strResellerConfiguration is only a progress code, overwritten as Load moves on.
        ' The message shows the last code reached, which tells you which step failed: "1000053a"
        ' means the reseller file read, "1000061A" means the ACT! field setup.
        MsgBox("Error " + strResellerConfiguration + " on Form Load. Error: " + Err.Description)
        ' A failed read of the reseller file would leave file number 1 open.
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Settings are written only when flagged as changed. The evaluation notice appears only when a
    ''' temporary licence closes without a restart. End then terminates the whole process.
    ''' </summary>
    Private Sub frmMain_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Closed
        Dim frmNewEvalConformity As frmEvalConformity

        Set_Registration_And_Encryption_Variables(29) 'Load the appropriate values into our working dataset.

        'Only Update the values... Lets not over update the process. When we leave, 
        'we should update our setting if the current user was never updated.
        If bolUserSettingsChanged = True Then
            Update_All_User_Settings()
        End If

        If bolDatabaseSettingsChanged = True Then
            'UPDATE the main settings...
            Update_ALL_Database_Settings()
        End If

        If bolTemporary_License = True And bolRestart = False Then
            'we check to see if the program is closing or restarting...
            'If closing after temporary license period
            Beep()
            frmNewEvalConformity = New frmEvalConformity
            frmNewEvalConformity.TopMost = True
            frmNewEvalConformity.ShowDialog()
        End If

        ' From here errors are ignored so the remaining cleanup still runs.
        On Error Resume Next
        Set_Registry_Data(8, 0)
        frmValidateUser.DefInstance.Close() 'this value is not set at this time.
        Err.Clear()
        Set_Registry_Data(8, 0) 'so that registry image of the grid is not created.

        End
    End Sub

#Region "Visual Basic Ported Code"

    Public Function Change_Text_In_Text(ByVal strText As Object, ByVal SearchText As Object, ByVal ReplacementText As Object) As String
        On Error GoTo PROC_ERR
        ' On error the message is shown and the function returns Nothing.
        Change_Text_In_Text = Replace(strText, SearchText, ReplacementText)
PROC_EXIT:
        Exit Function
PROC_ERR:
        MsgBox("Error: " + Err.Description)
        Resume PROC_EXIT
    End Function

#End Region

#Region "Event Handlers"
#Region "List Based Events"
    ''' <summary>
    ''' Clearing Selected keeps email field rows from staying highlighted after a check.
    ''' </summary>
    Private Sub ListEmailFields_ItemCheck(ByVal Item As ListViewItem)
        'Stop the checked aspect of the email fields.
        Item.Selected = False

    End Sub

    Private Sub ListEmailFields_ItemClick(ByVal Item As ListViewItem)
        'Stops the checking of the EMail fields

        Item.Selected = False

    End Sub
    Private Sub ListSalesFields_ItemCheck(ByVal Item As ListViewItem)

        Item.Selected = False

    End Sub

    ''' <summary>
    ''' Records the clicked field so popupClearOutlookEntry knows which row to blank.
    ''' </summary>
    Private Sub ListSalesFields_ItemClick(ByVal Item As ListViewItem)

        Item.Selected = False
        Current_Field_To_Convert = Item

    End Sub

#End Region

    Public Sub mnuAboutACT2OPro_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAboutACT2OPro.Click

        frmAbout.DefInstance.Show()
    End Sub
    ''' <summary>
    ''' Opening this menu runs the same action as clicking it.
    ''' </summary>
    Public Sub mnuAboutACT2OPro_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAboutACT2OPro.Popup
        mnuAboutACT2OPro_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuDiscussionBoard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        System.Diagnostics.Process.Start("http://www.forum-vendor.example/discus/html/")
    End Sub

    Public Sub mnuDiscussionBoard_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        mnuDiscussionBoard_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        On Error GoTo PROC_ERR
        ' End stops the process right after Close, so nothing after it in this handler runs.
        Me.Close()
        End

PROC_EXIT:
        Exit Sub
PROC_ERR:
        MsgBox("Error on Exit. Error: " + Err.Description)
        Resume PROC_EXIT
    End Sub
    Public Sub mnuExit_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Popup
        mnuExit_Click(eventSender, eventArgs)
    End Sub
    Public Sub mnuLicenseActivation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLicenseActivation.Click
    End Sub
    Public Sub mnuLicenseActivation_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuLicenseActivation.Popup
        mnuLicenseActivation_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuManualLicenseActivation_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuManualLicenseActivation.Click
    End Sub
    Public Sub mnuManualLicenseActivation_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuManualLicenseActivation.Popup
        mnuManualLicenseActivation_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuOnlineHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOnlineHelp.Click

        System.Diagnostics.Process.Start("http://www.sync-vendor.example/help/index.html")
    End Sub
    Public Sub mnuOnlineHelp_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOnlineHelp.Popup
        mnuOnlineHelp_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuPurchase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPurchase.Click
    End Sub
    Public Sub mnuPurchase_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPurchase.Popup
        mnuPurchase_Click(eventSender, eventArgs)
    End Sub

    Public Sub mnuSuggestImprovements_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSuggestImprovements.Click

        ' The address carries the assembly name and its file version. Only spaces are escaped.
        System.Diagnostics.Process.Start(Replace("http://www.sync-vendor.example/product-suggest.htm?product=" + System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "&version=" + System.Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly().Location).FileVersion, " ", "%20"))
    End Sub
    Public Sub mnuSuggestImprovements_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSuggestImprovements.Popup
        mnuSuggestImprovements_Click(eventSender, eventArgs)
    End Sub

    Public Sub popupClearOutlookEntry_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles popupClearOutlookEntry.Click
        'takes the entry form the clickable entry in the database table.
        If Not Current_Field_To_Convert Is Nothing Then
            ' Sub-item 3 is the only part of the row cleared. The ACT! field itself stays.
            Current_Field_To_Convert.SubItems(3).Text = ""
        End If
    End Sub
    Public Sub popupClearOutlookEntry_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles popupClearOutlookEntry.Popup
        popupClearOutlookEntry_Click(eventSender, eventArgs)
    End Sub
    Private Sub Purchase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Purchase.Click
        ' The purchase page is picked by how many users are listed. For example, 7 users open the
        ' 10-user page, and more than 25 only shows a message.
        If ListUsers.Items.Count <= 1 Then
            'LOAD THIS HTTP PAGE BELOW
            System.Diagnostics.Process.Start(Replace(Reseller_Pages.strReseller_Purchase_Page_1_Users, " ", "%20"))
        ElseIf ListUsers.Items.Count <= 5 Then
            System.Diagnostics.Process.Start(Replace(Reseller_Pages.strReseller_Purchase_Page_5_Users, " ", "%20"))
        ElseIf ListUsers.Items.Count <= 10 Then
            System.Diagnostics.Process.Start(Replace(Reseller_Pages.strReseller_Purchase_Page_10_Users, " ", "%20"))
        ElseIf ListUsers.Items.Count <= 25 Then
            System.Diagnostics.Process.Start(Replace(Reseller_Pages.strReseller_Purchase_Page_25_Users, " ", "%20"))
        Else
            MsgBox("Number of users limitation exceeded. Contact www.sync-vendor.example for special pricing.")
        End If

    End Sub

    ''' <summary>
    ''' Busy-waits while pumping messages, so clicks and other events are handled during the pause,
    ''' including ones that call back into this form. nseconds can be fractional: 0.5 waits about
    ''' half a second.
    ''' </summary>
    Public Sub pause_time(ByRef nseconds As Object)
        Dim t0 As Object

        t0 = Microsoft.VisualBasic.DateAndTime.Timer
        Do While Microsoft.VisualBasic.DateAndTime.Timer < t0 + nseconds
            ' Timer starts again from 0 at midnight.
            If Microsoft.VisualBasic.DateAndTime.Timer < t0 Then t0 = t0 - 86400
            System.Windows.Forms.Application.DoEvents()
        Loop

    End Sub

    ''' <summary>
    ''' Any non-empty command line turns on background processing, even without -B. Flags are
    ''' matched as substrings anywhere in the text. Process option checks run in order, so the last
    ''' one found wins: "-G -S" gives 7, and no option flag keeps the default 3.
    ''' </summary>
    Private Sub Parse_Command_Line_Parameters(ByRef strCommandLineParameter As String)

        bolCalledFromACTIcon = False
        bolBackgroundVerbose = False
        bolBackgroundProcessing = False
        'Set default process option to three, process now.
        iProcessOption = 3
        'sample parameters entered:
        '-M 
        'creates minimum process
        If Len(strCommandLineParameter) = 0 Then
            'No Constant values... Don't do anything.
            'Right now the App is going in with GUI mode - displaying and hence, leave as is.
        Else
            'Sample calls:
            'To process ACT!2OPro from ACT! Icon
            'ACT2OLE.exe Q
            bolBackgroundProcessing = True
            If InStr(1, strCommandLineParameter, "-B") Then
                bolBackgroundProcessing = True
            End If
            'this guy turns on the background verbose.
            'When background processing is active, no displays...
            If InStr(1, strCommandLineParameter, "-V") Then
                bolBackgroundVerbose = True
            End If

            If InStr(1, strCommandLineParameter, "-Q") Then
                bolCalledFromACTIcon = True
            End If

            If InStr(1, strCommandLineParameter, "-M") Then
                bolCalledFromACTMinimumMessages = True
            End If

            If InStr(1, strCommandLineParameter, "-G") Then
                iProcessOption = 1
            End If

            If InStr(1, strCommandLineParameter, "-L") Then
                iProcessOption = 2
            End If

            If InStr(1, strCommandLineParameter, "-A") Then
                iProcessOption = 3
            End If

            If InStr(1, strCommandLineParameter, "-C") Then
                iProcessOption = 4
            End If

            If InStr(1, strCommandLineParameter, "-K") Then
                iProcessOption = 5
            End If

            If InStr(1, strCommandLineParameter, "-N") Then
                iProcessOption = 6
            End If

            If InStr(1, strCommandLineParameter, "-S") Then
                iProcessOption = 7
            End If
        End If

    End Sub

#End Region

#Region " DATABASE EVENT HANDLERS "

    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim newAddUserWizard As frmAddUserToList
        newAddUserWizard = New frmAddUserToList()
        newAddUserWizard.ShowDialog()
    End Sub

    Private Sub ComboConversionType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboConversionType.SelectedIndexChanged


        Dim rsRecorset As New ADODB.Recordset
        On Error GoTo PROC_ERR

        ' The previous frame is hidden first so only the frame for the new selection stays
        ' visible.
        If Not Current_Conversion_Frame Is Nothing Then
            Current_Conversion_Frame.Visible = False
        End If

        ' Selections made while the form is still loading do not set bolUserSettingsChanged, so
        ' Closed does not write them back.
        If GlobalVariables.bolFirstTimeUp = False Then
            bolUserSettingsChanged = True
        End If

        chkMatchACTRecordManagerField.Enabled = True
        chkIncludePrivate.Enabled = True

        Select Case ComboConversionType.SelectedItem
            Case "Process All"
                Current_Conversion_Frame = frameConvertAll
            Case "Process Calendar"
                Current_Conversion_Frame = frameConvertCalendar
            Case "Process Group"
                Current_Conversion_Frame = frameGroupConvert
            Case "Do Not Process Contacts"
                Current_Conversion_Frame = frameNoContactsConverted
                chkMatchACTRecordManagerField.Enabled = False
                chkIncludePrivate.Enabled = False
        End Select

        ' If the item matches no case, the previous frame, hidden above, is shown again. If no
        ' frame was ever set, this raises an error and the handler reports it.
        Current_Conversion_Frame.Visible = True
PROC_EXIT:
        Exit Sub
PROC_ERR:
        MsgBox("Error on Combo Conversion Type Changed. Error: " + Err.Description)
        Resume PROC_EXIT
    End Sub

#End Region
End Class
