' Main form's startup part: the entry point, the constructor, disposal and the control and menu
' fields. Main shows the form through My.Forms.frmMain, whose first access calls New. New records
' this instance as m_vb6FormDefInstance if none is set yet, sets GlobalVariables.bolFirstTimeUp,
' and then builds the controls with InitializeComponent.
Imports ADODB
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Dim bolRestart As Boolean = False

    Public Sub New()
        MyBase.New()

        ' Only the first instance to get here fills the default slot; later instances leave it
        ' unchanged.
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' If the assembly has no entry point, EntryPoint is Nothing and the property
                ' access throws; the empty Catch swallows that and leaves the default instance
                ' unset.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        ' This runs on every construction, not only for the default instance, so any new frmMain
        ' sets the flag back to True.
        GlobalVariables.bolFirstTimeUp = True

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Windows Forms and COM components such as ADODB need a single-threaded apartment on the UI
    ''' thread.
    ''' </summary>
    <System.STAThread()> _
    Public Shared Sub Main()

        ' Run blocks until this form closes, so closing the main form ends the application.
        Windows.Forms.Application.Run(My.Forms.frmMain)

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' When Disposing is False the call comes from the finalizer, and managed components must
        ' not be touched.
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses bind these controls' events; InitializeComponent assigns
    ''' them.
    ''' </summary>
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents picRibbon As System.Windows.Forms.PictureBox
    Public WithEvents TextEval2 As System.Windows.Forms.TextBox
    Public WithEvents Purchase As System.Windows.Forms.Button
    Public WithEvents TextEval As System.Windows.Forms.TextBox
    Public WithEvents BrowseForDatabase As System.Windows.Forms.Button
    Public WithEvents txtDatabase As System.Windows.Forms.TextBox
    Public WithEvents lblGuarantee2 As System.Windows.Forms.Label
    Public WithEvents lblGuarantee As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents mnuExit As System.Windows.Forms.MenuItem
    Public WithEvents mnuFile As System.Windows.Forms.MenuItem
    Public WithEvents mnuTools As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpTopics As System.Windows.Forms.MenuItem
    Public WithEvents mnuOnlineHelp As System.Windows.Forms.MenuItem
    Public WithEvents mnuSuggestImprovements As System.Windows.Forms.MenuItem
    Public WithEvents mnuSeparator As System.Windows.Forms.MenuItem
    Public WithEvents mnuAboutACT2OPro As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Public WithEvents popupClearOutlookEntry As System.Windows.Forms.MenuItem
    Public WithEvents popupfieldoptions As System.Windows.Forms.MenuItem
    Public WithEvents Addoutlookuserdefinedfield As System.Windows.Forms.MenuItem
    Public WithEvents RemoveOutlookUserDefineField As System.Windows.Forms.MenuItem
    Public WithEvents RetrieveUserProperties As System.Windows.Forms.MenuItem
    Public WithEvents popupOutlookUserFields As System.Windows.Forms.MenuItem
    Public WithEvents mnuPurchase As System.Windows.Forms.MenuItem
    Public WithEvents mnuLicenseActivation As System.Windows.Forms.MenuItem
    Public WithEvents mnuManualLicenseActivation As System.Windows.Forms.MenuItem
    Public WithEvents mnuRegistration As System.Windows.Forms.MenuItem
    Public WithEvents txtAppointments_Folder As System.Windows.Forms.TextBox
    Public WithEvents lblAppointmentFolder As System.Windows.Forms.Label
    Public WithEvents AddProperty As System.Windows.Forms.Button
    Public WithEvents RemoveProperty As System.Windows.Forms.Button
    Public WithEvents RetrieveProperty As System.Windows.Forms.Button

End Class
