' Stand-in for ADO with the Jet provider (ADODB), backed by a System.Data.DataSet XML file.
' A Recordset on one table of the file named by ActiveConnection's "Data Source=". The rows it
' shows are a list of the table's DataRows taken at Open and Requery; values are read from the live
' rows, so what other recordsets on the same file have stored is seen. Edits are kept apart until
' Update, which stores them and writes the file.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Data
Imports System.Text.RegularExpressions

Namespace ADODB

    Public Class Recordset

        Private Shared ReadOnly Delete_Statement As New Regex("^\s*delete\s+(?:\*\s+)?from\s+\[?(?<table>\w+)\]?\s*;?\s*$", RegexOptions.IgnoreCase)
        Private Shared ReadOnly Select_Statement As New Regex("^\s*select\s+\*\s+from\s+\[?(?<table>\w+)\]?" & _
            "(?:\s+where\s+[(\s]*(?:\[?\w+\]?\.)?\[?(?<column>\w+)\]?[)\s]*=\s*(?<value>""(?:[^""]|"""")*""|'(?:[^']|'')*'|-?[\d.]+)[)\s]*)?\s*;?\s*$", RegexOptions.IgnoreCase)
        Private Shared ReadOnly Table_Name As New Regex("^\s*\[?(?<table>\w+)\]?\s*$")
        Private Shared ReadOnly Find_Criteria As New Regex("^\s*\[?(?<column>\w+)\]?\s*=\s*(?<value>'(?:[^']|'')*'|#[^#]*#|""(?:[^""]|"""")*""|-?[\d.]+)\s*$")

        Private iState As Integer
        Private dfFile As DataFile
        Private tblTable As DataTable
        Private strFilterColumn As String          ' Nothing: every row of the table
        Private strFilterValue As String
        Private lstRows As List(Of DataRow)
        Private iPosition As Integer               ' -1 before the first row, lstRows.Count after the last
        Private bolOnDeletedRow As Boolean         ' Delete removed the current row; the next Move leaves it
        Private drNewRow As DataRow                ' the row begun by AddNew, until Update or CancelUpdate
        Private iPositionBeforeAdd As Integer
        Private dicEdits As Dictionary(Of String, Object)   ' Nothing when no edit is in progress
        Private strIndex As String

        Public Property ActiveConnection As Object
        Public Property CursorLocation As CursorLocationEnum = CursorLocationEnum.adUseServer
        Public Property CursorType As CursorTypeEnum
        Public Property LockType As LockTypeEnum

#Region "Open and Close"
        ''' <summary>
        ''' With Options adCmdTableDirect, Source is a table name. Without it, Source may also be
        ''' "Delete * from T" (deletes every row; the recordset stays closed) or
        ''' "Select * From T [Where ((T.Column) = "literal")]".
        ''' </summary>
        Public Sub Open(Optional ByVal Source As Object = Nothing, Optional ByVal ActiveConnection As Object = Nothing, Optional ByVal CursorType As Integer = -1, Optional ByVal LockType As Integer = -1, Optional ByVal Options As Integer = -1)
            Dim strSource As String
            Dim mtStatement As Match

            If iState = 1 Then Throw Ado_Error(Object_Open)
            If ActiveConnection IsNot Nothing Then Me.ActiveConnection = ActiveConnection
            If Source Is Nothing OrElse IsDBNull(Source) Then Throw Ado_Error(Wrong_Arguments)
            strSource = CStr(Source)

            If Options <> -1 AndAlso (Options And CommandTypeEnum.adCmdTableDirect) <> 0 Then
                Open_Table(strSource, Nothing, Nothing)
                Exit Sub
            End If

            mtStatement = Delete_Statement.Match(strSource)
            If mtStatement.Success Then
                Delete_All_Rows(mtStatement.Groups("table").Value)
                Exit Sub
            End If

            mtStatement = Select_Statement.Match(strSource)
            If mtStatement.Success Then
                If mtStatement.Groups("column").Success Then
                    Open_Table(mtStatement.Groups("table").Value, mtStatement.Groups("column").Value, Literal_Text(mtStatement.Groups("value").Value))
                Else
                    Open_Table(mtStatement.Groups("table").Value, Nothing, Nothing)
                End If
                Exit Sub
            End If

            mtStatement = Table_Name.Match(strSource)
            If mtStatement.Success Then
                Open_Table(mtStatement.Groups("table").Value, Nothing, Nothing)
                Exit Sub
            End If

            Throw Jet_Error(Jet_Syntax, "Invalid SQL statement; expected 'DELETE', 'INSERT', 'PROCEDURE', 'SELECT', or 'UPDATE'.")
        End Sub

        Private Sub Open_Table(ByVal strTable As String, ByVal strColumn As String, ByVal strValue As String)
            Dim dfOpened As DataFile
            Dim tblOpened As DataTable

            dfOpened = DataFile.Get_File(Me.ActiveConnection)
            tblOpened = dfOpened.Find_Table(strTable)
            If tblOpened Is Nothing Then
                Throw Jet_Error(Jet_No_Table, "The Microsoft Jet database engine cannot find the input table or query '" & strTable & "'. Make sure it exists and that its name is spelled correctly.")
            End If
            If strColumn IsNot Nothing AndAlso Not tblOpened.Columns.Contains(strColumn) Then
                Throw Jet_Error(Jet_Missing_Parameter, "No value given for one or more required parameters.")
            End If

            dfFile = dfOpened
            tblTable = tblOpened
            strFilterColumn = strColumn
            strFilterValue = strValue
            iState = 1
            Take_Rows()
        End Sub

        Private Sub Delete_All_Rows(ByVal strTable As String)
            Dim dfOpened As DataFile
            Dim tblOpened As DataTable
            Dim drRow As DataRow

            dfOpened = DataFile.Get_File(Me.ActiveConnection)
            tblOpened = dfOpened.Find_Table(strTable)
            If tblOpened Is Nothing Then
                Throw Jet_Error(Jet_No_Table, "The Microsoft Jet database engine cannot find the input table or query '" & strTable & "'. Make sure it exists and that its name is spelled correctly.")
            End If
            SyncLock DataFile.File_Lock
                For Each drRow In New List(Of DataRow)(tblOpened.Select())
                    drRow.Delete()
                Next
                dfOpened.Save()
            End SyncLock
        End Sub

        ''' <summary>
        ''' Takes the list of rows again (re-reading the file if it changed on disk) and stands on
        ''' the first one.
        ''' </summary>
        Private Sub Take_Rows()
            Dim tblCurrent As DataTable
            Dim drRow As DataRow

            dfFile = DataFile.Get_File(Me.ActiveConnection)
            tblCurrent = dfFile.Find_Table(tblTable.TableName)
            If tblCurrent IsNot Nothing Then tblTable = tblCurrent

            lstRows = New List(Of DataRow)
            SyncLock DataFile.File_Lock
                For Each drRow In tblTable.Rows
                    If Is_Live(drRow) Then
                        If strFilterColumn Is Nothing OrElse Same_Text(drRow(strFilterColumn), strFilterValue) Then lstRows.Add(drRow)
                    End If
                Next
            End SyncLock
            iPosition = 0
            bolOnDeletedRow = False
            drNewRow = Nothing
            dicEdits = Nothing
        End Sub

        ''' <summary>
        ''' Raises 3219 while an AddNew or an edit is pending, as ADO does: Update or CancelUpdate first.
        ''' </summary>
        Public Sub Close()
            Check_Open()
            If dicEdits IsNot Nothing Then Throw Ado_Error(Not_In_This_Context)
            iState = 0
            lstRows = Nothing
            tblTable = Nothing
            dfFile = Nothing
        End Sub

        ''' <summary>
        ''' Takes the rows again from the table and stands on the first; a pending edit is dropped.
        ''' Index is kept.
        ''' </summary>
        Public Sub Requery(Optional ByVal Options As Integer = -1)
            Check_Open()
            Take_Rows()
        End Sub

        ''' <summary>
        ''' 1 when open, 0 when closed.
        ''' </summary>
        Public ReadOnly Property State As Integer
            Get
                State = iState
            End Get
        End Property
#End Region

#Region "Position"
        Public ReadOnly Property EOF As Boolean
            Get
                Check_Open()
                EOF = drNewRow Is Nothing AndAlso Not bolOnDeletedRow AndAlso (iPosition >= lstRows.Count OrElse lstRows.Count = 0)
            End Get
        End Property

        Public ReadOnly Property BOF As Boolean
            Get
                Check_Open()
                BOF = drNewRow Is Nothing AndAlso Not bolOnDeletedRow AndAlso (iPosition < 0 OrElse lstRows.Count = 0)
            End Get
        End Property

        ''' <summary>
        ''' The number of rows in the list that are not deleted.
        ''' </summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                Dim drRow As DataRow
                Check_Open()
                RecordCount = 0
                For Each drRow In lstRows
                    If Is_Live(drRow) Then RecordCount = RecordCount + 1
                Next
            End Get
        End Property

        Public Sub MoveFirst()
            Dim iRow As Integer
            Check_Open()
            Save_Pending_Edit()
            iRow = Next_Live_Row(0)
            If iRow >= lstRows.Count Then Throw Ado_Error(No_Current_Record)
            iPosition = iRow
            bolOnDeletedRow = False
        End Sub

        Public Sub MoveLast()
            Dim iRow As Integer
            Check_Open()
            Save_Pending_Edit()
            iRow = Previous_Live_Row(lstRows.Count - 1)
            If iRow < 0 Then Throw Ado_Error(No_Current_Record)
            iPosition = iRow
            bolOnDeletedRow = False
        End Sub

        Public Sub MoveNext()
            Check_Open()
            Save_Pending_Edit()
            If EOF Then Throw Ado_Error(No_Current_Record)
            ' After Delete the next row has already moved up into the deleted row's place.
            If bolOnDeletedRow Then
                iPosition = Next_Live_Row(iPosition)
            Else
                iPosition = Next_Live_Row(iPosition + 1)
            End If
            bolOnDeletedRow = False
        End Sub

        Public Sub MovePrevious()
            Check_Open()
            Save_Pending_Edit()
            If BOF Then Throw Ado_Error(No_Current_Record)
            iPosition = Previous_Live_Row(Math.Min(iPosition, lstRows.Count) - 1)
            bolOnDeletedRow = False
        End Sub

        ''' <summary>
        ''' Stands on the first row whose column named by Index equals the key, compared as text
        ''' without regard to case. No match leaves EOF True.
        ''' </summary>
        Public Sub Seek(ByVal KeyValues As Object, Optional ByVal SeekOption As SeekEnum = SeekEnum.adSeekFirstEQ)
            Dim objKey As Object
            Dim dcColumn As DataColumn
            Dim iRow As Integer

            Check_Open()
            Save_Pending_Edit()
            If String.IsNullOrEmpty(strIndex) Then Throw Ado_Error(Not_In_This_Context)
            dcColumn = Column(strIndex)

            objKey = KeyValues
            If TypeOf objKey Is Array Then objKey = CType(objKey, Array).GetValue(0)

            bolOnDeletedRow = False
            For iRow = 0 To lstRows.Count - 1
                If Is_Live(lstRows(iRow)) AndAlso Not IsDBNull(objKey) AndAlso objKey IsNot Nothing AndAlso Same_Text(lstRows(iRow)(dcColumn), CStr(objKey)) Then
                    iPosition = iRow
                    Exit Sub
                End If
            Next
            iPosition = lstRows.Count
        End Sub

        ''' <summary>
        ''' Criteria "Column = 'literal'" ('' inside the quotes is an apostrophe; #literal#, "literal"
        ''' and plain numbers are taken too). Searches forward from the current row, after skipping
        ''' SkipRecords rows; no match leaves EOF True.
        ''' </summary>
        Public Sub Find(ByVal Criteria As String, Optional ByVal SkipRecords As Integer = 0, Optional ByVal SearchDirection As SearchDirectionEnum = SearchDirectionEnum.adSearchForward, Optional ByVal Start As Object = Nothing)
            Dim mtCriteria As Match
            Dim dcColumn As DataColumn
            Dim strValue As String
            Dim iRow As Integer

            Check_Open()
            Save_Pending_Edit()
            mtCriteria = Find_Criteria.Match(If(Criteria, ""))
            If Not mtCriteria.Success Then Throw Ado_Error(Wrong_Arguments)
            dcColumn = Column(mtCriteria.Groups("column").Value)
            strValue = Literal_Text(mtCriteria.Groups("value").Value)

            If bolOnDeletedRow Then
                iRow = iPosition + SkipRecords
            Else
                iRow = Math.Max(iPosition, 0) + SkipRecords
            End If
            bolOnDeletedRow = False
            Do While iRow < lstRows.Count
                If Is_Live(lstRows(iRow)) AndAlso Same_Text(lstRows(iRow)(dcColumn), strValue) Then
                    iPosition = iRow
                    Exit Sub
                End If
                iRow = iRow + 1
            Loop
            iPosition = lstRows.Count
        End Sub

        ''' <summary>
        ''' Names the column Seek searches (the index of that column in the Jet file).
        ''' </summary>
        Public Property Index As String
            Get
                Index = strIndex
            End Get
            Set(ByVal strValue As String)
                Check_Open()
                strIndex = Column(strValue).ColumnName
            End Set
        End Property
#End Region

#Region "Changes"
        ''' <summary>
        ''' Begins a new row; Update adds it to the table. A pending edit is stored first.
        ''' </summary>
        Public Sub AddNew()
            Check_Open()
            Save_Pending_Edit()
            iPositionBeforeAdd = iPosition
            drNewRow = tblTable.NewRow()
            dicEdits = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        End Sub

        ''' <summary>
        ''' Stores the pending edit or new row and writes the file. The row stays current. Without
        ''' a pending edit it does nothing.
        ''' </summary>
        Public Sub Update()
            Dim drRow As DataRow
            Dim kvEdit As KeyValuePair(Of String, Object)

            Check_Open()
            If dicEdits Is Nothing Then Exit Sub

            SyncLock DataFile.File_Lock
                Try
                    If drNewRow IsNot Nothing Then
                        drRow = drNewRow
                        For Each kvEdit In dicEdits
                            drRow(kvEdit.Key) = kvEdit.Value
                        Next
                        tblTable.Rows.Add(drRow)
                        lstRows.Add(drRow)
                        iPosition = lstRows.Count - 1
                        bolOnDeletedRow = False
                    Else
                        drRow = Current_Row()
                        drRow.BeginEdit()
                        For Each kvEdit In dicEdits
                            drRow(kvEdit.Key) = kvEdit.Value
                        Next
                        drRow.EndEdit()
                    End If
                Catch ex As System.Runtime.InteropServices.COMException
                    Throw
                Catch ex As Exception
                    Throw Jet_Error(Jet_General, ex.Message)
                End Try
                drNewRow = Nothing
                dicEdits = Nothing
                dfFile.Save()
            End SyncLock
        End Sub

        ''' <summary>
        ''' Drops a pending edit or new row (going back to the row current before AddNew). Does
        ''' nothing when no edit is pending.
        ''' </summary>
        Public Sub CancelUpdate()
            Check_Open()
            If drNewRow IsNot Nothing Then iPosition = iPositionBeforeAdd
            drNewRow = Nothing
            dicEdits = Nothing
        End Sub

        ''' <summary>
        ''' Deletes the current row and writes the file. The recordset stays on the deleted row's
        ''' place: MoveNext goes to the next row left, MovePrevious to the one before.
        ''' </summary>
        Public Sub Delete(Optional ByVal AffectRecords As AffectEnum = AffectEnum.adAffectCurrent)
            Dim drRow As DataRow

            Check_Open()
            CancelUpdate()
            drRow = Current_Row()
            SyncLock DataFile.File_Lock
                drRow.Delete()
                lstRows.RemoveAt(iPosition)
                bolOnDeletedRow = True
                dfFile.Save()
            End SyncLock
        End Sub

        Public ReadOnly Property Fields As Fields
            Get
                Check_Open()
                Fields = New Fields(Me)
            End Get
        End Property
#End Region

#Region "Used by Field"
        ''' <summary>
        ''' The column of that name, compared case-insensitively. An unknown name raises 3265.
        ''' </summary>
        Friend Function Column(ByVal strName As String) As DataColumn
            Dim dcColumn As DataColumn

            Check_Open()
            For Each dcColumn In tblTable.Columns
                If String.Equals(dcColumn.ColumnName, strName, StringComparison.OrdinalIgnoreCase) Then
                    Column = dcColumn
                    Exit Function
                End If
            Next
            Throw Ado_Error(Item_Not_Found)
        End Function

        Friend Function Get_Value(ByVal strColumn As String) As Object
            Dim drRow As DataRow
            Dim dcColumn As DataColumn

            dcColumn = Column(strColumn)
            drRow = Current_Row()
            If dicEdits IsNot Nothing AndAlso dicEdits.ContainsKey(dcColumn.ColumnName) Then
                Get_Value = dicEdits(dcColumn.ColumnName)
            Else
                Get_Value = drRow(dcColumn)
            End If
        End Function

        Friend Sub Set_Value(ByVal strColumn As String, ByVal objValue As Object)
            Dim dcColumn As DataColumn
            Dim objStored As Object

            dcColumn = Column(strColumn)
            Current_Row()
            objStored = Column_Value(dcColumn, objValue)
            If dicEdits Is Nothing Then dicEdits = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            dicEdits(dcColumn.ColumnName) = objStored
        End Sub
#End Region

#Region "Helpers"
        Private Sub Check_Open()
            If iState <> 1 Then Throw Ado_Error(Object_Closed)
        End Sub

        ''' <summary>
        ''' The row being added, or the current row; raises 3021 at BOF, EOF or on a deleted row.
        ''' </summary>
        Private Function Current_Row() As DataRow
            Check_Open()
            If drNewRow IsNot Nothing Then Return drNewRow
            If bolOnDeletedRow OrElse iPosition < 0 OrElse iPosition >= lstRows.Count Then Throw Ado_Error(No_Current_Record)
            If Not Is_Live(lstRows(iPosition)) Then Throw Ado_Error(No_Current_Record)
            Current_Row = lstRows(iPosition)
        End Function

        ''' <summary>
        ''' ADO stores a pending edit when the recordset moves away from it.
        ''' </summary>
        Private Sub Save_Pending_Edit()
            If dicEdits IsNot Nothing Then Update()
        End Sub

        Private Function Next_Live_Row(ByVal iFrom As Integer) As Integer
            Dim iRow As Integer = Math.Max(iFrom, 0)
            Do While iRow < lstRows.Count AndAlso Not Is_Live(lstRows(iRow))
                iRow = iRow + 1
            Loop
            Next_Live_Row = iRow
        End Function

        Private Function Previous_Live_Row(ByVal iFrom As Integer) As Integer
            Dim iRow As Integer = Math.Min(iFrom, lstRows.Count - 1)
            Do While iRow >= 0 AndAlso Not Is_Live(lstRows(iRow))
                iRow = iRow - 1
            Loop
            Previous_Live_Row = iRow
        End Function

        ''' <summary>
        ''' False once another recordset (or a "Delete * from") has deleted the row.
        ''' </summary>
        Private Shared Function Is_Live(ByVal drRow As DataRow) As Boolean
            Is_Live = drRow.RowState <> DataRowState.Deleted AndAlso drRow.RowState <> DataRowState.Detached
        End Function

        ''' <summary>
        ''' Jet compares text without regard to case. Null equals nothing.
        ''' </summary>
        Private Shared Function Same_Text(ByVal objValue As Object, ByVal strText As String) As Boolean
            If objValue Is Nothing OrElse IsDBNull(objValue) Then Return False
            Same_Text = String.Equals(CStr(objValue), strText, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' 'it''s' gives it's, "a""b" gives a"b, #x# gives x, a number stays as written.
        ''' </summary>
        Private Shared Function Literal_Text(ByVal strLiteral As String) As String
            Dim chQuote As Char

            If strLiteral.Length >= 2 Then
                chQuote = strLiteral(0)
                If chQuote = "'"c OrElse chQuote = """"c OrElse chQuote = "#"c Then
                    Literal_Text = strLiteral.Substring(1, strLiteral.Length - 2)
                    If chQuote <> "#"c Then Literal_Text = Literal_Text.Replace(chQuote & chQuote, chQuote)
                    Exit Function
                End If
            End If
            Literal_Text = strLiteral
        End Function

        ''' <summary>
        ''' The value as the column stores it: Nothing and DBNull give Null, text is converted the
        ''' Visual Basic way, dates are kept to the millisecond as Jet keeps them. A value the
        ''' column cannot take raises the multiple-step error ADO gives.
        ''' </summary>
        Private Shared Function Column_Value(ByVal dcColumn As DataColumn, ByVal objValue As Object) As Object
            If objValue Is Nothing OrElse IsDBNull(objValue) Then Return DBNull.Value
            Try
                Select Case Type.GetTypeCode(dcColumn.DataType)
                    Case TypeCode.String
                        Column_Value = CStr(objValue)
                    Case TypeCode.Boolean
                        Column_Value = CBool(objValue)
                    Case TypeCode.Int32
                        Column_Value = CInt(objValue)
                    Case TypeCode.DateTime
                        Column_Value = Date.FromOADate(CDate(objValue).ToOADate())
                    Case Else
                        Column_Value = Convert.ChangeType(objValue, dcColumn.DataType)
                End Select
            Catch ex As Exception
                Throw Ado_Error(Multiple_Step)
            End Try
        End Function
#End Region

    End Class

End Namespace
