' Holds program-wide shared values: one Alsome54123 instance created with the module, plus an
' integer and two strings that start as zero and Nothing.
Option Explicit On

Imports alsome54123a
Module Common_GLobals
    Public Our_License_Manager As New alsome54123a.Alsome54123
    Public Product_Identification_Number As Integer
    Public Reseller_Page_Name As String
    Public Software_Heading As String
End Module
