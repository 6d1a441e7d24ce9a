' Lets the user pick an Outlook contacts folder, lists its contacts, shows the user-defined
' properties of a clicked contact, and saves the checked property names with a type into the
' Outlook_Fields table. Loading the form drives the listing: it starts Outlook, asks for a folder
' and fills the contact list, keeping each contact's entry and store IDs in its Tag. Clicking a
' contact reads those IDs back to fetch the item and fill the property list with one-letter type
' codes. The retrieve button turns those codes into field types when it writes new rows. The two
' Boolean flags let the Cancel button stop the listing loop while it runs.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Friend Class frmRetrieveUserFields
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by the Cancel button while bolListingContacts is True; the listing loop in Load checks
    ''' it after each DoEvents and leaves early.
    ''' </summary>
    Dim bolStopListing As Boolean
    ''' <summary>
    ''' True only while Load is walking the folder, so the same button means Stop then and Close
    ''' otherwise.
    ''' </summary>
    Dim bolListingContacts As Boolean
    Dim Current_Contact_Item As ListViewItem
    Dim ourContactFolder As Object

#Region "Upgrade Support "
    ' NOTE : This variable used by VB6 to VB.NET Upgrade Assistant.
    Private Shared m_vb6FormDefInstance As frmRetrieveUserFields
    ''' <summary>
    ''' True only while the DefInstance getter builds a new form, so the constructor knows to
    ''' register that instance as the default.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Registers this form as the shared default instance only when none exists yet, either because
    ''' DefInstance is creating it or because this class holds the assembly's entry point; any other
    ''' New leaves the default unchanged.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Errors from the entry point lookup are swallowed so construction still goes on.
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As frmRetrieveUserFields
        Get
            ' A disposed default is replaced, so a closed form is rebuilt on the next access
            ' rather than returned.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmRetrieveUserFields
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmRetrieveUserFields)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' DoEvents in the listing loop lets this click run mid-loop, so setting the flag stops the
    ''' loop at its next check instead of closing the form under it.
    ''' </summary>
    Private Sub CancelRetrieve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelRetrieve.Click

        '--- are they trying to cancel or stop?
        If bolListingContacts = True Then
            bolStopListing = True
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' The form is shown first so the message and folder picker appear over it. Each exit before
    ''' the loop closes the form and returns focus to the main interface, and any error jumps to
    ''' TrapErrors, which reports it and leaves the form open.
    ''' </summary>
    Private Sub frmRetrieveUserFields_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Function_name As String
        Dim intloop As Integer
        Dim Current_Contact As ListViewItem
        Dim ContactFolder As Object
        Dim OutlookFolderItem As Object
        Dim strEntryID As String
        Dim strStoreID As String

        strEntryID = ""
        strStoreID = ""
        On Error GoTo TrapErrors

        Me.Show()
        MsgBox("You will be asked to pick a contact folder to retrieve the User Defined Properties from." & vbNewLine & vbNewLine & "Upon selection of the folder, select a contact that has data in the user fields you are trying to retrieve.")

        '--- start outlook
        StatusBar1.Panels(0).Text = "Starting Outlook"
        ' Outlook is started with the profile name and password typed on the main form; on failure
        ' Load returns without a message of its own.
        If Start_Outlook((frmMainInterface.txtOutlookProfileName.Text), (frmMainInterface.txtOutlookProfilePassword.Text)) = False Then
            Exit Sub
        End If
        Call gOutlookApplication.ActiveWindow()

        ContactFolder = gOutlookNamespace.PickFolder
        Call Me.Activate()

        ' PickFolder returns Nothing when the user cancels the picker.
        If IsNothing(ContactFolder) Then
            frmMainInterface.Activate()
            Me.Close()
            Exit Sub
        End If

        ' Only folders whose default item type is contacts are accepted.
        If ContactFolder.DefaultMessageClass <> "IPM.Contact" Then
            MsgBox("Choose an Outlook Folder that contains contacts.")
            frmMainInterface.Activate()
            Me.Close()
            Exit Sub
        End If

        Call Me.Activate()
        ' The folder's store is kept with each contact, so a contact in another store is found.
        strStoreID = ContactFolder.StoreID

        Me.CancelRetrieve.Text = "Stop"
        bolListingContacts = True
        bolStopListing = False

        If Not (ContactFolder Is Nothing) Then
            '--- first make sure we have people in the folder
            If ContactFolder.Items.Count > 0 Then
                ' Outlook collections are 1-based, so the loop runs from 1 to Count; Count is read
                ' again for each status line.
                For intloop = 1 To ContactFolder.Items.Count
                    StatusBar1.Panels(0).Text = "Contact " & CStr(intloop) & " of " & ContactFolder.Items.Count
                    OutlookFolderItem = ContactFolder.Items.Item(intloop)

                    '--- is it a contact?
                    If OutlookFolderItem.Class = olContact Then
                        ' Only contact items are listed; other items are skipped but still counted
                        ' in the status text. The last name is the main column and the first name
                        ' the sub item.
                        Current_Contact = ListNewContacts.Items.Add(OutlookFolderItem.LastName)
                        ' The Tag set next wraps entry ID and store ID in -:::- markers, e.g.
                        ' entry AB and store CD give -:::-AB-:::-CD-:::-, which
                        ' ListNewContacts_Click reads back with piece numbers 1 and 2.
                        Current_Contact.SubItems.Add(OutlookFolderItem.FirstName)
                        '--- Then add the contact ID.
                        Current_Contact.Tag = "-:::-" & OutlookFolderItem.EntryID & "-:::-" & strStoreID & "-:::-"
                    End If

                    ' DoEvents keeps the form responsive and lets a Stop click set bolStopListing
                    ' before the check below.
                    Application.DoEvents()
                    If bolStopListing = True Then
                        MsgBox("Contact Listing has been aborted.")
                        Exit For
                    End If
                Next intloop
            End If
        End If

        ListNewUserfields.Sorting = SortOrder.Ascending
        ListNewUserfields.Sort()

        ' Reached after a full or stopped listing; the button goes back to closing the form.
        bolListingContacts = False
        Me.CancelRetrieve.Text = "Close"

        StatusBar1.Panels(1).Text = "Contact Folder: " & ContactFolder.Name

        Exit Sub

TrapErrors:
        MsgBox("Error on FrmRetrieveUserFields, Load: " & Function_name & " on " & "Form load. Error: " & Err.Description)
    End Sub
    ''' <summary>
    ''' Rebuilds the property list for the first selected contact on each click. With nothing
    ''' selected, SelectedItems(0) raises an error that TrapErrors reports.
    ''' </summary>
    Private Sub ListNewContacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListNewContacts.Click
        Dim Function_name As String
        Dim intloop As Integer
        Dim Current_Userfield As ListViewItem
        Dim strEntryID As String
        Dim strStoreID As String
        Dim ourContact As Object
        Dim OutlookUserDefined As Object

        On Error GoTo TrapErrors

        strEntryID = Get_Item_From_Coded_String((ListNewContacts.SelectedItems(0).Tag), 1)
        strStoreID = Get_Item_From_Coded_String((ListNewContacts.SelectedItems(0).Tag), 2)
        If Start_Outlook((frmMainInterface.txtOutlookProfileName.Text), (frmMainInterface.txtOutlookProfilePassword.Text)) = False Then
            MsgBox("Failed to start Outlook!")
            Exit Sub
        End If

        ourContact = gOutlookNamespace.GetItemFromID(strEntryID, strStoreID)

        ' The list is cleared before the lookup result is checked, so a contact that cannot be
        ' fetched leaves it empty.
        ListNewUserfields.Items.Clear()

        If Not ourContact Is Nothing Then
            OutlookUserDefined = ourContact.UserProperties
            StatusBar1.Panels(0).Text = "There are " & OutlookUserDefined.Count & " outlook user defined properties for " & ListNewContacts.SelectedItems(0).SubItems(1).Text & " " & ListNewContacts.SelectedItems(0).Text
            For intloop = 1 To OutlookUserDefined.Count
                Current_Userfield = ListNewUserfields.Items.Add(OutlookUserDefined.Item(intloop).Name)
                Current_Userfield.SubItems.Add("")
                ' Each numeric property type becomes the one-letter code that
                ' RetrieveUserFields_Click reads; several numbers share n, and a type not listed
                ' leaves the sub item empty.
                Select Case OutlookUserDefined.Item(intloop).Type
                    Case 1
                        Current_Userfield.SubItems(1).Text = "s"
                    Case 3
                        Current_Userfield.SubItems(1).Text = "n"
                    Case 5
                        Current_Userfield.SubItems(1).Text = "d"
                    Case 6
                        Current_Userfield.SubItems(1).Text = "b"
                    Case 7
                        Current_Userfield.SubItems(1).Text = "t"
                    Case 11
                        Current_Userfield.SubItems(1).Text = "k"
                    Case 12
                        Current_Userfield.SubItems(1).Text = "n"
                    Case 14
                        Current_Userfield.SubItems(1).Text = "n"
                    Case 18
                        Current_Userfield.SubItems(1).Text = "f"
                    Case 19
                        Current_Userfield.SubItems(1).Text = "m"
                End Select
                ' Every property starts checked, so by default all of them are saved.
                Current_Userfield.Checked = True
            Next intloop
        End If

        ListNewUserfields.Sorting = SortOrder.Ascending
        ListNewUserfields.Sort()

        Exit Sub

TrapErrors:
        MsgBox("Error: " & Function_name & " on " & "Item click. Error: " & Err.Description)
    End Sub
    ''' <summary>
    ''' Writes each checked property name not yet in Outlook_Fields as a new row and also passes it
    ''' to Add_Outlook_Field, then closes the form. Names already in the table are skipped
    ''' unchanged.
    ''' </summary>
    Private Sub RetrieveUserFields_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RetrieveUserFields.Click
        Dim Function_name As String
        Dim intloop As Integer
        Dim rsUserFields As New ADODB.Recordset

        On Error GoTo TrapErrors

        Call Open_Records("Outlook_Fields", CursorLocationEnum.adUseServer, "Create User Field:1", rsUserFields)
        ' Seek below needs this index set, and looks rows up by field name.
        rsUserFields.Index = "Outlook_Field"

        '--- anything there?
        If ListNewUserfields.CheckedItems.Count > 0 Then
            For intloop = 0 To ListNewUserfields.CheckedItems.Count - 1
                rsUserFields.Seek(ListNewUserfields.CheckedItems.Item(intloop).Text)
                ' EOF after Seek means no row has this name, so only new names are added.
                If rsUserFields.EOF Then
                    rsUserFields.AddNew()
                    rsUserFields.Fields("Outlook_Field").Value = ListNewUserfields.CheckedItems.Item(intloop).Text
                    ' Only s, d and n keep a distinct type; every other code, including an empty
                    ' one, is stored and created as text. For example, a code of m is saved as
                    ' olText.
                    Select Case ListNewUserfields.CheckedItems.Item(intloop).SubItems(1).Text
                        Case "s"
                            rsUserFields.Fields("Outlook_Field_Type").Value = olText
                            Call Add_Outlook_Field(ListNewUserfields.CheckedItems.Item(intloop).Text, olText, True)
                        Case "d"
                            rsUserFields.Fields("Outlook_Field_Type").Value = olDateTime
                            Call Add_Outlook_Field(ListNewUserfields.CheckedItems.Item(intloop).Text, olDateTime, True)
                        Case "n"
                            rsUserFields.Fields("Outlook_Field_Type").Value = olNumber
                            Call Add_Outlook_Field(ListNewUserfields.CheckedItems.Item(intloop).Text, olNumber, True)
                        Case Else
                            rsUserFields.Fields("Outlook_Field_Type").Value = olText
                            Call Add_Outlook_Field(ListNewUserfields.CheckedItems.Item(intloop).Text, olText, True)
                    End Select
                    rsUserFields.Update()
                    ' Requery after each Update refreshes the recordset before the next Seek.
                    rsUserFields.Requery()
                End If
            Next intloop
        End If

        Call Close_Records(rsUserFields)
        Me.Close()

        Exit Sub

' On error the recordset is closed but the form stays open.
TrapErrors:
        MsgBox("Error: " & Function_name & " on " & "Item click. Error: " & Err.Description)
        Call Close_Records(rsUserFields)
    End Sub
End Class
