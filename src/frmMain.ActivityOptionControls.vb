Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Public here still reaches only code in this assembly, because frmMain itself is Friend.
    ''' </summary>
    Public WithEvents chkIncludePrivate As System.Windows.Forms.CheckBox
	''' <summary>
	''' Like its neighbours, this is declared WithEvents, so any frmMain handler with a Handles
	''' clause on it moves automatically to whichever CheckBox is assigned next; until one is
	''' assigned, the field is Nothing.
	''' </summary>
	Public WithEvents chkAddPhoneNumberToActivity As System.Windows.Forms.CheckBox
    Public WithEvents chkEnablePrivateActivities As System.Windows.Forms.CheckBox
    Public WithEvents chkAddNameToEvent As System.Windows.Forms.CheckBox
    Public WithEvents chkConvertAlarms As System.Windows.Forms.CheckBox
    Public WithEvents chkConvertMeetings As System.Windows.Forms.CheckBox
    Public WithEvents chkConvertCalls As System.Windows.Forms.CheckBox
    Public WithEvents chkConvertToDo As System.Windows.Forms.CheckBox
    Public WithEvents chkAddDateToSubject As System.Windows.Forms.CheckBox
    Public WithEvents lblACTUsername As System.Windows.Forms.Label
    Public WithEvents chkAddCompanyName As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Unlike the check boxes, this TextBox holds free-form text, and nothing declared here limits
    ''' or checks its contents.
    ''' </summary>
    Public WithEvents txtOutlookProfileName As System.Windows.Forms.TextBox
    Public WithEvents chkAddOwner As System.Windows.Forms.CheckBox
End Class
