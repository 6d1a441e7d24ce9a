' Stand-in for ADO with the Jet provider (ADODB), backed by a System.Data.DataSet XML file.
' Fields("name") and Field: a Field names a column of its Recordset and reads or writes that
' column of whatever row is current when Value is used.
Option Strict Off
Option Explicit On

Imports System.Data

Namespace ADODB

    Public Class Fields

        Private ReadOnly rstOwner As Recordset

        Friend Sub New(ByVal rstRecords As Recordset)
            rstOwner = rstRecords
        End Sub

        ''' <summary>
        ''' The field of that column name (case-insensitive). An unknown name raises 3265.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Field
            Get
                Item = New Field(rstOwner, rstOwner.Column(CStr(Index)).ColumnName)
            End Get
        End Property

    End Class

    Public Class Field

        Private ReadOnly rstOwner As Recordset
        Private ReadOnly strColumn As String

        Friend Sub New(ByVal rstRecords As Recordset, ByVal strColumnName As String)
            rstOwner = rstRecords
            strColumn = strColumnName
        End Sub

        ''' <summary>
        ''' The value in the current row, DBNull.Value for Null. Setting it starts an edit of the
        ''' current row (or fills the row begun by AddNew); Update stores it.
        ''' </summary>
        Public Property Value As Object
            Get
                Value = rstOwner.Get_Value(strColumn)
            End Get
            Set(ByVal objValue As Object)
                rstOwner.Set_Value(strColumn, objValue)
            End Set
        End Property

        Public ReadOnly Property Type As DataTypeEnum
            Get
                Select Case System.Type.GetTypeCode(rstOwner.Column(strColumn).DataType)
                    Case TypeCode.Boolean
                        Type = DataTypeEnum.adBoolean
                    Case TypeCode.Int32, TypeCode.Int16, TypeCode.Int64, TypeCode.Byte
                        Type = DataTypeEnum.adInteger
                    Case TypeCode.DateTime
                        Type = DataTypeEnum.adDate
                    Case Else
                        Type = DataTypeEnum.adVarWChar
                End Select
            End Get
        End Property

    End Class

End Namespace
