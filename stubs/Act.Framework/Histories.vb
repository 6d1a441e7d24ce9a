' Plain stand-in for the ACT! 2007 SDK: reads a sample database file (plain XML) instead of a real
' ACT! database. This file holds what a contact has besides its fields: its history entries, notes
' and opportunities (Contact.Histories, Contact.Notes, Contact.Opportunities).

Imports System.IO

Namespace Act.Framework.Histories

    ''' <summary>One history entry of a contact.</summary>
    Public Class History

        Private ReadOnly _record As HistoryRecord
        Private ReadOnly _database As ActDatabase

        Friend Sub New(ByVal record As HistoryRecord, ByVal database As ActDatabase)
            _record = record
            _database = database
        End Sub

        ''' <summary>A number of the program's HISTORY TYPES list (1 call completed, 6 meeting held...).</summary>
        Public ReadOnly Property HistoryType As Integer
            Get
                Return _record.HistoryType
            End Get
        End Property

        Public ReadOnly Property [Date] As Date
            Get
                Return _record.Date
            End Get
        End Property

        Public ReadOnly Property Regarding As String
            Get
                Return _record.Regarding
            End Get
        End Property

        ''' <summary>"" when the entry has no details.</summary>
        Public ReadOnly Property Details As String
            Get
                Return _record.Details
            End Get
        End Property

        ''' <summary>The ID of the owner's own contact; Guid.Empty when the owner has none.</summary>
        Public ReadOnly Property OwnerID As Guid
            Get
                Return _database.UserContactId(_record.Owner)
            End Get
        End Property

        ''' <summary>
        ''' The full path of the attached file, "" when none is attached. Attached files are kept in
        ''' the folder Attachments beside the database file.
        ''' </summary>
        Public ReadOnly Property AttachmentPath As String
            Get
                If String.IsNullOrEmpty(_record.Attachment) Then Return ""
                Return Path.Combine(Path.GetDirectoryName(_database.Path), "Attachments", _record.Attachment)
            End Get
        End Property

    End Class

End Namespace

Namespace Act.Framework.Notes

    ''' <summary>One note of a contact.</summary>
    Public Class Note

        Private ReadOnly _record As NoteRecord
        Private ReadOnly _database As ActDatabase

        Friend Sub New(ByVal record As NoteRecord, ByVal database As ActDatabase)
            _record = record
            _database = database
        End Sub

        Public ReadOnly Property [Date] As Date
            Get
                Return _record.Date
            End Get
        End Property

        Public ReadOnly Property Text As String
            Get
                Return _record.Text
            End Get
        End Property

        ''' <summary>The ID of the owner's own contact; Guid.Empty when the owner has none.</summary>
        Public ReadOnly Property OwnerID As Guid
            Get
                Return _database.UserContactId(_record.Owner)
            End Get
        End Property

    End Class

End Namespace

Namespace Act.Framework.Opportunities

    ''' <summary>One sales opportunity with a contact.</summary>
    Public Class Opportunity

        Private ReadOnly _record As OpportunityRecord

        Friend Sub New(ByVal record As OpportunityRecord)
            _record = record
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return _record.Name
            End Get
        End Property

        Public ReadOnly Property Stage As String
            Get
                Return _record.Stage
            End Get
        End Property

        Public ReadOnly Property Amount As Decimal
            Get
                Return _record.Amount
            End Get
        End Property

        ''' <summary>Date.MinValue when the file gives no date.</summary>
        Public ReadOnly Property ExpectedCloseDate As Date
            Get
                Return _record.ExpectedClose.GetValueOrDefault()
            End Get
        End Property

    End Class

End Namespace
