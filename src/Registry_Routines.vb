Option Explicit On

Imports Microsoft.Win32
''' <summary>
''' The program's own settings in the registry, one value per numbered key under
''' HKEY_CURRENT_USER\Software\ACT-To-Outlook Professional 2007 Edition. Key 7 is the home folder,
''' 8 the grid image flag, 10 the ACT! ID of the last user selected, 83 and 90 the File-As choice.
''' </summary>
Module Registry_Routines

    Public Const Registry_Key_Path As String = "Software\ACT-To-Outlook Professional 2007 Edition"

    ''' <summary>
    ''' Never returns Nothing and never raises: an unset or unreadable key gives its default, which is
    ''' the program's folder (with its separator at the end) for key 7 and "" for the others.
    ''' </summary>
    Public Function Get_Application_Registry_Data(ByVal iKey As Integer) As String
        Dim strValue As Object = Nothing

        Try
            Dim regKey As RegistryKey = Registry.CurrentUser.OpenSubKey(Registry_Key_Path)
            If Not regKey Is Nothing Then
                strValue = regKey.GetValue(CStr(iKey))
                regKey.Close()
            End If
        Catch
            strValue = Nothing
        End Try

        If strValue Is Nothing OrElse CStr(strValue).Length = 0 Then
            If iKey = 7 Then
                Return System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar
            End If
            Return ""
        End If
        Return CStr(strValue)
    End Function

    Public Sub Set_Registry_Data(ByVal iKey As Integer, ByVal varValue As Object)
        Dim regKey As RegistryKey = Registry.CurrentUser.CreateSubKey(Registry_Key_Path)
        regKey.SetValue(CStr(iKey), CStr(varValue))
        regKey.Close()
    End Sub

    ''' <summary>
    ''' First run only: seeds the keys the program reads with their defaults.
    ''' </summary>
    Public Sub Create_Temporary_Registry_Keys()
        Set_Registry_Data(7, Get_Application_Registry_Data(7))
        Set_Registry_Data(8, 0)
        Set_Registry_Data(10, Get_Application_Registry_Data(10))
    End Sub

    ''' <summary>
    ''' The major version of the ACT! framework the program runs with: 9 is ACT! 2007.
    ''' </summary>
    Public Function Get_ACT_Version_Number() As Short
        Return GetType(Act.Framework.ActFramework).Assembly.GetName().Version.Major
    End Function

End Module
