<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectTreeFormat
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.TreeView_Common1 = New System.Windows.Forms.TreeView
		Me.TreeView_Common2 = New System.Windows.Forms.TreeView
		Me.Label3 = New System.Windows.Forms.Label
		Me.TreeView_Common3 = New System.Windows.Forms.TreeView
		Me.Label4 = New System.Windows.Forms.Label
		Me.CloseSelection = New System.Windows.Forms.Button
		Me.NextAction = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(84, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(312, 32)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Select Outlook Folder Format"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(300, 32)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(144, 48)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "3. Common Contact Folder, Individual Calendar, Task and Email  Folders"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'TreeView_Common1
		'
		Me.TreeView_Common1.ImageIndex = -1
		Me.TreeView_Common1.LabelEdit = True
		Me.TreeView_Common1.Location = New System.Drawing.Point(4, 88)
		Me.TreeView_Common1.Name = "TreeView_Common1"
		Me.TreeView_Common1.SelectedImageIndex = -1
		Me.TreeView_Common1.Size = New System.Drawing.Size(144, 88)
		Me.TreeView_Common1.TabIndex = 2
		'
		'TreeView_Common2
		'
		Me.TreeView_Common2.ImageIndex = -1
		Me.TreeView_Common2.LabelEdit = True
		Me.TreeView_Common2.Location = New System.Drawing.Point(152, 88)
		Me.TreeView_Common2.Name = "TreeView_Common2"
		Me.TreeView_Common2.SelectedImageIndex = -1
		Me.TreeView_Common2.Size = New System.Drawing.Size(144, 192)
		Me.TreeView_Common2.TabIndex = 4
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(4, 32)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(144, 48)
		Me.Label3.TabIndex = 3
		Me.Label3.Text = "1. Common Contact, Task, Calendar and Email Folders"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'TreeView_Common3
		'
		Me.TreeView_Common3.ImageIndex = -1
		Me.TreeView_Common3.LabelEdit = True
		Me.TreeView_Common3.Location = New System.Drawing.Point(300, 88)
		Me.TreeView_Common3.Name = "TreeView_Common3"
		Me.TreeView_Common3.SelectedImageIndex = -1
		Me.TreeView_Common3.Size = New System.Drawing.Size(144, 192)
		Me.TreeView_Common3.TabIndex = 6
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(152, 32)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(144, 52)
		Me.Label4.TabIndex = 5
		Me.Label4.Text = "2. Common Contact and Calendar Folders, Individual Task and Email Folders"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'CloseSelection
		'
		Me.CloseSelection.Location = New System.Drawing.Point(300, 284)
		Me.CloseSelection.Name = "CloseSelection"
		Me.CloseSelection.Size = New System.Drawing.Size(72, 24)
		Me.CloseSelection.TabIndex = 7
		Me.CloseSelection.Text = "Close"
		'
		'NextAction
		'
		Me.NextAction.Location = New System.Drawing.Point(372, 284)
		Me.NextAction.Name = "NextAction"
		Me.NextAction.Size = New System.Drawing.Size(72, 24)
		Me.NextAction.TabIndex = 8
		Me.NextAction.Text = "Create"
		'
		'frmSelectTreeFormat
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(448, 310)
		Me.Controls.Add(NextAction)
		Me.Controls.Add(CloseSelection)
		Me.Controls.Add(TreeView_Common3)
		Me.Controls.Add(Label4)
		Me.Controls.Add(TreeView_Common2)
		Me.Controls.Add(Label3)
		Me.Controls.Add(TreeView_Common1)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Label1)
		Me.Name = "frmSelectTreeFormat"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "frmSelectTreeFormat"
		Me.ResumeLayout(False)
	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents CloseSelection As System.Windows.Forms.Button
	Friend WithEvents NextAction As System.Windows.Forms.Button
	Friend WithEvents TreeView_Common1 As System.Windows.Forms.TreeView
	Friend WithEvents TreeView_Common2 As System.Windows.Forms.TreeView
	Friend WithEvents TreeView_Common3 As System.Windows.Forms.TreeView
#End Region 
End Class
