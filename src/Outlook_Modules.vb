' Connects to Outlook through COM automation and keeps the application and its MAPI namespace in
' shared globals, gOutlookApplication and gOutlookNamespace. The rest of the module works through
' those globals. Start_Outlook must succeed before Clean_Items_From_Outlook_Folder runs, because
' that routine resolves folders through gOutlookNamespace. Stop_Outlook shuts down whatever
' instance is still running. Set_Outlook_Field and Is_Outlook_Standard_Field accept the same list
' of contact property names, so the check can gate the write.
' Setup_Global_Array_Of_Fields_To_Convert fills the shared field-mapping array from a recordset,
' and most routines report failures with MsgBox instead of raising them.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Outlook objects are typed As Object throughout and reached by late binding, which Option Strict
''' Off permits. A misspelled property or method name is therefore not caught at compile time and
''' only fails when that line runs, where the routine's On Error setting decides what happens next.
''' </summary>
Module Outlook_Modules

    ''' <summary>
    ''' Returns True only when an application object and a MAPI namespace are held. When this call
    ''' created the instance and a profile name was given, the Logon must also have raised no error.
    ''' On a False return, gOutlookApplication is Nothing in the startup-failure and logon-failure
    ''' paths.
    ''' </summary>
    Public Function Start_Outlook(ByVal strProfileName As String, ByVal strProfilePassword As String) As Boolean
        ' This routine Start the Outlook Application
        On Error Resume Next
        Dim bOutlook_Already_Running As Boolean
        Dim iCount As Integer
        iCount = 0
        On Error Resume Next
        ' GetObject with an empty path attaches to an already running instance. If it fails under
        ' Resume Next, the assignment does not happen and the global keeps its old value, so the
        ' Nothing test below detects "not running" only when the global was Nothing on entry.
        gOutlookApplication = VB.GetObject(, "Outlook.Application")
        If gOutlookApplication Is Nothing Then
            Err.Clear()
            ' Only reached when no running instance was found. The flag records whether Outlook
            ' was already running; only an instance this call created gets a logon.
            gOutlookApplication = VB.CreateObject("Outlook.Application")
            bOutlook_Already_Running = False
        Else
            bOutlook_Already_Running = True
        End If
        ' Still Nothing here means both attaching and creating failed. Err.Description then comes
        ' from the CreateObject attempt, because the attach error was cleared just before it.
        If gOutlookApplication Is Nothing Then
            MsgBox("Failed Startup of Outlook Application. Exiting..." & vbCrLf & "Error: " & Err.Description)
            Start_Outlook = False
            Exit Function
        End If

        ' This namespace is what Clean_Items_From_Outlook_Folder later uses to look up folders by
        ' entry and store ID.
        gOutlookNamespace = gOutlookApplication.GetNamespace("MAPI")
        If gOutlookNamespace Is Nothing Then
            Err.Clear()
            Resume Next

            MsgBox("Failed to Obtain Outlook Namespace. Exiting...")
            Start_Outlook = False
            Exit Function
        Else
            ' Clearing Err here is what lets the check after Logon reflect only the Logon call and
            ' not an earlier suppressed error.
            Err.Clear()
        End If
        ' Logon is skipped when attaching to a running instance, or when the profile name is
        ' Nothing or empty. In those cases the function returns True without any logon.
        If Not bOutlook_Already_Running Then
            If Not strProfileName Is Nothing Then
                If strProfileName.Length > 0 Then
                    ' The arguments are profile name, password, no logon dialog (False) and no new
                    ' session (False).
                    gOutlookNamespace.Logon(strProfileName, strProfilePassword, False, False)

                    If Err.Number <> 0 Then
                        MsgBox("Error on logon to profile: " & strProfileName & " " & vbCrLf & Err.Description)
                        Err.Clear()
                        ' On a failed logon, the instance this call started is shut down and
                        ' released before returning False, so the next call starts a new one.
                        gOutlookApplication.Quit()
                        gOutlookApplication = Nothing
                        Start_Outlook = False
                        Exit Function
                    End If
                End If
            End If
        End If
        Start_Outlook = True
    End Function

    ''' <summary>
    ''' Repeatedly finds a running Outlook instance and quits it until none is found. Returns True
    ''' once GetObject finds nothing, or False after too many attempts.
    ''' </summary>
    Public Function Stop_Outlook() As Boolean

        Dim oMAPIUtilities As Object
        Dim iCount As Integer
        On Error Resume Next
        iCount = 0
        ' The loop has no condition of its own and ends only through one of the two Exit Function
        ' paths.
        Do While True
            ' A failed GetObject leaves the variable unchanged under Resume Next. Setting it to
            ' Nothing after each Quit is therefore what lets this check see "no instance" on the
            ' following pass.
            gOutlookApplication = VB.GetObject(, "Outlook.Application")
            If gOutlookApplication Is Nothing Then
                Stop_Outlook = True
                Exit Function
            Else
                ' A helper object is created by ProgID on every pass, and its Cleanup is called
                ' before Quit. If creation fails, Resume Next lets Quit still run.
                oMAPIUtilities = VB.CreateObject("eSuite341.eSuite34MAPIUtils")
                oMAPIUtilities.Cleanup()
                gOutlookApplication.Quit()
                gOutlookApplication = Nothing
                Database_Access_Routines.Pause_Time(3)
            End If
            iCount = iCount + 1
            ' The count rises once per Quit attempt. After the eleventh Quit, iCount is 11 and
            ' exceeds 10, so the routine gives up without checking again whether that last Quit
            ' worked.
            If iCount > 10 Then
                MsgBox("Failed to close running Outlook processes. Close all Outlook Processes and start again.")
                Stop_Outlook = False
                Exit Function
            End If
        Loop
    End Function

    ''' <summary>
    ''' Shows a message and returns True when the error number is non-zero; returns False silently
    ''' when it is 0. All four arguments are late-bound Objects, so numbers and strings are both
    ''' accepted and joined with &amp;.
    ''' </summary>
    Public Function Print_Error(ByRef iError_Number As Object, ByRef Error_Description As Object, ByRef Calling_Routine As Object, ByRef Calling_Error As Object) As Boolean

        If iError_Number = 0 Then
            Print_Error = False
            Exit Function
        Else
            ' For routine "Load", context "open table", description "Not found" and number 5, the
            ' text reads "Error on Load. ", then "OPEN TABLE" on the next line, then " . Error:
            ' Not found Error Number: 5".
            MsgBox("Error on " & Calling_Routine & ". " & vbCrLf & UCase(Calling_Error) & vbCrLf & " . Error: " & Error_Description & " Error Number: " & iError_Number)
            ' This resets the global Err object whatever values were passed in, so a caller
            ' checking Err afterwards sees no error.
            Err.Clear()
            Print_Error = True
        End If
    End Function
    ''' <summary>
    ''' Returns the text between the iItem_Number-th "-:::-" delimiter and the next one, or up to
    ''' the end of the string. It returns "" when there are fewer delimiters than requested. Text
    ''' before the first delimiter is never returned.
    ''' </summary>
    Public Function Get_Item_From_Coded_String(ByVal strNodeString As String, ByVal iItem_Number As Integer) As String
        On Error GoTo L1
        Dim iItem As Integer
        Dim Second_Found_at As Integer

        iItem = 0
        ' The loop body runs at least once, so item numbers 0 or below behave like 1. iItem_Number
        ' is ByVal, so counting it down does not affect the caller.
        Do
            ' For "A-:::-B-:::-C" with item 2, the first pass finds position 2 and the second
            ' finds position 8; the count then reaches 0 and the loop stops.
            iItem = InStr(iItem + 1, strNodeString, "-:::-")
            iItem_Number = iItem_Number - 1
        Loop While iItem_Number > 0 And iItem <> 0

        ' This looks for the delimiter that ends the item. When iItem is 0 it searches from the
        ' start, but that result is discarded by the next test.
        Second_Found_at = InStr(iItem + 1, strNodeString, "-:::-")
        If iItem = 0 Then
            Get_Item_From_Coded_String = ""
            Exit Function
        End If
        ' With no closing delimiter, the item runs to the end of the string. In the item-2
        ' example, Second_Found_at becomes Len + 1 = 14.
        If Second_Found_at = 0 Then Second_Found_at = Len(strNodeString) + 1

        ' The item starts 5 characters after its delimiter, the delimiter's length. For item 2
        ' this is Mid(s, 13, 14 - 8 - 5) = "C"; for item 1 it is Mid(s, 7, 8 - 2 - 5) = "B".
        Get_Item_From_Coded_String = Mid(strNodeString, iItem + 5, Second_Found_at - iItem - 5)
L0:
        Exit Function
L1:

        ' Errors are reported and the function returns its default, an empty result, through L0.
        MsgBox("Error: " & Err.Description)
        Resume L0
    End Function
    ''' <summary>
    ''' Blanks a fixed set of standard text properties on a contact item and then removes all of its
    ''' user-defined properties. Date and numeric properties such as Birthday, Anniversary and
    ''' Gender are not touched here.
    ''' </summary>
    Public Sub Clear_Outlook_Fields(ByRef OutlookContactItem As Object)
        On Error GoTo L1
        Dim strError As String
        Dim iCount As Integer
        Dim Collection As Object
        ' Any failing assignment jumps straight to L1. Properties after the failing one keep their
        ' values, and the user properties are not removed.
        OutlookContactItem.Account = ""
        OutlookContactItem.AssistantName = ""
        OutlookContactItem.AssistantTelephoneNumber = ""
        OutlookContactItem.Business2TelephoneNumber = ""
        OutlookContactItem.BusinessAddress = ""
        OutlookContactItem.BusinessAddressCity = ""
        OutlookContactItem.BusinessAddressCountry = ""
        OutlookContactItem.BusinessAddressPostalCode = ""
        OutlookContactItem.BusinessAddressPostOfficeBox = ""
        OutlookContactItem.BusinessAddressState = ""
        OutlookContactItem.BusinessAddressStreet = ""
        OutlookContactItem.BusinessFaxNumber = ""
        OutlookContactItem.BusinessHomePage = ""
        OutlookContactItem.BusinessTelephoneNumber = ""
        OutlookContactItem.Business2TelephoneNumber = ""
        OutlookContactItem.CallbackTelephoneNumber = ""
        OutlookContactItem.CarTelephoneNumber = ""
        OutlookContactItem.Categories = ""
        OutlookContactItem.Children = ""
        OutlookContactItem.Companies = ""
        OutlookContactItem.CompanyMainTelephoneNumber = ""
        OutlookContactItem.CompanyName = ""
        OutlookContactItem.ComputerNetworkName = ""
        OutlookContactItem.CustomerID = ""
        OutlookContactItem.Department = ""
        OutlookContactItem.Email1Address = ""
        OutlookContactItem.Email1AddressType = ""
        OutlookContactItem.Email2Address = ""
        OutlookContactItem.Email2AddressType = ""
        OutlookContactItem.Email3Address = ""
        OutlookContactItem.Email3AddressType = ""
        OutlookContactItem.FileAs = ""
        OutlookContactItem.FirstName = ""
        OutlookContactItem.FTPSite = ""
        OutlookContactItem.FullName = ""
        OutlookContactItem.GovernmentIDNumber = ""
        OutlookContactItem.Hobby = ""
        OutlookContactItem.Home2TelephoneNumber = ""
        OutlookContactItem.HomeAddressStreet = ""
        OutlookContactItem.HomeAddressCity = ""
        OutlookContactItem.HomeAddressCountry = ""
        OutlookContactItem.HomeAddressPostalCode = ""
        OutlookContactItem.HomeAddressPostOfficeBox = ""
        OutlookContactItem.HomeAddressState = ""
        OutlookContactItem.HomeAddressStreet = ""
        OutlookContactItem.HomeFaxNumber = ""
        OutlookContactItem.HomeTelephoneNumber = ""
        OutlookContactItem.Initials = ""
        OutlookContactItem.InternetFreeBusyAddress = ""
        OutlookContactItem.ISDNNumber = ""
        OutlookContactItem.IMAddress = ""
        OutlookContactItem.JobTitle = ""
        OutlookContactItem.Language = ""
        OutlookContactItem.LastName = ""
        OutlookContactItem.MailingAddress = ""
        OutlookContactItem.MailingAddressCity = ""
        OutlookContactItem.MailingAddressCountry = ""
        OutlookContactItem.MailingAddressPostalCode = ""
        OutlookContactItem.MailingAddressPostOfficeBox = ""
        OutlookContactItem.MailingAddressState = ""
        OutlookContactItem.MailingAddressStreet = ""
        OutlookContactItem.ManagerName = ""
        OutlookContactItem.MiddleName = ""
        OutlookContactItem.Mileage = ""
        OutlookContactItem.MobileTelephoneNumber = ""
        OutlookContactItem.NetMeetingAlias = ""
        OutlookContactItem.NetMeetingServer = ""
        OutlookContactItem.NickName = ""
        OutlookContactItem.OfficeLocation = ""
        OutlookContactItem.OrganizationalIDNumber = ""
        OutlookContactItem.OtherAddress = ""
        OutlookContactItem.OtherAddressCity = ""
        OutlookContactItem.OtherAddressCountry = ""
        OutlookContactItem.OtherAddressPostalCode = ""
        OutlookContactItem.OtherAddressPostOfficeBox = ""
        OutlookContactItem.OtherAddressState = ""
        OutlookContactItem.OtherAddressStreet = ""
        OutlookContactItem.OtherTelephoneNumber = ""
        OutlookContactItem.OtherFaxNumber = ""
        OutlookContactItem.PagerNumber = ""
        OutlookContactItem.PersonalHomePage = ""
        OutlookContactItem.PrimaryTelephoneNumber = ""
        OutlookContactItem.Profession = ""
        OutlookContactItem.RadioTelephoneNumber = ""
        OutlookContactItem.ReferredBy = ""
        OutlookContactItem.Spouse = ""
        OutlookContactItem.Subject = ""
        OutlookContactItem.Suffix = ""
        OutlookContactItem.TelexNumber = ""
        OutlookContactItem.Title = ""
        OutlookContactItem.TTYTDDTelephoneNumber = ""
        OutlookContactItem.User1 = ""
        OutlookContactItem.User2 = ""
        OutlookContactItem.User3 = ""
        OutlookContactItem.User4 = ""
        OutlookContactItem.WebPage = ""

        ' UserProperties holds the custom fields on the item; the removal loop below empties them.
        Collection = OutlookContactItem.UserProperties

        ' The loop bound is read once at loop entry. With 3 user properties, Remove(1) runs three
        ' times, each time removing whatever is currently first, which leaves the collection
        ' empty.
        For iCount = 1 To Collection.Count
            Collection.Remove(1)
        Next
L0:
        Exit Sub
L1:
        MsgBox("Error " & strError & " " & Err.Description)
        Resume L0
    End Sub
    ''' <summary>
    ''' Writes one value to the contact property named by strOutlookField. Names without a Case show
    ''' a message and change nothing. Any error raised while assigning is dropped silently through
    ''' L1.
    ''' </summary>
    Public Sub Set_Outlook_Field(ByRef strOutlookField As Object, ByRef strFieldValue As Object, ByRef OutlookContactItem As Object)
        On Error GoTo L1
        ' The name is late-bound and compared against each Case string in turn. The first matching
        ' Case wins, so a name listed twice only ever reaches its first branch.
        Select Case strOutlookField
            Case "Account"
                OutlookContactItem.Account = strFieldValue
            Case "Anniversary"
                ' A value that is not a recognisable date is skipped without a message, leaving
                ' the existing Anniversary unchanged.
                If IsDate(strFieldValue) Then
                    OutlookContactItem.Anniversary = CDate(strFieldValue)
                End If
            Case "AssistantName"
                OutlookContactItem.AssistantName = strFieldValue
            Case "AssistantTelephoneNumber"
                OutlookContactItem.AssistantTelephoneNumber = strFieldValue
            Case "Birthday"
                ' Birthday gets the same IsDate guard but is converted with Convert.ToDateTime
                ' rather than CDate.
                If IsDate(strFieldValue) Then
                    OutlookContactItem.Birthday = Convert.ToDateTime(strFieldValue)
                End If
            Case "Business2TelephoneNumber"
                OutlookContactItem.Business2TelephoneNumber = strFieldValue
            Case "BusinessAddress"
                OutlookContactItem.BusinessAddress = strFieldValue
            Case "BusinessAddressCity"
                OutlookContactItem.BusinessAddressCity = strFieldValue
            Case "BusinessAddressCountry"
                OutlookContactItem.BusinessAddressCountry = strFieldValue
            Case "BusinessAddressPostalCode"
                OutlookContactItem.BusinessAddressPostalCode = strFieldValue
            Case "BusinessAddressPostOfficeBox"
                OutlookContactItem.BusinessAddressPostOfficeBox = strFieldValue
            Case "BusinessAddressState"
                OutlookContactItem.BusinessAddressState = strFieldValue
            Case "BusinessAddressStreet"
                OutlookContactItem.BusinessAddressStreet = strFieldValue
            Case "BusinessFaxNumber"
                OutlookContactItem.BusinessFaxNumber = strFieldValue
            Case "BusinessHomePage"
                OutlookContactItem.BusinessHomePage = strFieldValue
            Case "BusinessTelephoneNumber"
                OutlookContactItem.BusinessTelephoneNumber = strFieldValue
            Case "Business2TelephoneNumber"
                OutlookContactItem.Business2TelephoneNumber = strFieldValue
            Case "CallbackTelephoneNumber"
                OutlookContactItem.CallbackTelephoneNumber = strFieldValue
            Case "CarTelephoneNumber"
                OutlookContactItem.CarTelephoneNumber = strFieldValue
            Case "Categories"
                OutlookContactItem.Categories = strFieldValue
            Case "Children"
                OutlookContactItem.Children = strFieldValue
            Case "Companies"
                OutlookContactItem.Companies = strFieldValue
            Case "CompanyMainTelephoneNumber"
                OutlookContactItem.CompanyMainTelephoneNumber = strFieldValue
            Case "CompanyName"
                OutlookContactItem.CompanyName = strFieldValue
            Case "ComputerNetworkName"
                OutlookContactItem.ComputerNetworkName = strFieldValue
            Case "CustomerID"
                OutlookContactItem.CustomerID = strFieldValue
            Case "Department"
                OutlookContactItem.Department = strFieldValue
            Case "Email1Address"
                OutlookContactItem.Email1Address = strFieldValue
            Case "Email1AddressType"
                OutlookContactItem.Email1AddressType = strFieldValue
            Case "Email2Address"
                OutlookContactItem.Email2Address = strFieldValue
            Case "Email2AddressType"
                OutlookContactItem.Email2AddressType = strFieldValue
            Case "Email3Address"
                OutlookContactItem.Email3Address = strFieldValue
            Case "Email3AddressType"
                OutlookContactItem.Email3AddressType = strFieldValue
            Case "FileAs"
                OutlookContactItem.FileAs = strFieldValue
            Case "FirstName"
                OutlookContactItem.FirstName = strFieldValue
            Case "FTPSite"
                OutlookContactItem.FTPSite = strFieldValue
            Case "FullName"
                OutlookContactItem.FullName = strFieldValue
            Case "Gender"
                ' Gender is assigned only when the value is numeric; other values are skipped
                ' silently.
                If IsNumeric(strFieldValue) Then
                    OutlookContactItem.Gender = strFieldValue
                End If
            Case "GovernmentIDNumber"
                OutlookContactItem.GovernmentIDNumber = strFieldValue
            Case "Hobby"
                OutlookContactItem.Hobby = strFieldValue
            Case "Home2TelephoneNumber"
                OutlookContactItem.Home2TelephoneNumber = strFieldValue
            ' The name "HomeAddress" writes HomeAddressStreet, so both "HomeAddress" and
            ' "HomeAddressStreet" set the same property.
            Case "HomeAddress"
                OutlookContactItem.HomeAddressStreet = strFieldValue
            Case "HomeAddressCity"
                OutlookContactItem.HomeAddressCity = strFieldValue
            Case "HomeAddressCountry"
                OutlookContactItem.HomeAddressCountry = strFieldValue
            Case "HomeAddressPostalCode"
                OutlookContactItem.HomeAddressPostalCode = strFieldValue
            Case "HomeAddressPostOfficeBox"
                OutlookContactItem.HomeAddressPostOfficeBox = strFieldValue
            Case "HomeAddressState"
                OutlookContactItem.HomeAddressState = strFieldValue
            Case "HomeAddressStreet"
                OutlookContactItem.HomeAddressStreet = strFieldValue
            Case "HomeFaxNumber"
                OutlookContactItem.HomeFaxNumber = strFieldValue
            Case "HomeTelephoneNumber"
                OutlookContactItem.HomeTelephoneNumber = strFieldValue
            Case "Initials"
                OutlookContactItem.Initials = strFieldValue
            Case "InternetFreeBusyAddress"
                OutlookContactItem.InternetFreeBusyAddress = strFieldValue
            Case "ISDNNumber"
                OutlookContactItem.ISDNNumber = strFieldValue
            Case "IMAddress"
                OutlookContactItem.IMAddress = strFieldValue
            Case "JobTitle"
                OutlookContactItem.JobTitle = strFieldValue
            Case "Journal"
                OutlookContactItem.Journal = strFieldValue
            Case "Language"
                OutlookContactItem.Language = strFieldValue
            Case "LastName"
                OutlookContactItem.LastName = strFieldValue
            Case "MailingAddress"
                OutlookContactItem.MailingAddress = strFieldValue
            Case "MailingAddressCity"
                OutlookContactItem.MailingAddressCity = strFieldValue
            Case "MailingAddressCountry"
                OutlookContactItem.MailingAddressCountry = strFieldValue
            Case "MailingAddressPostalCode"
                OutlookContactItem.MailingAddressPostalCode = strFieldValue
            Case "MailingAddressPostOfficeBox"
                OutlookContactItem.MailingAddressPostOfficeBox = strFieldValue
            Case "MailingAddressState"
                OutlookContactItem.MailingAddressState = strFieldValue
            Case "MailingAddressStreet"
                OutlookContactItem.MailingAddressStreet = strFieldValue
            Case "ManagerName"
                OutlookContactItem.ManagerName = strFieldValue
            Case "MiddleName"
                OutlookContactItem.MiddleName = strFieldValue
            Case "Mileage"
                OutlookContactItem.Mileage = strFieldValue
            Case "MobileTelephoneNumber"
                OutlookContactItem.MobileTelephoneNumber = strFieldValue
            Case "NetMeetingAlias"
                OutlookContactItem.NetMeetingAlias = strFieldValue
            Case "NetMeetingServer"
                OutlookContactItem.NetMeetingServer = strFieldValue
            Case "NickName"
                OutlookContactItem.NickName = strFieldValue
            Case "OfficeLocation"
                OutlookContactItem.OfficeLocation = strFieldValue
            Case "OrganizationalIDNumber"
                OutlookContactItem.OrganizationalIDNumber = strFieldValue
            Case "OtherAddress"
                OutlookContactItem.OtherAddress = strFieldValue
            Case "OtherAddressCity"
                OutlookContactItem.OtherAddressCity = strFieldValue
            Case "OtherAddressCountry"
                OutlookContactItem.OtherAddressCountry = strFieldValue
            Case "OtherAddressPostalCode"
                OutlookContactItem.OtherAddressPostalCode = strFieldValue
            Case "OtherAddressPostOfficeBox"
                OutlookContactItem.OtherAddressPostOfficeBox = strFieldValue
            Case "OtherAddressState"
                OutlookContactItem.OtherAddressState = strFieldValue
            Case "OtherAddressStreet"
                OutlookContactItem.OtherAddressStreet = strFieldValue
            Case "OtherFaxNumber"
                OutlookContactItem.OtherFaxNumber = strFieldValue
            Case "OtherTelephoneNumber"
                OutlookContactItem.OtherTelephoneNumber = strFieldValue
            Case "PagerNumber"
                OutlookContactItem.PagerNumber = strFieldValue
            Case "PersonalHomePage"
                OutlookContactItem.PersonalHomePage = strFieldValue
            Case "PrimaryTelephoneNumber"
                OutlookContactItem.PrimaryTelephoneNumber = strFieldValue
            Case "Profession"
                OutlookContactItem.Profession = strFieldValue
            Case "RadioTelephoneNumber"
                OutlookContactItem.RadioTelephoneNumber = strFieldValue
            Case "ReferredBy"
                OutlookContactItem.ReferredBy = strFieldValue
            Case "Spouse"
                OutlookContactItem.Spouse = strFieldValue
            Case "Subject"
                OutlookContactItem.Subject = strFieldValue
            Case "Suffix"
                OutlookContactItem.Suffix = strFieldValue
            Case "TelexNumber"
                OutlookContactItem.TelexNumber = strFieldValue
            Case "Title"
                OutlookContactItem.Title = strFieldValue
            Case "TTYTDDTelephoneNumber"
                OutlookContactItem.TTYTDDTelephoneNumber = strFieldValue
            Case "User1"
                OutlookContactItem.User1 = strFieldValue
            Case "User2"
                OutlookContactItem.User2 = strFieldValue
            Case "User3"
                OutlookContactItem.User3 = strFieldValue
            Case "User4"
                OutlookContactItem.User4 = strFieldValue
            Case "WebPage"
                OutlookContactItem.WebPage = strFieldValue
            ' Reaching this branch means the name has no Case above. Is_Outlook_Standard_Field
            ' returns False for the same name, so callers can test first and avoid this message.
            Case Else
                MsgBox("Field missing in map: " & strOutlookField)
        End Select
L0:
        Exit Sub
L1:
        ' The error is discarded with no message, so a failed assignment looks the same to the
        ' caller as a successful one.
        Resume L0
    End Sub
    ''' <summary>
    ''' Returns True for exactly the names Set_Outlook_Field has a Case for, and False otherwise. A
    ''' True result does not promise a write: Anniversary, Birthday and Gender can still be skipped
    ''' by their value checks.
    ''' </summary>
    Public Function Is_Outlook_Standard_Field(ByRef strOutlookField As Object) As Boolean
        On Error GoTo L1
        Select Case strOutlookField
            Case "Account"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Anniversary"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "AssistantName"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "AssistantTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Birthday"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Business2TelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "BusinessAddress"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "BusinessAddressCity"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "BusinessAddressCountry"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "BusinessAddressPostalCode"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "BusinessAddressPostOfficeBox"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "BusinessAddressState"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "BusinessAddressStreet"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "BusinessFaxNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "BusinessHomePage"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "BusinessTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Business2TelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "CallbackTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "CarTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Categories"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Children"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Companies"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "CompanyMainTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "CompanyName"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "ComputerNetworkName"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "CustomerID"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Department"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Email1Address"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Email1AddressType"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Email2Address"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Email2AddressType"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Email3Address"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Email3AddressType"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "FileAs"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "FirstName"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "FTPSite"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "FullName"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Gender"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "GovernmentIDNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Hobby"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Home2TelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "HomeAddress"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "HomeAddressCity"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "HomeAddressCountry"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "HomeAddressPostalCode"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "HomeAddressPostOfficeBox"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "HomeAddressState"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "HomeAddressStreet"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "HomeFaxNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "HomeTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "IMAddress"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Initials"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "InternetFreeBusyAddress"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "ISDNNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "JobTitle"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Journal"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Language"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "LastName"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "MailingAddress"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "MailingAddressCity"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "MailingAddressCountry"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "MailingAddressPostalCode"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "MailingAddressPostOfficeBox"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "MailingAddressState"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "MailingAddressStreet"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "ManagerName"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "MiddleName"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Mileage"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "MobileTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "NetMeetingAlias"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "NetMeetingServer"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "NickName"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OfficeLocation"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OrganizationalIDNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OtherAddress"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OtherAddressCity"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OtherAddressCountry"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OtherAddressPostalCode"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OtherAddressPostOfficeBox"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OtherAddressState"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OtherAddressStreet"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OtherFaxNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "OtherTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "PagerNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "PersonalHomePage"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "PrimaryTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Profession"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "RadioTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "ReferredBy"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Spouse"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Subject"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Suffix"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "TelexNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "Title"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "TTYTDDTelephoneNumber"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "User1"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "User2"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "User3"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "User4"
                Is_Outlook_Standard_Field = True
                Exit Function
            Case "WebPage"
                Is_Outlook_Standard_Field = True
                Exit Function
        End Select
        ' Reached only when no Case matched. On an error the handler exits without setting the
        ' result, which leaves it at the Boolean default, False.
        Is_Outlook_Standard_Field = False
L0:
        Exit Function
L1:
        Resume L0
    End Function

    ''' <summary>
    ''' Rebuilds the global Outlook_Fields_To_Convert array from the rows opened through
    ''' Open_Records for "Field_Match", and sets iNumber_Outlook_Fields to the number of rows
    ''' loaded.
    ''' </summary>
    Public Sub Setup_Global_Array_Of_Fields_To_Convert()
        Dim rsAct_To_Outlook_Field_Match_Records As New ADODB.Recordset
        Dim strError As String
        On Error GoTo L1
        ' The count and array are reset first, so a second call replaces the previous contents
        ' instead of appending.
        iNumber_Outlook_Fields = 0
        ReDim Outlook_Fields_To_Convert(0)
        Call Open_Records("Field_Match", ADODB.CursorLocationEnum.adUseClient, "Setup Global Array of Fields to convert", rsAct_To_Outlook_Field_Match_Records)

        Do While Not rsAct_To_Outlook_Field_Match_Records.EOF

            strError = "CS1016"
            iNumber_Outlook_Fields = iNumber_Outlook_Fields + 1

            ' The upper bound always runs one past the last filled slot. After two rows the array
            ' spans 0 to 2, with 0 and 1 filled and 2 empty, so valid entries are 0 to
            ' iNumber_Outlook_Fields - 1.
            ReDim Preserve Outlook_Fields_To_Convert(iNumber_Outlook_Fields)
            Outlook_Fields_To_Convert(iNumber_Outlook_Fields - 1).ACT_Field_ID = rsAct_To_Outlook_Field_Match_Records.Fields("ACT_Field_Number").Value
            ' Only Field_Type goes through Check_For_Null; the other three columns are copied
            ' directly from .Value.
            Outlook_Fields_To_Convert(iNumber_Outlook_Fields - 1).Outlook_Field_Type = Check_For_Null(rsAct_To_Outlook_Field_Match_Records.Fields("Field_Type"))

            Outlook_Fields_To_Convert(iNumber_Outlook_Fields - 1).User_Defined = rsAct_To_Outlook_Field_Match_Records.Fields("Outlook_User_Defined_Field").Value
            Outlook_Fields_To_Convert(iNumber_Outlook_Fields - 1).Outlook_Field_Name = rsAct_To_Outlook_Field_Match_Records.Fields("Outlook_Field_Name").Value
            strError = "CS1018"
            rsAct_To_Outlook_Field_Match_Records.MoveNext()
        Loop
' Both the normal end of the loop and the error handler arrive here, so the recordset is closed on
' either path. After an error the count covers only the rows loaded before it.
L0:
        Call Close_Records(rsAct_To_Outlook_Field_Match_Records)
        Exit Sub
L1:

        MsgBox("Error on Setup Global Array Of Fields To Convert. Error: " & Err.Description)
        Resume L0
    End Sub
    ''' <summary>
    ''' Deletes every item in the folder identified by the entry and store IDs. It shows progress on
    ''' a fresh status form and also through the ByRef strFormStatusPanel. gOutlookNamespace must
    ''' already be set by Start_Outlook.
    ''' </summary>
    Public Sub Clean_Items_From_Outlook_Folder(ByVal strEntryID As String, ByVal strStoreID As String, ByRef strFormStatusPanel As String)

        Dim i As Integer
        Dim iCount As Integer
        Dim Items As Object
        Dim objCal As Object
        Dim itmX As Object
        Dim iMax As Integer
        Dim strError As String

        ' An empty entry ID returns before the status form is opened or the namespace is used.
        If Len(strEntryID) = 0 Then Exit Sub
        On Error GoTo L1
        ' Any earlier status form is closed first, so only one stays open; the new one is left
        ' open when the routine ends.
        If frmStatusFormDisplay Is Nothing = False Then
            frmStatusFormDisplay.Close()
        End If
        frmStatusFormDisplay = New frmStatusForm
        frmStatusFormDisplay.Show()


        strError = "13950 - Error Mounting Folder"

        ' A failure in GetFolderFromID jumps to L1 and shows a message, since the per-item Resume
        ' Next has not been set yet.
        Items = gOutlookNamespace.GetFolderFromID(strEntryID, strStoreID)
        If Items Is Nothing = True Then Exit Sub

        Items = Items.Items
        If Items.Count > 0 Then
            iMax = Items.Count
            On Error Resume Next
            ' Deleting by descending index keeps every index still to be visited valid. With 3
            ' items, item 3 is deleted, then 2, then 1, so earlier positions never shift.
            For i = iMax To 1 Step -1
                ' Progress is updated on every fifth index. With 12 items the text is "Cleaning:
                ' 12/10" and then "Cleaning: 12/5", and DoEvents lets the form repaint between
                ' deletions.
                If i Mod 5 = 0 Then
                    strFormStatusPanel = "Cleaning: " & CStr(iMax) & "/" & CStr(i)
                    frmStatusFormDisplay.StatusBar1.Panels(1).Text = "Cleaning: " & CStr(iMax) & "/" & CStr(i)
                    System.Windows.Forms.Application.DoEvents()
                End If

                On Error Resume Next
                ' An error still pending from the status update makes this index be skipped rather
                ' than deleted; clearing it lets the next index proceed.
                If Err.Number <> 0 Then
                    Err.Clear()
                Else
                    itmX = Items.item(i)
                    If Err.Number <> 0 Then
                        Err.Clear()
                    Else
                        itmX.Delete()
                    End If
                End If
                ' Clearing any error from fetching or deleting keeps one failed item from stopping
                ' the loop.
                If Err.Number <> 0 Then Err.Clear()
            Next
        End If
L0:
        Exit Sub
L1:
        MsgBox("Error on Clean Contact Outlook Folder. Error: " & Err.Description)
        Resume L0
    End Sub
End Module
