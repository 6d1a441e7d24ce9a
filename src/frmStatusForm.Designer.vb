<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStatusForm
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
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
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents CloseStatus As System.Windows.Forms.Button
    Public WithEvents PictureStop As System.Windows.Forms.PictureBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents listErrorWarnings As System.Windows.Forms.ListView
#End Region
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStatusForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureStop = New System.Windows.Forms.PictureBox
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.CloseStatus = New System.Windows.Forms.Button
        Me.listErrorWarnings = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        DirectCast(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureStop
        '
        Me.PictureStop.BackColor = System.Drawing.SystemColors.Control
        Me.PictureStop.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureStop.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PictureStop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PictureStop.Image = CType(resources.GetObject("PictureStop.Image"), System.Drawing.Image)
        Me.PictureStop.Location = New System.Drawing.Point(640, 108)
        Me.PictureStop.Name = "PictureStop"
        Me.PictureStop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PictureStop.Size = New System.Drawing.Size(32, 32)
        Me.PictureStop.TabIndex = 0
        Me.PictureStop.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureStop, "Click to stop conversion.")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 143)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(682, 16)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 1
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Width = 300
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Width = 382
        '
        'CloseStatus
        '
        Me.CloseStatus.Location = New System.Drawing.Point(628, 84)
        Me.CloseStatus.Name = "CloseStatus"
        Me.CloseStatus.Size = New System.Drawing.Size(48, 16)
        Me.CloseStatus.TabIndex = 5
        Me.CloseStatus.Text = "Close"
        '
        'listErrorWarnings
        '
        Me.listErrorWarnings.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.listErrorWarnings.Location = New System.Drawing.Point(4, 4)
        Me.listErrorWarnings.Name = "listErrorWarnings"
        Me.listErrorWarnings.Size = New System.Drawing.Size(620, 136)
        Me.listErrorWarnings.TabIndex = 6
        Me.listErrorWarnings.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Conversion Status"
        Me.ColumnHeader1.Width = 609
        '
        'frmStatusForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(682, 159)
        Me.Controls.Add(Me.listErrorWarnings)
        Me.Controls.Add(Me.CloseStatus)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.PictureStop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.Name = "frmStatusForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "ACT-To-Outlook Professional 2007 Edition Conversion Status"
        DirectCast(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmStatusForm
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmStatusForm
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmStatusForm
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmStatusForm)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

End Class
