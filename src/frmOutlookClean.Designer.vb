<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOutlookClean
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkCleanContacts As System.Windows.Forms.CheckBox
    Friend WithEvents ListUsers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents CleanAllItems As System.Windows.Forms.Button
    Friend WithEvents CloseForm As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents chkCleanTasks As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOutlookClean))
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkCleanContacts = New System.Windows.Forms.CheckBox
        Me.chkCleanTasks = New System.Windows.Forms.CheckBox
        Me.ListUsers = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.CleanAllItems = New System.Windows.Forms.Button
        Me.CloseForm = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(432, 72)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Warning: This Operation is Non-Reversible and will remove ALL the Outlook items f" & _
            "or the selected Users."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkCleanContacts
        '
        Me.chkCleanContacts.Location = New System.Drawing.Point(192, 160)
        Me.chkCleanContacts.Name = "chkCleanContacts"
        Me.chkCleanContacts.Size = New System.Drawing.Size(192, 16)
        Me.chkCleanContacts.TabIndex = 1
        Me.chkCleanContacts.Text = "Clean All Contact Folders"
        '
        'chkCleanTasks
        '
        Me.chkCleanTasks.Location = New System.Drawing.Point(192, 176)
        Me.chkCleanTasks.Name = "chkCleanTasks"
        Me.chkCleanTasks.Size = New System.Drawing.Size(224, 24)
        Me.chkCleanTasks.TabIndex = 2
        Me.chkCleanTasks.Text = "Clean all Tasks and Calendar Folders"
        '
        'ListUsers
        '
        Me.ListUsers.CheckBoxes = True
        Me.ListUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader7})
        Me.ListUsers.Location = New System.Drawing.Point(0, 80)
        Me.ListUsers.MultiSelect = False
        Me.ListUsers.Name = "ListUsers"
        Me.ListUsers.Size = New System.Drawing.Size(160, 168)
        Me.ListUsers.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListUsers.TabIndex = 3
        Me.ListUsers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "*"
        Me.ColumnHeader1.Width = 17
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "ACT! Username"
        Me.ColumnHeader7.Width = 136
        '
        'CleanAllItems
        '
        Me.CleanAllItems.Location = New System.Drawing.Point(208, 224)
        Me.CleanAllItems.Name = "CleanAllItems"
        Me.CleanAllItems.Size = New System.Drawing.Size(96, 24)
        Me.CleanAllItems.TabIndex = 4
        Me.CleanAllItems.Text = "Clean"
        '
        'CloseForm
        '
        Me.CloseForm.Location = New System.Drawing.Point(320, 224)
        Me.CloseForm.Name = "CloseForm"
        Me.CloseForm.Size = New System.Drawing.Size(96, 24)
        Me.CloseForm.TabIndex = 5
        Me.CloseForm.Text = "Close"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(192, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(240, 72)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Uncheck the contacts that you do not want to clean."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmOutlookClean
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(442, 253)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CloseForm)
        Me.Controls.Add(Me.CleanAllItems)
        Me.Controls.Add(Me.ListUsers)
        Me.Controls.Add(Me.chkCleanTasks)
        Me.Controls.Add(Me.chkCleanContacts)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOutlookClean"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmOutlookClean"
        Me.ResumeLayout(False)

    End Sub

End Class
