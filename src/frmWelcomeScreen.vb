' Welcome form that shows the executing assembly's file version and closes when the user clicks
' the form background or Button1.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms

Friend Class frmWelcomeScreen
    Inherits System.Windows.Forms.Form

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub frmWelcomeScreen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Click
        Me.Close()
    End Sub

    Private Sub frmWelcomeScreen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The text comes from the version resource of the file at the assembly's Location, which
        ' can differ from the assembly version.
        txtVersion.Text = FileVersionInfo.GetVersionInfo( _
                                    System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion

        ' Focus calls made during Load can fail before the form is visible, so the Shown handler
        ' sets Button1 focus again.
        txtVersion.Focus()
        Button1.Focus()
    End Sub
    Private Sub Text2_Change()

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frmWelcomeScreen_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Button1.Focus()
    End Sub
End Class
