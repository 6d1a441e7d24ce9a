Partial Class frmContactNoName
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(Disposing)
	End Sub
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmContactNoName))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkMakeNameSameAsCompany = New System.Windows.Forms.CheckBox
        Me.chkDoNotAskAgain = New System.Windows.Forms.CheckBox
        Me.txtUseName = New System.Windows.Forms.TextBox
        Me.CancelConversion = New System.Windows.Forms.Button
        Me.ApplyFlags = New System.Windows.Forms.Button
        Me.chkIgnore = New System.Windows.Forms.CheckBox
        Me.txtWarning = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListContactDetails = New System.Windows.Forms.ListView
        Me.SuspendLayout()
        '
        'chkMakeNameSameAsCompany
        '
        Me.chkMakeNameSameAsCompany.BackColor = System.Drawing.SystemColors.Control
        Me.chkMakeNameSameAsCompany.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMakeNameSameAsCompany.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMakeNameSameAsCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMakeNameSameAsCompany.Location = New System.Drawing.Point(4, 334)
        Me.chkMakeNameSameAsCompany.Name = "chkMakeNameSameAsCompany"
        Me.chkMakeNameSameAsCompany.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMakeNameSameAsCompany.Size = New System.Drawing.Size(291, 21)
        Me.chkMakeNameSameAsCompany.TabIndex = 10
        Me.chkMakeNameSameAsCompany.Text = "Make the name the same as the company name"
        '
        'chkDoNotAskAgain
        '
        Me.chkDoNotAskAgain.BackColor = System.Drawing.SystemColors.Control
        Me.chkDoNotAskAgain.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDoNotAskAgain.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDoNotAskAgain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDoNotAskAgain.Location = New System.Drawing.Point(4, 360)
        Me.chkDoNotAskAgain.Name = "chkDoNotAskAgain"
        Me.chkDoNotAskAgain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDoNotAskAgain.Size = New System.Drawing.Size(151, 17)
        Me.chkDoNotAskAgain.TabIndex = 9
        Me.chkDoNotAskAgain.Text = "Do not ask again"
        Me.chkDoNotAskAgain.Visible = False
        '
        'txtUseName
        '
        Me.txtUseName.AcceptsReturn = True
        Me.txtUseName.AutoSize = False
        Me.txtUseName.BackColor = System.Drawing.SystemColors.Window
        Me.txtUseName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtUseName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUseName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtUseName.Location = New System.Drawing.Point(102, 312)
        Me.txtUseName.MaxLength = 0
        Me.txtUseName.Name = "txtUseName"
        Me.txtUseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUseName.Size = New System.Drawing.Size(187, 19)
        Me.txtUseName.TabIndex = 7
        Me.txtUseName.Text = ""
        '
        'CancelConversion
        '
        Me.CancelConversion.BackColor = System.Drawing.SystemColors.Control
        Me.CancelConversion.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelConversion.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelConversion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelConversion.Location = New System.Drawing.Point(170, 360)
        Me.CancelConversion.Name = "CancelConversion"
        Me.CancelConversion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelConversion.Size = New System.Drawing.Size(129, 19)
        Me.CancelConversion.TabIndex = 6
        Me.CancelConversion.Text = "Cancel Conversion"
        '
        'ApplyFlags
        '
        Me.ApplyFlags.BackColor = System.Drawing.SystemColors.Control
        Me.ApplyFlags.Cursor = System.Windows.Forms.Cursors.Default
        Me.ApplyFlags.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplyFlags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ApplyFlags.Location = New System.Drawing.Point(300, 360)
        Me.ApplyFlags.Name = "ApplyFlags"
        Me.ApplyFlags.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ApplyFlags.Size = New System.Drawing.Size(81, 19)
        Me.ApplyFlags.TabIndex = 5
        Me.ApplyFlags.Text = "Apply"
        '
        'chkIgnore
        '
        Me.chkIgnore.BackColor = System.Drawing.SystemColors.Control
        Me.chkIgnore.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIgnore.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIgnore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIgnore.Location = New System.Drawing.Point(8, 290)
        Me.chkIgnore.Name = "chkIgnore"
        Me.chkIgnore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkIgnore.Size = New System.Drawing.Size(113, 19)
        Me.chkIgnore.TabIndex = 4
        Me.chkIgnore.Text = "Ignore this contact"
        '
        'txtWarning
        '
        Me.txtWarning.AcceptsReturn = True
        Me.txtWarning.AutoSize = False
        Me.txtWarning.BackColor = System.Drawing.SystemColors.Window
        Me.txtWarning.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWarning.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWarning.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWarning.Location = New System.Drawing.Point(8, 68)
        Me.txtWarning.MaxLength = 20000
        Me.txtWarning.Multiline = True
        Me.txtWarning.Name = "txtWarning"
        Me.txtWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWarning.Size = New System.Drawing.Size(369, 100)
        Me.txtWarning.TabIndex = 1
        Me.txtWarning.Text = "The conversion of this contact results on a record that does not have "
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(6, 312)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(91, 17)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Use This Name"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(56, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(289, 29)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Warning!"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(56, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(289, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "No name for this contact"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ListContactDetails
        '
        Me.ListContactDetails.Location = New System.Drawing.Point(8, 168)
        Me.ListContactDetails.Name = "ListContactDetails"
        Me.ListContactDetails.Size = New System.Drawing.Size(368, 120)
        Me.ListContactDetails.TabIndex = 11
        Me.ListContactDetails.View = System.Windows.Forms.View.Details
        '
        'frmContactNoName
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(387, 381)
        Me.Controls.Add(Me.ListContactDetails)
        Me.Controls.Add(Me.chkMakeNameSameAsCompany)
        Me.Controls.Add(Me.chkDoNotAskAgain)
        Me.Controls.Add(Me.txtUseName)
        Me.Controls.Add(Me.txtWarning)
        Me.Controls.Add(Me.CancelConversion)
        Me.Controls.Add(Me.ApplyFlags)
        Me.Controls.Add(Me.chkIgnore)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmContactNoName"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "No Name for Contact"
        Me.ResumeLayout(False)

    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkMakeNameSameAsCompany As System.Windows.Forms.CheckBox
	Public WithEvents chkDoNotAskAgain As System.Windows.Forms.CheckBox
	Public WithEvents txtUseName As System.Windows.Forms.TextBox
	Public WithEvents CancelConversion As System.Windows.Forms.Button
	Public WithEvents ApplyFlags As System.Windows.Forms.Button
	Public WithEvents chkIgnore As System.Windows.Forms.CheckBox
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents txtWarning As System.Windows.Forms.TextBox
    Friend WithEvents ListContactDetails As System.Windows.Forms.ListView
#End Region
End Class
