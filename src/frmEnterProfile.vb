' Lets the user enter an Outlook profile name and password, then either save them straight to the
' main form or first check that they work by restarting Outlook with them. Both buttons copy the
' two text boxes into frmMainInterface and set its bolDatabaseSettingsChanged flag. The test
' button does this only after Start_Outlook reports success. The test shares the
' gOutlookApplication reference, which it clears and reuses, and it stops if any Outlook instance
' survives its attempt to close one.
Option Strict Off
Option Explicit On
Public Class frmEnterProfile


    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub

    Private Sub frmEnterProfile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Close_Set_Profile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_Set_Profile.Click
        Me.Close()

    End Sub

    Private Sub Test_Profile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Test_Profile.Click
        Dim intOutlook_Profile_Length As Integer
        Dim intAnswer As Integer

        intAnswer = MsgBox("To test the application, please close Outlook and any software that runs Outlook." & Chr(13) & Chr(10) & _
                                "Once you have cleared all the applications, Run the Task Manager and make sure that no application name OUTLOOK.EXE exists.", MsgBoxStyle.OkCancel)

        ' Cancelling the warning ends the test before any running Outlook is touched.
        If intAnswer = MsgBoxResult.Cancel Then
            Exit Sub
        End If


        ' From here on, errors are ignored, so a failed GetObject (for example, when no Outlook is
        ' running) does not raise an error.
        On Error Resume Next

        gOutlookApplication = GetObject(, "Outlook.Application")
        If Not (gOutlookApplication Is Nothing) Then
            gOutlookApplication.Quit()
        End If
        ' Clearing Err drops any error from a failed GetObject or Quit, so it cannot affect the
        ' checks that follow.
        Err.Clear()
        gOutlookApplication = Nothing

        ' Lets pending messages be processed after Quit, before checking for Outlook again.
        Application.DoEvents()

        ' gOutlookApplication was reset to Nothing just above, so a non-Nothing value here means
        ' another instance answered after Quit.
        gOutlookApplication = GetObject(, "Outlook.Application")
        If Not (gOutlookApplication Is Nothing) Then
            'this is an error condition
            MsgBox("There are Outlook processes still in this system. The Outlook Profile can't be tested.")
            Exit Sub
        End If
        Err.Clear()
        ' Only a True result from Start_Outlook lets the typed name and password reach the main
        ' form.
        If Start_Outlook(txtProfileName.Text, txtProfilePassword.Text) = False Then
            MsgBox("Login into Outlook Failed.")
            GoTo exit_Test_Profile_Click
        End If

        With frmMainInterface
            .txtOutlookProfileName.Text = txtProfileName.Text
            .txtOutlookProfilePassword.Text = txtProfilePassword.Text
        End With

        MsgBox("Login into Outlook Succeeded.")

        ' Marks the main form's settings as changed, as Save_Profile_Click also does.
        frmMainInterface.bolDatabaseSettingsChanged = True

Exit_Test_Profile_Click:
        Exit Sub
        Resume Exit_Test_Profile_Click

    End Sub

    Private Sub Save_Profile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Save_Profile.Click
        With frmMainInterface
            .txtOutlookProfileName.Text = txtProfileName.Text
            .txtOutlookProfilePassword.Text = txtProfilePassword.Text
        End With

        frmMainInterface.bolDatabaseSettingsChanged = True

    End Sub
End Class
