' Declares an empty public class; it imports Microsoft.Win32 but defines no members.
Option Explicit On

Imports Microsoft.Win32
Public Class clsRegistryFunctions

End Class
