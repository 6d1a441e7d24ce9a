''' <summary>
''' Fills the shared license manager's settings before any licensing work runs: the registry root,
''' the server host and port, and a product version string, then, for caller code 29, the registry
''' key names, encryption words, counter seed and registration page. Callers must run it first,
''' because the values are read later through Our_License_Manager. The strError_Location markers let
''' the single handler report which step failed. The handler shows a message, clears the error and
''' returns, so callers carry on with whatever fields were already set.
''' </summary>
Module Set_Licensing_Parameters
    Public Sub Set_Registration_And_Encryption_Variables(ByRef iCalled_From)
        On Error GoTo PROC_ERR
        Dim strError_Location As String
        strError_Location = "0001"

        Our_License_Manager.varMy_Hidden_Root = "Software\Microsoft\Active Setup\Installed Components"

        strError_Location = "0002"

        Our_License_Manager.HostToConnectTo = "203.0.113.10"
        strError_Location = "0003"

        Our_License_Manager.PortNumber = 80
        strError_Location = "0004"

        Our_License_Manager.varProductVersionNumber = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMajorPart & "." & _
                                                       FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileMinorPart & "." & _
                                                    FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
        strError_Location = "0005"

        ' Only code 29 is recognised. Any other value shows a message and leaves the key names,
        ' encryption words and heading unset, while the host, port and version written above stay
        ' in place.
        Select Case iCalled_From
            Case 29
                Our_License_Manager.varMy_Hidden_Register = "<HIDDEN_REGISTER_KEY>"
                Our_License_Manager.varMy_Extension_Register = "<EXTENSION_REGISTER_KEY>"
                Our_License_Manager.varEncryptionKeyword = "<ENCRYPTION_KEYWORD>"
                Our_License_Manager.varEncryptionWordString1 = "<ENCRYPTION_WORD_STRING_1>"
                Our_License_Manager.varEncryptionWordString2 = "<ENCRYPTION_WORD_STRING_2>"

                Software_Heading = "ACT-To-Outlook Professional - 2007 Edition"

                Our_License_Manager.varLicense_Prime_Number = 389
                Our_License_Manager.varInit_Counter_Value = 100
                Reseller_Page_Name = "link-a2o-2007.dat"
                Our_License_Manager.varRegistrationPage = "http://www.crm-mail-sync.example/manual-registration-form.htm"
                ' The same heading goes into the module-level Software_Heading and into the
                ' manager, so both readers see identical text.
                Our_License_Manager.varSoftwareHeading = Software_Heading
            Case Else
                MsgBox("Error on activating license setup.")
        End Select
PROC_EXIT:
        Exit Sub
PROC_ERR:
        MsgBox("Error " & strError_Location & " on license procedure. Err: " & Err.Description)
        Err.Clear()
        GoTo PROC_EXIT
    End Sub
End Module
