Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Public variables"
    ''' <summary>
    ''' Because frmMain is Friend, these Public fields are no more reachable than the Friend ones.
    ''' Both are visible only inside this assembly.
    ''' </summary>
    Public WithEvents ResetFieldList As System.Windows.Forms.Button
    ''' <summary>
    ''' Because it is declared WithEvents, any Handles clause naming this field follows whichever
    ''' Button is currently assigned to it, and assigning a new instance moves those handlers to the
    ''' new control.
    ''' </summary>
    Public WithEvents AddOutlookField As System.Windows.Forms.Button
    Public WithEvents UnsetACTFieldMatch As System.Windows.Forms.Button
    Public WithEvents chkClearRecordBeforeUpdate As System.Windows.Forms.CheckBox
    Public WithEvents chkIgnoreUpdateDates As System.Windows.Forms.CheckBox
    Public WithEvents LabelDuplicateFoundActions As System.Windows.Forms.Label
    Public WithEvents chkConvertGroupsToCategories As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A ComboBox returns its selection as Object, and SelectedItem is Nothing while SelectedIndex
    ''' is -1, so code reading this field must allow for no choice having been made.
    ''' </summary>
    Public WithEvents ComboFileContactAs As System.Windows.Forms.ComboBox
    Public WithEvents txtFileSaveAsBuild As System.Windows.Forms.TextBox
    Public WithEvents BuildFileSaveAs As System.Windows.Forms.Button
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents txtFormToUse As System.Windows.Forms.TextBox
    Public WithEvents lblFormtouse As System.Windows.Forms.Label
    Public WithEvents chkUseCompanyName As System.Windows.Forms.CheckBox
    Public WithEvents chkMergeAddressLines As System.Windows.Forms.CheckBox
    Public WithEvents chkMergePhoneNumbers As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A TextBox holds its value only as a String, and with Option Strict Off, assigning its Text
    ''' to a numeric variable converts it implicitly and throws at run time when the text is not a
    ''' number.
    ''' </summary>
    Public WithEvents txtCountryCode As System.Windows.Forms.TextBox
    Public WithEvents chkAddHiphen As System.Windows.Forms.CheckBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents lblCountryCode As System.Windows.Forms.Label
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents txtCalendarForm As System.Windows.Forms.TextBox
    Public WithEvents txtTaskForm As System.Windows.Forms.TextBox
    Public WithEvents chkConvertHistory As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The same implicit conversion applies here, so blank text also fails if it is treated as a
    ''' count.
    ''' </summary>
    Public WithEvents txtMaxActivities As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtTask_Folder As System.Windows.Forms.TextBox
    Public WithEvents lblTodosFolder As System.Windows.Forms.Label
    Public WithEvents txtContactFolder As System.Windows.Forms.TextBox
    Public WithEvents lblContactFolder As System.Windows.Forms.Label
    ''' <summary>
    ''' Every field in this region is Nothing until a control is assigned to it, so reading one
    ''' earlier raises a NullReferenceException.
    ''' </summary>
    Public WithEvents Label16 As System.Windows.Forms.Label
#End Region
End Class
