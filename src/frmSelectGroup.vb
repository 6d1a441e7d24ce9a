Option Strict Off
Option Explicit On

Public Class frmSelectGroup

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmSelectGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo PROC_ERR

        Dim SortedGroupField As Act.Framework.Groups.GroupFieldDescriptor
        Dim SortingCriteria() As Act.Shared.Collections.SortCriteria
        Dim GroupList As Act.Framework.Groups.GroupList
        Dim CurrentGroup As Act.Framework.Groups.Group

        Dim Hierarchy As Int32
        Dim LevelEmpty As Boolean

        Dim TreeNodeLevel As TreeNode
        Dim TreeNodeParent As TreeNode

        SortedGroupField = ACTFM.Groups.GetGroupFieldDescriptor("TBL_GROUP.HIERLEVEL")
        SortingCriteria = New Act.Shared.Collections.SortCriteria() _
         {New Act.Shared.Collections.SortCriteria(SortedGroupField, System.ComponentModel.ListSortDirection.Descending)}
        GroupList = ACTFM.Groups.GetGroups(SortingCriteria)

        On Error GoTo PROC_ERR

        Show()
        Hierarchy = 0
        LevelEmpty = False
        ' Levels are filled in rising order from 0, so a parent node is in the tree before its
        ' children look it up.
        Do
            ' LevelEmpty stays True after a pass only when no group is at that level, which ends
            ' the loop (at once for an empty list).
            LevelEmpty = True
            For Each CurrentGroup In GroupList
                If CurrentGroup.HierarchyLevel = Hierarchy Then
                    LevelEmpty = False
                    If CurrentGroup.HierarchyLevel = 0 Then
                        ' A failure while adding one group is cleared, and the loop moves on to
                        ' the next group.
                        On Error Resume Next
                        TreeNodeParent = TreeViewGroup.Nodes.Add(CurrentGroup.ID.ToString, CurrentGroup.Name)
                        ' The ID is kept as a string in the node's key and Tag. Find_Tree_Group_Node
                        ' looks ParentID strings up by key, and SelectGroup_Click copies Tag to
                        ' txtGroupID.
                        TreeNodeParent.Tag = CurrentGroup.ID.ToString
                        If Err.Number <> 0 Then
                            Err.Clear()
                            On Error GoTo PROC_ERR
                        End If
                    Else
                        On Error Resume Next
                        TreeNodeParent = Find_Tree_Group_Node(CurrentGroup.ParentID.ToString)
                        TreeNodeLevel = TreeNodeParent.Nodes.Add(CurrentGroup.ID.ToString, CurrentGroup.Name)
                        TreeNodeLevel.Tag = CurrentGroup.ID.ToString
                        If Err.Number <> 0 Then
                            Err.Clear()
                            On Error GoTo PROC_ERR
                        End If
                    End If
                End If
            Next CurrentGroup
            Hierarchy = Hierarchy + 1
        Loop While LevelEmpty = False

        Exit Sub

PROC_ERR:
        LORVITEC_Status_Handling_Module("Error on selection of groups 1657. Error: " & Err.Description, True)
    End Sub

    ''' <summary>
    ''' Nodes at every level are searched by key. When no tag matches, a new node that belongs to
    ''' no tree is returned, so the caller never receives Nothing.
    ''' </summary>
    Private Function Find_Tree_Group_Node(ByVal TreeNodeID As String) As System.Windows.Forms.TreeNode
        Dim FindRecord As TreeNode
        Find_Tree_Group_Node = New TreeNode
        For Each FindRecord In TreeViewGroup.Nodes.Find(TreeNodeID, True)
            If TreeNodeID = FindRecord.Tag Then
                Find_Tree_Group_Node = FindRecord
                Exit Function
            End If
        Next FindRecord
    End Function

    Private Sub CancelGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelGroup.Click
        frmMainInterface.Show()
        Me.Close()
    End Sub

    Private Sub SelectGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectGroup.Click
        ' With nothing selected, the dialog stays open and the main window is left unchanged.
        If TreeViewGroup.SelectedNode Is Nothing Then
            Exit Sub
        End If
        frmMainInterface.txtGroupSelected.Text = TreeViewGroup.SelectedNode.Text
        frmMainInterface.txtGroupID.Text = TreeViewGroup.SelectedNode.Tag
        Me.Close()
    End Sub
End Class
