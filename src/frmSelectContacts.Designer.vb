Partial Class frmSelectContacts
#Region "Windows Form Designer generated code "
  Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
    If Disposing Then
      If Not components Is Nothing Then
        components.Dispose()
      End If
    End If
    MyBase.Dispose(Disposing)
  End Sub

  Private components As System.ComponentModel.IContainer

  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSelectContacts))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
    Me.ComboConversionType = New System.Windows.Forms.ComboBox
    Me.CancelConvert = New System.Windows.Forms.Button
    Me.Label1 = New System.Windows.Forms.Label
    Me.ListContacts = New System.Windows.Forms.ListView
    Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
    Me.StatusBar1 = New System.Windows.Forms.StatusBar
    Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
    Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
    Me.ListContacts2 = New System.Windows.Forms.ListView
    Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
    Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
    Me.txtUserSelectedID = New System.Windows.Forms.TextBox
    Me.ListUsers = New System.Windows.Forms.ListView
    Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
    Me.Label3 = New System.Windows.Forms.Label
    Me.txtSelectionCriteria = New System.Windows.Forms.TextBox
    CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'ComboConversionType
    '
    Me.ComboConversionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
    Me.ComboConversionType.Items.AddRange(New Object() {"Convert All", "Convert Stored Query", "Convert Calendar", "Convert Group", "No Contacts To Convert"})
    Me.ComboConversionType.Location = New System.Drawing.Point(4, 288)
    Me.ComboConversionType.Name = "ComboConversionType"
    Me.ComboConversionType.Size = New System.Drawing.Size(176, 22)
    Me.ComboConversionType.TabIndex = 197
    Me.ToolTip1.SetToolTip(Me.ComboConversionType, "Select contact filtering options")
    '
    'CancelConvert
    '
    Me.CancelConvert.BackColor = System.Drawing.SystemColors.Control
    Me.CancelConvert.Cursor = System.Windows.Forms.Cursors.Default
    Me.CancelConvert.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CancelConvert.ForeColor = System.Drawing.SystemColors.ControlText
    Me.CancelConvert.Location = New System.Drawing.Point(524, 440)
    Me.CancelConvert.Name = "CancelConvert"
    Me.CancelConvert.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.CancelConvert.Size = New System.Drawing.Size(69, 23)
    Me.CancelConvert.TabIndex = 2
    Me.CancelConvert.Text = "Close"
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.SystemColors.Control
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label1.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label1.Location = New System.Drawing.Point(60, 8)
    Me.Label1.Name = "Label1"
    Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label1.Size = New System.Drawing.Size(451, 33)
    Me.Label1.TabIndex = 4
    Me.Label1.Text = "Contact Filter Selection"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'ListContacts
    '
    Me.ListContacts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
    Me.ListContacts.FullRowSelect = True
    Me.ListContacts.Location = New System.Drawing.Point(200, 52)
    Me.ListContacts.Name = "ListContacts"
    Me.ListContacts.Size = New System.Drawing.Size(392, 380)
    Me.ListContacts.Sorting = System.Windows.Forms.SortOrder.Ascending
    Me.ListContacts.TabIndex = 5
    Me.ListContacts.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader1
    '
    Me.ColumnHeader1.Text = "Name"
    Me.ColumnHeader1.Width = 198
    '
    'ColumnHeader2
    '
    Me.ColumnHeader2.Text = "Company"
    Me.ColumnHeader2.Width = 192
    '
    'StatusBar1
    '
    Me.StatusBar1.Location = New System.Drawing.Point(0, 466)
    Me.StatusBar1.Name = "StatusBar1"
    Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
    Me.StatusBar1.ShowPanels = True
    Me.StatusBar1.Size = New System.Drawing.Size(610, 22)
    Me.StatusBar1.SizingGrip = False
    Me.StatusBar1.TabIndex = 7
    Me.StatusBar1.Text = "StatusBar1"
    '
    'StatusBarPanel1
    '
    Me.StatusBarPanel1.Width = 400
    '
    'StatusBarPanel2
    '
    Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
    Me.StatusBarPanel2.Width = 210
    '
    'ListContacts2
    '
    Me.ListContacts2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
    Me.ListContacts2.Location = New System.Drawing.Point(200, 52)
    Me.ListContacts2.Name = "ListContacts2"
    Me.ListContacts2.Size = New System.Drawing.Size(388, 384)
    Me.ListContacts2.TabIndex = 8
    Me.ListContacts2.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader3
    '
    Me.ColumnHeader3.Text = "Company"
    Me.ColumnHeader3.Width = 198
    '
    'ColumnHeader4
    '
    Me.ColumnHeader4.Text = "Name"
    Me.ColumnHeader4.Width = 192
    '
    'txtUserSelectedID
    '
    Me.txtUserSelectedID.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtUserSelectedID.Location = New System.Drawing.Point(276, 440)
    Me.txtUserSelectedID.Name = "txtUserSelectedID"
    Me.txtUserSelectedID.Size = New System.Drawing.Size(160, 22)
    Me.txtUserSelectedID.TabIndex = 9
    Me.txtUserSelectedID.Text = ""
    Me.txtUserSelectedID.Visible = False
    '
    'ListUsers
    '
    Me.ListUsers.CheckBoxes = True
    Me.ListUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7})
    Me.ListUsers.FullRowSelect = True
    Me.ListUsers.Location = New System.Drawing.Point(4, 56)
    Me.ListUsers.MultiSelect = False
    Me.ListUsers.Name = "ListUsers"
    Me.ListUsers.Size = New System.Drawing.Size(188, 204)
    Me.ListUsers.TabIndex = 11
    Me.ListUsers.View = System.Windows.Forms.View.Details
    '
    'ColumnHeader7
    '
    Me.ColumnHeader7.Text = "ACT! Username"
    Me.ColumnHeader7.Width = 160
    '
    'Label3
    '
    Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(4, 264)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(128, 20)
    Me.Label3.TabIndex = 12
    Me.Label3.Text = "Contact Filter"
    '
    'txtSelectionCriteria
    '
    Me.txtSelectionCriteria.Location = New System.Drawing.Point(4, 312)
    Me.txtSelectionCriteria.Multiline = True
    Me.txtSelectionCriteria.Name = "txtSelectionCriteria"
    Me.txtSelectionCriteria.Size = New System.Drawing.Size(176, 120)
    Me.txtSelectionCriteria.TabIndex = 198
    Me.txtSelectionCriteria.Text = ""
    '
    'frmSelectContacts
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.BackColor = System.Drawing.SystemColors.Control
    Me.ClientSize = New System.Drawing.Size(610, 488)
    Me.Controls.Add(Me.txtSelectionCriteria)
    Me.Controls.Add(Me.ComboConversionType)
    Me.Controls.Add(Me.txtUserSelectedID)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.ListUsers)
    Me.Controls.Add(Me.ListContacts)
    Me.Controls.Add(Me.ListContacts2)
    Me.Controls.Add(Me.StatusBar1)
    Me.Controls.Add(Me.CancelConvert)
    Me.Controls.Add(Me.Label1)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = New System.Drawing.Point(3, 22)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmSelectContacts"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Select Contacts to Convert"
    CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Public ToolTip1 As System.Windows.Forms.ToolTip
  Public WithEvents CancelConvert As System.Windows.Forms.Button
  Public WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents ListContacts As System.Windows.Forms.ListView
  Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
  Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
  Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ListContacts2 As System.Windows.Forms.ListView
  Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
  Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
  Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
  Friend WithEvents ListUsers As System.Windows.Forms.ListView
  Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents ComboConversionType As System.Windows.Forms.ComboBox
  Friend WithEvents txtSelectionCriteria As System.Windows.Forms.TextBox
  Friend WithEvents txtUserSelectedID As System.Windows.Forms.TextBox
#End Region
End Class
