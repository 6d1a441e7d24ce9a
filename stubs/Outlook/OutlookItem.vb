' Part of the stand-in for Microsoft Outlook (a host program the converter drives through
' CreateObject("Outlook.Application")). What every item has: EntryID, MessageClass, user
' properties, Save and Delete. An item's public read/write properties, user properties and attached
' files are what the store keeps.
Option Strict Off
Option Explicit On

Imports System.Globalization
Imports System.Xml

Namespace Outlook

    Public MustInherit Class OutlookItem

        ' The item's element in the store, Nothing until the first Save; and the folder it is in.
        Private elmItem As XmlElement
        Friend elmFolder As XmlElement
        Private strEntryID As String = ""
        Private dtLastModificationTime As Date = Now
        Private colUserProperties As New UserProperties
        Friend colAttachments As New Attachments

        ''' <summary>
        ''' The Outlook object class of the item, for example 40 for a contact.
        ''' </summary>
        Public MustOverride ReadOnly Property [Class]() As Integer

        Public Property MessageClass As String

        ''' <summary>
        ''' "" until the item is first saved; from then on the same on every later run.
        ''' </summary>
        Public ReadOnly Property EntryID() As String
            Get
                EntryID = strEntryID
            End Get
        End Property

        ''' <summary>
        ''' When the item was last saved; an item never saved has the time it was made.
        ''' </summary>
        Public ReadOnly Property LastModificationTime() As Date
            Get
                LastModificationTime = dtLastModificationTime
            End Get
        End Property

        Public ReadOnly Property UserProperties() As UserProperties
            Get
                UserProperties = colUserProperties
            End Get
        End Property

        ''' <summary>
        ''' Writes the item to its folder in the store and the store to its file. The first Save
        ''' gives the item its EntryID; every Save sets LastModificationTime.
        ''' </summary>
        Public Sub Save()
            Dim objNewItem As Object
            Dim objValue As Object
            Dim prop As Reflection.PropertyInfo
            Dim elmValue As XmlElement
            Dim objUserProperty As UserProperty

            If elmItem Is Nothing Then
                strEntryID = New_ID()
                elmItem = elmFolder.OwnerDocument.CreateElement(Me.GetType().Name)
                elmItem.SetAttribute("EntryID", strEntryID)
                elmFolder.AppendChild(elmItem)
            End If
            elmItem.IsEmpty = True
            dtLastModificationTime = Now
            elmItem.SetAttribute("LastModificationTime", dtLastModificationTime.ToString("o", CultureInfo.InvariantCulture))

            ' Only values that differ from a new item's are written.
            objNewItem = Activator.CreateInstance(Me.GetType(), True)
            For Each prop In Stored_Properties()
                objValue = prop.GetValue(Me, Nothing)
                If Not Object.Equals(objValue, prop.GetValue(objNewItem, Nothing)) Then
                    elmValue = elmItem.OwnerDocument.CreateElement("Property")
                    elmValue.SetAttribute("Name", prop.Name)
                    elmValue.SetAttribute("Value", Convert.ToString(objValue, CultureInfo.InvariantCulture))
                    elmItem.AppendChild(elmValue)
                End If
            Next
            For Each objUserProperty In colUserProperties.lstProperties
                elmValue = elmItem.OwnerDocument.CreateElement("UserProperty")
                elmValue.SetAttribute("Name", objUserProperty.Name)
                elmValue.SetAttribute("Type", CStr(objUserProperty.Type))
                If Not objUserProperty.Value Is Nothing Then
                    elmValue.SetAttribute("ValueType", objUserProperty.Value.GetType().FullName)
                    elmValue.SetAttribute("Value", Convert.ToString(objUserProperty.Value, CultureInfo.InvariantCulture))
                End If
                elmItem.AppendChild(elmValue)
            Next
            For Each strSource As String In colAttachments.lstSources
                elmValue = elmItem.OwnerDocument.CreateElement("Attachment")
                elmValue.SetAttribute("Source", strSource)
                elmItem.AppendChild(elmValue)
            Next
            Save_Store()
        End Sub

        ''' <summary>
        ''' Removes the item from its folder and from the store file. An item never saved is not in
        ''' the store, so nothing changes.
        ''' </summary>
        Public Sub Delete()
            If elmItem Is Nothing Then Exit Sub
            If Not elmItem.ParentNode Is Nothing Then elmItem.ParentNode.RemoveChild(elmItem)
            elmItem = Nothing
            Save_Store()
        End Sub

        ''' <summary>
        ''' Sets the item from its element in the store (see Save).
        ''' </summary>
        Friend Sub Load_From(ByVal elmStored As XmlElement)
            Dim elmValue As XmlElement
            Dim prop As Reflection.PropertyInfo
            Dim objUserProperty As UserProperty

            elmItem = elmStored
            elmFolder = elmStored.ParentNode
            strEntryID = elmStored.GetAttribute("EntryID")
            If elmStored.HasAttribute("LastModificationTime") Then
                dtLastModificationTime = Date.Parse(elmStored.GetAttribute("LastModificationTime"), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind)
            End If
            For Each elmValue In elmStored.SelectNodes("Property")
                prop = Me.GetType().GetProperty(elmValue.GetAttribute("Name"))
                If Not prop Is Nothing AndAlso prop.CanWrite Then
                    prop.SetValue(Me, Convert.ChangeType(elmValue.GetAttribute("Value"), prop.PropertyType, CultureInfo.InvariantCulture), Nothing)
                End If
            Next
            For Each elmValue In elmStored.SelectNodes("UserProperty")
                objUserProperty = colUserProperties.Add(elmValue.GetAttribute("Name"), CInt(elmValue.GetAttribute("Type")))
                If elmValue.HasAttribute("ValueType") Then
                    objUserProperty.Value = Convert.ChangeType(elmValue.GetAttribute("Value"), Type.GetType(elmValue.GetAttribute("ValueType")), CultureInfo.InvariantCulture)
                End If
            Next
            For Each elmValue In elmStored.SelectNodes("Attachment")
                colAttachments.lstSources.Add(elmValue.GetAttribute("Source"))
            Next
        End Sub

        ''' <summary>
        ''' The public properties the store keeps: those that can be read and written.
        ''' </summary>
        Private Function Stored_Properties() As List(Of Reflection.PropertyInfo)
            Dim prop As Reflection.PropertyInfo

            Stored_Properties = New List(Of Reflection.PropertyInfo)
            For Each prop In Me.GetType().GetProperties()
                If prop.CanRead AndAlso prop.CanWrite AndAlso prop.GetIndexParameters().Length = 0 Then Stored_Properties.Add(prop)
            Next
        End Function

    End Class

    ''' <summary>
    ''' The user-defined fields of an item, numbered from 1.
    ''' </summary>
    Public Class UserProperties

        Friend lstProperties As New List(Of UserProperty)

        Public ReadOnly Property Count() As Integer
            Get
                Count = lstProperties.Count
            End Get
        End Property

        Public Function Item(ByVal Index As Integer) As UserProperty
            Item = lstProperties(Index - 1)
        End Function

        Public Sub Remove(ByVal Index As Integer)
            lstProperties.RemoveAt(Index - 1)
        End Sub

        ''' <summary>
        ''' Adds a field of the Outlook type code given (1 text, 3 number, 5 date, 6 yes/no ...) with
        ''' no value yet. It is kept when the item is saved.
        ''' </summary>
        Public Function Add(ByVal Name As String, ByVal Type As Integer, Optional ByVal AddToFolderFields As Object = Nothing) As UserProperty
            Add = New UserProperty(Name, Type)
            lstProperties.Add(Add)
        End Function

    End Class

    Public Class UserProperty

        Private strName As String
        Private iType As Integer

        Friend Sub New(ByVal Name As String, ByVal Type As Integer)
            strName = Name
            iType = Type
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Name = strName
            End Get
        End Property

        Public ReadOnly Property Type() As Integer
            Get
                Type = iType
            End Get
        End Property

        Public Property Value As Object

    End Class

End Namespace
