' Wraps OLE DB access and DataTable shaping: GetData fills a table from a query and ExecuteSQL
' runs a non-query, both copying the caller's parameters onto a new command. SelectDistinct sorts
' a table and keeps one row per run of equal left-truncated values, using three helpers that share
' a lastValues array. Errors are shown in a message box, not raised.
Imports System.Data.OleDb
Public Class CM
    Public Function GetData(ByVal sql As String, Optional ByVal ConnStr As String = "", Optional ByVal Paramters As System.Data.OleDb.OleDbParameterCollection = Nothing) As DataTable
        Dim con As System.Data.OleDb.OleDbConnection = New OleDb.OleDbConnection
        Dim cmd As System.Data.OleDb.OleDbCommand = New OleDbCommand(sql, con)
        ' Only each parameter's name and value are copied, in collection order; OLE DB binds
        ' parameters by position, so the order must match the placeholders in sql.
        If Not Paramters Is Nothing Then
            For Each P As System.Data.OleDb.OleDbParameter In Paramters
                cmd.Parameters.AddWithValue(P.ParameterName, P.Value)
            Next
        End If
        Dim da As System.Data.OleDb.OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        ' An empty ConnStr falls back to the module-level cntxt_old string.
        If ConnStr = "" Then
            con.ConnectionString = cntxt_old
        Else
            con.ConnectionString = ConnStr
        End If
        Try
            con.Open()
            da.Fill(dt)
            da.Dispose()
            cmd.Dispose()
            con.Close()
            Return dt
        Catch ex As Exception
            MsgBox(ex.ToString)
            con.Close()
            Return dt
        End Try
    End Function
    ''' <summary>
    ''' For example, with LeftLen 3 and values "A01.1", "A01.2", "A02" the result holds "A01" and
    ''' "A02"; the stored values are truncated too.
    ''' </summary>
    Public Function SelectDistinct(ByVal LeftLen As Integer, ByVal SourceTable As DataTable, ByVal ParamArray FieldNames() As String) As DataTable
        If FieldNames Is Nothing OrElse FieldNames.Length = 0 Then Throw New ArgumentNullException("FieldNames")
        Dim lastValues() As Object = New Object(FieldNames.Length - 1) {}
        Dim newTable As DataTable = New DataTable
        Dim fieldName As String
        For Each fieldName In FieldNames
            newTable.Columns.Add(fieldName, SourceTable.Columns(fieldName).DataType)
        Next
        Dim row As DataRow
        ' Rows are sorted on the full values, and only consecutive rows are compared, so equal
        ' prefixes must be adjacent in that order to be merged.
        For Each row In SourceTable.Select("", String.Join(", ", FieldNames))
            If Not fieldValuesAreEqual(LeftLen, lastValues, row, FieldNames) Then
                newTable.Rows.Add(createRowClone(LeftLen, row, newTable.NewRow(), FieldNames))
                ' This updates the previous values only after a row is added, so each later row is
                ' compared with the last kept row.
                setLastValues(LeftLen, lastValues, row, FieldNames)
            End If
        Next
        Return newTable
    End Function

    Private Function fieldValuesAreEqual(ByVal LeftLen As Integer, ByVal lastValues() As Object, ByVal currentRow As DataRow, ByVal fieldNames() As String) As Boolean
        Dim areEqual As Boolean = True
        Dim i As Integer
        For i = 0 To fieldNames.Length - 1
            ' On the first row lastValues is still empty, so the first row is always added.
            If lastValues(i) Is Nothing OrElse Not lastValues(i).Equals(Microsoft.VisualBasic.Left(currentRow(fieldNames(i)), LeftLen)) Then
                areEqual = False
                Exit For
            End If
        Next
        Return areEqual
    End Function
    Private Function createRowClone(ByVal LeftLen As Integer, ByVal sourceRow As DataRow, ByVal newRow As DataRow, ByVal fieldNames() As String) As DataRow
        Dim field As String
        For Each field In fieldNames
            newRow(field) = Microsoft.VisualBasic.Left(sourceRow(field), LeftLen)
        Next
        Return newRow
    End Function
    Private Sub setLastValues(ByVal LeftLen As Integer, ByVal lastValues() As Object, ByVal sourceRow As DataRow, ByVal fieldNames() As String)
        Dim i As Integer
        For i = 0 To fieldNames.Length - 1
            lastValues(i) = Microsoft.VisualBasic.Left(sourceRow(fieldNames(i)), LeftLen)
        Next
    End Sub

    Public Function ExecuteSQL(ByVal ConnStr As String, ByVal strSQL As String, Optional ByVal Paramters As System.Data.OleDb.OleDbParameterCollection = Nothing) As Integer
        Dim cn As OleDb.OleDbConnection = Nothing
        Try
            Dim cmd As OleDb.OleDbCommand
            cn = New OleDb.OleDbConnection(ConnStr)
            cn.Open()
            cmd = New OleDb.OleDbCommand(strSQL, cn)
            If Not Paramters Is Nothing Then
                For Each P As System.Data.OleDb.OleDbParameter In Paramters
                    cmd.Parameters.AddWithValue(P.ParameterName, P.Value)
                Next
            End If
            Dim RecordAffected As Integer = cmd.ExecuteNonQuery
            cn.Close()
            Return RecordAffected
        Catch ex As Exception
            MsgBox(strSQL)
            If cn IsNot Nothing Then cn.Close()
        End Try
    End Function
    ''' <summary>
    ''' This strips hyphens and spaces, so "A01 - 2" becomes "A012".
    ''' </summary>
    Public Function FixCode(ByVal code As String) As String
        Return code.Replace("-", "").Replace(" ", "")
    End Function
End Class
