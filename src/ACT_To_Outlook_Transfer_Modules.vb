Option Strict Off
Option Explicit On

Imports ADODB
Imports System.ComponentModel
Imports Act.Framework.Activities
Imports Act.Framework.Contacts
Imports Act.Framework.Groups
Imports Act.Shared.Collections
''' <summary>
''' The conversion of the listed users' ACT! data into their Outlook folders.
''' </summary>
Module ACT_To_Outlook_Transfer_Modules

    Public Sub Process_User_Contacts()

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

End Module
