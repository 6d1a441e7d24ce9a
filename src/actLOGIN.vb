' Connects to an ACT! database through the ACT! Framework and fills the main window's two field
' lists, so that ACT! contact fields can be matched to Outlook contact fields.
' Initialize_Database_Fields drives the flow. It logs on if needed and lists every contact field
' descriptor with a tag built from its field name. It then adds the fixed Outlook field names and
' the custom ones stored in the Outlook_Fields table, and copies the saved pairs from the
' Field_Match table into the ACT! list. When Field_Match is empty, default pairs are written
' first, and they can only be saved for ACT! fields already in the list, so the list must be
' filled before matching.
Option Explicit On

Imports ADODB
Imports ACT_To_Outlook_Pro_2007_Edition.GlobalVariables
Imports ACT_To_Outlook_Pro_2007_Edition.Database_Access_Routines
Imports ACT_To_Outlook_Pro_2007_Edition.Registry_Routines
Imports Act.Framework
Imports Act.Framework.ActFramework
Imports Act.Framework.Contacts
Imports Act.Framework.Activities
Imports Act.Framework.Companies
Imports Act.Framework.MutableEntities
Imports Act.Shared
Imports alsome54123a
Imports Microsoft.VisualBasic.FileIO

Module actLOGIN
    Public bOK As Boolean
    Public nCurrentTable As Short
    Public dbName As String
    Public bAlreadyLoggedIn As Boolean

    ''' <summary>
    ''' Logs on without showing the main interface and reports the result in a Login_Record. If the
    ''' first attempt fails, the user gets one chance to re-enter credentials in a dialog. A second
    ''' failure shows a message and returns at once. On success, the username and password that
    ''' actually worked are returned, so the caller can store them.
    ''' </summary>
    Public Function ACT_Login_With_Username_And_Password(ByVal strACT_Username As String, ByVal strACT_Password As String, ByVal strACT_Database_Name As String) As Login_Record
        'Handles a login without the interface
        Dim Login_Data As Login_Record
        Dim frmValidateUser_Form As frmValidateUser

        ' Drops any earlier framework session before a new ActFramework is created, so ACTFM never
        ' holds two databases.
        Call Close_And_Clear_ACT_Database_Object()
        ' Failure is the default; only a confirmed IsLoggedOn below turns it to True.
        Login_Data.bolLoginSuccess = False
        'first check if the database exists
        If Not My.Computer.FileSystem.FileExists(strACT_Database_Name) Then
            Login_Data.bolLoginPasswordChanged = False
            Login_Data.bolLoginSuccess = False
        Else
            'create a new instance of the ACT! Framework
            ACTFM = New ACT.Framework.ActFramework


            ' Null credentials are turned into empty strings before they reach LogOn.
            If strACT_Username Is Nothing Then
                strACT_Username = ""
            End If
            If strACT_Password Is Nothing Then
                strACT_Password = ""
            End If

            If (ACTFM Is Nothing) Then
                Err.Clear()
                MsgBox("Error creating the ACT! Database Interface." & vbCrLf &
                "Contact helpdesk.example Support.")
                Login_Data.bolLoginSuccess = False
            Else
                'Try to login
                Dim strLocation As String
                strLocation = "300005"
                Try
                    ' Any exception from LogOn is treated as bad credentials and leads to the
                    ' re-entry dialog below.
                    ACTFM.LogOn(strACT_Database_Name, strACT_Username, strACT_Password)
                Catch ex As Exception
                    Err.Clear()
                    frmValidateUser_Form = New frmValidateUser
                    ' Only the password is carried into the dialog, and the username box is left
                    ' as the form sets it.
                    frmValidateUser_Form.txtPassword.Text = strACT_Password
                    frmValidateUser_Form.lblMessage.Text = "Failed to login to database: " & strACT_Database_Name & ". Please re-enter the Username and Password."
                    ' Set as soon as the dialog is used, even if the user types the same values
                    ' again, so callers treat the dialog's values as the new credentials.
                    Login_Data.bolLoginPasswordChanged = True
                    ' ShowDialog blocks until the user closes the form, so the text boxes hold the
                    ' final entries when they are read next.
                    frmValidateUser_Form.ShowDialog()
                    strACT_Username = frmValidateUser_Form.txtUsername.Text
                    strACT_Password = frmValidateUser_Form.txtPassword.Text
                    Try
                        ACTFM.LogOn(strACT_Database_Name, strACT_Username, strACT_Password)
                    Catch ex2 As Exception
                        Login_Data.bolLoginSuccess = False
                        MsgBox("Failed to login to ACT! Database!")
                        Return Login_Data
                    End Try
                End Try
                ' Success is judged from the framework's own logged-on state, not from the lack of
                ' an exception.
                If ACTFM.IsLoggedOn Then
                    Login_Data.bolLoginSuccess = True
                    Login_Data.strUsername = strACT_Username
                    Login_Data.strPassword = strACT_Password
                Else
                    Login_Data.bolLoginSuccess = False
                End If
            End If
        End If
        Return Login_Data
    End Function

    ''' <summary>
    ''' Refills both list views of the main window and then applies the stored matches. ACT! rows
    ''' are tagged "-:::-&lt;field name&gt;-:::-" and carry a type letter in SubItems(1) and the
    ''' matched Outlook name in SubItems(2). Any runtime error jumps to L0, which shows the last
    ''' strLocation code so the failing step can be found.
    ''' </summary>
    Public Sub Initialize_Database_Fields()
        'Subroutine to initialize the Database_Fields array to our list of Contact
        'DB_List_Order field's that we will allow migration on.
        Dim conFieldAttributes As Object
        Dim oneFieldAttrib As ContactFieldDescriptor
        Dim strLocation As String

        On Error GoTo L0
        strLocation = "300001"
        frmMainInterface.ListFieldsToConvert.Items.Clear()

        strLocation = "300002"
        Dim strDB As String
        strDB = frmMainInterface.txtDatabase.Text

        ' With no framework yet, this logs on with the stored admin credentials. If the user had
        ' to re-enter them, they are written back to the form and globals and the settings are
        ' flagged as changed so they can be saved.
        If (ACTFM Is Nothing) Then
            Dim loginData As Login_Record
            loginData = ACT_Login_With_Username_And_Password(ACT_Admin_Username, ACT_Admin_Password, strDB)
            If Not loginData.bolLoginSuccess Then
                Exit Sub
            Else
                If loginData.bolLoginPasswordChanged Then
                    frmMainInterface.txtAdminUsername.Text = loginData.strUsername
                    frmMainInterface.txtAdminPassword.Text = loginData.strPassword
                    ACT_Admin_Username = loginData.strUsername
                    ACT_Admin_Password = loginData.strPassword
                    frmMainInterface.bolDatabaseSettingsChanged = True
                End If
            End If
        Else
            ' An existing framework that is logged off is logged on again with the admin
            ' credentials.
            If (Not ACTFM.IsLoggedOn) Then
                Dim loginData As Login_Record
                loginData = ACT_Login_With_Username_And_Password(ACT_Admin_Username, ACT_Admin_Password, strDB)
                If Not loginData.bolLoginSuccess Then
                    Exit Sub
                End If
            End If
        End If
        ' Stops if the framework still reports no session, leaving the ACT! list empty.
        If Not ACTFM.IsLoggedOn Then Exit Sub
        On Error GoTo L0
        strLocation = "300010"
        iNumber_Of_Fields = 0
        ' Resets the shared conversion array and counter before the list is rebuilt.
        ReDim Fields_To_Convert(0)

        conFieldAttributes = ACTFM.Contacts.GetContactFieldDescriptors

        Dim itmX As ListViewItem

        For Each oneFieldAttrib In conFieldAttributes
            strLocation = "300012-54"
            ' Each contact field descriptor becomes one row with two empty subitems, giving the
            ' type and match columns 1 and 2.
            itmX = frmMainInterface.ListFieldsToConvert.Items.Add(oneFieldAttrib.DisplayName)
            itmX.SubItems.Add("")
            itmX.SubItems.Add("")

            ' The tag holds the internal field name between markers. For example, a descriptor
            ' named TBL_CONTACT.FULLNAME gets the tag "-:::-TBL_CONTACT.FULLNAME-:::-", which is
            ' the exact text that List_The_Field_Matches and Add_Field_Match_To_Database compare
            ' against.
            itmX.Tag = "-:::-" & oneFieldAttrib.Name & "-:::-"
            ' Maps the ACT! type to one letter: character to "s", number and currency to "n",
            ' date, time and date-time to "d". Every other type, including the literal case 17,
            ' falls to "s".
            Select Case oneFieldAttrib.ACTFieldType
                Case ACT_Field_Types.ACT_Character
                    itmX.SubItems(1).Text = "s"
                Case ACT_Field_Types.ACT_Number
                    itmX.SubItems(1).Text = "n"
                Case ACT_Field_Types.ACT_Currency
                    itmX.SubItems(1).Text = "n"
                Case ACT_Field_Types.ACT_DateTime
                    itmX.SubItems(1).Text = "d"
                Case ACT_Field_Types.ACT_Date
                    itmX.SubItems(1).Text = "d"
                Case ACT_Field_Types.ACT_Time
                    itmX.SubItems(1).Text = "d"
                Case 17
                    itmX.SubItems(1).Text = "s"
                Case Else
                    itmX.SubItems(1).Text = "s"
            End Select

        Next
        strLocation = "300030"
        frmMainInterface.ListNewOutlookFields.Items.Clear()
        ' Built-in Outlook contact properties are added as non-user fields, so none of them is
        ' bolded or selected.
        Add_Outlook_Field("Account", 1, False)
        Add_Outlook_Field("Anniversary", 5, False)
        Add_Outlook_Field("AssistantName", 1, False)
        Add_Outlook_Field("AssistantTelephoneNumber", 1, False)
        Add_Outlook_Field("Birthday", 5, False)
        Add_Outlook_Field("BusinessAddressCity", 1, False)
        Add_Outlook_Field("BusinessAddressCountry", 1, False)
        Add_Outlook_Field("BusinessAddressPostalCode", 1, False)
        Add_Outlook_Field("BusinessAddressPostOfficeBox", 1, False)
        Add_Outlook_Field("BusinessAddressState", 1, False)
        Add_Outlook_Field("BusinessAddressStreet", 1, False)
        Add_Outlook_Field("BusinessFaxNumber", 1, False)
        Add_Outlook_Field("BusinessHomePage", 1, False)
        Add_Outlook_Field("BusinessTelephoneNumber", 1, False)
        Add_Outlook_Field("Business2TelephoneNumber", 1, False)
        Add_Outlook_Field("CallbackTelephoneNumber", 1, False)
        Add_Outlook_Field("CarTelephoneNumber", 1, False)
        Add_Outlook_Field("Children", 1, False)
        Add_Outlook_Field("Companies", 1, False)
        Add_Outlook_Field("CompanyMainTelephoneNumber", 1, False)
        Add_Outlook_Field("CompanyName", 1, False)
        Add_Outlook_Field("ComputerNetworkName", 1, False)
        Add_Outlook_Field("CustomerID", 1, False)
        Add_Outlook_Field("Department", 1, False)
        Add_Outlook_Field("Email1Address", 1, False)
        Add_Outlook_Field("Email1AddressType", 1, False)
        Add_Outlook_Field("Email2Address", 1, False)
        Add_Outlook_Field("Email2AddressType", 1, False)
        Add_Outlook_Field("Email3Address", 1, False)
        Add_Outlook_Field("Email3AddressType", 1, False)
        Add_Outlook_Field("FirstName", 1, False)
        Add_Outlook_Field("FTPSite", 1, False)
        Add_Outlook_Field("FullName", 1, False)
        Add_Outlook_Field("Gender", 1, False)
        Add_Outlook_Field("GovernmentIDNumber", 1, False)
        Add_Outlook_Field("Hobby", 1, False)
        Add_Outlook_Field("Home2TelephoneNumber", 1, False)
        Add_Outlook_Field("HomeAddressCity", 1, False)
        Add_Outlook_Field("HomeAddressCountry", 1, False)
        Add_Outlook_Field("HomeAddressPostalCode", 1, False)
        Add_Outlook_Field("HomeAddressPostOfficeBox", 1, False)
        Add_Outlook_Field("HomeAddressState", 1, False)
        Add_Outlook_Field("HomeAddressStreet", 1, False)
        Add_Outlook_Field("HomeFaxNumber", 1, False)
        Add_Outlook_Field("HomeTelephoneNumber", 1, False)
        Add_Outlook_Field("Importance", 1, False)
        Add_Outlook_Field("InternetFreeBusyAddress", 1, False)
        Add_Outlook_Field("ISDNNumber", 1, False)
        Add_Outlook_Field("IMAddress", 1, False)
        Add_Outlook_Field("JobTitle", 1, False)
        Add_Outlook_Field("Language", 1, False)
        Add_Outlook_Field("LastName", 1, False)
        Add_Outlook_Field("MailingAddressCity", 1, False)
        Add_Outlook_Field("MailingAddressCountry", 1, False)
        Add_Outlook_Field("MailingAddressPostalCode", 1, False)
        Add_Outlook_Field("MailingAddressPostOfficeBox", 1, False)
        Add_Outlook_Field("MailingAddressState", 1, False)
        Add_Outlook_Field("MailingAddressStreet", 1, False)
        Add_Outlook_Field("ManagerName", 1, False)
        Add_Outlook_Field("MiddleName", 1, False)
        Add_Outlook_Field("Mileage", 1, False)
        Add_Outlook_Field("MobileTelephoneNumber", 1, False)
        Add_Outlook_Field("NetMeetingAlias", 1, False)
        Add_Outlook_Field("NetMeetingServer", 1, False)
        Add_Outlook_Field("NickName", 1, False)
        Add_Outlook_Field("NoAging", 1, False)
        Add_Outlook_Field("OfficeLocation", 1, False)
        Add_Outlook_Field("OrganizationalIDNumber", 1, False)
        Add_Outlook_Field("OtherAddressCity", 1, False)
        Add_Outlook_Field("OtherAddressCountry", 1, False)
        Add_Outlook_Field("OtherAddressPostalCode", 1, False)
        Add_Outlook_Field("OtherAddressPostOfficeBox", 1, False)
        Add_Outlook_Field("OtherAddressState", 1, False)
        Add_Outlook_Field("OtherAddressStreet", 1, False)
        Add_Outlook_Field("OtherFaxNumber", 1, False)
        Add_Outlook_Field("OtherTelephoneNumber", 1, False)
        Add_Outlook_Field("PagerNumber", 1, False)
        Add_Outlook_Field("PersonalHomePage", 1, False)
        Add_Outlook_Field("PrimaryTelephoneNumber", 1, False)
        Add_Outlook_Field("Profession", 1, False)
        Add_Outlook_Field("RadioTelephoneNumber", 1, False)
        Add_Outlook_Field("ReferredBy", 1, False)
        Add_Outlook_Field("Sensitivity", 1, False)
        Add_Outlook_Field("Spouse", 1, False)
        Add_Outlook_Field("Subject", 1, False)
        Add_Outlook_Field("Suffix", 1, False)
        Add_Outlook_Field("TelexNumber", 1, False)
        Add_Outlook_Field("Title", 1, False)
        Add_Outlook_Field("TTYTDDTelephoneNumber", 1, False)
        Add_Outlook_Field("User1", 1, False)
        Add_Outlook_Field("User2", 1, False)
        Add_Outlook_Field("User3", 1, False)
        Add_Outlook_Field("User4", 1, False)
        Add_Outlook_Field("WebPage", 1, False)

        strLocation = "300031"
        Get_Application_Registry_Data(7)
        ' Custom Outlook fields saved in the Outlook_Fields table are appended after the built-in
        ' ones, bolded and selected.
        Add_Outlook_Custom_Fields_To_Fields_List()

        strLocation = "300032"
        ' Matching runs only after both lists are full, because it finds ACT! rows by their tags.
        List_The_Field_Matches()
        strLocation = "300033"

        ' Sorting is done last, once every row and match is in place.
        frmMainInterface.ListFieldsToConvert.Sorting = SortOrder.Ascending
        frmMainInterface.ListFieldsToConvert.Sort()
        frmMainInterface.ListNewOutlookFields.Sorting = SortOrder.Ascending
        frmMainInterface.ListNewOutlookFields.Sort()
        Exit Sub
L0:
        MsgBox("Error: " & strLocation & " on Setup ACT Field List. Error: " & Err.Description)
    End Sub

    ''' <summary>
    ''' Adds one row to the ACT! list with an "fky"-prefixed tag and puts the Outlook name in
    ''' subitem 3.
    ''' </summary>
    Private Sub Add_To_FieldToConvert_List(ByRef strName As Object, ByRef strFieldID As Object, ByRef strOutlookFieldName As Object)
        Dim itmX As ListViewItem

        itmX = frmMainInterface.ListFieldsToConvert.Items.Add(strName)
        itmX.SubItems.Item(3) = strOutlookFieldName
        itmX.Tag = "fky" & strFieldID
    End Sub

    Private Sub Set_The_Standard_Fields(ByRef strFieldKey As Object, ByRef strOutlookFieldName As Object)
        ' Every error is ignored, and Err is cleared after each step, so a key that is not found
        ' leaves the list unchanged and raises nothing for the caller.
        On Error Resume Next
        Err.Clear()
        frmMainInterface.ListFieldsToConvert.Items.Item(strFieldKey).SubItems(3) = strOutlookFieldName
        'the above line is an odd thing - but strFieldKey is the text in the first column
        'and it seems to return the position in the collection for us - even though it is a
        'string and not an object - at least that seems to be the only way I can get it to work
        Err.Clear()
        frmMainInterface.ListFieldsToConvert.Items.Item(strFieldKey).Checked = True
        Err.Clear()
    End Sub

    ''' <summary>
    ''' Compares names case-insensitively against the text of each Outlook list row. For example,
    ''' "email1address" matches "Email1Address". Returns False for an empty list or no match.
    ''' </summary>
    Public Function Check_If_Outlook_Field_Exists(ByRef strFieldName As Object) As Boolean
        Dim iX As Integer

        Check_If_Outlook_Field_Exists = False
        If frmMainInterface.ListNewOutlookFields.Items.Count > 0 Then
            For iX = 0 To frmMainInterface.ListNewOutlookFields.Items.Count - 1
                If (UCase(strFieldName) = UCase(frmMainInterface.ListNewOutlookFields.Items.Item(iX).SubItems(0).Text)) Then
                    Check_If_Outlook_Field_Exists = True
                    Exit For
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Replaces every saved match with the built-in default pairs of ACT! contact field and Outlook
    ''' field. Each pair is stored only if that ACT! field is currently in the list, so this must
    ''' run after the ACT! list has been filled.
    ''' </summary>
    Public Sub Set_Field_Matches_To_Default()
        On Error GoTo L1

        Dim rstMyFieldsMatch As New Recordset
        'first delete all the records in the Field_In_Use in case we are resetting to defaults
        Call Delete_All_Records_In_Recordset("Field_Match")
        Open_Records("Field_Match", CursorLocationEnum.adUseServer, "Set Field Matches To Default: 2", rstMyFieldsMatch)

        Call Add_Field_Match_To_Database("TBL_CONTACT.FULLNAME", "FullName", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.JOBTITLE", "JobTitle", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.SPOUSENAME", "Spouse", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.COMPANYNAME", "CompanyName", rstMyFieldsMatch, "s", False)

        Call Add_Field_Match_To_Database("TBL_CONTACT.BUSINESS_LINE1", "BusinessAddressStreet", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.BUSINESS_CITY", "BusinessAddressCity", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.BUSINESS_STATE", "BusinessAddressState", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.BUSINESS_POSTALCODE", "BusinessAddressPostalCode", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.BUSINESS_COUNTRYNAME", "BusinessAddressCountry", rstMyFieldsMatch, "s", False)

        Call Add_Field_Match_To_Database("TBL_CONTACT.BUSINESS_EMAIL", "Email1Address", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.PERSONAL_EMAIL", "Email2Address", rstMyFieldsMatch, "s", False)

        Call Add_Field_Match_To_Database("TBL_CONTACT.DEPARTMENT", "Department", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.BUSINESS_PHONE", "BusinessTelephoneNumber", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.ALTERNATE_PHONE", "OtherTelephoneNumber", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.FAX_PHONE", "BusinessFaxNumber", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.MOBILE_PHONE", "MobileTelephoneNumber", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.PAGER_PHONE", "PagerNumber", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.CONTACTWEBADDRESS", "WebPage", rstMyFieldsMatch, "s", False)

        Call Add_Field_Match_To_Database("TBL_CONTACT.HOME_LINE1", "HomeAddressStreet", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.HOME_CITY", "HomeAddressCity", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.HOME_COUNTRYNAME", "HomeAddressCountry", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.HOME_POSTALCODE", "HomeAddressPostalCode", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.HOME_STATE", "HomeAddressState", rstMyFieldsMatch, "s", False)

        Call Add_Field_Match_To_Database("TBL_CONTACT.HOME_PHONE", "HomeTelephoneNumber", rstMyFieldsMatch, "s", False)

        Call Add_Field_Match_To_Database("TBL_CONTACT.REFERREDBY", "ReferredBy", rstMyFieldsMatch, "s", False)
        Call Add_Field_Match_To_Database("TBL_CONTACT.CATEGORY", "Profession", rstMyFieldsMatch, "s", False)

        Call Add_Field_Match_To_Database("TBL_CONTACT.INSTANTMSGID", "IMAddress", rstMyFieldsMatch, "s", False)

        rstMyFieldsMatch.Close()
L0:
        Exit Sub
L1:
        ' Errors are reported only in verbose mode. Otherwise the sub ends quietly with whatever
        ' rows were already written.
        If (bolBackgroundVerbose) Then MsgBox("Error on Set Field Matches to Default. Error: " & Err.Description)
        Resume L0
    End Sub

    ''' <summary>
    ''' Adds one row to the Outlook list with a type letter in SubItems(1). The numeric type is
    ''' matched against the Outlook field-type constants, and a value that matches none leaves the
    ''' type column empty. The tag format is "-:::-&lt;counter&gt;-:::-&lt;1 for user field, 0
    ''' otherwise&gt;-:::-".
    ''' </summary>
    Public Sub Add_Outlook_Field(ByRef strName As Object, ByRef strType As Object, ByRef bolUserOrNot As Object)
        Dim strLocation As String
        Dim itmX As ListViewItem

        On Error GoTo L0
        strLocation = "AOF 1001"
        itmX = frmMainInterface.ListNewOutlookFields.Items.Add(strName)
        itmX.SubItems.Add("")
        strLocation = "AOF 1002"
        Select Case strType
            Case olText
                itmX.SubItems(1).Text = "s"
            Case olNumber
                itmX.SubItems(1).Text = "n"
            Case olDateTime
                itmX.SubItems(1).Text = "d"
            Case olYesNo
                itmX.SubItems(1).Text = "b"
            Case olDuration
                itmX.SubItems(1).Text = "t"
            Case olKeywords
                itmX.SubItems(1).Text = "k"
            Case olPercent
                itmX.SubItems(1).Text = "n"
            Case olCurrency
                itmX.SubItems(1).Text = "n"
            Case olFormula
                itmX.SubItems(1).Text = "f"
            Case olCombination
                itmX.SubItems(1).Text = "m"
        End Select
        strLocation = "AOF 1003"
        If (bolUserOrNot = True) Then
            ' A user-defined field is bolded and takes the next counter value. It is then scrolled
            ' into view, selected, and stored as the form's current Outlook item.
            itmX.SubItems(0).Font = New Font(itmX.SubItems(0).Font, FontStyle.Bold)
            iNumber_Of_User_Defined_Outlook_Fields = iNumber_Of_User_Defined_Outlook_Fields + 1
            itmX.Tag = "-:::-" & iNumber_Of_User_Defined_Outlook_Fields & "-:::-1-:::-"
            itmX.EnsureVisible()
            itmX.Selected = True
            frmMainInterface.Current_Outlook_Item = itmX

        Else
            ' Built-in fields reuse the current counter without raising it.
            itmX.Tag = "-:::-" & iNumber_Of_User_Defined_Outlook_Fields & "-:::-0-:::-"
        End If

        strLocation = "AOF 1004"
        Exit Sub
L0:
        MsgBox("Error: " & strLocation & " on Add Outlook Field. Error: " & Err.Description)
    End Sub

    ''' <summary>
    ''' Copies each saved pair from Field_Match into the match column (SubItems(2)) of the ACT! row
    ''' whose tag holds the stored ACT_Field_Number. Rows whose number is not in the list are
    ''' skipped.
    ''' </summary>
    Public Sub List_The_Field_Matches()
        On Error GoTo L1
        Dim strMy_Field_Number_Tag As String
        Dim iX As Integer
        Dim rstMyFieldsMatch As New Recordset


        On Error GoTo L1
        Open_Records("Field_Match", CursorLocationEnum.adUseServer, "List The Field Matches: 2", rstMyFieldsMatch)
        ' With no saved pairs, the defaults are written and the table is reopened in a fresh
        ' recordset so the new rows are read.
        If rstMyFieldsMatch.RecordCount = 0 Then
            rstMyFieldsMatch.Close()
            Call Set_Field_Matches_To_Default()
            rstMyFieldsMatch = New Recordset
            Open_Records("Field_Match", CursorLocationEnum.adUseClient, "List The Field Matches: 3", rstMyFieldsMatch)
        End If

        If Not rstMyFieldsMatch.BOF Then rstMyFieldsMatch.MoveFirst()
        Do While Not rstMyFieldsMatch.EOF
            strMy_Field_Number_Tag = "-:::-" & rstMyFieldsMatch.Fields("ACT_Field_Number").Value & "-:::-"
            For iX = 0 To frmMainInterface.ListFieldsToConvert.Items.Count - 1
                ' Stops at the first row with the same tag, so only one ACT! row receives each
                ' stored match.
                If (frmMainInterface.ListFieldsToConvert.Items.Item(iX).Tag = strMy_Field_Number_Tag) Then
                    frmMainInterface.ListFieldsToConvert.Items.Item(iX).SubItems(2).Text = rstMyFieldsMatch.Fields("Outlook_Field_Name").Value
                    Exit For
                End If
            Next
            rstMyFieldsMatch.MoveNext()
        Loop
        Close_Records(rstMyFieldsMatch)
L0:
        Exit Sub
L1:
        If (bolBackgroundVerbose) Then MsgBox("Error on List The Field Matches. Error: " & Err.Description)
        Resume L0
    End Sub

    ''' <summary>
    ''' Removes every row of the named table by walking backwards from the last record. For example,
    ''' with 3 rows it deletes the third, moves to the second, deletes it, and then does the same
    ''' for the first. An empty table is closed and left as it is.
    ''' </summary>
    Public Sub Delete_All_Records_In_Recordset(ByVal strDatabaseName As String)
        Dim rstMyFieldsToConvert As New Recordset
        Dim iX As Integer
        Dim iNumber_Of_Records_In_Recordset As Integer
        On Error GoTo L1

        Open_Records(strDatabaseName, CursorLocationEnum.adUseServer, "Initialize Database Fields: 2", rstMyFieldsToConvert)
        If (rstMyFieldsToConvert.RecordCount = 0) Then
            rstMyFieldsToConvert.Close()
            Exit Sub
        End If
        ' The count is read after moving to the end, and it sets how many delete-and-step-back
        ' passes are made.
        rstMyFieldsToConvert.MoveLast()
        iNumber_Of_Records_In_Recordset = rstMyFieldsToConvert.RecordCount
        For iX = iNumber_Of_Records_In_Recordset To 1 Step -1
            rstMyFieldsToConvert.Delete(AffectEnum.adAffectCurrent)
            rstMyFieldsToConvert.MovePrevious()
        Next
        Close_Records(rstMyFieldsToConvert)
L0:
        Exit Sub
L1:
        If (bolBackgroundVerbose) Then MsgBox("Error on Delete All Records in Recordset. Error: " & Err.Description)
        Resume L0
    End Sub

    ''' <summary>
    ''' Deletes the Field_Match row for one ACT! field number. If the number is not found, nothing
    ''' changes.
    ''' </summary>
    Public Sub Delete_Field_Match_From_Database(ByVal strFieldID As String)
        'deletes a field match record from the database
        Dim rstMyFieldsMatch As New Recordset
        On Error GoTo L1


        Open_Records("Field_Match", CursorLocationEnum.adUseServer, "Initialize Database Fields: 2", rstMyFieldsMatch)
        ' Seek needs the index set first. It leaves the cursor on the first row equal to the key,
        ' or at EOF when there is none.
        rstMyFieldsMatch.Index = "ACT_Field_Number"

        rstMyFieldsMatch.Seek(strFieldID, SeekEnum.adSeekFirstEQ)

        If (Not rstMyFieldsMatch.EOF) Then
            rstMyFieldsMatch.Delete(AffectEnum.adAffectCurrent)
        End If
        Close_Records(rstMyFieldsMatch)
L0:
        Exit Sub
L1:
        If (bolBackgroundVerbose) Then MsgBox("Error on Delete Field Match in Recordset. Error: " & Err.Description)
        Resume L0
    End Sub

    ''' <summary>
    ''' Inserts one match row into the open recordset passed in by the caller. The ACT! display name
    ''' is taken from the list row whose tag holds the field number, and if no row matches, nothing
    ''' is written.
    ''' </summary>
    Private Sub Add_Field_Match_To_Database(ByVal strACT_Field_Number As String, ByVal strOutlookFieldName As String, ByRef rstMyFieldsMatch As Recordset, _
        ByVal strOutlookFieldType As String, ByVal bolUserDefinedField As Boolean)
        On Error GoTo L2

        Dim iX As Integer
        Dim strACTFieldName As String
        Dim strACT_Field_Number_Tag As String

        strACT_Field_Number_Tag = "-:::-" & strACT_Field_Number & "-:::-"

        For iX = 0 To frmMainInterface.ListFieldsToConvert.Items.Count - 1
            If (strACT_Field_Number_Tag = frmMainInterface.ListFieldsToConvert.Items(iX).Tag) Then
                strACTFieldName = frmMainInterface.ListFieldsToConvert.Items(iX).Text
                Exit For
            End If
        Next
        ' The loop only runs to the end when no tag matched, which is how an unknown field number
        ' is detected.
        If (iX >= frmMainInterface.ListFieldsToConvert.Items.Count) Then Exit Sub
        'add the field to our current list

        rstMyFieldsMatch.AddNew()
        rstMyFieldsMatch.Fields("ACT_Field_Name").Value = strACTFieldName
        rstMyFieldsMatch.Fields("ACT_Field_Number").Value = strACT_Field_Number
        rstMyFieldsMatch.Fields("Outlook_Field_Name").Value = strOutlookFieldName
        rstMyFieldsMatch.Fields("Field_Type").Value = strOutlookFieldType
        rstMyFieldsMatch.Fields("Outlook_User_Defined_Field").Value = bolUserDefinedField
        ' Update commits the new row, and Requery then re-reads the table before the caller adds
        ' the next pair.
        rstMyFieldsMatch.Update()
        rstMyFieldsMatch.Requery()
L1:
        Exit Sub
L2:
        If bolBackgroundVerbose Then MsgBox("Error on Add Field Match to Database. Error: " & Err.Description)
        Resume L1
    End Sub

    ''' <summary>
    ''' Reads each saved custom field from the Outlook_Fields table and adds it to the Outlook list
    ''' as a user field. These rows are not written back, since they already come from the table.
    ''' </summary>
    Private Sub Add_Outlook_Custom_Fields_To_Fields_List()
        Dim strLocation As String

        Dim rstMyFields As New Recordset
        On Error GoTo L1

        Open_Records("Outlook_Fields", CursorLocationEnum.adUseServer, "Initialize Database Fields", rstMyFields)

        strLocation = "300031a"
        If rstMyFields.RecordCount > 0 Then
            If Not rstMyFields.BOF Then rstMyFields.MoveFirst()
        End If
        strLocation = "300031b"
        Do While Not rstMyFields.EOF
            ' The counter is reset to 0 before each add, so after Add_Outlook_Field raises it
            ' every custom row is tagged "-:::-1-:::-1-:::-".
            iNumber_Of_User_Defined_Outlook_Fields = 0
            Add_Outlook_Field(rstMyFields.Fields("Outlook_Field").Value, rstMyFields.Fields("Outlook_Field_Type").Value, True)
            'don't need to add to database as it is already there
            rstMyFields.MoveNext()
        Loop
        rstMyFields.Close()
        strLocation = "300032"
L0:
        Exit Sub
L1:
        If bolBackgroundVerbose Then MsgBox("Error on Add Outlook Custom Fields To Fields List. Error: " & Err.Description)
        Resume L0
    End Sub
    ''' <summary>
    ''' Logs on again with the admin login on the main window's database, so ACTFM sees the latest
    ''' users.
    ''' </summary>
    Public Sub Reopen_ACT_Database()
        ' The returned Login_Record is dropped. The outcome shows only through the login messages
        ' and ACTFM.IsLoggedOn.
        ACT_Login_With_Username_And_Password(ACT_Admin_Username, ACT_Admin_Password, frmMainInterface.txtDatabase.Text)
    End Sub
End Module
