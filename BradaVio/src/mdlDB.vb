' Keeps one shared OleDb connection for the whole program: initConnectionString opens it,
' closeDBConnection closes it, and every query helper builds its command on it, so the open call
' must come first. The helpers return a scalar as text, an open reader, a row count or a filled
' DataTable. On failure each shows a message box with the SQL and error text and falls back to a
' default (empty string, False, Nothing, 0, or the caller's table left unchanged). execSQL runs
' each statement in its own transaction.
Option Explicit On
Option Strict On
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Diagnostics.Debug

Module mdlDB

#Region "Database共通"

    ''' <summary>
    ''' The single connection behind every command in this module; whether it is open is shared by
    ''' all callers.
    ''' </summary>
    Private g_cn As OleDbConnection = New OleDbConnection

#Region "接続処理"
    ''=======================================================
    ''機能　：　接続文字列の設定
    ''返り値：　trueーー成功
    ''        　falseーー失敗
    ''引数　：　strConnectionーー接続文字列
    ''=======================================================
    Public Function initConnectionString(ByVal strConnection As String) As Boolean

        ' Starts as True and only the Catch sets False. Calling this again while the connection is
        ' open fails at the ConnectionString assignment, because an open OleDbConnection rejects a
        ' new connection string.
        initConnectionString = True

        '変数定義
        Dim cmd As OleDbCommand = g_cn.CreateCommand()

        Try
            g_cn.ConnectionString = strConnection
            g_cn.Open()
        Catch e As Exception

            MsgBox(e.ToString())
            initConnectionString = False
        End Try

    End Function

    ''=======================================================
    ''機能　：　データベースとの接続終了
    ''返り値：　trueーー成功
    ''        　falseーー失敗
    ''引数　：　なし
    ''=======================================================
    Public Function closeDBConnection() As Boolean

        ' Closing an already closed OleDbConnection does not throw, so a repeated call still
        ' returns True.
        closeDBConnection = True

        Try

            ' データベースから切断 
            g_cn.Close()
        Catch e As Exception

            MsgBox(e.ToString())
            closeDBConnection = False
        End Try

    End Function
#End Region

#Region "SQL文実行処理"
    ''============================================================================
    ''機能　：　データベースで、スカラー処理のSQL文を実行
    ''返り値：　実行した値
    ''引数　： strSQL―― スカラ-処理のSQL文
    ''============================================================================
    Public Function execSQLScalar(ByVal strSQL As String) As String

        execSQLScalar = ""

        'データベース接続

        Dim objCmd As OleDbCommand = g_cn.CreateCommand()

        Try
            objCmd.CommandText = strSQL

            ' A query with no rows gives Nothing, whose ToString fails inside objToStr and yields
            ' "". A NULL gives DBNull, which also prints as "". Callers therefore see the same
            ' empty string for no data, NULL and an error.
            execSQLScalar = objToStr(objCmd.ExecuteScalar())

        Catch e As Exception

            MessageBox.Show("execSQLScalar SQL文【 " + strSQL + " 】処理でエラーが発生しました。" + vbCrLf + e.Message, "確認")
        End Try

    End Function

    ''=======================================================
    ''機能　：　データベースでSQLテキストを実行
    ''返り値：　trueーー成功
    ''        　falseーー失敗
    ''引数　：　strSQLーー実行SQL文
    ''=======================================================
    Public Function execSQL(ByVal strSQL As String) As Boolean

        ' The transaction is begun on the shared connection and attached to the command. OleDb
        ' requires a command to carry the pending transaction, so the commit or rollback below
        ' ends it on either path.
        execSQL = True

        'データベース接続
        Dim cmd As OleDbCommand = g_cn.CreateCommand()
        '//トランザクション処理
        cmd.Transaction = g_cn.BeginTransaction
        Try
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            ''/コミット実行
            cmd.Transaction.Commit()
        Catch e As Exception
            ''/ロールバック実行
            cmd.Transaction.Rollback()
            MessageBox.Show("execSQL SQL文【 " + strSQL + " 】処理でエラーが発生しました。" + vbCrLf + e.Message, "確認")
            execSQL = False
        End Try


    End Function

    ''=======================================================
    ''機能　：　OleDbCommand
    ''返り値：　OleDbDataReader
    ''引数　：　strSQLーー実行SQL文
    ''=======================================================
    Public Function execSQLReader(ByVal strSQL As String) As Object

        'データベース接続
        Dim cmd As OleDbCommand = g_cn.CreateCommand()
        Try
            cmd.CommandText = strSQL
            ' The reader is returned still open and typed as Object, so the caller casts it and
            ' must close it before the connection can serve other commands.
            execSQLReader = cmd.ExecuteReader()

        Catch e As Exception
            MessageBox.Show("execSQLReader SQL文【 " + strSQL + " 】処理でエラーが発生しました。" + vbCrLf + e.Message, "確認")
            execSQLReader = Nothing
        End Try
    End Function
#End Region

#Region "レコード数取得"
    ''=======================================================
    ''機能　：　データベースでRecordCountを取得
    ''返り値：　レコード数
    ''引数　：　strSQLーー実行SQL文
    ''=======================================================
    Function getSQLCount(ByVal strSQL As String) As Integer

        ' Counts rows by filling the whole result into a throwaway DataSet. An error and an empty
        ' result both return 0.
        getSQLCount = 0

        'データベース接続
        Dim ds As DataSet = New DataSet()
        Dim da As OleDbDataAdapter = New OleDbDataAdapter()
        Dim cmd As OleDbCommand = g_cn.CreateCommand()
        Dim strTable As String = "t_TblName"

        Try
            cmd.CommandText = strSQL
            da.SelectCommand = cmd
            ds.Clear()
            da.Fill(ds, strTable)
            getSQLCount = ds.Tables(strTable).Rows.Count
        Catch e As Exception
            MessageBox.Show("SQL文【 " + strSQL + " 】処理でエラーが発生しました。" + vbCrLf + e.Message, "確認")
        End Try


    End Function
#End Region


#Region "データテーブル処理"
    ''=======================================================
    ''機能　:　データベースでSQL実行
    ''返り値:　DataTable
    ''=======================================================
    Sub getDataTable(ByRef dt As DataTable, ByVal da As OleDbDataAdapter, ByVal tableName As String, ByVal strSQL As String)

        'データベース接続
        Dim ds As DataSet = New DataSet()
        Dim cmd As OleDbCommand = g_cn.CreateCommand()

        Try

            'テーブルを取得
            cmd.CommandText = strSQL
            ' The caller's adapter keeps this SelectCommand after return. dt is replaced only when
            ' Fill succeeds.
            da.SelectCommand = cmd
            da.Fill(ds, tableName)
            dt = ds.Tables(tableName)

        Catch e As Exception
            MessageBox.Show("SQL文【 " + strSQL + " 】処理でエラーが発生しました。" + vbCrLf + e.Message, "確認")
        End Try

    End Sub
#End Region


#Region "IDダミー処理"

    '------------------------------------------------------------------------------------
    ' 機能    : 取得テーブルの最大ID値（ダミー用）
    '           ※DBからSELECTしたIDの最大値を返す
    ' 引数    :  strTable         : テーブル名
    '         :  strField         : 該当フィールド
    ' 戻り値  :  String:取得した最大値
    '------------------------------------------------------------------------------------
    Function GetMaxID(ByVal strTable As String, ByVal strField As String) As Integer

        ' Names are inserted as given, e.g. ("T_A","ID") gives "SELECT MAX(ID) FROM T_A".
        Dim strSQL As String = "SELECT MAX(" + strField + ") FROM " + strTable

        Dim objScalar As String = execSQLScalar(strSQL)

        ' Val reads the leading number of the text, so "" from no rows, NULL or an error gives 0.
        ' "12" gives 12, and "12.5" gives 12 because CInt rounds halves to even.
        GetMaxID = CInt(Val(objScalar))

    End Function

#End Region

#End Region

    Function objToStr(ByVal objVal As Object) As String

        'デフォルトを設定
        Try

            ' Nothing makes ToString throw and is mapped to "".
            objToStr = objVal.ToString
        Catch e As Exception
            objToStr = ""
        End Try


    End Function

    '単一引用符(’)があればダブル(’’)にする
    Function replaceStrQuot(ByVal strValue As String) As String

        replaceStrQuot = ""

        ' Doubles each single quote for use inside a SQL literal, e.g. it's becomes it''s. Other
        ' text is returned unchanged.
        If InStr(strValue, "'") > 0 Then
            replaceStrQuot = Replace(strValue, "'", "''")
        Else
            replaceStrQuot = strValue
        End If


    End Function

End Module
