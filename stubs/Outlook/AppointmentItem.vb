' Part of the stand-in for Microsoft Outlook (a host program the converter drives through
' CreateObject("Outlook.Application")). An appointment item: the fields the calendar pass writes
' by name, kept in the store when it is saved.
Option Strict Off
Option Explicit On

Namespace Outlook

    ''' <summary>
    ''' An appointment (Class 26, message class IPM.Appointment). Start and End start as #1/1/4501#,
    ''' Outlook's "no date"; a new appointment has no reminder.
    ''' </summary>
    Public Class AppointmentItem
        Inherits OutlookItem

        Friend Sub New()
            MessageClass = "IPM.Appointment"
        End Sub

        Public Overrides ReadOnly Property [Class]() As Integer
            Get
                [Class] = 26
            End Get
        End Property

        Public Property Subject As String = ""
        Public Property Start As Date = #1/1/4501#
        Public Property [End] As Date = #1/1/4501#
        Public Property Body As String = ""
        Public Property ReminderSet As Boolean
        Public Property ReminderMinutesBeforeStart As Integer

    End Class

End Namespace
