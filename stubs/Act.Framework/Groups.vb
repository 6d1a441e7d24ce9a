' Plain stand-in for the ACT! 2007 SDK: reads a sample database file (plain XML) instead of a real
' ACT! database. This file holds the groups: their manager, list, records and field descriptors.

Imports System.Collections
Imports Act.Shared.Collections

Namespace Act.Framework.Groups

    ''' <summary>Answers questions about the groups of the logged-on database.</summary>
    Public Class GroupManager

        Friend Const NameField As String = "TBL_GROUP.NAME"
        Friend Const HierarchyLevelField As String = "TBL_GROUP.HIERLEVEL"

        Private ReadOnly _framework As ActFramework

        Friend Sub New(ByVal framework As ActFramework)
            _framework = framework
        End Sub

        ''' <summary>
        ''' A group field by its table name: "TBL_GROUP.NAME" or "TBL_GROUP.HIERLEVEL" (any case).
        ''' Raises on any other name.
        ''' </summary>
        Public Function GetGroupFieldDescriptor(ByVal name As String) As GroupFieldDescriptor
            Dim database = _framework.Database ' raises when logged off, like the other calls
            For Each known In {NameField, HierarchyLevelField}
                If String.Equals(known, name, StringComparison.OrdinalIgnoreCase) Then Return New GroupFieldDescriptor(known)
            Next
            Throw New ArgumentException("""" & name & """ is not a group field.")
        End Function

        ''' <summary>
        ''' All the groups, sorted as the criteria ask; groups that compare equal keep the order of
        ''' the file, and no criteria (Nothing or none) give the order of the file.
        ''' </summary>
        Public Function GetGroups(ByVal sortCriteria As SortCriteria()) As GroupList
            Dim database = _framework.Database
            Dim sorted = Sorting.Sort(database.Groups, sortCriteria,
                Function(record As GroupRecord, fieldName As String) As Object
                    Select Case fieldName
                        Case HierarchyLevelField
                            Return record.HierarchyLevel
                        Case NameField
                            Return record.Name
                    End Select
                    Throw New ArgumentException("Groups cannot be sorted by """ & fieldName & """: it is not a group field.")
                End Function)
            Return New GroupList(sorted.Select(Function(r) New Group(r)))
        End Function

    End Class

    ''' <summary>A list of groups, for For Each.</summary>
    Public Class GroupList
        Implements IEnumerable(Of Group)

        Private ReadOnly _items As List(Of Group)

        Friend Sub New(ByVal items As IEnumerable(Of Group))
            _items = New List(Of Group)(items)
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Group) Implements IEnumerable(Of Group).GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Private Function GetEnumeratorUntyped() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

    End Class

    ''' <summary>One group.</summary>
    Public Class Group

        Friend ReadOnly Record As GroupRecord

        Friend Sub New(ByVal record As GroupRecord)
            Me.Record = record
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Record.Name
            End Get
        End Property

        Public ReadOnly Property ID As Guid
            Get
                Return Record.Id
            End Get
        End Property

        ''' <summary>The parent group's ID; Guid.Empty for a root group.</summary>
        Public ReadOnly Property ParentID As Guid
            Get
                Return If(Record.ParentId.HasValue, Record.ParentId.Value, Guid.Empty)
            End Get
        End Property

        ''' <summary>0 for a root group, 1 for its children, and so on.</summary>
        Public ReadOnly Property HierarchyLevel As Integer
            Get
                Return Record.HierarchyLevel
            End Get
        End Property

    End Class

    ''' <summary>Names a group field, for SortCriteria.</summary>
    Public Class GroupFieldDescriptor

        Friend ReadOnly Name As String

        Friend Sub New(ByVal name As String)
            Me.Name = name
        End Sub

    End Class

End Namespace
