' Part of the stand-in for Microsoft Outlook (a host program the converter drives through
' CreateObject("Outlook.Application")). The plain dialog of NameSpace.PickFolder: the store's
' folders by path, OK and Cancel.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Xml

Namespace Outlook

    Friend Class Pick_Folder_Dialog
        Inherits Form

        Private WithEvents lstFolders As New ListBox
        Private cmdOK As New Button
        Private cmdCancel As New Button
        Private colFolders As New List(Of XmlElement)

        Private Sub New()
            Dim elmFolder As XmlElement

            Me.Text = "Select Folder"
            Me.ClientSize = New System.Drawing.Size(360, 300)
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.MinimizeBox = False
            Me.MaximizeBox = False

            lstFolders.Name = "lstFolders"
            lstFolders.SetBounds(10, 10, 340, 240)
            cmdOK.Name = "cmdOK"
            cmdOK.Text = "OK"
            cmdOK.SetBounds(190, 262, 75, 25)
            cmdOK.DialogResult = DialogResult.OK
            cmdCancel.Name = "cmdCancel"
            cmdCancel.Text = "Cancel"
            cmdCancel.SetBounds(275, 262, 75, 25)
            cmdCancel.DialogResult = DialogResult.Cancel
            Me.Controls.AddRange(New Control() {lstFolders, cmdOK, cmdCancel})
            Me.AcceptButton = cmdOK
            Me.CancelButton = cmdCancel

            ' The folders appear as one flat list of full paths; the dialog Outlook itself shows
            ' for PickFolder lays them out as a tree.
            For Each elmFolder In All_Folder_Elements()
                colFolders.Add(elmFolder)
                lstFolders.Items.Add(Folder_Path(elmFolder))
            Next
            If lstFolders.Items.Count > 0 Then lstFolders.SelectedIndex = 0
        End Sub

        ''' <summary>
        ''' Shows the dialog and returns the selected folder, or Nothing on Cancel.
        ''' </summary>
        Friend Shared Function Pick() As MAPIFolder
            Using frmPick As New Pick_Folder_Dialog
                If frmPick.ShowDialog() <> DialogResult.OK OrElse frmPick.lstFolders.SelectedIndex < 0 Then Return Nothing
                Return New MAPIFolder(frmPick.colFolders(frmPick.lstFolders.SelectedIndex))
            End Using
        End Function

        Private Sub lstFolders_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstFolders.DoubleClick
            Me.DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
