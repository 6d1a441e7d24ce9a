Option Strict Off
Option Explicit On

Imports ADODB
Imports System.ComponentModel
Imports Act.Framework.Activities
Imports Act.Framework.Contacts
Imports Act.Framework.Groups
Imports Act.Framework.Histories
Imports Act.Framework.Notes
Imports Act.Framework.Opportunities
Imports Act.Shared.Collections
''' <summary>
''' The conversion of the listed users' ACT! data into their Outlook folders.
''' </summary>
Module ACT_To_Outlook_Transfer_Modules

    ''' <summary>
    ''' Converts the contacts of every user in User_Database_Settings, in order, into the user's
    ''' Outlook contact folder, then the user's calls and meetings into the calendar folder and
    ''' the to-dos into the task folder. A user whose ACT! logon fails is reported and skipped; the
    ''' Stop picture (bolCancelConversion) ends the run after the current item.
    ''' </summary>
    Public Sub Process_User_Contacts()
        Dim iUser As Integer
        Dim ACT_Login As Login_Record
        Dim strDebug As String

        On Error GoTo Process_Error

        strDebug = "PU1001"
        bolDoNotAskAgain = False
        If Not Retrieve_Database_Settings_To_Memory() Then Exit Sub
        Setup_Global_Array_Of_Fields_To_Convert()
        Set_History_Bit_Array()

        strDebug = "PU1002"
        LORVITEC_Status_Handling_Module("Starting Outlook", False)
        If Not Start_Outlook(frmMainInterface.txtOutlookProfileName.Text, frmMainInterface.txtOutlookProfilePassword.Text) Then Exit Sub

        For iUser = 0 To Total_User_Database_Settings - 1
            If bolCancelConversion Then Exit For

            strDebug = "PU1003"
            Current_User_Database_Settings = User_Database_Settings(iUser)
            LORVITEC_Status_Handling_Module("Logging on to ACT! as " & Current_User_Database_Settings.strACTUsername, False)
            ACT_Login = ACT_Login_With_Username_And_Password(Current_User_Database_Settings.strACTUsernameLogin, Current_User_Database_Settings.strACTUserPassword, frmMainInterface.txtDatabase.Text)

            If ACT_Login.bolLoginSuccess = False Then
                LORVITEC_Status_Handling_Module("Failed to log on to ACT! as " & Current_User_Database_Settings.strACTUsername & ". The user is skipped.", True)
            Else
                ' Filter 3 is "Do Not Process Contacts"; without a contact folder there is nowhere to
                ' put them.
                strDebug = "PU1004"
                If Current_User_Database_Settings.iFilteringType <> 3 And Current_User_Database_Settings.strContactFolderEntryID.Length > 0 Then
                    Process_Contacts_Of_User(iUser)
                End If

                ' The calendar and to-do passes run whatever the contact filter is.
                Process_Calendar_Of_User(iUser)
                Process_Tasks_Of_User(iUser)

                strDebug = "PU1005"
                Current_User_Database_Settings.bolThisUserHasBeenProcessed = True
                With Current_User_Database_Settings.Statistics
                    LORVITEC_Status_Handling_Module(Current_User_Database_Settings.strACTUsername & ": contacts added " & .iContactsAdded & ", updated " & .iContactsUpdated & ", removed " & .iContactsRemoved & ", analyzed " & .iTotalContactsAnalyzed & Activity_Statistics_Text(), True)
                End With
            End If

            User_Database_Settings(iUser) = Current_User_Database_Settings
            Close_And_Clear_ACT_Database_Object()
        Next

Process_Exit:
        Exit Sub
Process_Error:
        LORVITEC_Status_Handling_Module("Error: " & strDebug & " on Process User Contacts. Error: " & Err.Description, True)
        Close_And_Clear_ACT_Database_Object()
        Resume Process_Exit
    End Sub

    ''' <summary>
    ''' The contact pass of one user, logged on to ACT! as that user: converts the selected
    ''' contacts, then removes the Outlook items of contacts that no longer exist in ACT!.
    ''' </summary>
    Private Sub Process_Contacts_Of_User(ByVal iUserIndex As Integer)
        Dim Selected_Contacts As List(Of Contact)
        Dim ACT_Contact As Contact
        Dim bolHistoryIndexOpen As Boolean
        Dim strDebug As String

        On Error GoTo Contacts_Error

        strDebug = "PC1001"
        If Not Mount_Outlook_Contact_Folder(Current_User_Database_Settings.strContactFolderEntryID, Current_User_Database_Settings.strContactFolderStoreID) Then
            LORVITEC_Status_Handling_Module("The contact folder of " & Current_User_Database_Settings.strACTUsername & " could not be opened.", True)
            Exit Sub
        End If
        Open_Contact_Index(iUserIndex)
        bolHistoryIndexOpen = Open_History_Index(Current_User_Database_Settings.User_History_Database)

        strDebug = "PC1002"
        With Current_User_Database_Settings
            Selected_Contacts = Get_Selected_ACT_Contacts(.iFilteringType, .strACTUniqueID, .strGroupID, .bolIncludeSubgroups, .bolIncludePrivateContacts, .bolIncludePrivateActivities, .bolMatchManagerField)
        End With
        Current_User_Database_Settings.Statistics.iNumberOfContacts = Selected_Contacts.Count

        For Each ACT_Contact In Selected_Contacts
            strDebug = "PC1003"
            Convert_ACT_Contact(ACT_Contact, bolHistoryIndexOpen)
            If bolCancelConversion Then GoTo Contacts_Exit
        Next

        strDebug = "PC1004"
        Remove_Deleted_ACT_Contacts()

Contacts_Exit:
        Close_Contact_Index()
        Close_History_Index()
        Exit Sub
Contacts_Error:
        LORVITEC_Status_Handling_Module("Error: " & strDebug & " on Process Contacts. Error: " & Err.Description, True)
        Resume Contacts_Exit
    End Sub

    ''' <summary>
    ''' The ACT! contacts a user's contact filter selects, taken from the contacts the logged-on
    ''' user can see, in their ACT! order. iFilteringType 0 selects all of them; 1 those with a
    ''' call, meeting or to-do scheduled for the user strUserID (private activities only with
    ''' bolIncludePrivateActivities); 2 the members of the group strGroupID, and of its subgroups
    ''' with bolIncludeSubgroups. Private contacts are left out unless bolIncludePrivateContacts,
    ''' and with bolMatchManagerField only the contacts whose record manager is the user are kept.
    ''' strUserID is the user's ACT_Unique_ID, the ID of the user's own contact.
    ''' </summary>
    Public Function Get_Selected_ACT_Contacts(ByVal iFilteringType As Integer, ByVal strUserID As String, ByVal strGroupID As String, ByVal bolIncludeSubgroups As Boolean, ByVal bolIncludePrivateContacts As Boolean, ByVal bolIncludePrivateActivities As Boolean, ByVal bolMatchManagerField As Boolean) As List(Of Contact)
        Dim Selected_Contacts As New List(Of Contact)
        ' The IDs of the contacts scheduled with the user (filter 1) or of the groups (filter 2).
        Dim Selected_IDs As New List(Of String)
        Dim ACT_Activity As Activity
        Dim ACT_Group As Group
        Dim ACT_Contact As Contact
        Dim ContactID As Guid
        Dim bolSelected As Boolean

        Select Case iFilteringType
            Case 1
                For Each ACT_Activity In ACTFM.Activities.GetActivities()
                    If String.Compare(ACT_Activity.ScheduledForID.ToString, strUserID, True) = 0 And (bolIncludePrivateActivities Or Not ACT_Activity.IsPrivate) Then
                        For Each ContactID In ACT_Activity.ContactIDs
                            Selected_IDs.Add(ContactID.ToString)
                        Next
                    End If
                Next
            Case 2
                Selected_IDs.Add(LCase(strGroupID))
                If bolIncludeSubgroups Then
                    ' Parents come before their children in this order, so one pass finds every
                    ' level of subgroups.
                    For Each ACT_Group In ACTFM.Groups.GetGroups(New SortCriteria() {New SortCriteria(ACTFM.Groups.GetGroupFieldDescriptor("TBL_GROUP.HIERLEVEL"), ListSortDirection.Ascending)})
                        If Selected_IDs.Contains(ACT_Group.ParentID.ToString) Then Selected_IDs.Add(ACT_Group.ID.ToString)
                    Next
                End If
        End Select

        For Each ACT_Contact In ACTFM.Contacts.GetContacts()
            Select Case iFilteringType
                Case 1
                    bolSelected = Selected_IDs.Contains(ACT_Contact.ID.ToString)
                Case 2
                    bolSelected = False
                    For Each ACT_Group In ACT_Contact.Groups
                        If Selected_IDs.Contains(ACT_Group.ID.ToString) Then bolSelected = True
                    Next
                Case Else
                    bolSelected = True
            End Select
            If ACT_Contact.IsPrivate And Not bolIncludePrivateContacts Then bolSelected = False
            If bolMatchManagerField And String.Compare(ACT_Contact.RecordManagerID.ToString, strUserID, True) <> 0 Then bolSelected = False
            If bolSelected Then Selected_Contacts.Add(ACT_Contact)
        Next

        Get_Selected_ACT_Contacts = Selected_Contacts
    End Function

    ''' <summary>
    ''' Adds or updates the Outlook item of one ACT! contact in the mounted contact folder and
    ''' records it in the user's contact index. An item is updated only when the contact changed
    ''' since the last conversion, or always with Force Overwrite (bolIgnoreUpdateDates).
    ''' With the History/Notes options the history entries and notes added in ACT! since the last
    ''' conversion go into the item's Body, also when the contact itself is unchanged, and are
    ''' recorded in the user's history index (open when bolHistoryIndexOpen); the opportunities are
    ''' written with the contact's fields.
    ''' </summary>
    Private Sub Convert_ACT_Contact(ByVal ACT_Contact As Contact, ByVal bolHistoryIndexOpen As Boolean)
        Dim OR_Record As Outlook_ID_Record
        Dim strContactID As String
        Dim strFullName As String
        Dim strCategories As String
        Dim ACT_Group As Group
        Dim frmNoName As frmContactNoName
        Dim Field_Descriptor As ContactFieldDescriptor
        Dim strFieldValue As String
        Dim bolNewItem As Boolean
        Dim bolContactChanged As Boolean
        Dim iField As Integer
        Dim DateLastHistory As Date
        Dim DateLastNotes As Date
        Dim DateNewestHistory As Date
        Dim DateNewestNote As Date
        Dim iHistoryCount As Integer
        Dim History_Lines As New List(Of String)
        Dim Note_Lines As New List(Of String)
        Dim Attachment_Paths As New List(Of String)
        Dim strAttachmentPath As String
        Dim strDebug As String

        On Error GoTo Convert_Error

        strDebug = "CC1001"
        strContactID = ACT_Contact.ID.ToString
        strFullName = Check_For_Null_String(ACT_Contact.FullName)
        Current_User_Database_Settings.Statistics.iTotalContactsAnalyzed = Current_User_Database_Settings.Statistics.iTotalContactsAnalyzed + 1
        LORVITEC_Status_Handling_Module("Analyzing contact " & Current_User_Database_Settings.Statistics.iTotalContactsAnalyzed & " of " & Current_User_Database_Settings.Statistics.iNumberOfContacts & ": " & strFullName, False)

        strDebug = "CC1002"
        OR_Record = Get_Outlook_Record(strContactID, olContact)
        outContact = Nothing
        If OR_Record.EntryID.Length > 0 Then outContact = Find_Outlook_Item(OR_Record.EntryID, OR_Record.StoreID)
        bolNewItem = outContact Is Nothing

        strDebug = "CC1008"
        If bolHistoryIndexOpen And (Current_Database_Settings.bolConvertHistory Or Current_Database_Settings.bolConvertNotes) Then
            If Get_History_Tracking_Data(strContactID, DateLastHistory, iHistoryCount, DateLastNotes) Then
                ' A new item, also one made again for an item deleted in Outlook, takes them all.
                If bolNewItem Then
                    DateLastHistory = Date.MinValue
                    iHistoryCount = 0
                    DateLastNotes = Date.MinValue
                End If
                If Current_Database_Settings.bolConvertHistory Then DateNewestHistory = Get_New_History_Lines(ACT_Contact, DateLastHistory, History_Lines, Attachment_Paths)
                If Current_Database_Settings.bolConvertNotes Then DateNewestNote = Get_New_Note_Lines(ACT_Contact, DateLastNotes, Note_Lines)
            End If
        End If

        ' An item unchanged since the last conversion only takes the history and notes added since.
        bolContactChanged = bolNewItem Or OR_Record.New_Record Or Current_Database_Settings.bolIgnoreUpdateDates Or ACT_Contact.EditDate > OR_Record.ACT_Update_Date
        If Not bolContactChanged Then
            If History_Lines.Count = 0 And Note_Lines.Count = 0 Then Exit Sub
            GoTo Add_History_And_Notes
        End If

        strDebug = "CC1003"
        If strFullName.Length = 0 And Current_Database_Settings.bolUseCompanyName Then
            strFullName = Check_For_Null_String(ACT_Contact.FieldValue("TBL_CONTACT.COMPANYNAME"))
        End If
        If strFullName.Length = 0 Then
            ' With "Do not ask again" such contacts are skipped; closing the dialog skips it too.
            If bolDoNotAskAgain Then Exit Sub
            bolIgnoreThisContact = True
            strContact_Name_Entered = ""
            frmNoName = New frmContactNoName
            ' The dialog lists the contact's fields that have a value, so the user sees which contact it is.
            frmNoName.ListContactDetails.Columns.Add("Field", 120)
            frmNoName.ListContactDetails.Columns.Add("Value", 220)
            For Each Field_Descriptor In ACTFM.Contacts.GetContactFieldDescriptors
                strFieldValue = Check_For_Null_String(ACT_Contact.FieldValue(Field_Descriptor.Name))
                If strFieldValue.Length > 0 Then frmNoName.ListContactDetails.Items.Add(Field_Descriptor.DisplayName).SubItems.Add(strFieldValue)
            Next
            frmNoName.ShowDialog()
            If frmNoName.chkMakeNameSameAsCompany.CheckState = CheckState.Checked Then strContact_Name_Entered = Check_For_Null_String(ACT_Contact.FieldValue("TBL_CONTACT.COMPANYNAME"))
            frmNoName.Dispose()
            If bolIgnoreThisContact Then Exit Sub
            strFullName = strContact_Name_Entered
        End If

        strDebug = "CC1004"
        If bolNewItem Then
            If Current_Database_Settings.strContactFormToUse = "Default" Or Len(Current_Database_Settings.strContactFormToUse) = 0 Then
                outContact = oContactItemsInFolder.Add()
            Else
                outContact = oContactItemsInFolder.Add(Current_Database_Settings.strContactFormToUse)
            End If
        ElseIf Current_Database_Settings.bolClearRecordBeforeUpdate Then
            Clear_Outlook_Fields(outContact)
        End If

        strDebug = "CC1005"
        For iField = 0 To iNumber_Outlook_Fields - 1
            With Outlook_Fields_To_Convert(iField)
                If .User_Defined Then
                    Set_Outlook_User_Property(outContact, .Outlook_Field_Name, .Outlook_Field_Type, ACT_Field_Value(ACT_Contact, .ACT_Field_ID))
                ElseIf Is_Outlook_Standard_Field(.Outlook_Field_Name) Then
                    Set_Outlook_Field(.Outlook_Field_Name, ACT_Field_Value(ACT_Contact, .ACT_Field_ID), outContact)
                End If
            End With
        Next

        strDebug = "CC1006"
        ' A company name or a name entered in the dialog stands in for the missing full name.
        If strFullName <> Check_For_Null_String(ACT_Contact.FullName) Then outContact.FullName = strFullName

        If Current_Database_Settings.bolConvertGroupsToCategories Then
            strCategories = ""
            For Each ACT_Group In ACT_Contact.Groups
                strCategories = strCategories & IIf(strCategories.Length > 0, ", ", "") & ACT_Group.Name
            Next
            outContact.Categories = strCategories
        End If

        If Current_Database_Settings.iSaveAsSetting >= 0 Then
            outContact.FileAs = Build_File_As(Current_Database_Settings.iSaveAsSetting, outContact)
        End If

        ' The opportunities are written anew under their heading with the contact's fields. Without
        ' a heading they cannot be found again, so only a new item takes them.
        If Current_Database_Settings.bolConvertSalesOpportunities And (bolNewItem Or Len(Current_Database_Settings.strSalesHeading) > 0) Then
            outContact.Body = Add_Body_Section(outContact.Body, Current_Database_Settings.strSalesHeading, Get_Opportunity_Lines(ACT_Contact), True)
        End If

Add_History_And_Notes:
        strDebug = "CC1009"
        If Note_Lines.Count > 0 Then outContact.Body = Add_Body_Section(outContact.Body, Current_Database_Settings.strNotesHeading, Note_Lines, False)
        If History_Lines.Count > 0 Then outContact.Body = Add_Body_Section(outContact.Body, Current_Database_Settings.strHistoryHeading, History_Lines, False)
        For Each strAttachmentPath In Attachment_Paths
            outContact.Attachments.Add(strAttachmentPath)
        Next

        strDebug = "CC1007"
        outContact.Save()
        Update_Contacts_Sync_Data(OR_Record.Record_ID, ACT_Contact.EditDate, outContact.EntryID, oContacts.StoreID, outContact.LastModificationTime, strContactID)
        If History_Lines.Count > 0 Then Update_History_Tracking_DB(strContactID, DateNewestHistory, iHistoryCount + History_Lines.Count)
        If Note_Lines.Count > 0 Then Update_Notes_Tracking_DB(strContactID, DateNewestNote)

        If bolNewItem Then
            Current_User_Database_Settings.Statistics.iContactsAdded = Current_User_Database_Settings.Statistics.iContactsAdded + 1
        Else
            Current_User_Database_Settings.Statistics.iContactsUpdated = Current_User_Database_Settings.Statistics.iContactsUpdated + 1
        End If

Convert_Exit:
        Exit Sub
Convert_Error:
        LORVITEC_Status_Handling_Module("Error: " & strDebug & " on Convert Contact " & strFullName & ". Error: " & Err.Description, True)
        Resume Convert_Exit
    End Sub

    ''' <summary>
    ''' The text an ACT! field gives its Outlook field, with the options of the Conversion Options
    ''' tab: address line 1 merged with lines 2 and 3, and a phone number with the country code
    ''' before it and the ACT! extension of that number after it. A field without a value gives "".
    ''' </summary>
    Private Function ACT_Field_Value(ByVal ACT_Contact As Contact, ByVal strACTField As String) As String
        Dim strValue As String
        Dim strPart As String
        Dim iLine As Integer

        strValue = Check_For_Null_String(ACT_Contact.FieldValue(strACTField))

        With Current_Database_Settings
            If .bolMergeAddressLines And UCase(strACTField) Like "*_LINE1" Then
                For iLine = 2 To 3
                    strPart = Check_For_Null_String(ACT_Contact.FieldValue(Left(strACTField, Len(strACTField) - 1) & iLine))
                    If strPart.Length > 0 Then strValue = strValue & IIf(strValue.Length > 0, vbCrLf, "") & strPart
                Next
            End If

            If UCase(strACTField) Like "*_PHONE" And strValue.Length > 0 Then
                If .bolAddCountryCode Then strValue = .strCountryCode & " " & strValue
                ' The extension of a phone field is the field of the same name ending in _EXT.
                strPart = Check_For_Null_String(ACT_Contact.FieldValue(strACTField & "_EXT"))
                If .bolMergePhoneNumbers And strPart.Length > 0 Then strValue = strValue & .strExtensionPhone & strPart
            End If
        End With

        ACT_Field_Value = strValue
    End Function

    ''' <summary>
    ''' The lines of the contact's history entries newer than DateLastHistory, newest first, into
    ''' History_Lines: the entries of a type enabled in History_Enabled_Array, without those that
    ''' have a file attached when Ignore Records With Attachments is on, and at most Max History
    ''' (iMaxActivities) of them; 0 sets no limit. With Convert Attachments their attached files go
    ''' into Attachment_Paths, but not those of an ignored extension. Returns the newest date taken.
    ''' </summary>
    Private Function Get_New_History_Lines(ByVal ACT_Contact As Contact, ByVal DateLastHistory As Date, ByVal History_Lines As List(Of String), ByVal Attachment_Paths As List(Of String)) As Date
        Dim New_Histories As New List(Of History)
        Dim ACT_History As History
        Dim strLine As String

        For Each ACT_History In ACT_Contact.Histories
            If ACT_History.HistoryType >= 0 AndAlso ACT_History.HistoryType < History_Enabled_Array.Count AndAlso History_Enabled_Array(ACT_History.HistoryType) Then
                If ACT_History.Date > DateLastHistory And Not (Current_Database_Settings.bolIgnoreRecordsWithAttachments And ACT_History.AttachmentPath.Length > 0) Then
                    New_Histories.Add(ACT_History)
                End If
            End If
        Next
        New_Histories.Sort(Function(x, y) y.Date.CompareTo(x.Date))
        If Current_Database_Settings.iMaxActivities > 0 And New_Histories.Count > Current_Database_Settings.iMaxActivities Then
            New_Histories.RemoveRange(Current_Database_Settings.iMaxActivities, New_Histories.Count - Current_Database_Settings.iMaxActivities)
        End If

        For Each ACT_History In New_Histories
            strLine = Format(ACT_History.Date, "yyyy-MM-dd HH:mm") & " " & History_Type_Name(ACT_History.HistoryType) & ": " & ACT_History.Regarding
            If ACT_History.Details.Length > 0 Then strLine = strLine & " - " & ACT_History.Details
            History_Lines.Add(strLine & Owner_Name_Text(ACT_History.OwnerID))
            If Current_Database_Settings.bolConvertAttachments And ACT_History.AttachmentPath.Length > 0 Then
                If Not (Current_Database_Settings.bolIgnoreAttachmentsWithExtension And Is_Extension_Ignored(ACT_History.AttachmentPath)) Then Attachment_Paths.Add(ACT_History.AttachmentPath)
            End If
        Next

        Get_New_History_Lines = Date.MinValue
        If New_Histories.Count > 0 Then Get_New_History_Lines = New_Histories(0).Date
    End Function

    ''' <summary>
    ''' The lines of the contact's notes newer than DateLastNotes, newest first, into Note_Lines.
    ''' Returns the newest date taken.
    ''' </summary>
    Private Function Get_New_Note_Lines(ByVal ACT_Contact As Contact, ByVal DateLastNotes As Date, ByVal Note_Lines As List(Of String)) As Date
        Dim New_Notes As New List(Of Note)
        Dim ACT_Note As Note

        For Each ACT_Note In ACT_Contact.Notes
            If ACT_Note.Date > DateLastNotes Then New_Notes.Add(ACT_Note)
        Next
        New_Notes.Sort(Function(x, y) y.Date.CompareTo(x.Date))

        For Each ACT_Note In New_Notes
            Note_Lines.Add(Format(ACT_Note.Date, "yyyy-MM-dd HH:mm") & " " & ACT_Note.Text & Owner_Name_Text(ACT_Note.OwnerID))
        Next

        Get_New_Note_Lines = Date.MinValue
        If New_Notes.Count > 0 Then Get_New_Note_Lines = New_Notes(0).Date
    End Function

    ''' <summary>
    ''' One line for each of the contact's opportunities: name, stage, amount and expected close date.
    ''' </summary>
    Private Function Get_Opportunity_Lines(ByVal ACT_Contact As Contact) As List(Of String)
        Dim ACT_Opportunity As Opportunity

        Get_Opportunity_Lines = New List(Of String)
        For Each ACT_Opportunity In ACT_Contact.Opportunities
            Get_Opportunity_Lines.Add(ACT_Opportunity.Name & ": " & ACT_Opportunity.Stage & ", " & Format(ACT_Opportunity.Amount, "#,##0.00") & ", expected close " & Format(ACT_Opportunity.ExpectedCloseDate, "yyyy-MM-dd"))
        Next
    End Function

    ''' <summary>
    ''' " [name]" of the ACT! user whose own contact has the ID OwnerID, from User_Quick_Look_Array,
    ''' with Add Owner Name; "" without it or for a user not in the list.
    ''' </summary>
    Private Function Owner_Name_Text(ByVal OwnerID As Guid) As String
        Dim iUser As Integer

        Owner_Name_Text = ""
        If Not Current_Database_Settings.bolAddNotesOwner Then Exit Function
        For iUser = 0 To Total_Quick_User_Name_And_ID_Array - 1
            If String.Compare(User_Quick_Look_Array(iUser).strUserUniqueID, OwnerID.ToString, True) = 0 Then
                Owner_Name_Text = " [" & User_Quick_Look_Array(iUser).strUserName & "]"
                Exit Function
            End If
        Next
    End Function

    ''' <summary>
    ''' The name of a type of the HISTORY TYPES list (GlobalVariables); "History" for another number.
    ''' </summary>
    Private Function History_Type_Name(ByVal iHistoryType As Integer) As String
        Select Case iHistoryType
            Case history_callattempt : History_Type_Name = "Call Attempted"
            Case history_callcomplete : History_Type_Name = "Call Completed"
            Case history_callreceived : History_Type_Name = "Call Received"
            Case history_lettersent : History_Type_Name = "Letter Sent"
            Case history_meetingdone : History_Type_Name = "Meeting Held"
            Case history_meetingnotdone : History_Type_Name = "Meeting Not Held"
            Case history_tododone : History_Type_Name = "To-do Done"
            Case history_todonotdone : History_Type_Name = "To-do Not Done"
            Case history_timer : History_Type_Name = "Timer"
            Case history_callerased : History_Type_Name = "Call Erased"
            Case history_deletedcontact : History_Type_Name = "Contact Deleted"
            Case history_updatecontact : History_Type_Name = "Field Changed"
            Case history_updateconact : History_Type_Name = "Contact Updated"
            Case history_updatedelact : History_Type_Name = "Activity Deleted"
            Case history_msgemailsent : History_Type_Name = "E-mail Sent"
            Case history_callleftmessage : History_Type_Name = "Call Left Message"
            Case history_faxsent : History_Type_Name = "Fax Sent"
            Case history_syncsent : History_Type_Name = "Sync Sent"
            Case history_syncreceived : History_Type_Name = "Sync Received"
            Case history_replacefieldslog : History_Type_Name = "Fields Replaced"
            Case history_todoerased : History_Type_Name = "To-do Erased"
            Case history_meetingerased : History_Type_Name = "Meeting Erased"
            Case history_error : History_Type_Name = "Error"
            Case Else : History_Type_Name = "History"
        End Select
    End Function

    ''' <summary>
    ''' True when the file's extension is in Attachments_Not_To_Include.
    ''' </summary>
    Private Function Is_Extension_Ignored(ByVal strFilePath As String) As Boolean
        Dim strExtension As String
        Dim iExtension As Integer

        strExtension = LCase(IO.Path.GetExtension(strFilePath)).TrimStart("."c)
        Is_Extension_Ignored = False
        For iExtension = 0 To Total_Attachments_Not_To_Include - 1
            If Attachments_Not_To_Include(iExtension) = strExtension Then Is_Extension_Ignored = True
        Next
    End Function

    ''' <summary>
    ''' The Body text strBody with the lines put under a heading: right below the heading line when
    ''' the Body has one, so that lines added later come first, else as a new section at the end,
    ''' after a blank line. With bolReplace the lines under the heading, down to the next blank line,
    ''' are taken out first. A blank heading gives a section without a heading line, at the end.
    ''' </summary>
    Private Function Add_Body_Section(ByVal strBody As String, ByVal strHeading As String, ByVal Section_Lines As List(Of String), ByVal bolReplace As Boolean) As String
        Dim Body_Lines As New List(Of String)
        Dim iHeading As Integer

        If Len(strBody) > 0 Then Body_Lines.AddRange(Split(strBody, vbCrLf))
        iHeading = -1
        If Len(strHeading) > 0 Then iHeading = Body_Lines.IndexOf(strHeading)

        If iHeading >= 0 Then
            If bolReplace Then
                Do While iHeading + 1 < Body_Lines.Count AndAlso Body_Lines(iHeading + 1).Length > 0
                    Body_Lines.RemoveAt(iHeading + 1)
                Loop
            End If
            Body_Lines.InsertRange(iHeading + 1, Section_Lines)
        ElseIf Section_Lines.Count > 0 Then
            If Body_Lines.Count > 0 Then Body_Lines.Add("")
            If Len(strHeading) > 0 Then Body_Lines.Add(strHeading)
            Body_Lines.AddRange(Section_Lines)
        End If

        Add_Body_Section = Join(Body_Lines.ToArray, vbCrLf)
    End Function

    ''' <summary>
    ''' Writes a value to the item's user-defined field of that name, first adding the field with the
    ''' Outlook type of strFieldType ("s" text 1, "n" number 3, "d" date 5) when the item has none.
    ''' A number or date field keeps its value when the ACT! value is not a number or a date.
    ''' </summary>
    Private Sub Set_Outlook_User_Property(ByVal OutlookContactItem As Object, ByVal strFieldName As String, ByVal strFieldType As String, ByVal strFieldValue As String)
        Dim objUserProperty As Object
        Dim iCount As Integer

        objUserProperty = Nothing
        For iCount = 1 To OutlookContactItem.UserProperties.Count
            If OutlookContactItem.UserProperties.Item(iCount).Name = strFieldName Then objUserProperty = OutlookContactItem.UserProperties.Item(iCount)
        Next

        Select Case strFieldType
            Case "n"
                If objUserProperty Is Nothing Then objUserProperty = OutlookContactItem.UserProperties.Add(strFieldName, olNumber)
                If IsNumeric(strFieldValue) Then objUserProperty.Value = CDbl(strFieldValue)
            Case "d"
                If objUserProperty Is Nothing Then objUserProperty = OutlookContactItem.UserProperties.Add(strFieldName, olDateTime)
                If IsDate(strFieldValue) Then objUserProperty.Value = CDate(strFieldValue)
            Case Else
                If objUserProperty Is Nothing Then objUserProperty = OutlookContactItem.UserProperties.Add(strFieldName, olText)
                objUserProperty.Value = strFieldValue
        End Select
    End Sub

    ''' <summary>
    ''' The File As text for choice iSaveAsSetting of ComboFileContactAs (0 Company, 1 (Company)
    ''' Last, First, 2 First Last, 3 Last, First, 4 Last, First (Company), 5 Last, First - Company,
    ''' 6 Last, First Company, 7 to 9 as 4 to 6 with Force Last, Remainder), built from the item's
    ''' first, last, full and company names. "Force Last, Remainder" puts the last word of the full
    ''' name first. An empty name or company is left out with its punctuation.
    ''' </summary>
    Private Function Build_File_As(ByVal iSaveAsSetting As Integer, ByVal OutlookContactItem As Object) As String
        Dim strName As String
        Dim strCompany As String

        strCompany = OutlookContactItem.CompanyName
        Select Case iSaveAsSetting
            Case 2
                strName = Trim(OutlookContactItem.FirstName & " " & OutlookContactItem.LastName)
            Case 7, 8, 9
                strName = Trim(OutlookContactItem.FullName)
                If InStrRev(strName, " ") > 0 Then strName = Mid(strName, InStrRev(strName, " ") + 1) & ", " & Trim(Left(strName, InStrRev(strName, " ") - 1))
            Case Else
                strName = OutlookContactItem.LastName
                If Len(OutlookContactItem.FirstName) > 0 Then strName = strName & IIf(strName.Length > 0, ", ", "") & OutlookContactItem.FirstName
        End Select

        If strCompany.Length = 0 Then Return strName
        If strName.Length = 0 Then Return strCompany
        Select Case iSaveAsSetting
            Case 0
                Build_File_As = strCompany
            Case 1
                Build_File_As = "(" & strCompany & ") " & strName
            Case 4, 7
                Build_File_As = strName & " (" & strCompany & ")"
            Case 5, 8
                Build_File_As = strName & " - " & strCompany
            Case 6, 9
                Build_File_As = strName & " " & strCompany
            Case Else
                Build_File_As = strName
        End Select
    End Function

    ''' <summary>
    ''' The Outlook item with that EntryID, or Nothing when it is gone (Outlook raises then).
    ''' </summary>
    Public Function Find_Outlook_Item(ByVal strEntryID As String, ByVal strStoreID As String) As Object
        On Error Resume Next
        Find_Outlook_Item = gOutlookNamespace.GetItemFromID(strEntryID, strStoreID)
        If Err.Number <> 0 Then Find_Outlook_Item = Nothing
    End Function

    ''' <summary>
    ''' Deletes the Outlook items, and the rows of the user's contact index, of the contacts that no
    ''' longer exist in ACT! (among the contacts the logged-on user can see).
    ''' </summary>
    Private Sub Remove_Deleted_ACT_Contacts()
        Dim Existing_IDs As New List(Of String)
        Dim Deleted_Rows As New List(Of Outlook_ID_Record)
        Dim OR_Record As Outlook_ID_Record
        Dim ACT_Contact As Contact
        Dim outItem As Object

        For Each ACT_Contact In ACTFM.Contacts.GetContacts()
            Existing_IDs.Add(ACT_Contact.ID.ToString)
        Next

        ' The rows are collected first: deleting moves the index cursor.
        OR_Record = Nothing
        With rstContactSyncDB
            If .RecordCount > 0 Then .MoveFirst()
            Do While Not .EOF
                If Not Existing_IDs.Contains(LCase(Check_For_Null(.Fields("ACT_Contact_ID")))) Then
                    OR_Record.Record_ID = .Fields("ID").Value
                    OR_Record.EntryID = Check_For_Null(.Fields("Outlook_EntryID"))
                    OR_Record.StoreID = Check_For_Null(.Fields("Outlook_StoreID"))
                    Deleted_Rows.Add(OR_Record)
                End If
                .MoveNext()
            Loop
        End With

        For Each OR_Record In Deleted_Rows
            outItem = Find_Outlook_Item(OR_Record.EntryID, OR_Record.StoreID)
            If Not outItem Is Nothing Then outItem.Delete()
            Delete_Record_From_Contacts_Database(OR_Record.Record_ID)
            Current_User_Database_Settings.Statistics.iContactsRemoved = Current_User_Database_Settings.Statistics.iContactsRemoved + 1
        Next
    End Sub

End Module
