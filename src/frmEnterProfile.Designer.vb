<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnterProfile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtProfileName As System.Windows.Forms.TextBox
    Friend WithEvents txtProfilePassword As System.Windows.Forms.TextBox
    Friend WithEvents Test_Profile As System.Windows.Forms.Button
    Friend WithEvents Save_Profile As System.Windows.Forms.Button
    Friend WithEvents Close_Set_Profile As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtProfileName = New System.Windows.Forms.TextBox
        Me.txtProfilePassword = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Test_Profile = New System.Windows.Forms.Button
        Me.Save_Profile = New System.Windows.Forms.Button
        Me.Close_Set_Profile = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtProfileName
        '
        Me.txtProfileName.Location = New System.Drawing.Point(24, 24)
        Me.txtProfileName.Name = "txtProfileName"
        Me.txtProfileName.Size = New System.Drawing.Size(248, 20)
        Me.txtProfileName.TabIndex = 0
        Me.txtProfileName.Text = ""
        '
        'txtProfilePassword
        '
        Me.txtProfilePassword.Location = New System.Drawing.Point(24, 64)
        Me.txtProfilePassword.Name = "txtProfilePassword"
        Me.txtProfilePassword.Size = New System.Drawing.Size(248, 20)
        Me.txtProfilePassword.TabIndex = 1
        Me.txtProfilePassword.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Outlook Profile Name"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Outlook Profile Password"
        '
        'Test_Profile
        '
        Me.Test_Profile.Location = New System.Drawing.Point(16, 96)
        Me.Test_Profile.Name = "Test_Profile"
        Me.Test_Profile.Size = New System.Drawing.Size(80, 24)
        Me.Test_Profile.TabIndex = 4
        Me.Test_Profile.Text = "Test Profile"
        '
        'Save_Profile
        '
        Me.Save_Profile.Location = New System.Drawing.Point(104, 96)
        Me.Save_Profile.Name = "Save_Profile"
        Me.Save_Profile.Size = New System.Drawing.Size(80, 24)
        Me.Save_Profile.TabIndex = 5
        Me.Save_Profile.Text = "Save Profile"
        '
        'Close_Set_Profile
        '
        Me.Close_Set_Profile.Location = New System.Drawing.Point(192, 96)
        Me.Close_Set_Profile.Name = "Close_Set_Profile"
        Me.Close_Set_Profile.Size = New System.Drawing.Size(80, 24)
        Me.Close_Set_Profile.TabIndex = 6
        Me.Close_Set_Profile.Text = "Close"
        '
        'frmEnterProfile
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(280, 125)
        Me.ControlBox = False
        Me.Controls.Add(Me.Close_Set_Profile)
        Me.Controls.Add(Me.Save_Profile)
        Me.Controls.Add(Me.Test_Profile)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtProfilePassword)
        Me.Controls.Add(Me.txtProfileName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmEnterProfile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enter Outlook Profile Details"
        Me.ResumeLayout(False)

    End Sub

End Class
