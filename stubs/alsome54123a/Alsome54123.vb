' Stands in for the licensing component alsome54123a, which asks a licence server before it grants a
' licence. No licence server is to be had, so this stand-in always refuses: no key, code or setting
' makes a licence valid, and it never opens a network connection. It keeps only what the program
' calls: the settable parameters, the licence checks, the serial number, the encoding of stored
' values and the UserRegistry5 value in the current user's registry.
Option Strict Off
Option Explicit On

Namespace alsome54123a

    ''' <summary>
    ''' The answer of Is_License_Valid. The activation menus compare it with 2, so lsAlways_Valid is 2.
    ''' </summary>
    Public Enum licStatus
        lsNot_Valid = 0
        lsTemporary_Valid = 1
        lsAlways_Valid = 2
    End Enum

    Public Class Alsome54123

        Private Const Default_Hidden_Root As String = "Software\alsome54123a"
        Private Const Registry_Value_Name As String = "UserRegistry5"
        Private Const No_Licence_Message As String = "No licence can be granted: the licence server is not available."

        Private strSerialNumber As String

        ' The parameters the program sets before it asks for a licence. Only varMy_Hidden_Root and
        ' varSoftwareHeading are used here; the rest are kept and never read.
        Public Property varMy_Hidden_Root As String
        Public Property HostToConnectTo As String
        Public Property PortNumber As Integer
        Public Property varProductVersionNumber As String
        Public Property varMy_Hidden_Register As String
        Public Property varMy_Extension_Register As String
        Public Property varEncryptionKeyword As String
        Public Property varEncryptionWordString1 As String
        Public Property varEncryptionWordString2 As String
        Public Property varLicense_Prime_Number As Integer
        Public Property varInit_Counter_Value As Integer
        Public Property varRegistrationPage As String
        Public Property varSoftwareHeading As String
        Public Property varProductID As Integer

        ''' <summary>
        ''' The 17-digit serial number of this computer, or Nothing until M1 has computed it.
        ''' </summary>
        Public ReadOnly Property varSerialNumber() As String
            Get
                varSerialNumber = strSerialNumber
            End Get
        End Property

        ''' <summary>
        ''' Always True, so the program never runs its first-install (trial) steps.
        ''' </summary>
        Public ReadOnly Property Check_If_Software_Already_Installed() As Boolean
            Get
                Check_If_Software_Already_Installed = True
            End Get
        End Property

        ''' <summary>
        ''' Conversions left on a temporary licence. There is none, so always 0.
        ''' </summary>
        Public ReadOnly Property Counter_Remain() As Integer
            Get
                Counter_Remain = 0
            End Get
        End Property

        ''' <summary>
        ''' Days left on a temporary licence. There is none, so always 0.
        ''' </summary>
        Public ReadOnly Property Days_Until_Dead() As Integer
            Get
                Days_Until_Dead = 0
            End Get
        End Property

        ''' <summary>
        ''' The server's answer to a de-registration request; 205 would allow it. The server is not
        ''' reached, so always 0.
        ''' </summary>
        Public ReadOnly Property M1_With_Status() As Integer
            Get
                M1_With_Status = 0
            End Get
        End Property

        ''' <summary>
        ''' The stored value under the key named by varMy_Hidden_Root in the current user's registry,
        ''' or Nothing when it is unset or cannot be read. Setting Nothing removes it.
        ''' </summary>
        Public Property UserRegistry5() As String
            Get
                Dim regKey As Microsoft.Win32.RegistryKey
                Dim objValue As Object
                On Error GoTo L1
                UserRegistry5 = Nothing
                regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Hidden_Root())
                If regKey Is Nothing Then Exit Property
                objValue = regKey.GetValue(Registry_Value_Name)
                regKey.Close()
                If Not objValue Is Nothing Then UserRegistry5 = CStr(objValue)
L1:
            End Get
            Set(ByVal Value As String)
                Dim regKey As Microsoft.Win32.RegistryKey
                regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Hidden_Root())
                If Value Is Nothing Then
                    regKey.DeleteValue(Registry_Value_Name, False)
                Else
                    regKey.SetValue(Registry_Value_Name, Value)
                End If
                regKey.Close()
            End Set
        End Property

        ''' <summary>
        ''' Creates the key named by varMy_Hidden_Root in the current user's registry.
        ''' </summary>
        Public Sub Create_Hidden_Key()
            Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Hidden_Root()).Close()
        End Sub

        ''' <summary>
        ''' Always lsNot_Valid: without the licence server no licence is valid.
        ''' </summary>
        Public Function Is_License_Valid() As licStatus
            Is_License_Valid = licStatus.lsNot_Valid
        End Function

        ''' <summary>
        ''' Internet activation. Grants nothing and says so.
        ''' </summary>
        Public Sub Enter_License()
            MsgBox(No_Licence_Message, MsgBoxStyle.Exclamation, varSoftwareHeading)
        End Sub

        ''' <summary>
        ''' Activation with a key the user types in. Grants nothing and says so; no key is asked for.
        ''' </summary>
        Public Sub Manual_Enter_License()
            MsgBox(No_Licence_Message, MsgBoxStyle.Exclamation, varSoftwareHeading)
        End Sub

        ''' <summary>
        ''' Computes varSerialNumber from the computer name: 17 digits, the same on every call and
        ''' every run on the same computer.
        ''' </summary>
        Public Sub M1()
            Dim lngHash As Long
            Dim strName As String
            Dim iCount As Integer

            strName = UCase(Environment.MachineName)
            ' Each step stays below 10^17 * 31 + 65535, well inside a Long.
            lngHash = 12345678901234567
            For iCount = 1 To Len(strName)
                lngHash = (lngHash * 31 + AscW(Mid(strName, iCount, 1))) Mod 100000000000000000
            Next
            strSerialNumber = Format(lngHash, "00000000000000000")
        End Sub

        ''' <summary>
        ''' Encodes the text of any value, each character as four hex digits: "AB" gives "00410042",
        ''' the Integer 495 gives "003400390035". Nothing gives Nothing.
        ''' </summary>
        Public Function VBarEncrypt(ByVal Value As Object) As String
            Dim strValue As String
            Dim iCount As Integer

            If Value Is Nothing OrElse IsDBNull(Value) Then
                VBarEncrypt = Nothing
                Exit Function
            End If
            strValue = CStr(Value)
            VBarEncrypt = ""
            For iCount = 1 To Len(strValue)
                VBarEncrypt = VBarEncrypt & Hex(AscW(Mid(strValue, iCount, 1))).PadLeft(4, "0"c)
            Next
        End Function

        ''' <summary>
        ''' Decodes what VBarEncrypt made. Nothing gives Nothing and "" gives "". Text that is not such
        ''' an encoding (a length that is not a multiple of four, or other than hex digits) is
        ''' returned unchanged.
        ''' </summary>
        Public Function VBarDecrypt(ByVal Value As Object) As String
            Dim strValue As String
            Dim strResult As String
            Dim iCount As Integer
            Dim iCode As Integer

            If Value Is Nothing OrElse IsDBNull(Value) Then
                VBarDecrypt = Nothing
                Exit Function
            End If
            strValue = CStr(Value)
            VBarDecrypt = strValue
            If Len(strValue) Mod 4 <> 0 Then Exit Function
            strResult = ""
            For iCount = 1 To Len(strValue) Step 4
                If Not Integer.TryParse(Mid(strValue, iCount, 4), Globalization.NumberStyles.AllowHexSpecifier, Nothing, iCode) Then Exit Function
                strResult = strResult & ChrW(iCode)
            Next
            VBarDecrypt = strResult
        End Function

        Private Function Hidden_Root() As String
            If Len(varMy_Hidden_Root) = 0 Then
                Hidden_Root = Default_Hidden_Root
            Else
                Hidden_Root = varMy_Hidden_Root
            End If
        End Function

    End Class

End Namespace
