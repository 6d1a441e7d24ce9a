' Shows the About dialog. On load it fills the license manager's settings for code 29, then
' displays the version, the reseller, a dashed serial and the user limit, asking the manager to
' produce a serial when none is held. A shared default instance is kept alongside normal
' construction, so other code can reach the form through DefInstance. Double-clicking Label5
' starts deregistration, which ends the whole process on success, and other labels open web pages.
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        ' The new form becomes the default instance only when none exists, and only if DefInstance
        ' is building it or this form type declares the entry point. The empty Catch swallows the
        ' exception raised when EntryPoint is Nothing.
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

#Region "Upgrade Support "
    Private Shared m_vb6FormDefInstance As frmAbout
    Private Shared m_InitializingDefInstance As Boolean
    Public Shared Property DefInstance() As frmAbout
        Get
            ' Lazily rebuilds the instance when it is missing or disposed. The flag is raised
            ' around construction so that New stores itself as the default.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmAbout()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmAbout)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region

    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim status As String
        ' Must run before the fields below are read, since it sets the manager values this form
        ' relies on.
        Call Set_Registration_And_Encryption_Variables(29)

        ResellerHomePage.Text = "This product is distributed by " & Reseller_Pages.strReseller_Name
        txtVersionNumber.Text = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        DefInstance.Text = "About ACT-To-Outlook Professional - 2007 Edition"

        status = Our_License_Manager.varSerialNumber

        ' When no serial is held, M1 is called once and the serial is read again. If it is still
        ' Nothing, a warning is shown.
        If status Is Nothing Then
            Call Our_License_Manager.M1()
        End If

        status = Our_License_Manager.varSerialNumber

        If status Is Nothing Then
            MsgBox("Failed to retrieve and generate serial number. " & vbCrLf & "Please disable any anti-virus software running on your system and click on Help->About Again." & vbCrLf & "If you still get this message, contact crm-mail-sync.example support.")
        End If
        ' Splits the serial into groups of 5, 4, 4 and 4 characters, so ABCDE1234FGHI5678 is
        ' displayed as ABCDE-1234-FGHI-5678.
        txtSerialNumber.Text = Mid(status, 1, 5) & "-" & Mid(status, 6, 4) & "-" & Mid(status, 10, 4) & "-" & Mid(status, 14, 4)

        txtMaxUsers.Text = iMaxNumberOfUsers
    End Sub
    Private Sub Label3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Label3.Click
        ' Spaces are turned into %20 before Process.Start hands the address to the default
        ' handler.
        Process.Start(Replace("http://www.crm-mail-sync.example", " ", "%20"))
    End Sub
    Private Sub Label5_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Label5.DoubleClick
        Dim intAnswer As Integer

        intAnswer = MsgBox("This procedure will de-activate ACT-To-Outlook Professional 2007 Edition on your computer." & vbCrLf & _
                           "Do you want to de-register this product locally and from the server?", MsgBoxStyle.YesNo, "License deregistration for ACT-Outlook Professional.")
        ' A value of 6 is the Yes result from MsgBox.
        If intAnswer = 6 Then
            ' Only a status of 205 counts as success. On success, M1 runs, the valid-license flag
            ' is cleared, and End terminates the process at once without closing forms normally.
            If Our_License_Manager.M1_With_Status = 205 Then
                Call Our_License_Manager.M1()
                MsgBox("License de-registration succeeded.")
                bolValidLicense = False
                End
            Else
                MsgBox("License de-registration failed.")
            End If
        End If
    End Sub
    Private Sub lblHeading_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        ' Flips bolDebug_Mode and reports the new state in a message box.
        If bolDebug_Mode = False Then
            bolDebug_Mode = True
            MsgBox("Debugging Level Enabled.")
        Else
            bolDebug_Mode = False
            MsgBox("Debugging Level Disables.")
        End If
    End Sub
    Private Sub ok_button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ok_button.Click
        Me.Close()
    End Sub
    Private Sub ResellerHomePage_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ResellerHomePage.Click
        Process.Start(Reseller_Pages.strReseller_Home_Page)
    End Sub
    Private Sub txtVersionNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVersionNumber.TextChanged

    End Sub
End Class
