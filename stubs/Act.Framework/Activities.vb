' Plain stand-in for the ACT! 2007 SDK: reads a sample database file (plain XML) instead of a real
' ACT! database. This file holds the activities (calls, meetings, to-dos).

Namespace Act.Framework.Activities

    ''' <summary>One scheduled activity.</summary>
    Public Class Activity

        Friend ReadOnly Record As ActivityRecord

        Friend Sub New(ByVal record As ActivityRecord)
            Me.Record = record
        End Sub

        Public ReadOnly Property ActivityId As Guid
            Get
                Return Record.Id
            End Get
        End Property

    End Class

End Namespace
