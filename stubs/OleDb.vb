' Stand-in for System.Data.OleDb, which Mono does not implement (it throws NotImplementedException)
' and whose Jet engine does not exist on Linux. Compiled into the program, these classes take the
' place of System.Data's, with only the members the program calls. The work is done by SQLite
' through Mono.Data.Sqlite: the file that the connection string's Data Source names is a SQLite
' database, @Name placeholders are bound by name, and Jet's Left(text, n) is added to SQLite.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Enum OleDbType
        VarChar = 200
    End Enum

    Public Class OleDbParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class OleDbParameterCollection
        Implements IEnumerable

        Private ReadOnly list As New List(Of OleDbParameter)

        Public Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter With {.ParameterName = name}
            list.Add(p)
            Return p
        End Function

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Dim p As OleDbParameter = Add(name, OleDbType.VarChar)
            p.Value = value
            Return p
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As OleDbParameter
            Get
                Return list.Find(Function(p) String.Equals(p.ParameterName, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class OleDbConnection
        Friend Database As SqliteConnection

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetLeft))
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String

        Public Sub Open()
            Dim file As String = Regex.Match(ConnectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
            ' Jet refuses a missing file; SQLite would make an empty one.
            Database = New SqliteConnection("Data Source=" & file.Trim.Replace("\", "/") & ";FailIfMissing=True")
            Database.Open()
        End Sub

        Public Sub Close()
            If Database IsNot Nothing Then Database.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal commandText As String, ByVal connection As OleDbConnection)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub

        ''' <summary>
        ''' The SQLite command, with the values of those parameters whose @Name the SQL holds.
        ''' SQLite reads LEFT as a join keyword, so a call of Left( is passed with the name quoted.
        ''' </summary>
        Friend Function ToSqlite() As SqliteCommand
            Dim sql As String = Regex.Replace(CommandText, "\bLeft\s*\(", """Left""(", RegexOptions.IgnoreCase)
            Dim cmd As New SqliteCommand(sql, Connection.Database)
            For Each p As OleDbParameter In Parameters
                Dim name As String = "@" & p.ParameterName.TrimStart("@"c)
                If Regex.IsMatch(CommandText, Regex.Escape(name) & "\b", RegexOptions.IgnoreCase) AndAlso Not cmd.Parameters.Contains(name) Then
                    cmd.Parameters.AddWithValue(name, If(p.Value, DBNull.Value))
                End If
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Sub Dispose()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly command As OleDbCommand

        Public Sub New(ByVal command As OleDbCommand)
            Me.command = command
        End Sub

        Public Function Fill(ByVal table As DataTable) As Integer
            Using cmd As SqliteCommand = command.ToSqlite(), adapter As New SqliteDataAdapter(cmd)
                Return adapter.Fill(table)
            End Using
        End Function

        Public Sub Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Jet's Left(text, n): the first n characters of text.
    ''' </summary>
    <SqliteFunction(Name:="Left", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class JetLeft
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return args(0)
            Return Microsoft.VisualBasic.Left(CStr(args(0)), CInt(args(1)))
        End Function
    End Class
End Namespace
