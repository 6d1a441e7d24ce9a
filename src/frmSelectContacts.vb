' Lists the ACT! contacts that a chosen user's stored conversion settings select. A click in
' ListUsers calls List_Selected_Contacts_For_User, which reads that user's row from the Users
' table and logs on to the ACT! database named on frmMainInterface. It then uses the row's
' conversion type to pick a listing mode, building the calendar contact list first when calendar
' mode is chosen, and List_Selected_2005Contacts fills both list views. The private-contact,
' subgroup and record-manager flags set from the Users row are read later by the listing methods.
' bolListingContacts and bolStopListingContacts let the Close button interrupt a listing.
Option Strict Off
Option Explicit On
Imports ADODB
Imports Act.Framework.Contacts


Partial Friend Class frmSelectContacts
    Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Shared default form handed out by DefInstance.
  ''' </summary>
  Private Shared m_vb6FormDefInstance As frmSelectContacts
  ''' <summary>
  ''' True only while DefInstance is constructing the form, so the constructor adopts that new form
  ''' as the default.
  ''' </summary>
  Private Shared m_InitializingDefInstance As Boolean

  Dim bolListingContacts As Boolean
  Dim bolStopListingContacts As Boolean
  ''' <summary>
  ''' Set from txtUserSelectedID or strUserID and passed to Get_Selected_ACT_Contacts as the user's
  ''' contact ID.
  ''' </summary>
  Dim MyRecordContactID As String
  ''' <summary>
  ''' These four flags are copied from the user's Users row and read by the listing methods.
  ''' </summary>
  Dim bolIncludePrivateContacts As Boolean
  Dim bolIncludeSubgroups As Boolean
  Dim bolIncludePrivateActivities As Boolean
  Dim bolMatchRecordManager As Boolean
  ''' <summary>
  ''' Stops ListUsers_Click from starting another listing while one is still running.
  ''' </summary>
  Dim bolRetrievingList As Boolean
  ' The contacts Create_Calendar_Conversion_Array found, listed by List_Selected_2005Contacts(2, ...).
  Dim Calendar_Conversion_Array As List(Of Contact)

  ''' <summary>
  ''' The ListUsers item currently shown highlighted.
  ''' </summary>
  Public Current_User As ListViewItem

  ''' <summary>
  ''' If no default exists yet, this form becomes the default when DefInstance is building it, or
  ''' when it is the class holding the entry point; errors from that reflection check are swallowed.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    If m_vb6FormDefInstance Is Nothing Then
      If m_InitializingDefInstance Then
        m_vb6FormDefInstance = Me
      Else
        Try
          'For the start-up form, the first instance created is the default instance.
          If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
            m_vb6FormDefInstance = Me
          End If
        Catch
        End Try
      End If
    End If
    InitializeComponent()
  End Sub

  Public Shared Property DefInstance() As frmSelectContacts
    Get
      ' A disposed default is replaced, so a closed form is never returned.
      If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
        m_InitializingDefInstance = True
        m_vb6FormDefInstance = New frmSelectContacts()
        m_InitializingDefInstance = False
      End If
      DefInstance = m_vb6FormDefInstance
    End Get
    Set(ByVal Value As frmSelectContacts)
      m_vb6FormDefInstance = Value
    End Set
  End Property

  ''' <summary>
  ''' During a listing, Close only raises the stop flag and the loop quits before its next contact;
  ''' otherwise the form closes.
  ''' </summary>
  Private Sub CancelConvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelConvert.Click
    If bolListingContacts = True Then
      bolStopListingContacts = True
      Exit Sub
    End If
    Me.Close()
  End Sub

  ''' <summary>
  ''' Looks up strContactID in the Users table and logs on to ACT! with that user's stored
  ''' credentials. It then lists contacts by the row's Conversion_Type. If no row matches, the lists
  ''' are left as they were.
  ''' </summary>
  Public Sub List_Selected_Contacts_For_User(ByVal strContactID As String)
    Dim bolALLRecords As Boolean
    Dim rsCheckit As ADODB.Recordset
    Dim strGroupID As String
    Dim str2005ContactsPrivate As String
    Dim strDummy As String
    Dim str2005ContactsRecordManager As String
    Dim ACT_Login As GlobalVariables.Login_Record
    Dim Act_UserName As String
    Dim Act_Password As String

    rsCheckit = New ADODB.Recordset

    strDummy = ""
    On Error GoTo ErrorHandler

    Open_Records("Users", CursorLocationEnum.adUseServer, "Display User Information 1", rsCheckit)
    ' Seek needs this index and the server cursor opened above.
    rsCheckit.Index = "ACT_Unique_ID"

    rsCheckit.Seek(strContactID)

    If rsCheckit.EOF = False Then

      txtUserSelectedID.Text = strContactID
      StatusBar1.Panels.Item(1).Text = "Opening Act Database ..."

      ' Stops before logging on when the database path from the main form is missing.
      If My.Computer.FileSystem.FileExists(frmMainInterface.txtDatabase.Text) = False Then
        MsgBox("Database does not exist in the path. Cannot list.")
        GoTo GOCLOSETABLE
      End If

      bolIncludePrivateContacts = rsCheckit.Fields("Convert_Private_Contacts").Value
      bolIncludePrivateActivities = rsCheckit.Fields("Include_Private_Activities").Value
      bolMatchRecordManager = rsCheckit.Fields("Match_Record_Manager_Field").Value

      Act_UserName = Check_For_Null(rsCheckit.Fields("UsernameLogin"))
      Act_Password = Check_For_Null(rsCheckit.Fields("Password"))
      ' An empty stored password is passed on as is; only a non-empty one goes through
      ' VBarDecrypt.
      If Act_Password.Length > 0 Then
        Act_Password = Our_License_Manager.VBarDecrypt(Act_Password)
      End If

      ACT_Login = actLOGIN.ACT_Login_With_Username_And_Password(Act_UserName, Act_Password, frmMainInterface.txtDatabase.Text)
      If ACT_Login.bolLoginSuccess = False Then
        MsgBox("Failed to login to the ACT! Database")
        ListContacts.Items.Clear()
        StatusBar1.Panels.Item(0).Text = "Total Contacts: 0"
        GoTo GOCLOSETABLE

      Else

        ' When the logon reports a changed password, the new one is stored back in encrypted form.
        If ACT_Login.bolLoginPasswordChanged = True Then
          rsCheckit.Fields("Password").Value = Our_License_Manager.VBarEncrypt(ACT_Login.strPassword)
          rsCheckit.Update()
        End If

        ' Resetting to -1 first makes the next assignment a change even if the stored index equals
        ' the current one.
        ComboConversionType.SelectedIndex = -1
        ComboConversionType.SelectedIndex = rsCheckit.Fields("Conversion_Type").Value
        If rsCheckit.Fields("Convert_Private_Contacts").Value = False Then
          str2005ContactsPrivate = "Include Private Records: False"
        Else
          str2005ContactsPrivate = "Include Private Records: True"
        End If
        If rsCheckit.Fields("Match_Record_Manager_Field").Value = False Then
          str2005ContactsRecordManager = "Match Record Manager: False"
        Else
          str2005ContactsRecordManager = "Match Record Manager: True"
        End If

        ' Conversion_Type 0 lists all contacts, 1 lists calendar contacts, 2 lists a group and 3
        ' lists nothing. For example, a row holding 2 reads the group ID, subgroup flag and name
        ' before the recordset is closed.
        Select Case ComboConversionType.SelectedIndex
          Case 0
            txtSelectionCriteria.Text = "Convert All" & vbNewLine & str2005ContactsPrivate & vbNewLine & str2005ContactsRecordManager
            rsCheckit.Close()
            List_Selected_2005Contacts(0, "", Act_UserName, Act_Password, "")

          Case 1
            bolALLRecords = True
            rsCheckit.Close()
            txtSelectionCriteria.Text = "Convert Calendar Only Contacts." & vbNewLine & str2005ContactsPrivate & vbNewLine & str2005ContactsRecordManager
            Create_Calendar_Conversion_Array(txtUserSelectedID.Text, bolIncludePrivateActivities, bolIncludePrivateContacts, bolMatchRecordManager)
            List_Selected_2005Contacts(2, strDummy, Act_UserName, Act_Password, "")
          Case 2
            strGroupID = rsCheckit.Fields("Conversion_Group_ID").Value
            bolIncludeSubgroups = rsCheckit.Fields("Conversion_Group_Subgroups").Value
            txtSelectionCriteria.Text = "Convert Group: " & rsCheckit.Fields("Conversion_Group_Name").Value & vbNewLine & str2005ContactsPrivate & vbNewLine & str2005ContactsRecordManager
            rsCheckit.Close()
            ListContacts.Items.Clear()
            List_Selected_2005Contacts(3, strDummy, Act_UserName, Act_Password, strGroupID)
          Case 3
            txtSelectionCriteria.Text = "No Contact Conversions Selected."
            rsCheckit.Close()
            ListContacts.Items.Clear()
        End Select
      End If
    End If

' Both the normal path and the error path end here, clearing the status panel and passing the
' recordset to Close_Records.
GOCLOSETABLE:

    StatusBar1.Panels.Item(1).Text = ""
    Close_Records(rsCheckit)
    Exit Sub

ErrorHandler:
    ' After the message, Resume continues at the cleanup label so the recordset still reaches
    ' Close_Records.
    MsgBox("Error on List Selected Contacts for User. Error: " & Err.Description)
    Resume GOCLOSETABLE

  End Sub

  ''' <summary>
  ''' Lists the contacts of the user logged on to ACT! (txtUserSelectedID) into ListContacts2
  ''' (Company, Name) and ListContacts (Name, Company): iListType 0 all, 2 the calendar contacts of
  ''' Create_Calendar_Conversion_Array, 3 the members of group strGroupID (and of its subgroups with
  ''' bolIncludeSubgroups); the private-contact and record-manager rules are the form's fields. A Close
  ''' click stops the listing.
  ''' </summary>
  Public Sub List_Selected_2005Contacts(ByVal iListType As Integer, ByVal strQuery As String, ByVal strACTUsername As String, ByVal strACTPassword As String, ByVal strGroupID As String)
    Dim Selected_Contacts As List(Of Contact)
    Dim ACT_Contact As Contact
    Dim strCompany As String
    Dim strName As String
    Dim iCount As Integer

    ' Both lists and the counter are reset first, so an empty selection shows "Total Contacts: 0".
    ListContacts.Items.Clear()
    ListContacts2.Items.Clear()
    StatusBar1.Panels.Item(0).Text = "Total Contacts: 0"
    MyRecordContactID = txtUserSelectedID.Text

    ' The mode numbers differ from iListType. List type 3 asks Get_Selected_ACT_Contacts for mode
    ' 2, and every other type except 2 asks for mode 0. Type 2 reuses the list built with mode 1.
    Select Case iListType
      Case 2
        Selected_Contacts = Calendar_Conversion_Array
      Case 3
        Selected_Contacts = Get_Selected_ACT_Contacts(2, MyRecordContactID, strGroupID, bolIncludeSubgroups, bolIncludePrivateContacts, bolIncludePrivateActivities, bolMatchRecordManager)
      Case Else
        Selected_Contacts = Get_Selected_ACT_Contacts(0, MyRecordContactID, "", False, bolIncludePrivateContacts, bolIncludePrivateActivities, bolMatchRecordManager)
    End Select

    ' The stop flag is reset so a cancel from an earlier run does not end this one.
    bolStopListingContacts = False
    bolListingContacts = True
    For Each ACT_Contact In Selected_Contacts
      If bolStopListingContacts Then Exit For
      iCount = iCount + 1
      ' For example, "Listing contact 3 of 10".
      StatusBar1.Panels.Item(1).Text = "Listing contact " & iCount & " of " & Selected_Contacts.Count
      strName = Check_For_Null_String(ACT_Contact.FullName)
      strCompany = Check_For_Null_String(ACT_Contact.FieldValue("TBL_CONTACT.COMPANYNAME"))
      ' Both views are filled in the same pass, so either one can be shown with the same rows.
      ListContacts2.Items.Add(strCompany).SubItems.Add(strName)
      ListContacts.Items.Add(strName).SubItems.Add(strCompany)
      StatusBar1.Panels.Item(0).Text = "Total Contacts: " & iCount
      ' Lets a Close click reach CancelConvert_Click while the list fills.
      Application.DoEvents()
    Next
    ' Cleared whether the loop ran to the end or was stopped, so Close closes the form again.
    bolListingContacts = False

  End Sub

  ''' <summary>
  ''' Finds the contacts with a call, meeting or to-do scheduled for the user strUserID (the ID of
  ''' the user's own contact), for List_Selected_2005Contacts(2, ...).
  ''' </summary>
  Public Sub Create_Calendar_Conversion_Array(ByVal strUserID As String, ByVal bolIncludePrivateActivities As Boolean, ByVal bolIncludePrivateContacts As Boolean, ByVal bolMatchRecordManager As Boolean)

    ' Sets the shared ID as well, matching what List_Selected_2005Contacts later sets from
    ' txtUserSelectedID.
    MyRecordContactID = strUserID
    Calendar_Conversion_Array = Get_Selected_ACT_Contacts(1, strUserID, "", False, bolIncludePrivateContacts, bolIncludePrivateActivities, bolMatchRecordManager)

  End Sub

  Private Sub frmSelectContacts_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    On Error GoTo ErrorHandler

    ' Only the Company-first view is shown at load.
    ListContacts.Visible = False
    ListContacts2.Visible = True
    Me.Visible = True

    ' Under a temporary license, a counter at or below zero only changes the status text; the form
    ' still opens.
    If bolTemporary_License = True Then
      If Our_License_Manager.Counter_Remain <= 0 Then
        StatusBar1.Panels(0).Text = "No eval convert quota left!"
      End If
    End If

GOCLOSETABLE:
    Exit Sub
ErrorHandler:
    MsgBox("Error on Form Load. Error: " & Err.Description)
    Resume GOCLOSETABLE

  End Sub
  Private Sub frmSelectContacts_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
    ' Any error while activating the main form is ignored.
    On Error Resume Next
    frmMainInterface.Activate()
  End Sub

  Private Sub ListUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListUsers.Click

    ' On the first click there is no earlier item, so the clicked item is highlighted straight
    ' away.
    If IsNothing(Current_User) = True Then
      Current_User = ListUsers.SelectedItems(0)
      Current_User.BackColor = Drawing.Color.DarkBlue
      Current_User.ForeColor = Drawing.Color.White
      Current_User.Selected = True
    End If

    If bolRetrievingList = True Then Exit Sub

    bolRetrievingList = True

    ' The previous item is un-highlighted before the newly selected one is highlighted.
    Current_User.BackColor = Drawing.Color.White
    Current_User.ForeColor = Drawing.Color.Black

    Current_User = ListUsers.SelectedItems(0)
    Current_User.BackColor = Drawing.Color.DarkBlue
    Current_User.ForeColor = Drawing.Color.White

    ' The second item of the Tag's coded string is the contact ID that is matched against
    ' ACT_Unique_ID in the Users table.
    List_Selected_Contacts_For_User(Get_Item_From_Coded_String(Current_User.Tag, 2))

    bolRetrievingList = False

  End Sub

  Private Sub txtSelectionCriteria_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSelectionCriteria.TextChanged

  End Sub

  Private Sub ListUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListUsers.SelectedIndexChanged

  End Sub
End Class
