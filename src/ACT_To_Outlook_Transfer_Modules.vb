Option Strict Off
Option Explicit On

Imports ADODB
''' <summary>
''' The conversion of the listed users' ACT! data into their Outlook folders.
''' </summary>
Module ACT_To_Outlook_Transfer_Modules

    Public Sub Process_User_Contacts()

    End Sub

End Module
