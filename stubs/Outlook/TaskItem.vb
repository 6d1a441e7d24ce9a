' Part of the stand-in for Microsoft Outlook (a host program the converter drives through
' CreateObject("Outlook.Application")). A task item: the fields the to-do pass writes by name, kept
' in the store when it is saved.
Option Strict Off
Option Explicit On

Namespace Outlook

    ''' <summary>
    ''' A task (Class 48, message class IPM.Task). StartDate, DueDate and ReminderTime start as
    ''' #1/1/4501#, Outlook's "no date"; Importance as 1 (normal; 0 low, 2 high); a new task has no
    ''' reminder.
    ''' </summary>
    Public Class TaskItem
        Inherits OutlookItem

        Friend Sub New()
            MessageClass = "IPM.Task"
        End Sub

        Public Overrides ReadOnly Property [Class]() As Integer
            Get
                [Class] = 48
            End Get
        End Property

        Public Property Subject As String = ""
        Public Property StartDate As Date = #1/1/4501#
        Public Property DueDate As Date = #1/1/4501#
        Public Property Body As String = ""
        Public Property Importance As Integer = 1
        Public Property ReminderSet As Boolean
        Public Property ReminderTime As Date = #1/1/4501#

    End Class

End Namespace
