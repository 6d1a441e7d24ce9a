' Lets the user cancel a running conversion by setting bolCancelConversion after a confirmation
' prompt. Both loading and the close button only hide the form, so it is never disposed here.
Option Strict Off
Option Explicit On
Friend Class frmStatusForm
    Inherits System.Windows.Forms.Form
    Private Sub PictureStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PictureStop.Click
        Dim result As Integer
        result = MsgBox("Do you want to cancel the conversion?", MsgBoxStyle.YesNo)

        If result = MsgBoxResult.Yes Then
            ' Only a Yes answer sets the flag, and this form never resets it to False.
            bolCancelConversion = True
        End If
    End Sub

    Private Sub frmStatusForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Hide()
    End Sub

    Private Sub CloseStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseStatus.Click
        Me.Hide()
    End Sub
End Class
