' Stands in for Microsoft Outlook, a host program the converter starts with
' CreateObject("Outlook.Application") and drives late bound. This file holds the Application (found
' by its ProgId) and the MAPI NameSpace: logon, the folder picker and the look-ups by EntryID.
' Folders and items live in the store of OutlookStore.vb.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Xml

Namespace Outlook

    <ComVisible(True), ProgId("Outlook.Application")>
    Public Class Application

        ''' <summary>
        ''' The MAPI namespace; Outlook has no other.
        ''' </summary>
        Public Function GetNamespace(ByVal Type As String) As [NameSpace]
            If Not String.Equals(Type, "MAPI", StringComparison.OrdinalIgnoreCase) Then
                Throw New ArgumentException("Unknown namespace type """ & Type & """.")
            End If
            GetNamespace = New [NameSpace]
        End Function

        ''' <summary>
        ''' Nothing: this Outlook shows no window.
        ''' </summary>
        Public Function ActiveWindow() As Object
            ActiveWindow = Nothing
        End Function

        ''' <summary>
        ''' Nothing to close: the store is written after every change.
        ''' </summary>
        Public Sub Quit()
        End Sub

    End Class

    Public Class [NameSpace]

        ''' <summary>
        ''' Logs on to a profile of the store. An empty name means the default profile. Raises for a
        ''' profile the store does not list; passwords are not checked.
        ''' </summary>
        Public Sub Logon(Optional ByVal Profile As Object = Nothing, Optional ByVal Password As Object = Nothing, Optional ByVal ShowDialog As Object = Nothing, Optional ByVal NewSession As Object = Nothing)
            If Len(Profile) = 0 Then Exit Sub
            If Not Has_Profile(CStr(Profile)) Then
                Throw New COMException("The profile """ & CStr(Profile) & """ is not set up.")
            End If
        End Sub

        ''' <summary>
        ''' The root folders of the stores.
        ''' </summary>
        Public ReadOnly Property Folders() As Folders
            Get
                Folders = New Folders(Store().DocumentElement)
            End Get
        End Property

        ''' <summary>
        ''' The folder with that EntryID in any store (the StoreID is not needed), or Nothing.
        ''' </summary>
        Public Function GetFolderFromID(ByVal EntryIDFolder As String, Optional ByVal EntryIDStore As Object = Nothing) As MAPIFolder
            Dim elmFolder As XmlElement

            elmFolder = Find_By_EntryID(EntryIDFolder, True)
            If elmFolder Is Nothing Then Return Nothing
            GetFolderFromID = New MAPIFolder(elmFolder)
        End Function

        ''' <summary>
        ''' The item with that EntryID, or Nothing. As in Outlook, without a StoreID only the default
        ''' store (the first) is searched.
        ''' </summary>
        Public Function GetItemFromID(ByVal EntryIDItem As String, Optional ByVal EntryIDStore As Object = Nothing) As Object
            Dim elmItem As XmlElement

            elmItem = Find_By_EntryID(EntryIDItem, False)
            If elmItem Is Nothing Then Return Nothing
            If Len(EntryIDStore) = 0 AndAlso DirectCast(elmItem.ParentNode, XmlElement).GetAttribute("StoreID") <> Store().DocumentElement("Folder").GetAttribute("StoreID") Then Return Nothing
            GetItemFromID = Read_Item(elmItem)
        End Function

        ''' <summary>
        ''' Lets the user pick a folder: the chosen folder, or Nothing on Cancel. When environment
        ''' variable OUTLOOK_PICKFOLDER is set no dialog is shown: "Cancel" gives Nothing, anything
        ''' else names the folder by its path ("Personal Folders\Contacts") or by its name alone (the
        ''' first folder so named). A value that names no folder raises.
        ''' </summary>
        Public Function PickFolder() As MAPIFolder
            Dim strPick As String
            Dim elmFolder As XmlElement

            strPick = Environment.GetEnvironmentVariable("OUTLOOK_PICKFOLDER")
            If Len(strPick) = 0 Then Return Pick_Folder_Dialog.Pick()
            If String.Equals(strPick, "Cancel", StringComparison.OrdinalIgnoreCase) Then Return Nothing
            For Each elmFolder In All_Folder_Elements()
                If String.Equals(Folder_Path(elmFolder), strPick, StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(elmFolder.GetAttribute("Name"), strPick, StringComparison.OrdinalIgnoreCase) Then
                    Return New MAPIFolder(elmFolder)
                End If
            Next
            Throw New ArgumentException("OUTLOOK_PICKFOLDER names no folder: " & strPick)
        End Function

    End Class

End Namespace
