' Plain stand-in for the ACT! 2007 SDK: reads a sample database file (plain XML) instead of a real
' ACT! database. This file holds the sort criteria the managers' Get... functions take.

Imports System.Collections
Imports System.ComponentModel
Imports Act.Framework.Groups

Namespace Act.Shared.Collections

    ''' <summary>Sort by one field, one way.</summary>
    Public Class SortCriteria

        Friend ReadOnly FieldName As String
        Friend ReadOnly Direction As ListSortDirection

        Public Sub New(ByVal field As GroupFieldDescriptor, ByVal direction As ListSortDirection)
            If field Is Nothing Then Throw New ArgumentNullException(NameOf(field), "A sort criterion needs a field.")
            FieldName = field.Name
            Me.Direction = direction
        End Sub

    End Class

    ''' <summary>Applies SortCriteria to records; a stable sort, so ties keep their order.</summary>
    Friend Module Sorting

        ''' <param name="keyOf">The value of a field (by table name) of a record; raises for a field it cannot sort by.</param>
        Friend Function Sort(Of T)(ByVal records As IEnumerable(Of T), ByVal criteria As SortCriteria(),
                                   ByVal keyOf As Func(Of T, String, Object)) As List(Of T)
            Dim sorted As IOrderedEnumerable(Of T) = Nothing
            If criteria IsNot Nothing Then
                For Each criterion In criteria
                    If criterion Is Nothing Then Continue For
                    Dim fieldName = criterion.FieldName
                    Dim key As Func(Of T, Object) = Function(record) keyOf(record, fieldName)
                    Dim descending = criterion.Direction = ListSortDirection.Descending
                    If sorted Is Nothing Then
                        sorted = If(descending, records.OrderByDescending(key, KeyComparer.Instance), records.OrderBy(key, KeyComparer.Instance))
                    Else
                        sorted = If(descending, sorted.ThenByDescending(key, KeyComparer.Instance), sorted.ThenBy(key, KeyComparer.Instance))
                    End If
                Next
            End If
            If sorted Is Nothing Then Return records.ToList()
            Return sorted.ToList()
        End Function

        ''' <summary>Nothing first, text without regard to case, anything else by its own order.</summary>
        Private NotInheritable Class KeyComparer
            Implements IComparer(Of Object)

            Friend Shared ReadOnly Instance As New KeyComparer

            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer(Of Object).Compare
                If x Is Nothing OrElse y Is Nothing Then
                    If x Is Nothing AndAlso y Is Nothing Then Return 0
                    Return If(x Is Nothing, -1, 1)
                End If
                If TypeOf x Is String AndAlso TypeOf y Is String Then
                    Return StringComparer.OrdinalIgnoreCase.Compare(DirectCast(x, String), DirectCast(y, String))
                End If
                Return Comparer.Default.Compare(x, y)
            End Function

        End Class

    End Module

End Namespace
