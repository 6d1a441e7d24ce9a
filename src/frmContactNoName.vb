' Shows a warning about a converted contact that has no first or last name, then writes the user's
' answers into strContact_Name_Entered, bolIgnoreThisContact, bolCancelConversion and
' bolDoNotAskAgain before closing. A shared default instance, created on demand by DefInstance,
' lets callers use the form without keeping their own reference.
Option Strict Off
Option Explicit On
Friend Class frmContactNoName
	Inherits System.Windows.Forms.Form
	
	Private Shared m_vb6FormDefInstance As frmContactNoName
	''' <summary>
	''' True only while the DefInstance getter builds the form, so the constructor registers that
	''' instance as the default.
	''' </summary>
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
	
	Public Shared Property DefInstance() As frmContactNoName
		Get
			' A disposed form is replaced with a fresh one, so a closed dialog can be shown again
			' through DefInstance.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New frmContactNoName()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As frmContactNoName)
			m_vb6FormDefInstance = Value
		End Set
	End Property
	
	Private Sub ApplyFlags_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ApplyFlags.Click
		
		'If the name to be used is not the same as company name then capture
		'the new name entered by the user.
		If Len(txtUseName.Text) > 0 Then
			' Both branches assign the same text, so an empty box gives an empty name.
			strContact_Name_Entered = txtUseName.Text
		Else
			strContact_Name_Entered = txtUseName.Text
		End If
		
		' The ignore flag is set from the box only when the user applies, not as it changes.
		If chkIgnore.CheckState = System.Windows.Forms.CheckState.Checked Then
			bolIgnoreThisContact = True
		Else
			bolIgnoreThisContact = False
		End If
		
		Me.Close()
		
	End Sub
	
	Private Sub CancelConversion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelConversion.Click
		
		'Cancel the conversion
		bolCancelConversion = True
		' Cancelling also marks the contact as ignored, so callers see both flags set.
		bolIgnoreThisContact = True
		Me.Close()
		
	End Sub
	
	Private Sub chkDoNotAskAgain_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDoNotAskAgain.CheckStateChanged
		' The flag follows the box on every change, so unchecking clears it again.
		If chkDoNotAskAgain.CheckState = System.Windows.Forms.CheckState.Checked Then
			bolDoNotAskAgain = True
		Else
			bolDoNotAskAgain = False
		End If
	End Sub
	
    ''' <summary>
    ''' Load sets only the warning text.
    ''' </summary>
    Private Sub frmContactNoName_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'Show the warning to the user
        txtWarning.Text = "The conversion of this contact results on a record that does not have " & "a first or last name. Outlook event linking is will not succeed if the contact name is empty. This may be due from the following:" & vbNewLine & "     1- The field mapping is set incorrectly therefore generating an incorrect contact name. Correct the field mapping." & vbNewLine & "     2- The contact does not have a name (like a company). Set the name of the contact to be the company name." & vbNewLine & "     3- The contact record is invalid with the data missing. Enter the data on the panel below to resolve the conversion. "


    End Sub
End Class
