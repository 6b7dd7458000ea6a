' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which does not exist on Linux.
' It declares, in System.Data.OleDb, only the members that MimeRio calls, and hands the work to
' SQLite through Mono.Data.Sqlite. The database file is an SQLite file under the Jet file name.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Friend Sqlite As SqliteConnection

        Public Property ConnectionString As String

        ''' <summary>
        ''' Opens the file named by Data Source=. Provider, password and Mode have no meaning here.
        ''' Like Jet, a missing file or one that is not a database throws OleDbException.
        ''' </summary>
        Public Sub Open()
            Dim strPath As String = Regex.Match(ConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim()
            strPath = strPath.Replace("\"c, Path.DirectorySeparatorChar)
            If Not File.Exists(strPath) Then
                Throw New OleDbException("Could not find file '" & strPath & "'.", Nothing)
            End If
            Try
                Sqlite = New SqliteConnection("Data Source=" & strPath)
                Sqlite.Open()
                Using check As SqliteCommand = Sqlite.CreateCommand()
                    check.CommandText = "select count(*) from sqlite_master"
                    check.ExecuteScalar()
                End Using
            Catch ex As SqliteException
                Close()
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then
                Sqlite.Dispose()
                Sqlite = Nothing
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Sqlite.BeginTransaction())
        End Function

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand With {.Connection = Me}
        End Function
    End Class

    Public Class OleDbTransaction
        Implements IDisposable

        Private ReadOnly mobjTransaction As SqliteTransaction
        Private mbooEnded As Boolean

        Friend Sub New(ByVal transaction As SqliteTransaction)
            mobjTransaction = transaction
        End Sub

        Public Sub Commit()
            mobjTransaction.Commit()
            mbooEnded = True
        End Sub

        Public Sub Rollback()
            mobjTransaction.Rollback()
            mbooEnded = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If Not mbooEnded Then
                Rollback()
            End If
        End Sub
    End Class

    Public Class OleDbParameterCollection
        Friend ReadOnly Values As New ArrayList

        ''' <summary>
        ''' OLE DB markers are positional: the name is ignored and the value binds to the next ?.
        ''' A Date goes in as the same text that a #date# literal becomes.
        ''' </summary>
        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            If TypeOf value Is Date Then
                value = CType(value, Date).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            End If
            Values.Add(value)
        End Sub

        Public Sub Clear()
            Values.Clear()
        End Sub
    End Class

    Public Class OleDbCommand
        Implements IDisposable

        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        ''' <summary>
        ''' Builds the SQLite command for one run. SQLite keeps one transaction per connection, so
        ''' the command joins a pending transaction without being told.
        ''' </summary>
        Private Function CreateSqliteCommand() As SqliteCommand
            Dim command As SqliteCommand = Connection.Sqlite.CreateCommand()
            command.CommandText = TranslateJetSql(CommandText)
            For Each value As Object In Parameters.Values
                command.Parameters.Add(New SqliteParameter With {.Value = value})
            Next
            Return command
        End Function

        Public Function ExecuteNonQuery() As Integer
            Try
                Using command As SqliteCommand = CreateSqliteCommand()
                    Return command.ExecuteNonQuery()
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        ''' <summary>
        ''' Reads every row at once, so the reader stays usable after the command is disposed or
        ''' reused on another connection.
        ''' </summary>
        Public Function ExecuteReader() As OleDbDataReader
            Try
                Using command As SqliteCommand = CreateSqliteCommand()
                    Using reader As SqliteDataReader = command.ExecuteReader()
                        Return New OleDbDataReader(reader)
                    End Using
                End Using
            Catch ex As SqliteException
                Throw New OleDbException(ex.Message, ex)
            End Try
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>
        ''' Jet SQL that SQLite does not take: "delete * from" and #date# literals outside quotes.
        ''' Jet reads a literal month first, whatever the culture; it becomes 'yyyy-MM-dd HH:mm:ss'.
        ''' </summary>
        Friend Shared Function TranslateJetSql(ByVal sql As String) As String
            Dim result As New StringBuilder
            Dim booQuoted As Boolean = False
            Dim i As Integer = 0
            sql = Regex.Replace(sql, "delete\s+\*\s+from", "delete from", RegexOptions.IgnoreCase)
            Do While i < sql.Length
                Dim c As Char = sql(i)
                If c = "'"c Then
                    booQuoted = Not booQuoted
                ElseIf c = "#"c And Not booQuoted Then
                    Dim intEnd As Integer = sql.IndexOf("#"c, i + 1)
                    Dim datValue As Date = Date.Parse(sql.Substring(i + 1, intEnd - i - 1), CultureInfo.InvariantCulture)
                    result.Append("'" & datValue.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'")
                    i = intEnd + 1
                    Continue Do
                End If
                result.Append(c)
                i += 1
            Loop
            Return result.ToString()
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly mobjNames As New List(Of String)
        Private ReadOnly mobjRows As New List(Of Object())
        Private mintRow As Integer = -1

        Friend Sub New(ByVal reader As SqliteDataReader)
            For i As Integer = 0 To reader.FieldCount - 1
                mobjNames.Add(reader.GetName(i))
            Next
            Do While reader.Read()
                Dim values(reader.FieldCount - 1) As Object
                reader.GetValues(values)
                mobjRows.Add(values)
            Loop
        End Sub

        Public ReadOnly Property HasRows As Boolean
            Get
                Return mobjRows.Count > 0
            End Get
        End Property

        Public Function Read() As Boolean
            mintRow += 1
            Return mintRow < mobjRows.Count
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Return Item(mobjNames.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase)))
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal ordinal As Integer) As Object
            Get
                Return mobjRows(mintRow)(ordinal)
            End Get
        End Property

        Public Sub Close()
        End Sub
    End Class

End Namespace
