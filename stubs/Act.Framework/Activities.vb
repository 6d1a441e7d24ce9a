' Plain stand-in for the ACT! 2007 SDK: reads a sample database file (plain XML) instead of a real
' ACT! database. This file holds the activities (calls, meetings, to-dos).

Imports Act.Framework.Contacts

Namespace Act.Framework.Activities

    ''' <summary>Answers questions about the activities of the logged-on database.</summary>
    Public Class ActivityManager

        Private ReadOnly _framework As ActFramework

        Friend Sub New(ByVal framework As ActFramework)
            _framework = framework
        End Sub

        ''' <summary>All the activities, in the order of the file.</summary>
        Public Function GetActivities() As Activity()
            Dim database = _framework.Database
            Return database.Activities.Select(Function(r) New Activity(r, database)).ToArray()
        End Function

    End Class

    ''' <summary>One scheduled activity.</summary>
    Public Class Activity

        Friend ReadOnly Record As ActivityRecord
        Private ReadOnly _database As ActDatabase

        Friend Sub New(ByVal record As ActivityRecord, ByVal database As ActDatabase)
            Me.Record = record
            _database = database
        End Sub

        Public ReadOnly Property ActivityId As Guid
            Get
                Return Record.Id
            End Get
        End Property

        ''' <summary>"Call", "Meeting" or "To-do".</summary>
        Public ReadOnly Property ActivityType As String
            Get
                Return Record.ActivityType
            End Get
        End Property

        Public ReadOnly Property Regarding As String
            Get
                Return Record.Regarding
            End Get
        End Property

        ''' <summary>"" when the activity has no details.</summary>
        Public ReadOnly Property Details As String
            Get
                Return Record.Details
            End Get
        End Property

        Public ReadOnly Property StartTime As Date
            Get
                Return Record.StartTime
            End Get
        End Property

        ''' <summary>The start time when the file gives no end.</summary>
        Public ReadOnly Property EndTime As Date
            Get
                Return Record.EndTime
            End Get
        End Property

        Public ReadOnly Property HasAlarm As Boolean
            Get
                Return Record.HasAlarm
            End Get
        End Property

        ''' <summary>How many minutes before the start the alarm goes off.</summary>
        Public ReadOnly Property LeadMinutes As Integer
            Get
                Return Record.LeadMinutes
            End Get
        End Property

        ''' <summary>"High", "Medium" or "Low".</summary>
        Public ReadOnly Property Priority As String
            Get
                Return Record.Priority
            End Get
        End Property

        Public ReadOnly Property IsPrivate As Boolean
            Get
                Return Record.IsPrivate
            End Get
        End Property

        ''' <summary>Cleared (done) activities stay in the database until they are deleted.</summary>
        Public ReadOnly Property IsCleared As Boolean
            Get
                Return Record.IsCleared
            End Get
        End Property

        ''' <summary>When the activity was last changed; Date.MinValue when the file gives no date.</summary>
        Public ReadOnly Property EditDate As Date
            Get
                Return Record.EditDate.GetValueOrDefault()
            End Get
        End Property

        ''' <summary>The ID of the own contact of the user the activity is scheduled for; Guid.Empty when that user has none.</summary>
        Public ReadOnly Property ScheduledForID As Guid
            Get
                Return _database.UserContactId(Record.ScheduledFor)
            End Get
        End Property

        ''' <summary>The ID of the own contact of the user who scheduled the activity; Guid.Empty when that user has none.</summary>
        Public ReadOnly Property ScheduledByID As Guid
            Get
                Return _database.UserContactId(Record.ScheduledBy)
            End Get
        End Property

        ''' <summary>The contacts the activity is with, in the order of the file.</summary>
        Public ReadOnly Property Contacts As ContactList
            Get
                Return New ContactList(Record.ContactIds.Select(Function(id) New Contact(_database.FindContact(id), _database)))
            End Get
        End Property

        ''' <summary>The IDs of the contacts the activity is with.</summary>
        Public ReadOnly Property ContactIDs As Guid()
            Get
                Return Record.ContactIds.ToArray()
            End Get
        End Property

    End Class

End Namespace
