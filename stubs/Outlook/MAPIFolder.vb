' Part of the stand-in for Microsoft Outlook (a host program the converter drives through
' CreateObject("Outlook.Application")). A folder of the store, its subfolders and its items; each
' object reads its element in the store, so what it shows is always the store as it is now.
Option Strict Off
Option Explicit On

Imports System.Xml

Namespace Outlook

    Public Class MAPIFolder

        Friend elmFolder As XmlElement

        Friend Sub New(ByVal elmStored As XmlElement)
            elmFolder = elmStored
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Name = elmFolder.GetAttribute("Name")
            End Get
        End Property

        Public ReadOnly Property EntryID() As String
            Get
                EntryID = elmFolder.GetAttribute("EntryID")
            End Get
        End Property

        ''' <summary>
        ''' The same for every folder of one store.
        ''' </summary>
        Public ReadOnly Property StoreID() As String
            Get
                StoreID = elmFolder.GetAttribute("StoreID")
            End Get
        End Property

        ''' <summary>
        ''' The kind of item the folder holds: IPM.Contact, IPM.Appointment, IPM.Task or IPM.Note.
        ''' </summary>
        Public ReadOnly Property DefaultMessageClass() As String
            Get
                DefaultMessageClass = elmFolder.GetAttribute("DefaultMessageClass")
            End Get
        End Property

        Public ReadOnly Property Folders() As Folders
            Get
                Folders = New Folders(elmFolder)
            End Get
        End Property

        Public ReadOnly Property Items() As Items
            Get
                Items = New Items(elmFolder)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The subfolders of a folder, or the root folders of the stores (NameSpace.Folders).
    ''' </summary>
    Public Class Folders

        Private elmParent As XmlElement

        Friend Sub New(ByVal elmStored As XmlElement)
            elmParent = elmStored
        End Sub

        ''' <summary>
        ''' The subfolder of that name (upper and lower case alike). Raises when there is none.
        ''' </summary>
        Public Function Item(ByVal Name As String) As MAPIFolder
            Dim elmFolder As XmlElement

            For Each elmFolder In elmParent.SelectNodes("Folder")
                If String.Equals(elmFolder.GetAttribute("Name"), Name, StringComparison.OrdinalIgnoreCase) Then Return New MAPIFolder(elmFolder)
            Next
            Throw New ArgumentException("The folder """ & Name & """ was not found.")
        End Function

        ''' <summary>
        ''' Creates a subfolder and saves the store. Type is an Outlook default folder type: 10
        ''' contacts, 9 calendar, 13 tasks, 6 inbox; left out, the new folder holds what its parent
        ''' holds. Raises when a subfolder of that name exists.
        ''' </summary>
        Public Function Add(ByVal Name As String, Optional ByVal Type As Object = Nothing) As MAPIFolder
            Dim strMessageClass As String
            Dim elmFolder As XmlElement

            If Type Is Nothing Then
                strMessageClass = elmParent.GetAttribute("DefaultMessageClass")
            Else
                Select Case CInt(Type)
                    Case 10
                        strMessageClass = "IPM.Contact"
                    Case 9
                        strMessageClass = "IPM.Appointment"
                    Case 13
                        strMessageClass = "IPM.Task"
                    Case 6
                        strMessageClass = "IPM.Note"
                    Case Else
                        Throw New ArgumentException("Folder type " & CStr(Type) & " is not supported.")
                End Select
            End If
            For Each elmFolder In elmParent.SelectNodes("Folder")
                If String.Equals(elmFolder.GetAttribute("Name"), Name, StringComparison.OrdinalIgnoreCase) Then
                    Throw New ArgumentException("A folder named """ & Name & """ already exists.")
                End If
            Next
            elmFolder = Add_Folder_Element(elmParent, Name, strMessageClass)
            Save_Store()
            Add = New MAPIFolder(elmFolder)
        End Function

    End Class

    ''' <summary>
    ''' The items of a folder, numbered from 1.
    ''' </summary>
    Public Class Items

        Private elmFolder As XmlElement

        Friend Sub New(ByVal elmStored As XmlElement)
            elmFolder = elmStored
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Count = Item_Elements().Count
            End Get
        End Property

        Public Function Item(ByVal Index As Integer) As Object
            If Index < 1 OrElse Index > Item_Elements().Count Then
                Throw New IndexOutOfRangeException("Item " & CStr(Index) & " is not in the folder.")
            End If
            Item = Read_Item(Item_Elements()(Index - 1))
        End Function

        ''' <summary>
        ''' A new item of the kind the folder holds: an appointment in a calendar (IPM.Appointment),
        ''' a task in a task folder (IPM.Task), else a contact. It enters the folder, and gets its
        ''' EntryID, at its first Save. An ItemType given as text is the message class of a custom
        ''' form ("IPM.Contact.Customer"); item type numbers are not looked at.
        ''' </summary>
        Public Function Add(Optional ByVal ItemType As Object = Nothing) As Object
            Dim objItem As OutlookItem

            Select Case elmFolder.GetAttribute("DefaultMessageClass")
                Case "IPM.Appointment"
                    objItem = New AppointmentItem
                Case "IPM.Task"
                    objItem = New TaskItem
                Case Else
                    objItem = New ContactItem
            End Select
            objItem.elmFolder = elmFolder
            If TypeOf ItemType Is String Then objItem.MessageClass = ItemType
            Add = objItem
        End Function

        Private Function Item_Elements() As XmlNodeList
            Item_Elements = elmFolder.SelectNodes("*[not(self::Folder)]")
        End Function

    End Class

End Namespace
