' Stand-in for System.Data.OleDb (the Jet 4.0 provider), compiled as source into the program so it
' wins over Mono's System.Data.OleDb, which only throws "not implemented". It hands the work on to
' SQLite through Mono.Data.Sqlite (Debian libmono-sqlite4.0-cil). Only the members the program calls.
' The connection string is Jet's: only Data Source is used (backslashes become /); the provider and
' the password are ignored. The program's Access SQL is passed as written and translated here
' (see ToSqlite); callers are never changed.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Friend Db As SqliteConnection

        Public Property ConnectionString As String

        Public Sub Open()
            Db = New SqliteConnection(ToSqliteConnectionString(ConnectionString))
            Db.Open()
        End Sub

        Public Sub Close()
            If Db IsNot Nothing Then Db.Close()
        End Sub

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand With {.Connection = Me}
        End Function

        Public Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction With {.Tx = Db.BeginTransaction()}
        End Function

        ' "Provider=...;Data Source=C:\x\NcP-data.mdb;Jet OLEDB:Database Password=..." gives
        ' "Data Source=C:/x/NcP-data.mdb;FailIfMissing=True" (Jet does not create a missing file either).
        Friend Shared Function ToSqliteConnectionString(ByVal strJet As String) As String
            For Each strPart As String In strJet.Split(";"c)
                Dim n As Integer = strPart.IndexOf("="c)
                If n > 0 AndAlso strPart.Substring(0, n).Trim().ToLower() = "data source" Then
                    Return "Data Source=" & strPart.Substring(n + 1).Trim().Replace("\", "/") & ";FailIfMissing=True"
                End If
            Next
            Return ""
        End Function
    End Class

    Public Class OleDbTransaction
        Friend Tx As SqliteTransaction

        Public Sub Commit()
            Tx.Commit()
        End Sub

        Public Sub Rollback()
            Tx.Rollback()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Property CommandText As String
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction

        Friend Function ToSqliteCommand() As SqliteCommand
            Dim cmd As New SqliteCommand(ToSqlite(CommandText), Connection.Db)
            If Transaction IsNot Nothing Then cmd.Transaction = Transaction.Tx
            Return cmd
        End Function

        Public Function ExecuteScalar() As Object
            ' Jet gives DBNull for MAX over no rows; SQLite's NULL comes back as DBNull too.
            Return ToSqliteCommand().ExecuteScalar()
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return ToSqliteCommand().ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As Common.DbDataReader
            Return ToSqliteCommand().ExecuteReader()
        End Function

        ' Access SQL forms the program uses that SQLite does not take:
        '   DELETE * FROM t          -> DELETE FROM t
        '   ... FROM q_PillarList ORDER BY [Tm_PillarList].[XMark]
        '                            -> ORDER BY [XMark] (the saved query q_PillarList is a view,
        '                               whose columns are not qualified by Tm_PillarList)
        ' TRUE/FALSE, [brackets] and "double-quoted" text are taken by SQLite as they are.
        Friend Shared Function ToSqlite(ByVal strSQL As String) As String
            strSQL = Regex.Replace(strSQL, "DELETE\s+\*\s+FROM", "DELETE FROM", RegexOptions.IgnoreCase)
            If Regex.IsMatch(strSQL, "FROM\s+\[?q_PillarList\b", RegexOptions.IgnoreCase) Then
                strSQL = Regex.Replace(strSQL, "\[?Tm_PillarList\]?\.", "", RegexOptions.IgnoreCase)
            End If
            Return strSQL
        End Function
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        ' Works on its own connection, opened and closed by Fill.
        Public Sub New(ByVal strSQL As String, ByVal strConnection As String)
            Dim cn As New OleDbConnection With {.ConnectionString = strConnection}
            cn.Db = New SqliteConnection(OleDbConnection.ToSqliteConnectionString(strConnection))
            SelectCommand = New OleDbCommand With {.CommandText = strSQL, .Connection = cn}
        End Sub

        Public Function Fill(ByVal ds As DataSet, ByVal strTable As String) As Integer
            Return New SqliteDataAdapter(SelectCommand.ToSqliteCommand()).Fill(ds, strTable)
        End Function

        Public Function Fill(ByVal dt As DataTable) As Integer
            Return New SqliteDataAdapter(SelectCommand.ToSqliteCommand()).Fill(dt)
        End Function
    End Class

End Namespace
