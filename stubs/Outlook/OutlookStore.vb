' Part of the stand-in for Microsoft Outlook (a host program the converter drives through
' CreateObject("Outlook.Application")). This module is the message store: every folder and item of
' the process, kept in one XML file that is written after each change and read at first use.
'
' File: the path in environment variable OUTLOOK_STORE, else OutlookStore.xml in the user's local
' application data folder. Layout:
'   <OutlookStore>
'     <Profile Name="Outlook" />
'     <Folder Name="Personal Folders" EntryID="..." StoreID="..." DefaultMessageClass="IPM.Note">
'       <Folder Name="Contacts" EntryID="..." StoreID="..." DefaultMessageClass="IPM.Contact">
'         <ContactItem EntryID="..." LastModificationTime="2026-03-02T10:00:00.0000000+01:00">
'           <Property Name="FirstName" Value="Ann" />
'           <UserProperty Name="Region" Type="1" Value="North" />
'           <Attachment Source="/home/chris/Attachments/proposal.doc" />
'         </ContactItem>
'       </Folder>
'     </Folder>
'   </OutlookStore>
' A top-level Folder is the root folder of one store; all folders in it share its StoreID. An item
' element is named after its class and lists the properties that differ from a new item's.
Option Strict Off
Option Explicit On

Imports System.Xml

Namespace Outlook

    Friend Module OutlookStore

        Private docStore As XmlDocument
        Private strLoadedPath As String

        ''' <summary>
        ''' The file the store is kept in.
        ''' </summary>
        Friend Function Store_Path() As String
            Store_Path = Environment.GetEnvironmentVariable("OUTLOOK_STORE")
            If Len(Store_Path) = 0 Then
                Store_Path = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "OutlookStore.xml")
            End If
        End Function

        ''' <summary>
        ''' The store, read from its file at first use. A file that does not exist yet gets a new
        ''' store. When OUTLOOK_STORE names another file later in the process, that file is read.
        ''' </summary>
        Friend Function Store() As XmlDocument
            Dim strPath As String

            strPath = Store_Path()
            If docStore Is Nothing OrElse strPath <> strLoadedPath Then
                docStore = New XmlDocument
                strLoadedPath = strPath
                If IO.File.Exists(strPath) Then
                    Using xrReader As XmlReader = XmlReader.Create(strPath, New XmlReaderSettings With {.CheckCharacters = False})
                        docStore.Load(xrReader)
                    End Using
                Else
                    Create_New_Store()
                End If
            End If
            Store = docStore
        End Function

        ''' <summary>
        ''' Writes the whole store to its file. Called after every change.
        ''' </summary>
        Friend Sub Save_Store()
            Dim xwSettings As New XmlWriterSettings
            Dim strFolder As String

            xwSettings.Indent = True
            xwSettings.CheckCharacters = False
            strFolder = IO.Path.GetDirectoryName(IO.Path.GetFullPath(strLoadedPath))
            If Not IO.Directory.Exists(strFolder) Then IO.Directory.CreateDirectory(strFolder)
            Using xwWriter As XmlWriter = XmlWriter.Create(strLoadedPath, xwSettings)
                docStore.Save(xwWriter)
            End Using
        End Sub

        ''' <summary>
        ''' A new store: the profile "Outlook" and the store "Personal Folders" with its Contacts,
        ''' Calendar, Tasks and Inbox folders.
        ''' </summary>
        Private Sub Create_New_Store()
            Dim elmRoot As XmlElement
            Dim elmProfile As XmlElement

            docStore.AppendChild(docStore.CreateElement("OutlookStore"))
            elmProfile = docStore.CreateElement("Profile")
            elmProfile.SetAttribute("Name", "Outlook")
            docStore.DocumentElement.AppendChild(elmProfile)

            elmRoot = Add_Folder_Element(docStore.DocumentElement, "Personal Folders", "IPM.Note")
            Add_Folder_Element(elmRoot, "Contacts", "IPM.Contact")
            Add_Folder_Element(elmRoot, "Calendar", "IPM.Appointment")
            Add_Folder_Element(elmRoot, "Tasks", "IPM.Task")
            Add_Folder_Element(elmRoot, "Inbox", "IPM.Note")
            Save_Store()
        End Sub

        ''' <summary>
        ''' Adds a folder element under elmParent (a folder, or the document element for a new
        ''' store) with a new EntryID. It keeps the StoreID of its parent folder. The caller saves.
        ''' </summary>
        Friend Function Add_Folder_Element(ByVal elmParent As XmlElement, ByVal strName As String, ByVal strMessageClass As String) As XmlElement
            Dim elmFolder As XmlElement

            elmFolder = docStore.CreateElement("Folder")
            elmFolder.SetAttribute("Name", strName)
            elmFolder.SetAttribute("EntryID", New_ID())
            If elmParent.Name = "Folder" Then
                elmFolder.SetAttribute("StoreID", elmParent.GetAttribute("StoreID"))
            Else
                elmFolder.SetAttribute("StoreID", New_ID())
            End If
            elmFolder.SetAttribute("DefaultMessageClass", strMessageClass)
            elmParent.AppendChild(elmFolder)
            Add_Folder_Element = elmFolder
        End Function

        ''' <summary>
        ''' A new EntryID or StoreID: a GUID as 32 upper-case hex digits.
        ''' </summary>
        Friend Function New_ID() As String
            New_ID = Guid.NewGuid().ToString("N").ToUpperInvariant()
        End Function

        ''' <summary>
        ''' True when the store lists a profile of that name (upper and lower case alike).
        ''' </summary>
        Friend Function Has_Profile(ByVal strProfileName As String) As Boolean
            Dim elmProfile As XmlElement

            For Each elmProfile In Store().DocumentElement.SelectNodes("Profile")
                If String.Equals(elmProfile.GetAttribute("Name"), strProfileName, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Every folder of every store, each before its subfolders.
        ''' </summary>
        Friend Function All_Folder_Elements() As XmlNodeList
            All_Folder_Elements = Store().SelectNodes("//Folder")
        End Function

        ''' <summary>
        ''' The folder path shown by PickFolder: the names from the store's root folder down,
        ''' joined by "\", for example "Personal Folders\Contacts".
        ''' </summary>
        Friend Function Folder_Path(ByVal elmFolder As XmlElement) As String
            Folder_Path = elmFolder.GetAttribute("Name")
            Do While elmFolder.ParentNode.Name = "Folder"
                elmFolder = elmFolder.ParentNode
                Folder_Path = elmFolder.GetAttribute("Name") & "\" & Folder_Path
            Loop
        End Function

        ''' <summary>
        ''' The element with that EntryID, a folder when bolFolder is True and an item otherwise, or
        ''' Nothing.
        ''' </summary>
        Friend Function Find_By_EntryID(ByVal strEntryID As String, ByVal bolFolder As Boolean) As XmlElement
            Dim elmFound As XmlElement

            For Each elmFound In Store().SelectNodes("//*[@EntryID]")
                If (elmFound.Name = "Folder") = bolFolder AndAlso elmFound.GetAttribute("EntryID") = strEntryID Then Return elmFound
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Makes the item object (ContactItem ...) for an item element, named after its class.
        ''' </summary>
        Friend Function Read_Item(ByVal elmItem As XmlElement) As OutlookItem
            Dim objItem As OutlookItem

            objItem = Activator.CreateInstance(GetType(OutlookItem).Assembly.GetType("Outlook." & elmItem.Name), True)
            objItem.Load_From(elmItem)
            Read_Item = objItem
        End Function

    End Module

End Namespace
