' Stand-in for ADO with the Jet provider (ADODB), backed by a System.Data.DataSet XML file.
' The errors raised, as COMExceptions with the HRESULTs and texts ADO and Jet give. Visual Basic's
' Err.Number shows ADO's own errors (facility 0x800A) as their short number, e.g. 3021.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices

Namespace ADODB

    Friend Module Errors

        Friend Const No_Current_Record As Integer = &H800A0BCD        ' 3021
        Friend Const Wrong_Arguments As Integer = &H800A0BB9          ' 3001
        Friend Const Not_In_This_Context As Integer = &H800A0C93      ' 3219
        Friend Const Item_Not_Found As Integer = &H800A0CC1           ' 3265
        Friend Const Object_Closed As Integer = &H800A0E78            ' 3704
        Friend Const Object_Open As Integer = &H800A0E79              ' 3705
        Friend Const Connection_Invalid As Integer = &H800A0E7D       ' 3709
        Friend Const Multiple_Step As Integer = &H80040E21
        Friend Const Jet_No_Table As Integer = &H80040E37
        Friend Const Jet_Syntax As Integer = &H80040E14
        Friend Const Jet_Missing_Parameter As Integer = &H80040E10
        Friend Const Jet_General As Integer = &H80004005

        Friend Function Ado_Error(ByVal iNumber As Integer) As COMException
            Dim strMessage As String

            Select Case iNumber
                Case No_Current_Record
                    strMessage = "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record."
                Case Wrong_Arguments
                    strMessage = "Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another."
                Case Not_In_This_Context
                    strMessage = "Operation is not allowed in this context."
                Case Item_Not_Found
                    strMessage = "Item cannot be found in the collection corresponding to the requested name or ordinal."
                Case Object_Closed
                    strMessage = "Operation is not allowed when the object is closed."
                Case Object_Open
                    strMessage = "Operation is not allowed when the object is open."
                Case Connection_Invalid
                    strMessage = "The connection cannot be used to perform this operation. It is either closed or invalid in this context."
                Case Else
                    strMessage = "Multiple-step operation generated errors. Check each status value."
            End Select

            Ado_Error = New COMException(strMessage, iNumber)
            ' Every error raised here gets the source ADODB.Recordset, even Connection_Invalid.
            ' Real ADO names the object that raised the error, such as ADODB.Connection.
            Ado_Error.Source = "ADODB.Recordset"
        End Function

        Friend Function Jet_Error(ByVal iNumber As Integer, ByVal strMessage As String) As COMException
            Jet_Error = New COMException(strMessage, iNumber)
            Jet_Error.Source = "Microsoft JET Database Engine"
        End Function

    End Module

End Namespace
