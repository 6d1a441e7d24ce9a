' Part of the stand-in for Microsoft Outlook (a host program the converter drives through
' CreateObject("Outlook.Application")). The files attached to an item: the store keeps the path of
' each file, not its content.
Option Strict Off
Option Explicit On

Namespace Outlook

    Public Class Attachments

        ''' <summary>The full paths of the attached files, in the order they were added.</summary>
        Friend lstSources As New List(Of String)

        ''' <summary>
        ''' Attaches the file at that path. It is kept when the item is saved.
        ''' </summary>
        Public Sub Add(ByVal Source As String)
            lstSources.Add(Source)
        End Sub

    End Class

End Namespace
