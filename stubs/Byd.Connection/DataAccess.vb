' Stand-in for the outside data-access library Byd.Connection, which can't be had here.
' It hands every statement on to SQLite through Mono's Mono.Data.Sqlite (SqlType.SQLite).
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Byd.Connection

    ''' <summary>The database kinds the suite knows; only SQLite is served by this stand-in.</summary>
    Public Enum SqlType
        SQLite = 0
        Access = 1
        SQLServer = 2
    End Enum

    ''' <summary>
    ''' One shared connection of the process. Dispose and CloseAll close it; the next GetInstance
    ''' opens it again.
    ''' </summary>
    Public Class DataAccess
        Implements IDisposable

        ''' <summary>Set by the program's start from its settings.</summary>
        Public Shared Property ConnectionString As String

        Private Shared _instance As DataAccess
        Private _connection As SqliteConnection
        Private _transaction As SqliteTransaction

        Public Shared ReadOnly Property GetInstance As DataAccess
            Get
                If _instance Is Nothing Then
                    _instance = New DataAccess
                    _instance._connection = New SqliteConnection(ConnectionString)
                    _instance._connection.Open()
                End If
                Return _instance
            End Get
        End Property

        Public Shared Sub CloseAll()
            If _instance IsNot Nothing Then _instance.Dispose()
        End Sub

        Public Sub BeginTransaction()
            _transaction = _connection.BeginTransaction()
        End Sub

        Public Sub Commit()
            _transaction.Commit()
            _transaction = Nothing
        End Sub

        Public Sub Rollback()
            If _transaction IsNot Nothing Then _transaction.Rollback()
            _transaction = Nothing
        End Sub

        ''' <summary>SQL Server's ISNULL( is SQLite's IFNULL(; the given SQL is turned before it runs.</summary>
        Public Function CreatePreparedQuery(ByVal sql As String) As PreparedQuery
            Dim command As SqliteCommand = _connection.CreateCommand()
            command.CommandText = Regex.Replace(sql, "\bISNULL\s*\(", "IFNULL(", RegexOptions.IgnoreCase)
            command.Transaction = _transaction
            Return New PreparedQuery(command)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Rollback()
            _connection.Dispose()
            SqliteConnection.ClearAllPools()
            If _instance Is Me Then _instance = Nothing
        End Sub

    End Class

    Public Class PreparedQuery
        Implements IDisposable

        Private ReadOnly _command As SqliteCommand

        Friend Sub New(ByVal command As SqliteCommand)
            _command = command
        End Sub

        ''' <summary>Gives the value of a named parameter (such as @id) of the statement.</summary>
        Public Sub AddParameter(ByVal name As String, ByVal value As Object)
            _command.Parameters.AddWithValue(name, If(value, DBNull.Value))
        End Sub

        Public Function Fill(ByVal table As DataTable) As Integer
            Using adapter As New SqliteDataAdapter(_command)
                Return adapter.Fill(table)
            End Using
        End Function

        Public Function ExecuteNoQuery() As Integer
            Return _command.ExecuteNonQuery()
        End Function

        Friend Function ExecuteScalar() As Object
            Return _command.ExecuteScalar()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _command.Dispose()
        End Sub

    End Class

    Public Class DBHelper

        Public Shared Function GetString(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
            Return value.ToString()
        End Function

        Public Shared Function GetInt(ByVal value As Object) As Integer
            If value Is Nothing OrElse IsDBNull(value) OrElse value.ToString().Trim() = String.Empty Then Return 0
            Return CInt(value)
        End Function

    End Class

    Public Class SqlHelper

        Public Shared Function GetSqlCharForString(ByVal value As String) As String
            Return "'" & If(value, String.Empty).Replace("'", "''") & "'"
        End Function

        ''' <summary>Dates are kept as text 'yyyy-MM-dd HH:mm:ss', which sorts as the date does.</summary>
        Public Shared Function GetSqlCharForDate(ByVal value As Date) As String
            Return "'" & value.ToString("yyyy-MM-dd HH:mm:ss") & "'"
        End Function

        ''' <summary>The database's own current date and time.</summary>
        Public Shared Function GetNowDate() As Date
            Using query As PreparedQuery = DataAccess.GetInstance.CreatePreparedQuery("SELECT datetime('now', 'localtime')")
                Return Date.ParseExact(query.ExecuteScalar().ToString(), "yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
            End Using
        End Function

    End Class

End Namespace
