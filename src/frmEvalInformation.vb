''' <summary>
''' Shows evaluation guidelines loaded from an RTF file in the home directory, and opens any link
''' clicked inside that text.
''' </summary>
Public Class frmEvalInformation

    Private Sub frmEvalInformation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Home_Directory is joined directly to the file name, so it must end with a path
        ' separator. If the file is missing, the box stays empty.
        If My.Computer.FileSystem.FileExists(Home_Directory & "EvaluationGuidelines.rtf") = True Then
            Me.RichTextBox1.LoadFile(Home_Directory & "EvaluationGuidelines.rtf")
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

    End Sub

    Private Sub RichTextBox1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        ' The clicked link text is passed to Process.Start unchanged, so the shell chooses which
        ' program opens it.
        System.Diagnostics.Process.Start(e.LinkText)
    End Sub
End Class
