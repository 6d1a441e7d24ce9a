' Plain stand-in for the ACT! 2007 SDK: reads a sample database file (plain XML) instead of a real
' ACT! database. This file holds the internal data model and its loader; nothing here is public.
'
' The database file (the .pad file itself) looks like this. Dates are written
' yyyy-MM-ddTHH:mm:ss, flags true/false, IDs as GUIDs. Attributes marked (opt) may be left out.
'
' <database name="...">
'   <users>
'     <user login="Chris Admin" password="admin" contact="GUID of the user's own contact (opt)"/>
'   </users>
'   <fields>
'     <field name="TBL_CONTACT.FULLNAME" displayName="Contact" type="1"/>
'   </fields>
'   <contacts>
'     <contact id="GUID" recordManager="user login" private="false (opt)" edited="date (opt)">
'       <value field="TBL_CONTACT.FULLNAME">Maria Lopez</value>   (date fields: 1978-04-23)
'     </contact>
'   </contacts>
'   <groups>
'     <group id="GUID" name="Customers" parent="GUID of the parent group (opt; none for a root)">
'       <member contact="GUID"/>
'     </group>
'   </groups>
'   <activities>
'     <activity id="GUID" type="Call|Meeting|To-do" regarding="..." start="date" end="date (opt)"
'               alarm="false (opt)" leadMinutes="0 (opt)" priority="High|Medium|Low (opt)"
'               private="false (opt)" scheduledFor="user login" scheduledBy="user login"
'               edited="date (opt)" cleared="false (opt)">
'       <details>free text (opt)</details>
'       <contact id="GUID"/>
'     </activity>
'   </activities>
'   <histories>
'     <history id="GUID" contact="GUID" type="1" typeName="Call Completed (opt)" date="date"
'              regarding="..." owner="user login" attachment="file name (opt)">
'       <details>free text (opt)</details>
'     </history>
'   </histories>
'   <notes>
'     <note id="GUID" contact="GUID" date="date" owner="user login">text</note>
'   </notes>
'   <opportunities>
'     <opportunity id="GUID" contact="GUID" name="..." stage="..." amount="12000.00"
'                  expectedClose="date"/>
'   </opportunities>
' </database>
'
' History type numbers follow the program's HISTORY TYPES list (0 call attempt, 1 call completed,
' 5 letter sent, 6 meeting held, 8 to-do done, 13 contact updated / field changed, 16 e-mail sent...).
' A history entry's attached file is kept in the folder Attachments beside the database file.
' A contact's record manager is kept only in its recordManager attribute; the
' TBL_CONTACT.RECORDMANAGER field reads it from there (ContactRecord.GetValue). Where the SDK names
' a user (a contact's record manager, the user an activity is scheduled for) it gives the ID of the
' user's own contact (UserContactId), the ID the program keeps its users by.

Imports System.Globalization
Imports System.IO
Imports System.Xml
Imports System.Xml.Linq

Namespace Act.Framework

    Friend NotInheritable Class UserRecord
        Friend Login As String
        Friend Password As String
        ''' <summary>The user's own contact (their My Record); Nothing when the file names none.</summary>
        Friend ContactId As Guid?
    End Class

    Friend NotInheritable Class FieldRecord
        Friend Name As String
        Friend DisplayName As String
        Friend FieldType As Integer
    End Class

    Friend NotInheritable Class ContactRecord
        Friend Id As Guid
        ''' <summary>Field values keyed by descriptor Name (compared case-insensitively).</summary>
        Friend Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Friend RecordManager As String
        Friend IsPrivate As Boolean
        Friend EditDate As DateTime?
        ''' <summary>Filled by the loader from the groups' member lists.</summary>
        Friend GroupIds As New List(Of Guid)

        ''' <summary>A field's value, or Nothing when the contact has no value for it.</summary>
        Friend Function GetValue(ByVal fieldName As String) As String
            If String.Equals(fieldName, ActDatabase.RecordManagerField, StringComparison.OrdinalIgnoreCase) Then
                Return RecordManager
            End If
            Dim value As String = Nothing
            If Values.TryGetValue(fieldName, value) Then Return value
            Return Nothing
        End Function
    End Class

    Friend NotInheritable Class GroupRecord
        Friend Id As Guid
        Friend Name As String
        ''' <summary>Nothing for a root group.</summary>
        Friend ParentId As Guid?
        Friend MemberIds As New List(Of Guid)
        ''' <summary>0 for a root group, 1 for its children...; worked out by the loader.</summary>
        Friend HierarchyLevel As Integer
    End Class

    Friend NotInheritable Class ActivityRecord
        Friend Id As Guid
        ''' <summary>"Call", "Meeting" or "To-do".</summary>
        Friend ActivityType As String
        Friend Regarding As String
        Friend Details As String
        Friend StartTime As DateTime
        Friend EndTime As DateTime
        Friend HasAlarm As Boolean
        Friend LeadMinutes As Integer
        ''' <summary>"High", "Medium" or "Low".</summary>
        Friend Priority As String
        Friend IsPrivate As Boolean
        Friend ScheduledFor As String
        Friend ScheduledBy As String
        Friend ContactIds As New List(Of Guid)
        Friend EditDate As DateTime?
        Friend IsCleared As Boolean
    End Class

    Friend NotInheritable Class HistoryRecord
        Friend Id As Guid
        Friend ContactId As Guid
        ''' <summary>A number of the program's HISTORY TYPES list.</summary>
        Friend HistoryType As Integer
        Friend TypeName As String
        Friend [Date] As DateTime
        Friend Regarding As String
        Friend Details As String
        Friend Owner As String
        ''' <summary>Attached file name, or Nothing.</summary>
        Friend Attachment As String
    End Class

    Friend NotInheritable Class NoteRecord
        Friend Id As Guid
        Friend ContactId As Guid
        Friend [Date] As DateTime
        Friend Text As String
        Friend Owner As String
    End Class

    Friend NotInheritable Class OpportunityRecord
        Friend Id As Guid
        Friend ContactId As Guid
        Friend Name As String
        Friend Stage As String
        Friend Amount As Decimal
        Friend ExpectedClose As DateTime?
    End Class

    ''' <summary>One database file, read whole into memory.</summary>
    Friend NotInheritable Class ActDatabase

        Friend Const RecordManagerField As String = "TBL_CONTACT.RECORDMANAGER"

        Friend ReadOnly Path As String
        Friend ReadOnly Name As String
        Friend ReadOnly Users As New List(Of UserRecord)
        Friend ReadOnly Fields As New List(Of FieldRecord)
        Friend ReadOnly Contacts As New List(Of ContactRecord)
        Friend ReadOnly Groups As New List(Of GroupRecord)
        Friend ReadOnly Activities As New List(Of ActivityRecord)
        Friend ReadOnly Histories As New List(Of HistoryRecord)
        Friend ReadOnly Notes As New List(Of NoteRecord)
        Friend ReadOnly Opportunities As New List(Of OpportunityRecord)

        Friend ReadOnly ContactsById As New Dictionary(Of Guid, ContactRecord)
        Friend ReadOnly GroupsById As New Dictionary(Of Guid, GroupRecord)

        Private Sub New(ByVal filePath As String, ByVal databaseName As String)
            Path = filePath
            Name = databaseName
        End Sub

        ''' <summary>A user by login name (case-insensitive), or Nothing.</summary>
        Friend Function FindUser(ByVal login As String) As UserRecord
            For Each user In Users
                If String.Equals(user.Login, login, StringComparison.OrdinalIgnoreCase) Then Return user
            Next
            Return Nothing
        End Function

        ''' <summary>The ID of a user's own contact (My Record), or Guid.Empty for an unknown user or one without.</summary>
        Friend Function UserContactId(ByVal login As String) As Guid
            Dim user = FindUser(login)
            If user Is Nothing OrElse Not user.ContactId.HasValue Then Return Guid.Empty
            Return user.ContactId.Value
        End Function

        Friend Function FindContact(ByVal id As Guid) As ContactRecord
            Dim contact As ContactRecord = Nothing
            If ContactsById.TryGetValue(id, contact) Then Return contact
            Return Nothing
        End Function

        ''' <summary>Reads the file. Raises an Exception with a plain message on a missing or bad file.</summary>
        Friend Shared Function Load(ByVal filePath As String) As ActDatabase
            If String.IsNullOrEmpty(filePath) Then
                Throw New ArgumentException("No ACT! database file was given.")
            End If
            If Not File.Exists(filePath) Then
                Throw New FileNotFoundException("The ACT! database file """ & filePath & """ was not found.", filePath)
            End If

            Dim doc As XDocument
            Try
                ' Read through a FileStream so that Mono's MONO_IOMAP also applies to "dir\file" paths.
                Using stream As New FileStream(filePath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    doc = XDocument.Load(stream, LoadOptions.SetLineInfo)
                End Using
            Catch ex As XmlException
                Throw New InvalidDataException("The ACT! database file """ & filePath & """ could not be read: " & ex.Message, ex)
            End Try

            Dim root = doc.Root
            If root Is Nothing OrElse root.Name.LocalName <> "database" Then
                Throw New InvalidDataException("The file """ & filePath & """ is not an ACT! database file (no <database> element).")
            End If

            Dim db As New ActDatabase(filePath, Attr(root, "name", ""))
            Try
                db.ReadAll(root)
            Catch ex As InvalidDataException
                Throw New InvalidDataException("The ACT! database file """ & filePath & """ is damaged: " & ex.Message, ex)
            End Try
            Return db
        End Function

        Private Sub ReadAll(ByVal root As XElement)
            For Each e In Section(root, "users", "user")
                Dim user As New UserRecord With {
                    .Login = Required(e, "login"),
                    .Password = Attr(e, "password", ""),
                    .ContactId = OptionalGuid(e, "contact")}
                If FindUser(user.Login) IsNot Nothing Then Throw Bad(e, "the user """ & user.Login & """ is listed twice")
                Users.Add(user)
            Next

            For Each e In Section(root, "fields", "field")
                Fields.Add(New FieldRecord With {
                    .Name = Required(e, "name"),
                    .DisplayName = Attr(e, "displayName", ""),
                    .FieldType = ReadInteger(e, "type", 1)})
            Next

            For Each e In Section(root, "contacts", "contact")
                Dim contact As New ContactRecord With {
                    .Id = RequiredGuid(e, "id"),
                    .RecordManager = Attr(e, "recordManager", Nothing),
                    .IsPrivate = ReadBoolean(e, "private", False),
                    .EditDate = OptionalDate(e, "edited")}
                For Each v In e.Elements("value")
                    contact.Values(Required(v, "field")) = v.Value
                Next
                If ContactsById.ContainsKey(contact.Id) Then Throw Bad(e, "the contact ID " & contact.Id.ToString & " is used twice")
                Contacts.Add(contact)
                ContactsById.Add(contact.Id, contact)
            Next

            For Each user In Users
                If user.ContactId.HasValue AndAlso FindContact(user.ContactId.Value) Is Nothing Then
                    Throw New InvalidDataException("the user """ & user.Login & """ names a contact that is not in the file")
                End If
            Next

            For Each e In Section(root, "groups", "group")
                Dim group As New GroupRecord With {
                    .Id = RequiredGuid(e, "id"),
                    .Name = Attr(e, "name", ""),
                    .ParentId = OptionalGuid(e, "parent")}
                For Each m In e.Elements("member")
                    group.MemberIds.Add(ContactReference(m, "contact"))
                Next
                If GroupsById.ContainsKey(group.Id) Then Throw Bad(e, "the group ID " & group.Id.ToString & " is used twice")
                Groups.Add(group)
                GroupsById.Add(group.Id, group)
            Next
            For Each group In Groups
                group.HierarchyLevel = LevelOf(group)
                For Each memberId In group.MemberIds
                    Dim contact = FindContact(memberId)
                    If Not contact.GroupIds.Contains(group.Id) Then contact.GroupIds.Add(group.Id)
                Next
            Next

            For Each e In Section(root, "activities", "activity")
                Dim activity As New ActivityRecord With {
                    .Id = RequiredGuid(e, "id"),
                    .ActivityType = Required(e, "type"),
                    .Regarding = Attr(e, "regarding", ""),
                    .Details = ChildText(e, "details"),
                    .StartTime = RequiredDate(e, "start"),
                    .HasAlarm = ReadBoolean(e, "alarm", False),
                    .LeadMinutes = ReadInteger(e, "leadMinutes", 0),
                    .Priority = Attr(e, "priority", "Medium"),
                    .IsPrivate = ReadBoolean(e, "private", False),
                    .ScheduledFor = Attr(e, "scheduledFor", ""),
                    .ScheduledBy = Attr(e, "scheduledBy", ""),
                    .EditDate = OptionalDate(e, "edited"),
                    .IsCleared = ReadBoolean(e, "cleared", False)}
                Dim endTime = OptionalDate(e, "end")
                activity.EndTime = If(endTime.HasValue, endTime.Value, activity.StartTime)
                For Each c In e.Elements("contact")
                    activity.ContactIds.Add(ContactReference(c, "id"))
                Next
                Activities.Add(activity)
            Next

            For Each e In Section(root, "histories", "history")
                Histories.Add(New HistoryRecord With {
                    .Id = RequiredGuid(e, "id"),
                    .ContactId = ContactReference(e, "contact"),
                    .HistoryType = ReadInteger(e, "type", 0),
                    .TypeName = Attr(e, "typeName", ""),
                    .Date = RequiredDate(e, "date"),
                    .Regarding = Attr(e, "regarding", ""),
                    .Details = ChildText(e, "details"),
                    .Owner = Attr(e, "owner", ""),
                    .Attachment = Attr(e, "attachment", Nothing)})
            Next

            For Each e In Section(root, "notes", "note")
                Notes.Add(New NoteRecord With {
                    .Id = RequiredGuid(e, "id"),
                    .ContactId = ContactReference(e, "contact"),
                    .Date = RequiredDate(e, "date"),
                    .Text = e.Value,
                    .Owner = Attr(e, "owner", "")})
            Next

            For Each e In Section(root, "opportunities", "opportunity")
                Opportunities.Add(New OpportunityRecord With {
                    .Id = RequiredGuid(e, "id"),
                    .ContactId = ContactReference(e, "contact"),
                    .Name = Attr(e, "name", ""),
                    .Stage = Attr(e, "stage", ""),
                    .Amount = ReadDecimal(e, "amount"),
                    .ExpectedClose = OptionalDate(e, "expectedClose")})
            Next
        End Sub

        ''' <summary>Counts the parents up to a root; a missing parent or a loop is an error.</summary>
        Private Function LevelOf(ByVal group As GroupRecord) As Integer
            Dim level = 0
            Dim current = group
            While current.ParentId.HasValue
                Dim parent As GroupRecord = Nothing
                If Not GroupsById.TryGetValue(current.ParentId.Value, parent) Then
                    Throw New InvalidDataException("the group """ & current.Name & """ names a parent group that is not in the file")
                End If
                level += 1
                If level > Groups.Count Then
                    Throw New InvalidDataException("the group """ & group.Name & """ is its own ancestor")
                End If
                current = parent
            End While
            Return level
        End Function

        ' ---- small readers ----

        Private Shared Function Section(ByVal root As XElement, ByVal listName As String, ByVal itemName As String) As IEnumerable(Of XElement)
            Dim list = root.Element(listName)
            If list Is Nothing Then Return Enumerable.Empty(Of XElement)()
            Return list.Elements(itemName)
        End Function

        Private Shared Function Bad(ByVal e As XElement, ByVal message As String) As InvalidDataException
            Dim info = DirectCast(e, IXmlLineInfo)
            If info.HasLineInfo() Then
                Return New InvalidDataException(message & " (line " & info.LineNumber.ToString(CultureInfo.InvariantCulture) & ")")
            End If
            Return New InvalidDataException(message)
        End Function

        Private Shared Function Attr(ByVal e As XElement, ByVal name As String, ByVal defaultValue As String) As String
            Dim a = e.Attribute(name)
            If a Is Nothing Then Return defaultValue
            Return a.Value
        End Function

        Private Shared Function Required(ByVal e As XElement, ByVal name As String) As String
            Dim a = e.Attribute(name)
            If a Is Nothing Then Throw Bad(e, "a <" & e.Name.LocalName & "> has no " & name & " attribute")
            Return a.Value
        End Function

        Private Shared Function ChildText(ByVal e As XElement, ByVal name As String) As String
            Dim child = e.Element(name)
            If child Is Nothing Then Return ""
            Return child.Value
        End Function

        Private Shared Function RequiredGuid(ByVal e As XElement, ByVal name As String) As Guid
            Dim text = Required(e, name)
            Dim id As Guid
            If Not Guid.TryParse(text, id) Then Throw Bad(e, "the " & name & " """ & text & """ is not a GUID")
            Return id
        End Function

        Private Shared Function OptionalGuid(ByVal e As XElement, ByVal name As String) As Guid?
            Dim text = Attr(e, name, "")
            If text.Length = 0 Then Return Nothing
            Return RequiredGuid(e, name)
        End Function

        Private Function ContactReference(ByVal e As XElement, ByVal name As String) As Guid
            Dim id = RequiredGuid(e, name)
            If FindContact(id) Is Nothing Then Throw Bad(e, "the contact " & id.ToString & " is not in the file")
            Return id
        End Function

        Private Shared Function RequiredDate(ByVal e As XElement, ByVal name As String) As DateTime
            Dim value = OptionalDate(e, name)
            If Not value.HasValue Then Throw Bad(e, "a <" & e.Name.LocalName & "> has no " & name & " date")
            Return value.Value
        End Function

        Private Shared Function OptionalDate(ByVal e As XElement, ByVal name As String) As DateTime?
            Dim text = Attr(e, name, "")
            If text.Length = 0 Then Return Nothing
            Dim value As DateTime
            Dim formats = {"yyyy-MM-dd'T'HH:mm:ss", "yyyy-MM-dd'T'HH:mm", "yyyy-MM-dd"}
            If Not DateTime.TryParseExact(text, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, value) Then
                Throw Bad(e, "the " & name & " """ & text & """ is not a date like 2026-03-02T10:00:00")
            End If
            Return value
        End Function

        Private Shared Function ReadBoolean(ByVal e As XElement, ByVal name As String, ByVal defaultValue As Boolean) As Boolean
            Dim text = Attr(e, name, "")
            If text.Length = 0 Then Return defaultValue
            Select Case text.Trim().ToLowerInvariant()
                Case "true", "1", "yes"
                    Return True
                Case "false", "0", "no"
                    Return False
            End Select
            Throw Bad(e, "the " & name & " """ & text & """ is not true or false")
        End Function

        Private Shared Function ReadInteger(ByVal e As XElement, ByVal name As String, ByVal defaultValue As Integer) As Integer
            Dim text = Attr(e, name, "")
            If text.Length = 0 Then Return defaultValue
            Dim value As Integer
            If Not Integer.TryParse(text, NumberStyles.Integer, CultureInfo.InvariantCulture, value) Then
                Throw Bad(e, "the " & name & " """ & text & """ is not a whole number")
            End If
            Return value
        End Function

        Private Shared Function ReadDecimal(ByVal e As XElement, ByVal name As String) As Decimal
            Dim text = Attr(e, name, "")
            If text.Length = 0 Then Return 0D
            Dim value As Decimal
            If Not Decimal.TryParse(text, NumberStyles.Number, CultureInfo.InvariantCulture, value) Then
                Throw Bad(e, "the " & name & " """ & text & """ is not a number")
            End If
            Return value
        End Function

    End Class

End Namespace
