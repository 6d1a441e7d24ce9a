' Stand-in for ADO with the Jet provider (ADODB), backed by a System.Data.DataSet XML file.
' The enumerations the program names, with ADO's numeric values. Only the members it uses are here.
Option Strict Off
Option Explicit On

Namespace ADODB

    Public Enum CursorLocationEnum
        adUseServer = 2
        adUseClient = 3
    End Enum

    Public Enum CursorTypeEnum
        adOpenKeyset = 1
    End Enum

    Public Enum LockTypeEnum
        adLockOptimistic = 3
    End Enum

    Public Enum CommandTypeEnum
        adCmdTableDirect = 512
    End Enum

    Public Enum SeekEnum
        adSeekFirstEQ = 1
    End Enum

    Public Enum AffectEnum
        adAffectCurrent = 1
    End Enum

    Public Enum SearchDirectionEnum
        adSearchForward = 1
    End Enum

    ''' <summary>
    ''' Field.Type answers one of these: Text columns adVarWChar, Yes/No adBoolean, Long and
    ''' AutoNumber adInteger, Date adDate.
    ''' </summary>
    Public Enum DataTypeEnum
        adInteger = 3
        adDate = 7
        adBoolean = 11
        adVarWChar = 202
    End Enum

End Namespace
