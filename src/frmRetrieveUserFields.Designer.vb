Partial Class frmRetrieveUserFields
#Region "Windows Form Designer generated code "
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRetrieveUserFields))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.CancelRetrieve = New System.Windows.Forms.Button
		Me.RetrieveUserFields = New System.Windows.Forms.Button
		Me.ListNewContacts = New System.Windows.Forms.ListView
		Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
		Me.ListNewUserfields = New System.Windows.Forms.ListView
		Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
		Me.StatusBar1 = New System.Windows.Forms.StatusBar
		Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
		Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
		Me.Label1 = New System.Windows.Forms.Label
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'CancelRetrieve
		'
		Me.CancelRetrieve.BackColor = System.Drawing.SystemColors.Control
		Me.CancelRetrieve.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelRetrieve.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CancelRetrieve.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelRetrieve.Location = New System.Drawing.Point(288, 328)
		Me.CancelRetrieve.Name = "CancelRetrieve"
		Me.CancelRetrieve.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CancelRetrieve.Size = New System.Drawing.Size(87, 23)
		Me.CancelRetrieve.TabIndex = 3
		Me.CancelRetrieve.Text = "Close"
		'
		'RetrieveUserFields
		'
		Me.RetrieveUserFields.BackColor = System.Drawing.SystemColors.Control
		Me.RetrieveUserFields.Cursor = System.Windows.Forms.Cursors.Default
		Me.RetrieveUserFields.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.RetrieveUserFields.ForeColor = System.Drawing.SystemColors.ControlText
		Me.RetrieveUserFields.Location = New System.Drawing.Point(376, 328)
		Me.RetrieveUserFields.Name = "RetrieveUserFields"
		Me.RetrieveUserFields.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.RetrieveUserFields.Size = New System.Drawing.Size(136, 23)
		Me.RetrieveUserFields.TabIndex = 2
		Me.RetrieveUserFields.Text = "Add Outlook User Fields"
		'
		'ListNewContacts
		'
		Me.ListNewContacts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
		Me.ListNewContacts.FullRowSelect = True
		Me.ListNewContacts.Location = New System.Drawing.Point(0, 0)
		Me.ListNewContacts.MultiSelect = False
		Me.ListNewContacts.Name = "ListNewContacts"
		Me.ListNewContacts.Size = New System.Drawing.Size(264, 320)
		Me.ListNewContacts.TabIndex = 4
		Me.ListNewContacts.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "Last Name"
		Me.ColumnHeader1.Width = 120
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "First Name"
		Me.ColumnHeader2.Width = 140
		'
		'ListNewUserfields
		'
		Me.ListNewUserfields.CheckBoxes = True
		Me.ListNewUserfields.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
		Me.ListNewUserfields.FullRowSelect = True
		Me.ListNewUserfields.Location = New System.Drawing.Point(272, 0)
		Me.ListNewUserfields.Name = "ListNewUserfields"
		Me.ListNewUserfields.Size = New System.Drawing.Size(240, 320)
		Me.ListNewUserfields.TabIndex = 5
		Me.ListNewUserfields.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "User Field"
		Me.ColumnHeader3.Width = 175
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "Type"
		'
		'StatusBar1
		'
		Me.StatusBar1.Location = New System.Drawing.Point(0, 353)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
		Me.StatusBar1.ShowPanels = True
		Me.StatusBar1.Size = New System.Drawing.Size(514, 22)
		Me.StatusBar1.SizingGrip = False
		Me.StatusBar1.TabIndex = 6
		'
		'StatusBarPanel1
		'
		Me.StatusBarPanel1.Width = 300
		'
		'StatusBarPanel2
		'
		Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
		Me.StatusBarPanel2.Width = 214
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(8, 328)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(256, 24)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "The user fields are only displayed if there is data in the field itself."
		'
		'frmRetrieveUserFields
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(514, 375)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.StatusBar1)
		Me.Controls.Add(Me.ListNewUserfields)
		Me.Controls.Add(Me.ListNewContacts)
		Me.Controls.Add(Me.CancelRetrieve)
		Me.Controls.Add(Me.RetrieveUserFields)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(3, 22)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRetrieveUserFields"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Retrieve Contact User Fields"
		CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents CancelRetrieve As System.Windows.Forms.Button
	Public WithEvents RetrieveUserFields As System.Windows.Forms.Button
	Friend WithEvents ListNewContacts As System.Windows.Forms.ListView
	Friend WithEvents ListNewUserfields As System.Windows.Forms.ListView
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
	Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
	Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Private components As System.ComponentModel.IContainer
#End Region 
End Class
