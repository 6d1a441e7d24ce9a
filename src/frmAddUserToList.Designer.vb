Partial Class frmAddUserToList
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDatabasePath As System.Windows.Forms.TextBox
    Friend WithEvents SelectDatabase As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ListUserList As System.Windows.Forms.ListView
    Friend WithEvents LoginAgainButton As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDatabasePath = New System.Windows.Forms.TextBox
        Me.SelectDatabase = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.ListUserList = New System.Windows.Forms.ListView
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.LoginAgainButton = New System.Windows.Forms.Button
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(88, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Add User/Database"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(392, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "1. First Select the Database to Add"
        '
        'txtDatabasePath
        '
        Me.txtDatabasePath.Location = New System.Drawing.Point(24, 64)
        Me.txtDatabasePath.Name = "txtDatabasePath"
        Me.txtDatabasePath.Size = New System.Drawing.Size(328, 20)
        Me.txtDatabasePath.TabIndex = 2
        Me.txtDatabasePath.Text = ""
        '
        'SelectDatabase
        '
        Me.SelectDatabase.Location = New System.Drawing.Point(360, 64)
        Me.SelectDatabase.Name = "SelectDatabase"
        Me.SelectDatabase.Size = New System.Drawing.Size(56, 24)
        Me.SelectDatabase.TabIndex = 3
        Me.SelectDatabase.Text = "Select"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 88)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(392, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "2. Select the User "
        '
        'ListUserList
        '
        Me.ListUserList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.ListUserList.Location = New System.Drawing.Point(24, 104)
        Me.ListUserList.Name = "ListUserList"
        Me.ListUserList.Size = New System.Drawing.Size(184, 96)
        Me.ListUserList.TabIndex = 5
        Me.ListUserList.View = System.Windows.Forms.View.Details
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(328, 176)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(96, 24)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Add Users >>"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(224, 176)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(96, 24)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Cancel"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "ACT Database Files (*.dbf)|*.dbf"
        Me.OpenFileDialog1.Title = "Open ACT! Database"
        '
        'LoginAgainButton
        '
        Me.LoginAgainButton.BackColor = System.Drawing.Color.Red
        Me.LoginAgainButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoginAgainButton.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.LoginAgainButton.Location = New System.Drawing.Point(240, 112)
        Me.LoginAgainButton.Name = "LoginAgainButton"
        Me.LoginAgainButton.Size = New System.Drawing.Size(176, 40)
        Me.LoginAgainButton.TabIndex = 8
        Me.LoginAgainButton.Text = "Your login failed. Click here to try again!"
        Me.LoginAgainButton.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ACT! Users"
        Me.ColumnHeader1.Width = 177
        '
        'frmAddUserToList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(424, 205)
        Me.Controls.Add(Me.LoginAgainButton)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListUserList)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SelectDatabase)
        Me.Controls.Add(Me.txtDatabasePath)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Name = "frmAddUserToList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add User and Database"
        Me.ResumeLayout(False)

    End Sub

End Class
