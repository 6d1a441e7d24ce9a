Partial Class frmAddOutlookUserProperty
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents CancelUserField As System.Windows.Forms.Button
    Public WithEvents CreateUserfield As System.Windows.Forms.Button
    Public WithEvents ComboUserFieldType As System.Windows.Forms.ComboBox
    Public WithEvents txtOutlookUserField As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAddOutlookUserProperty))
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.ToolTip1.Active = True
        Me.CancelUserField = New System.Windows.Forms.Button
        Me.CreateUserfield = New System.Windows.Forms.Button
        Me.ComboUserFieldType = New System.Windows.Forms.ComboBox
        Me.txtOutlookUserField = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Text = "Add Outlook User Property"
        Me.ClientSize = New System.Drawing.Size(304, 121)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmAddOutlookUserProperty"
        Me.CancelUserField.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelUserField.Text = "Close"
        Me.CancelUserField.Size = New System.Drawing.Size(59, 23)
        Me.CancelUserField.Location = New System.Drawing.Point(184, 90)
        Me.CancelUserField.TabIndex = 6
        Me.CancelUserField.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelUserField.BackColor = System.Drawing.SystemColors.Control
        Me.CancelUserField.CausesValidation = True
        Me.CancelUserField.Enabled = True
        Me.CancelUserField.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelUserField.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelUserField.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelUserField.TabStop = True
        Me.CancelUserField.Name = "CancelUserField"
        Me.CreateUserfield.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CreateUserfield.Text = "Create"
        Me.CreateUserfield.Size = New System.Drawing.Size(59, 23)
        Me.CreateUserfield.Location = New System.Drawing.Point(238, 90)
        Me.CreateUserfield.TabIndex = 5
        Me.CreateUserfield.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CreateUserfield.BackColor = System.Drawing.SystemColors.Control
        Me.CreateUserfield.CausesValidation = True
        Me.CreateUserfield.Enabled = True
        Me.CreateUserfield.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CreateUserfield.Cursor = System.Windows.Forms.Cursors.Default
        Me.CreateUserfield.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CreateUserfield.TabStop = True
        Me.CreateUserfield.Name = "CreateUserfield"
        Me.ComboUserFieldType.Size = New System.Drawing.Size(177, 21)
        Me.ComboUserFieldType.Location = New System.Drawing.Point(118, 60)
        Me.ComboUserFieldType.Items.AddRange(New Object(){"String", "Date/Time", "Number"})
        Me.ComboUserFieldType.TabIndex = 3
        Me.ComboUserFieldType.Text = "String"
        Me.ComboUserFieldType.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboUserFieldType.BackColor = System.Drawing.SystemColors.Window
        Me.ComboUserFieldType.CausesValidation = True
        Me.ComboUserFieldType.Enabled = True
        Me.ComboUserFieldType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboUserFieldType.IntegralHeight = True
        Me.ComboUserFieldType.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboUserFieldType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboUserFieldType.Sorted = False
        Me.ComboUserFieldType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.ComboUserFieldType.TabStop = True
        Me.ComboUserFieldType.Visible = True
        Me.ComboUserFieldType.Name = "ComboUserFieldType"
        Me.txtOutlookUserField.AutoSize = False
        Me.txtOutlookUserField.Size = New System.Drawing.Size(179, 21)
        Me.txtOutlookUserField.Location = New System.Drawing.Point(118, 38)
        Me.txtOutlookUserField.TabIndex = 1
        Me.txtOutlookUserField.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOutlookUserField.AcceptsReturn = True
        Me.txtOutlookUserField.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtOutlookUserField.BackColor = System.Drawing.SystemColors.Window
        Me.txtOutlookUserField.CausesValidation = True
        Me.txtOutlookUserField.Enabled = True
        Me.txtOutlookUserField.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtOutlookUserField.HideSelection = True
        Me.txtOutlookUserField.ReadOnly = False
        Me.txtOutlookUserField.MaxLength = 0
        Me.txtOutlookUserField.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtOutlookUserField.MultiLine = False
        Me.txtOutlookUserField.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOutlookUserField.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtOutlookUserField.TabStop = True
        Me.txtOutlookUserField.Visible = True
        Me.txtOutlookUserField.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtOutlookUserField.Name = "txtOutlookUserField"
        Me.Label3.Text = "Enter Outlook User Field"
        Me.Label3.Font = New System.Drawing.Font("Arial", 13.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Size = New System.Drawing.Size(214, 29)
        Me.Label3.Location = New System.Drawing.Point(40, 6)
        Me.Label3.TabIndex = 4
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Enabled = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.UseMnemonic = True
        Me.Label3.Visible = True
        Me.Label3.AutoSize = False
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label3.Name = "Label3"
        Me.Label2.Text = "Type"
        Me.Label2.Size = New System.Drawing.Size(97, 17)
        Me.Label2.Location = New System.Drawing.Point(10, 66)
        Me.Label2.TabIndex = 2
        Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Enabled = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.UseMnemonic = True
        Me.Label2.Visible = True
        Me.Label2.AutoSize = False
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label2.Name = "Label2"
        Me.Label1.Text = "Outlook User Field"
        Me.Label1.Size = New System.Drawing.Size(97, 17)
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.TabIndex = 0
        Me.Label1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Enabled = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.UseMnemonic = True
        Me.Label1.Visible = True
        Me.Label1.AutoSize = False
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Label1.Name = "Label1"
        Me.Controls.Add(CancelUserField)
        Me.Controls.Add(CreateUserfield)
        Me.Controls.Add(ComboUserFieldType)
        Me.Controls.Add(txtOutlookUserField)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
    End Sub
#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmAddOutlookUserProperty
    Private Shared m_InitializingDefInstance As Boolean
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Shared Property DefInstance() As frmAddOutlookUserProperty
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmAddOutlookUserProperty()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal value As frmAddOutlookUserProperty)
            m_vb6FormDefInstance = value
        End Set
    End Property
#End Region 
End Class
