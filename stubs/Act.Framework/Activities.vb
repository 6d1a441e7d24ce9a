' Plain stand-in for the ACT! 2007 SDK: reads a sample database file (plain XML) instead of a real
' ACT! database. This file holds the activities (calls, meetings, to-dos).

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

        Public ReadOnly Property IsPrivate As Boolean
            Get
                Return Record.IsPrivate
            End Get
        End Property

        ''' <summary>The ID of the own contact of the user the activity is scheduled for; Guid.Empty when that user has none.</summary>
        Public ReadOnly Property ScheduledForID As Guid
            Get
                Return _database.UserContactId(Record.ScheduledFor)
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
