' Stand-in for ADO with the Jet provider (ADODB), backed by a System.Data.DataSet XML file.
' One DataFile per database path in the process: the DataSet read from the file named by the
' connection string's "Data Source=", shared by every Recordset on that path and written back
' whole after each change. When the file changes on disk behind our back (a fresh copy put in
' place), the next Open or Requery reads it again.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Data
Imports System.IO
Imports System.Text
Imports System.Xml

Namespace ADODB

    Friend Class DataFile

        Private Shared ReadOnly Open_Files As New Dictionary(Of String, DataFile)(StringComparer.OrdinalIgnoreCase)
        Friend Shared ReadOnly File_Lock As New Object

        Friend ReadOnly Path As String
        Friend Data As DataSet
        Private dtWritten As Date
        Private lLength As Long

        Private Sub New(ByVal strPath As String)
            Path = strPath
        End Sub

        ''' <summary>
        ''' The DataFile named by a Jet connection string, read from disk when first asked for or
        ''' when the file has changed since.
        ''' </summary>
        Friend Shared Function Get_File(ByVal objConnection As Object) As DataFile
            Dim strSource As String
            Dim strPath As String
            Dim dfFile As DataFile = Nothing

            strSource = Data_Source(objConnection)
            If strSource.Length = 0 Then Throw Ado_Error(Connection_Invalid)

            strPath = strSource
            ' The program writes "dir\file"; MONO_IOMAP maps that too, this only keeps the key plain.
            If IO.Path.DirectorySeparatorChar <> "\"c Then strPath = strPath.Replace("\"c, "/"c)
            Try
                strPath = IO.Path.GetFullPath(strPath)
            Catch ex As Exception
                Throw Jet_Error(Jet_General, "'" & strSource & "' is not a valid path.")
            End Try

            SyncLock File_Lock
                If Not Open_Files.TryGetValue(strPath, dfFile) Then
                    dfFile = New DataFile(strPath)
                    Open_Files.Add(strPath, dfFile)
                End If
                If Not File.Exists(strPath) Then
                    Throw Jet_Error(Jet_General, "Could not find file '" & strSource & "'.")
                End If
                dfFile.Read_If_Changed()
            End SyncLock

            Get_File = dfFile
        End Function

        ''' <summary>
        ''' The value of "Data Source=" in a connection string, "" when it has none.
        ''' </summary>
        Private Shared Function Data_Source(ByVal objConnection As Object) As String
            Dim strPart As String
            Dim iEquals As Integer

            Data_Source = ""
            If objConnection Is Nothing OrElse Not TypeOf objConnection Is String Then Exit Function

            For Each strPart In CStr(objConnection).Split(";"c)
                iEquals = strPart.IndexOf("="c)
                If iEquals > 0 AndAlso String.Equals(strPart.Substring(0, iEquals).Trim, "Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Data_Source = strPart.Substring(iEquals + 1).Trim.Trim(""""c, "'"c)
                End If
            Next
        End Function

        Private Sub Read_If_Changed()
            Dim fiFile As New FileInfo(Path)
            Dim dsNew As DataSet
            Dim tblTable As DataTable
            Dim dcColumn As DataColumn
            Dim drRow As DataRow
            Dim lMax As Long

            If Data IsNot Nothing AndAlso fiFile.LastWriteTimeUtc = dtWritten AndAlso fiFile.Length = lLength Then Exit Sub

            dsNew = New DataSet
            Try
                dsNew.ReadXml(Path, XmlReadMode.ReadSchema)
            Catch ex As Exception
                Throw Jet_Error(Jet_General, "Unrecognized database format '" & Path & "'.")
            End Try

            ' AutoNumber columns go on from the highest number in the file.
            For Each tblTable In dsNew.Tables
                For Each dcColumn In tblTable.Columns
                    If dcColumn.AutoIncrement Then
                        lMax = 0
                        For Each drRow In tblTable.Rows
                            If Not IsDBNull(drRow(dcColumn)) AndAlso CLng(drRow(dcColumn)) > lMax Then lMax = CLng(drRow(dcColumn))
                        Next
                        dcColumn.AutoIncrementStep = 1
                        If dcColumn.AutoIncrementSeed <= lMax Then dcColumn.AutoIncrementSeed = lMax + 1
                    End If
                Next
            Next
            dsNew.AcceptChanges()

            Data = dsNew
            dtWritten = fiFile.LastWriteTimeUtc
            lLength = fiFile.Length
        End Sub

        ''' <summary>
        ''' The table of that name, compared case-insensitively as Jet does, or Nothing.
        ''' </summary>
        Friend Function Find_Table(ByVal strName As String) As DataTable
            Dim tblTable As DataTable

            Find_Table = Nothing
            For Each tblTable In Data.Tables
                If String.Equals(tblTable.TableName, strName, StringComparison.OrdinalIgnoreCase) Then
                    Find_Table = tblTable
                    Exit Function
                End If
            Next
        End Function

        ''' <summary>
        ''' Writes the whole DataSet back to the file, schema included, without indentation.
        ''' </summary>
        Friend Sub Save()
            Dim xwsSettings As New XmlWriterSettings
            Dim fiFile As FileInfo

            xwsSettings.Indent = False
            xwsSettings.Encoding = New UTF8Encoding(False)

            SyncLock File_Lock
                Data.AcceptChanges()
                Using msBuffer As New MemoryStream
                    Using xwWriter As XmlWriter = XmlWriter.Create(msBuffer, xwsSettings)
                        Data.WriteXml(xwWriter, XmlWriteMode.WriteSchema)
                    End Using
                    File.WriteAllBytes(Path, msBuffer.ToArray)
                End Using
                fiFile = New FileInfo(Path)
                dtWritten = fiFile.LastWriteTimeUtc
                lLength = fiFile.Length
            End SyncLock
        End Sub

    End Class

End Namespace
