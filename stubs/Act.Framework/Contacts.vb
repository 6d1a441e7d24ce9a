' Plain stand-in for the ACT! 2007 SDK: reads a sample database file (plain XML) instead of a real
' ACT! database. This file holds the contacts: their manager, list, records and field descriptors.

Imports System.Collections
Imports Act.Framework.Groups
Imports Act.Framework.Histories
Imports Act.Framework.Notes
Imports Act.Framework.Opportunities
Imports Act.Shared.Collections

Namespace Act.Framework.Contacts

    ''' <summary>Answers questions about the contacts of the logged-on database.</summary>
    Public Class ContactManager

        Private ReadOnly _framework As ActFramework

        Friend Sub New(ByVal framework As ActFramework)
            _framework = framework
        End Sub

        ''' <summary>The contact fields, in the order of the file.</summary>
        Public Function GetContactFieldDescriptors() As ContactFieldDescriptor()
            Return _framework.Database.Fields.Select(Function(f) New ContactFieldDescriptor(f)).ToArray()
        End Function

        ''' <summary>
        ''' The users' own contacts (their My Records), in the order of the users in the file, or
        ''' sorted by contact fields when criteria are given. Users without a contact are left out.
        ''' </summary>
        Public Function GetContactsUsers(ByVal sortCriteria As SortCriteria()) As ContactList
            Dim database = _framework.Database
            Dim records As New List(Of ContactRecord)
            For Each user In database.Users
                If user.ContactId.HasValue Then
                    Dim record = database.FindContact(user.ContactId.Value)
                    If record IsNot Nothing AndAlso Not records.Contains(record) Then records.Add(record)
                End If
            Next
            Dim sorted = Sorting.Sort(records, sortCriteria,
                Function(record As ContactRecord, fieldName As String) As Object
                    If Not database.Fields.Any(Function(f) String.Equals(f.Name, fieldName, StringComparison.OrdinalIgnoreCase)) Then
                        Throw New ArgumentException("Contacts cannot be sorted by """ & fieldName & """: it is not a contact field.")
                    End If
                    Return record.GetValue(fieldName)
                End Function)
            Return New ContactList(sorted.Select(Function(r) New Contact(r, database)))
        End Function

        ''' <summary>
        ''' The contacts the logged-on user can see, in the order of the file: all of them but the
        ''' private contacts of other record managers.
        ''' </summary>
        Public Function GetContacts() As ContactList
            Dim database = _framework.Database
            Dim login = _framework.CurrentUser.Login
            Return New ContactList(database.Contacts.
                Where(Function(r) Not r.IsPrivate OrElse String.Equals(r.RecordManager, login, StringComparison.OrdinalIgnoreCase)).
                Select(Function(r) New Contact(r, database)))
        End Function

    End Class

    ''' <summary>A list of contacts, for For Each.</summary>
    Public Class ContactList
        Implements IEnumerable(Of Contact)

        Private ReadOnly _items As List(Of Contact)

        Friend Sub New(ByVal items As IEnumerable(Of Contact))
            _items = New List(Of Contact)(items)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Contact) Implements IEnumerable(Of Contact).GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

    End Class

    ''' <summary>One contact record.</summary>
    Public Class Contact

        Friend ReadOnly Record As ContactRecord
        Private ReadOnly _database As ActDatabase

        Friend Sub New(ByVal record As ContactRecord, ByVal database As ActDatabase)
            Me.Record = record
            _database = database
        End Sub

        ''' <summary>The TBL_CONTACT.FULLNAME value: "" when blank, Nothing when the record has none.</summary>
        Public ReadOnly Property FullName As String
            Get
                Return Record.GetValue("TBL_CONTACT.FULLNAME")
            End Get
        End Property

        Public ReadOnly Property ID As Guid
            Get
                Return Record.Id
            End Get
        End Property

        ''' <summary>A field's value by its table name, like "TBL_CONTACT.COMPANYNAME"; Nothing when the record has none.</summary>
        Public ReadOnly Property FieldValue(ByVal fieldName As String) As String
            Get
                Return Record.GetValue(fieldName)
            End Get
        End Property

        ''' <summary>The ID of the record manager's own contact; Guid.Empty when the manager has none.</summary>
        Public ReadOnly Property RecordManagerID As Guid
            Get
                Return _database.UserContactId(Record.RecordManager)
            End Get
        End Property

        Public ReadOnly Property IsPrivate As Boolean
            Get
                Return Record.IsPrivate
            End Get
        End Property

        ''' <summary>When the contact was last changed; Date.MinValue when the file gives no date.</summary>
        Public ReadOnly Property EditDate As Date
            Get
                Return Record.EditDate.GetValueOrDefault()
            End Get
        End Property

        ''' <summary>The groups the contact is a member of, in the order of the file.</summary>
        Public ReadOnly Property Groups As GroupList
            Get
                Return New GroupList(Record.GroupIds.Select(Function(id) New Group(_database.GroupsById(id))))
            End Get
        End Property

        ''' <summary>The contact's history entries, in the order of the file.</summary>
        Public ReadOnly Property Histories As History()
            Get
                Return _database.Histories.Where(Function(h) h.ContactId = Record.Id).Select(Function(h) New History(h, _database)).ToArray()
            End Get
        End Property

        ''' <summary>The contact's notes, in the order of the file.</summary>
        Public ReadOnly Property Notes As Note()
            Get
                Return _database.Notes.Where(Function(n) n.ContactId = Record.Id).Select(Function(n) New Note(n, _database)).ToArray()
            End Get
        End Property

        ''' <summary>The contact's opportunities, in the order of the file.</summary>
        Public ReadOnly Property Opportunities As Opportunity()
            Get
                Return _database.Opportunities.Where(Function(o) o.ContactId = Record.Id).Select(Function(o) New Opportunity(o)).ToArray()
            End Get
        End Property

    End Class

    ''' <summary>Describes one contact field.</summary>
    Public Class ContactFieldDescriptor

        Private ReadOnly _field As FieldRecord

        Friend Sub New(ByVal field As FieldRecord)
            _field = field
        End Sub

        ''' <summary>The field's table name, like "TBL_CONTACT.FULLNAME".</summary>
        Public ReadOnly Property Name As String
            Get
                Return _field.Name
            End Get
        End Property

        ''' <summary>The name a user sees, like "Contact".</summary>
        Public ReadOnly Property DisplayName As String
            Get
                Return _field.DisplayName
            End Get
        End Property

        ''' <summary>1 or 17 text, 7 or 8 number, 10, 11 or 12 date.</summary>
        Public ReadOnly Property ACTFieldType As Integer
            Get
                Return _field.FieldType
            End Get
        End Property

    End Class

End Namespace
