''' <summary>
''' A form whose Select Database click checks the license flag and either shows an expiry message or
''' opens a file dialog, prefilled from the first selected user in the main form's list.
''' </summary>
Public Class frmAddUserToList

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

    End Sub

    Private Sub SelectDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectDatabase.Click

        ' Any error, such as a selected row with under four columns, is shown and ends the click
        ' via L1.
        On Error GoTo L1

        If bolValidLicense = False Then
            MsgBox("License has expired. Returning to main menu...")
        Else
            If frmMainInterface.ListUsers.SelectedItems.Count > 0 Then
                ' Only the first selected row is used, and its fourth column becomes the dialog's
                ' starting file name.
                OpenFileDialog1.FileName = frmMainInterface.ListUsers.SelectedItems.Item(0).SubItems.Item(3).Text
            End If
            OpenFileDialog1.DefaultExt = "dbf"
            OpenFileDialog1.ShowDialog()
        End If

L0:
        Exit Sub
L1:
        MsgBox("Error on Select Database. Error: " & Err.Description)
        ' Resuming at L0 clears the error state and leaves the handler through its single exit.
        Resume L0
    End Sub

    Private Sub frmAddUserToList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub
End Class
