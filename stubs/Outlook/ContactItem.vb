' Part of the stand-in for Microsoft Outlook (a host program the converter drives through
' CreateObject("Outlook.Application")). A contact item: the 98 contact fields the converter writes
' by name (Set_Outlook_Field, Clear_Outlook_Fields), its Body and attached files, kept in the store
' when it is saved.
Option Strict Off
Option Explicit On

Namespace Outlook

    ''' <summary>
    ''' A contact (Class 40, message class IPM.Contact). Text fields start as "", Anniversary and
    ''' Birthday as #1/1/4501#, which is Outlook's "no date", and Gender as 0 (unspecified; 1 female,
    ''' 2 male).
    ''' </summary>
    Public Class ContactItem
        Inherits OutlookItem

        Friend Sub New()
            MessageClass = "IPM.Contact"
        End Sub

        Public Overrides ReadOnly Property [Class]() As Integer
            Get
                [Class] = 40
            End Get
        End Property

        Public Property Account As String = ""
        Public Property Anniversary As Date = #1/1/4501#
        Public Property AssistantName As String = ""
        Public Property AssistantTelephoneNumber As String = ""

        ''' <summary>
        ''' The files attached to the contact, kept in the store when the item is saved.
        ''' </summary>
        Public ReadOnly Property Attachments() As Attachments
            Get
                Attachments = colAttachments
            End Get
        End Property

        Public Property Birthday As Date = #1/1/4501#
        Public Property Body As String = ""
        Public Property Business2TelephoneNumber As String = ""
        Public Property BusinessAddress As String = ""
        Public Property BusinessAddressCity As String = ""
        Public Property BusinessAddressCountry As String = ""
        Public Property BusinessAddressPostalCode As String = ""
        Public Property BusinessAddressPostOfficeBox As String = ""
        Public Property BusinessAddressState As String = ""
        Public Property BusinessAddressStreet As String = ""
        Public Property BusinessFaxNumber As String = ""
        Public Property BusinessHomePage As String = ""
        Public Property BusinessTelephoneNumber As String = ""
        Public Property CallbackTelephoneNumber As String = ""
        Public Property CarTelephoneNumber As String = ""
        Public Property Categories As String = ""
        Public Property Children As String = ""
        Public Property Companies As String = ""
        Public Property CompanyMainTelephoneNumber As String = ""
        Public Property CompanyName As String = ""
        Public Property ComputerNetworkName As String = ""
        Public Property CustomerID As String = ""
        Public Property Department As String = ""
        Public Property Email1Address As String = ""
        Public Property Email1AddressType As String = ""
        Public Property Email2Address As String = ""
        Public Property Email2AddressType As String = ""
        Public Property Email3Address As String = ""
        Public Property Email3AddressType As String = ""
        Public Property FileAs As String = ""
        ''' <summary>
        ''' Setting FirstName, MiddleName or LastName directly leaves FullName as it was in this
        ''' stub, whereas in Outlook FullName follows the name parts.
        ''' </summary>
        Public Property FirstName As String = ""
        Public Property FTPSite As String = ""
        Private strFullName As String = ""

        ''' <summary>
        ''' Setting the full name splits it as Outlook does: the first word becomes FirstName, the
        ''' last word LastName and any words between them MiddleName.
        ''' </summary>
        Public Property FullName As String
            Get
                FullName = strFullName
            End Get
            Set(ByVal Value As String)
                Dim strWords() As String

                strFullName = If(Value, "")
                ' Only spaces split the name here, so a title such as "Dr." or a suffix such as
                ' "Jr." stays in FirstName or LastName, and a form like "Smith, Ann" keeps its
                ' order; Outlook itself parses these into Title, Suffix and the right name parts.
                strWords = strFullName.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                FirstName = If(strWords.Length > 0, strWords(0), "")
                LastName = If(strWords.Length > 1, strWords(strWords.Length - 1), "")
                MiddleName = If(strWords.Length > 2, String.Join(" ", strWords, 1, strWords.Length - 2), "")
            End Set
        End Property
        Public Property Gender As Integer
        Public Property GovernmentIDNumber As String = ""
        Public Property Hobby As String = ""
        Public Property Home2TelephoneNumber As String = ""
        Public Property HomeAddressCity As String = ""
        Public Property HomeAddressCountry As String = ""
        Public Property HomeAddressPostalCode As String = ""
        Public Property HomeAddressPostOfficeBox As String = ""
        Public Property HomeAddressState As String = ""
        Public Property HomeAddressStreet As String = ""
        Public Property HomeFaxNumber As String = ""
        Public Property HomeTelephoneNumber As String = ""
        Public Property IMAddress As String = ""
        Public Property Initials As String = ""
        Public Property InternetFreeBusyAddress As String = ""
        Public Property ISDNNumber As String = ""
        Public Property JobTitle As String = ""
        Public Property Journal As Boolean
        Public Property Language As String = ""
        Public Property LastName As String = ""
        Public Property MailingAddress As String = ""
        Public Property MailingAddressCity As String = ""
        Public Property MailingAddressCountry As String = ""
        Public Property MailingAddressPostalCode As String = ""
        Public Property MailingAddressPostOfficeBox As String = ""
        Public Property MailingAddressState As String = ""
        Public Property MailingAddressStreet As String = ""
        Public Property ManagerName As String = ""
        Public Property MiddleName As String = ""
        Public Property Mileage As String = ""
        Public Property MobileTelephoneNumber As String = ""
        Public Property NetMeetingAlias As String = ""
        Public Property NetMeetingServer As String = ""
        Public Property NickName As String = ""
        Public Property OfficeLocation As String = ""
        Public Property OrganizationalIDNumber As String = ""
        Public Property OtherAddress As String = ""
        Public Property OtherAddressCity As String = ""
        Public Property OtherAddressCountry As String = ""
        Public Property OtherAddressPostalCode As String = ""
        Public Property OtherAddressPostOfficeBox As String = ""
        Public Property OtherAddressState As String = ""
        Public Property OtherAddressStreet As String = ""
        Public Property OtherFaxNumber As String = ""
        Public Property OtherTelephoneNumber As String = ""
        Public Property PagerNumber As String = ""
        Public Property PersonalHomePage As String = ""
        Public Property PrimaryTelephoneNumber As String = ""
        Public Property Profession As String = ""
        Public Property RadioTelephoneNumber As String = ""
        Public Property ReferredBy As String = ""
        Public Property Spouse As String = ""
        Public Property Subject As String = ""
        Public Property Suffix As String = ""
        Public Property TelexNumber As String = ""
        Public Property Title As String = ""
        Public Property TTYTDDTelephoneNumber As String = ""
        Public Property User1 As String = ""
        Public Property User2 As String = ""
        Public Property User3 As String = ""
        Public Property User4 As String = ""
        Public Property WebPage As String = ""

    End Class

End Namespace
