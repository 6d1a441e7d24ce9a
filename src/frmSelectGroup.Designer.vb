Partial Class frmSelectGroup
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TreeViewGroup = New System.Windows.Forms.TreeView()
        Me.SelectGroup = New System.Windows.Forms.Button()
        Me.CancelGroup = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'TreeViewGroup
        '
        Me.TreeViewGroup.ImageIndex = -1
        Me.TreeViewGroup.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewGroup.Name = "TreeViewGroup"
        Me.TreeViewGroup.SelectedImageIndex = -1
        Me.TreeViewGroup.Size = New System.Drawing.Size(264, 240)
        Me.TreeViewGroup.Sorted = True
        Me.TreeViewGroup.TabIndex = 0
        '
        'SelectGroup
        '
        Me.SelectGroup.Location = New System.Drawing.Point(184, 248)
        Me.SelectGroup.Name = "SelectGroup"
        Me.SelectGroup.Size = New System.Drawing.Size(80, 24)
        Me.SelectGroup.TabIndex = 1
        Me.SelectGroup.Text = "Select"
        '
        'CancelGroup
        '
        Me.CancelGroup.Location = New System.Drawing.Point(112, 248)
        Me.CancelGroup.Name = "CancelGroup"
        Me.CancelGroup.Size = New System.Drawing.Size(72, 24)
        Me.CancelGroup.TabIndex = 2
        Me.CancelGroup.Text = "Close"
        '
        'frmSelectGroup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(264, 273)
        Me.Controls.Add(Me.CancelGroup)
        Me.Controls.Add(Me.SelectGroup)
        Me.Controls.Add(Me.TreeViewGroup)
        Me.Name = "frmSelectGroup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSelectGroup"
        Me.ResumeLayout(False)

    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents SelectGroup As System.Windows.Forms.Button
    Friend WithEvents CancelGroup As System.Windows.Forms.Button
    Friend WithEvents TreeViewGroup As System.Windows.Forms.TreeView

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
