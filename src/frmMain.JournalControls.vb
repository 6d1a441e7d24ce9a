' Declares, as one part of the main form class, Public WithEvents checkbox, text box and label
' fields named for journal and Outlook folder settings.
Imports ADODB

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to each control's events.
    ''' </summary>
    Public WithEvents chkJournalNotes As System.Windows.Forms.CheckBox
    Public WithEvents chkJournalHistory As System.Windows.Forms.CheckBox
    Public WithEvents txtOutlookEmailFolderName As System.Windows.Forms.TextBox
    Public WithEvents lblOutlookEmailFolder2 As System.Windows.Forms.Label
    Public WithEvents chkJournalOpportunities As System.Windows.Forms.CheckBox
    Public WithEvents txtJournal_Documents_Foldername As System.Windows.Forms.TextBox
    Public WithEvents txtJournal_History_Foldername As System.Windows.Forms.TextBox
    Public WithEvents txtJournal_Notes_Foldername As System.Windows.Forms.TextBox
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
