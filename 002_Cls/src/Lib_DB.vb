' Wraps an Access database reached through OLE DB. It picks an installed ACE or Jet provider,
' opens a connection to a file under the application data folder, and keeps a copy of the
' connection settings in prObjDbConnPara. Fnc_LD_DbConnLD must run first, because Fnc_LD_Select
' and the readers built on it use that stored connection even when a settings structure is passed
' in. Each update call runs inside its own transaction. Other routines build SQL text, map query
' rows onto grObjValue1 arrays and combo boxes, compact the file through an external tool, and set
' or remove the file password. Most failures are logged through Sub_LF_LogOutPut and reported as
' False, zero, an empty string or Nothing instead of being thrown.
Imports System.Data.OleDb                           'Access(MDBファイル)に接続する場合
Imports System.Windows.Forms

Partial Public Class Lib_DB
    Inherits Lib_Base

    ''' <summary>
    ''' Connection settings passed ByRef through the connect, update and close routines. The connect
    ''' routine fills StrPath from StrMdbName, and the open routine fills OleConn and
    ''' OleNameVersion, so a caller only needs to set the name and the password.
    ''' </summary>
    Public Structure grObjDbConn_Para
        Public OleConn As OleDbConnection           'データベース制御
        Public StrPath As String                    '参照するデータベース
        Public OleNameVersion As String             'ProviderのNAME　＆　VERSION
        Public StrMdbName As String                 'MdbName
        Public StrMdbPassword As String             'Mdbパスワード
    End Structure
    ''' <summary>
    ''' Copy of the settings from the last connect, and the connection Fnc_LD_Select runs on.
    ''' Closing resets it to an empty structure, after which Fnc_LD_Select has no connection.
    ''' </summary>
    Private prObjDbConnPara As grObjDbConn_Para

    '------------------------------------------------------------------------------------------
    ' ｸﾗｽ定義
    '------------------------------------------------------------------------------------------
    Private Class prObjException_Para
        ''' <summary>
        ''' Captured on failure; the connect routine logs it when asked to.
        ''' </summary>
        Public Exception As Exception               'Exception
        ''' <summary>
        ''' Set True before the open is tried and cleared only in the catch, so False always comes
        ''' with Exception filled.
        ''' </summary>
        Public Success As Boolean                   'DBへのCONNECT 実行時戻り値
    End Class

    ''' <summary>
    ''' Row holder filled by Sub_LD_GetDataToSet. The first two fields are always filled. The third
    ''' and fourth are filled only when the flag is non-zero, and the fourth only when the query
    ''' returns at least four columns.
    ''' </summary>
    Public Structure grObjValue1
        Public StrData01 As String                  'データ01	
        Public StrData02 As String                  'データ02	
        Public StrData03 As String                  'データ03	
        Public StrData04 As String                  'データ04
    End Structure


    '------------------------------------------------------------------------------------------
    ' ｸﾗｽ定数定義
    '------------------------------------------------------------------------------------------
    Public Const grDbCountMax As Double = 100000.0


    Private prOsVer As String                       'OSのバージョン

    '------------------------------------------------------------------------------------------
    ' 処理      : デストラクタ
    '------------------------------------------------------------------------------------------
    Public Sub Dispose()
    End Sub

    '------------------------------------------------------------------------------------------
    '機能：DbへCONNECTする
    'pObjDbConnPara(in)接続DB設定
    'pBlnErrOut(in)デフォルトTrue
    '戻り値：True/False　正常/エラー
    '機能説明：データベースに接続する
    '------------------------------------------------------------------------------------------
    Public Function Fnc_LD_DbConnLD(ByRef pObjDbConnPara As grObjDbConn_Para, Optional pBlnErrOut As Boolean = True) As Boolean
        Dim ConnName As String = Nothing                   'DB ConnectionのNAME

        Try
            ' Starts False so that every exception path returns False.
            Fnc_LD_DbConnLD = False

            ' StrPath is always rebuilt from the application data folder and StrMdbName, so any
            ' StrPath set by the caller is overwritten.
            pObjDbConnPara.StrPath = Fnc_LF_GetAppDataPath(False) & "\" & pObjDbConnPara.StrMdbName

            ' Nothing when neither provider is installed. In that case nothing is opened, the
            ' private copy keeps its old value and False is returned.
            ConnName = Fnc_LD_IsExistOleDbProvider()

            If Not String.IsNullOrEmpty(ConnName) Then
                With Fnc_LD_OLEDB_Open(pObjDbConnPara, ConnName)
                    Fnc_LD_DbConnLD = .Success
                    ' With pBlnErrOut, a failed open is logged with its reason.
                    If pBlnErrOut And Not .Success Then Sub_LF_LogOutPut(.Exception, .Exception.Message)
                End With

                ' Copied after the open so that OleConn and OleNameVersion reach the copy used by
                ' Fnc_LD_Select. The copy happens whenever a provider was found, even if the open
                ' failed, and OleConn then holds an unopened connection.
                prObjDbConnPara = pObjDbConnPara
            End If

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try
    End Function

    '------------------------------------------------------------------------------------------
    ' 機能     : OLE　DB Get
    ' 返り値   :
    'pObjDbConnPara(in)接続DB設定
    'pStrConName(in)接続名称
    ' 機能説明 : OleDb接続を行う
    '------------------------------------------------------------------------------------------
    Private Function Fnc_LD_OLEDB_Open(ByRef pObjDbConnPara As grObjDbConn_Para, pStrConName As String) As prObjException_Para
        '返り値 
        Fnc_LD_OLEDB_Open = New prObjException_Para
        Try
            ' Success is assumed up front, and only the catch below turns it off.
            Fnc_LD_OLEDB_Open.Success = True

            ' Nothing means no password, so the password clause is left out of the connection
            ' string entirely.
            If pObjDbConnPara.StrMdbPassword Is Nothing Then
                pObjDbConnPara.OleConn = New OleDbConnection("Provider=" + pStrConName + ";Data Source=" + pObjDbConnPara.StrPath) 'データベース制御クラス
            Else
                pObjDbConnPara.OleConn = New OleDbConnection("Provider=" + pStrConName + ";Data Source=" + pObjDbConnPara.StrPath + ";Jet OLEDB:Database Password=" & pObjDbConnPara.StrMdbPassword) 'データベース制御クラス
            End If

            ' If Open throws, OleConn still holds the unopened connection and OleNameVersion keeps
            ' its previous value.
            pObjDbConnPara.OleConn.Open()                                                                                       'DBへCONNECT

            ' The provider name is recorded for Fnc_LD_AddPassword, which reopens the file with
            ' the same provider.
            pObjDbConnPara.OleNameVersion = pStrConName

        Catch ex As Exception
            Fnc_LD_OLEDB_Open.Exception = ex
            Fnc_LD_OLEDB_Open.Success = False
        End Try

    End Function

    '------------------------------------------------------------------------------------------
    '機能：Access Oledb ProviderがあるかCHECK
    '引数：なし
    '戻り値：COMを表す文字列　接続に使用する文字列　エラー時空白　Nothing
    '機能説明：最初に見つかった対象Providerの名称を返す
    '------------------------------------------------------------------------------------------
    Private Function Fnc_LD_IsExistOleDbProvider() As String
        Fnc_LD_IsExistOleDbProvider = Nothing

        Const StrProvider_Ace As String = "Microsoft.ACE.OLEDB"
        Const StrProvider_Jet As String = "Microsoft.Jet.OLEDB"

        Dim LstStrTarget As New List(Of String) 'Provider候補
        LstStrTarget.Add(StrProvider_Ace)
        LstStrTarget.Add(StrProvider_Jet)


        ' Enumerates the registered OLE DB providers, and column 0 of each row is the provider
        ' name. When a name contains a candidate prefix, the full name is returned, not the
        ' prefix.
        Using ListProvider As OleDbDataReader = OleDbEnumerator.GetRootEnumerator()            'プロバイダからイテレータ-を取得　ListProvider
            Do While ListProvider.Read()
                'Provider候補と照合する
                For Each strTarget As String In LstStrTarget
                    ' InStr returns a 1-based position or 0, so any name containing a candidate as
                    ' a substring matches. Rows are checked in enumerator order, so the first
                    ' listed matching provider wins whether it is ACE or Jet. The candidate order
                    ' only matters within a single row.
                    If InStr(ListProvider.GetValue(0).ToString(), strTarget) Then
                        Fnc_LD_IsExistOleDbProvider = ListProvider.GetValue(0).ToString()

                        '最初にかかったPROVIDER
                        GoTo OutOfLoop
                    End If
                Next strTarget
            Loop
        End Using

' Reached by the jump or after all rows have been read. Without a match the result stays Nothing.
OutOfLoop:

        '返り値
        Return Fnc_LD_IsExistOleDbProvider

    End Function


    '------------------------------------------------------------------------------------------
    '機能：Dbとの接続を切断する
    'pObjDbConnPara(in)接続DB設定
    '戻り値：True/False　正常/エラー
    '機能説明：データベースとの接続を切断する
    '------------------------------------------------------------------------------------------
    Public Function Fnc_LD_DbConnDispose(ByRef pObjDbConnPara As grObjDbConn_Para) As Boolean
        Try
            Fnc_LD_DbConnDispose = False

            ' If OleConn is Nothing because no connect was made, this line throws. The error is
            ' logged, False is returned and the private copy is not reset.
            pObjDbConnPara.OleConn.Close()
            pObjDbConnPara.OleConn.Dispose()
            pObjDbConnPara.OleConn = Nothing

            ' Clears the copy so that later Fnc_LD_Select calls no longer see the closed
            ' connection.
            prObjDbConnPara = New grObjDbConn_Para()

            Fnc_LD_DbConnDispose = True

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try

    End Function

    '------------------------------------------------------------------------------------------
    '機能：DBへのExecute実行
    'pStrSQL(in)実行対象SQL
    '戻り値：True or False
    '機能説明：SQLの実行
    '------------------------------------------------------------------------------------------
    Public Function Fnc_LD_DbExecute(pStrSQL As String, pOlePraivateCommand As OleDbCommand) As Boolean

        Try

            ' The caller's command carries the connection and the transaction. Only the text is
            ' set here, so repeated calls on one command share the same transaction.
            pOlePraivateCommand.CommandText = pStrSQL
            pOlePraivateCommand.ExecuteNonQuery()

            Fnc_LD_DbExecute = True

        Catch ex As Exception
            Fnc_LD_DbExecute = False
            ' The failing SQL text is logged with the exception. The caller decides whether to
            ' roll back.
            Sub_LF_LogOutPut(ex, pStrSQL)
        End Try

    End Function

    '------------------------------------------------------------------------------------------
    '機能：IsNullの実行
    'pStrValue(in)対象値
    '戻り値：SQL用の文字列（Nullの場合はNULL）
    '機能説明：SQL用文字列への変換
    '------------------------------------------------------------------------------------------
    Public Function Fnc_LD_IsNull_SQL(pStrValue As Object) As String
        Fnc_LD_IsNull_SQL = ""

        Try

            ' Non-null values are wrapped in single quotes with each quote doubled, so it's
            ' becomes 'it''s'. Values Fnc_LB_IsNull treats as null become the bare keyword NULL,
            ' so the result can be placed straight into SQL.
            If Not Fnc_LB_IsNull(pStrValue.ToString) Then
                Return "'" & Replace(pStrValue.ToString, "'", "''") & "'"
            Else
                Return "NULL"
            End If

        Catch ex As Exception
            ' A Nothing argument throws on ToString, and the result stays the empty string set
            ' above.
            Sub_LF_LogOutPut(ex, "")
        End Try

    End Function

    '------------------------------------------------------------------------------------------
    '機能：Nullを空文字に変換
    '引数：pObjValue(in)Param
    '戻り値：変換結果
    '機能説明：Nullを空文字に変換
    '------------------------------------------------------------------------------------------
    Public Function Fnc_LD_NullToStrSQL(pObjValue As Object) As String
        Fnc_LD_NullToStrSQL = ""

        Try

            If Not Fnc_LB_IsNull(pObjValue) Then
                ' Returns the object itself, turned into a String by implicit conversion. Values
                ' Fnc_LB_IsNull treats as null give an empty string.
                Return pObjValue
            Else
                Return ""
            End If

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        End Try

    End Function

    '------------------------------------------------------------------------------------------
    '機能：検索対象テーブルのレコード数取得
    'pDbConnPara(in)接続DB設定
    'pStrTableName(in)検索対象テーブル
    '戻り値：レコード数
    '機能説明：レコード数の取得
    '------------------------------------------------------------------------------------------
    Public Function Fnc_LD_GetRecodeCount(ByRef pObjDbConnPara As grObjDbConn_Para, pStrTableName As String) As Double
        'レコード数カウント
        Fnc_LD_GetRecodeCount = 0.0
        'SQL文格納用
        Dim StrSQL As String = String.Empty
        ' The query runs on the stored connection through Fnc_LD_Select, and pObjDbConnPara is not
        ' read.
        Try
            'データ取得した時のデータリーダ
            Dim dr As OleDbDataReader = Nothing

            'レコード数取得
            StrSQL += " SELECT COUNT(*) AS COUNT1"
            StrSQL += " FROM " & pStrTableName & " "

            'SQL文実行
            dr = Fnc_LD_Select(StrSQL)

            ' The reader is Nothing when both select attempts failed, and the count then stays 0.
            If dr IsNot Nothing Then
                While dr.Read
                    ' Val parses the leading number of the text, so "42" gives 42 and a null count
                    ' gives 0.
                    Fnc_LD_GetRecodeCount = Val(Fnc_LD_NullToStrSQL(dr("COUNT1")))
                End While
                dr.Close()
                dr.Dispose()
                dr = Nothing
            End If

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, StrSQL)
        End Try

    End Function

    '------------------------------------------------------------------------------------------
    '機能：任意のselect　SQLの実行その１
    'pStrSQL(in)検索用SQL
    '戻り値：取得データ
    '機能説明：データベースからデータ取得
    '------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LD_Select(pStrSQL As String) As OleDbDataReader
        ' Built on the private copy from the last connect, not on any caller's settings.
        Dim COMMAND As OleDbCommand = New OleDbCommand(pStrSQL, prObjDbConnPara.OleConn)

        Try

            Return COMMAND.ExecuteReader() 'SQL実行 
        Catch ex As Exception
            Sub_LF_LogOutPut(ex, pStrSQL)
            ' Retries once: the first exception is logged, the same command executes again, and
            ' Nothing is returned only if that also fails.
            Try
                Return COMMAND.ExecuteReader() 'SQL実行 
            Catch ex1 As Exception
                Sub_LF_LogOutPut(ex1, pStrSQL)

                Return Nothing
            End Try
        Finally
            If COMMAND IsNot Nothing Then
                COMMAND.Dispose()
                COMMAND = Nothing
            End If
        End Try

    End Function

    '------------------------------------------------------------------------------------------
    '機能：任意のupdate　SQLの実行その１
    'pObjDbConnPara(in)接続DB設定
    'pStrSQL(in)更新用SQL
    '戻り値：True or False
    '機能説明：データベースに更新
    '------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LD_Update(ByRef pObjDbConnPara As grObjDbConn_Para, pStrSQL As String) As Boolean
        Dim BlnRet As Boolean = False
        Try
            ' The transaction is begun on the caller's connection, which must already be open.
            Dim COMMAND As OleDbCommand = pObjDbConnPara.OleConn.CreateCommand()
            COMMAND.Connection = pObjDbConnPara.OleConn
            COMMAND.Transaction = pObjDbConnPara.OleConn.BeginTransaction()           'データベース制御開始

            Try
                'SQLを実行する
                If Fnc_LD_DbExecute(pStrSQL, COMMAND) Then
                    COMMAND.Transaction.Commit()        'データベース制御確定
                    BlnRet = True
                Else
                    COMMAND.Transaction.Rollback()      'データベース元へ戻す
                End If
            Catch ex As Exception
                Sub_LF_LogOutPut(ex, pStrSQL)
            Finally
                If COMMAND IsNot Nothing Then
                    COMMAND.Dispose()
                    COMMAND = Nothing
                End If
            End Try

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, pStrSQL)
        End Try

        ' True only when the statement ran and the commit completed.
        Return BlnRet

    End Function

    '------------------------------------------------------------------------------------------
    '機能：任意のupdate　SQLの実行その２
    'pObjDbConnPara(in)接続DB設定
    'pStrSQL(in)配列初期化更新用SQL
    '戻り値：True or False
    '機能説明：データベースに更新
    '------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LD_UpdateAny(ByRef pObjDbConnPara As grObjDbConn_Para, pStrSQL() As String) As Boolean
        Fnc_LD_UpdateAny = False

        Dim IntIdx As Integer                       'カウンタ

        Try

            Dim COMMAND As OleDbCommand = pObjDbConnPara.OleConn.CreateCommand()        'データベース制御開始
            COMMAND.Connection = pObjDbConnPara.OleConn
            COMMAND.Transaction = pObjDbConnPara.OleConn.BeginTransaction()             'データベース制御開始

            Try
                With COMMAND
                    ' Every statement shares one transaction, and it is committed only after the
                    ' last one succeeds. The first failure rolls back and skips the rest. An empty
                    ' array runs nothing, rolls back and returns False.
                    For IntIdx = 0 To UBound(pStrSQL)
                        'SQLを実行する
                        If Fnc_LD_DbExecute(pStrSQL(IntIdx), COMMAND) Then
                            ' The commit happens inside the loop at the last index, so with three
                            ' statements it follows the third one.
                            If IntIdx = UBound(pStrSQL) Then
                                .Transaction.Commit()              'データベース制御確定
                                Fnc_LD_UpdateAny = True
                            End If
                        Else
                            .Transaction.Rollback()                'データベース元へ戻す
                            Exit For
                        End If
                    Next
                    If UBound(pStrSQL) < 0 Then .Transaction.Rollback()
                End With
            Catch ex As Exception
                ' IntIdx points at the statement that was running when the exception was thrown.
                Sub_LF_LogOutPut(ex, pStrSQL(IntIdx))
            Finally
                If COMMAND IsNot Nothing Then
                    COMMAND.Dispose()
                    COMMAND = Nothing
                End If
            End Try

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, pStrSQL(IntIdx))
        End Try
    End Function


    '------------------------------------------------------------------------------------------
    '機能：任意のSelect　SQLの実行その１
    'pDbConnPara(in)接続DB設定
    'pStrSql(in)SELECT実行SQL
    'pStrSelectData(in)検索文字列
    '戻り値：総レコード数　ヒット数　最大ID
    '機能説明：レコードのチェック
    '------------------------------------------------------------------------------------------
    Public Function Fnc_LD_GetDataChek(ByRef pObjDbConnPara As grObjDbConn_Para, pStrSql As String, pStrSelectData As String) As Integer()
        ' Index 0 holds the total row count, index 1 the match count, and index 2 column 0 of the
        ' last row read.
        Dim IntReturn(2) As Integer '戻り値　総レコード数　ヒット数　最大ID

        Dim IntHit As Integer = 0 'ヒット数
        Dim IntAllHit As Integer = 0 '総レコード数
        Dim drDataReader As OleDbDataReader = Nothing

        ' Nothing is returned on any exception. This includes a select that returned Nothing,
        ' because Read then throws.
        Fnc_LD_GetDataChek = Nothing

        Try
            'SELECT実行
            drDataReader = Fnc_LD_Select(pStrSql)

            '読込実行 
            Do While drDataReader.Read

                If pStrSelectData = Replace(Replace(Fnc_LD_NullToStrSQL(drDataReader(1)), " ", ""), "　", "") Then 'スペースを削除し、文字数でチェック
                    IntHit = IntHit + 1 'ヒット数
                End If

                IntAllHit = IntAllHit + 1 '総レコード数+1 
                ' Overwritten on every row, so it is the largest ID only if the query sorts column
                ' 0 ascending. The text is converted to Integer, so a non-numeric value throws and
                ' Nothing is returned.
                IntReturn(2) = Fnc_LD_NullToStrSQL(drDataReader(0)) '最後の値が最大ID
            Loop
            IntReturn(0) = IntAllHit
            IntReturn(1) = IntHit

            'データリーダー閉める
            drDataReader.Close()

            '総レコード数　ヒット数　最大ID
            Return IntReturn

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, pStrSql)
        Finally
            If drDataReader IsNot Nothing Then
                drDataReader.Dispose()
                drDataReader = Nothing
            End If
        End Try

    End Function

    '------------------------------------------------------------------------------------------
    '機能：任意のselectを実行し、該当データをコンボボックスにセット
    'pDbConnPara(in)接続DB設定
    'pStrSql(in)SELECT実行SQL
    'pObjData(out)値セット用配列
    'pCboData(out)コンボBOXセット対象
    'pIntSetFlg(in)0.Key値はセットしない 1&:KEYをセット
    '機能説明：コンボボックスにセット
    '------------------------------------------------------------------------------------------
    Public Sub Sub_LD_GetDataToSet(ByRef pObjDbConnPara As grObjDbConn_Para, pStrSql As String, ByRef pObjData() As grObjValue1, ByRef pCboData As ComboBox, Optional pIntSetFlg As Integer = 0)
        Dim IntCnt As Integer = 0
        Dim drDataReader As OleDbDataReader = Nothing

        Try
            ' The combo is emptied first, so it shows only this query's rows, or nothing if the
            ' query fails.
            pCboData.Items.Clear()

            'SELECT実行
            drDataReader = Fnc_LD_Select(pStrSql)

            '読込実行 
            Select Case pIntSetFlg
                Case 0
                    ' ---------------------------------------------
                    ' 初期処理
                    ' ---------------------------------------------
                    Do While drDataReader.Read

                        ' The array is resized to one element per row read, which keeps
                        ' pObjData(i) aligned with combo item i. With no rows, the caller's array
                        ' is left unchanged.
                        ReDim Preserve pObjData(IntCnt)
                        pObjData(IntCnt).StrData01 = Fnc_LD_NullToStrSQL(drDataReader(0))
                        pObjData(IntCnt).StrData02 = Fnc_LD_NullToStrSQL(drDataReader(1))
                        ' Only column 0 is shown in the combo box, and the second column stays in
                        ' the array.
                        pCboData.Items.Add(Fnc_LD_NullToStrSQL(drDataReader(0)))
                        IntCnt += 1

                    Loop

                ' Any non-zero flag expects at least three columns. Without a fourth column
                ' StrData04 is not assigned, so it keeps whatever that element held before.
                Case Else
                    ' ---------------------------------------------
                    ' 初期処理
                    ' ---------------------------------------------
                    Do While drDataReader.Read

                        ReDim Preserve pObjData(IntCnt)
                        pObjData(IntCnt).StrData01 = Fnc_LD_NullToStrSQL(drDataReader(0))      'KEY
                        pObjData(IntCnt).StrData02 = Fnc_LD_NullToStrSQL(drDataReader(1))      'VALUE
                        pObjData(IntCnt).StrData03 = Fnc_LD_NullToStrSQL(drDataReader(2))      'TEXT
                        If drDataReader.FieldCount >= 4 Then
                            pObjData(IntCnt).StrData04 = Fnc_LD_NullToStrSQL(drDataReader(3))    'GROUPTYPE
                        End If
                        pCboData.Items.Add(Fnc_LD_NullToStrSQL(drDataReader(0)))
                        IntCnt += 1

                    Loop

            End Select

            drDataReader.Close()

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, pStrSql)
        Finally
            If drDataReader IsNot Nothing Then
                drDataReader.Dispose()
                drDataReader = Nothing
            End If
        End Try

    End Sub

    '------------------------------------------------------------------------------------------
    '機能：全項目抽出SQLの生成
    'pStrTableName(in)テーブル名
    'pStrWhere(in)抽出条件
    'pStrOrderBy(in)ソート条件
    '戻り値：抽出用のSQL
    '機能説明：全項目の抽出
    '------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LD_SQLSelectFeeldAll(ByVal pStrTableName As String, Optional ByVal pStrWhere As String = "", Optional ByVal pStrOrderBy As String = "") As String
        ' Each clause ends with CRLF. For example, ("T", "ID=1") gives SELECT * FROM T, then WHERE
        ' ID=1, with no ORDER BY.
        Dim StrSql As String = String.Empty
        '条件有り
        StrSql += " SELECT * "
        StrSql += " FROM  "
        StrSql += "       " & pStrTableName & Chr(13) & Chr(10)
        '抽出条件有り
        If pStrWhere.CompareTo(String.Empty) <> 0 Then
            StrSql += " WHERE "
            StrSql += "    " & pStrWhere & Chr(13) & Chr(10)
        End If

        ' Passing Nothing for either optional argument throws on CompareTo, so pass an empty
        ' string to omit a clause.
        If pStrOrderBy.CompareTo(String.Empty) <> 0 Then
            StrSql += " ORDER BY "
            StrSql += "    " & pStrOrderBy & Chr(13) & Chr(10)
        End If

        '実行結果
        Return StrSql

    End Function


    '------------------------------------------------------------------------------------------
    '機能：レコード削除SQLの生成
    'pStrTableName(in)テーブル名
    'pStrWhere(in)抽出条件
    '戻り値：削除用のSQL
    '機能説明：レコードの削除
    '------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LD_SQLDeleteWhere(ByVal pStrTableName As String, Optional ByVal pStrWhere As String = "") As String

        Dim StrSql As String = String.Empty

        '条件有り
        StrSql += " DELETE "
        StrSql += " FROM  "
        ' With an empty condition no WHERE is added, and the statement removes every row of the
        ' table.
        StrSql += "       " & pStrTableName & Chr(13) & Chr(10)
        '抽出条件有り
        If pStrWhere.CompareTo(String.Empty) <> 0 Then
            StrSql += " WHERE "
            StrSql += "    " & pStrWhere & Chr(13) & Chr(10)
        End If

        '実行結果
        Return StrSql

    End Function

    '------------------------------------------------------------------------------------------
    ' 処理     : 機能説明：データベースの最適化
    ' 返り値   : True/False　正常/エラー
    '------------------------------------------------------------------------------------------
    Public Function Fnc_LD_DbOptimiz(ByRef pObjDbConnPara As grObjDbConn_Para) As Boolean

        ' Closes the connection and runs DbOptimaiz.exe with the application name, database name
        ' and password joined by "|". It waits for the tool to end and treats exit code 0 as
        ' success.
        Dim PrcDbOpt As Process = Nothing

        Try
            Fnc_LD_DbConnDispose(pObjDbConnPara)

            ' After the close, the routine waits one second before starting the external tool.
            System.Threading.Thread.Sleep(1000)

            ' The tool is found through Fnc_LF_GetAppDataPath(True), while the database uses
            ' False. A Nothing password adds an empty last segment after the final bar.
            PrcDbOpt = System.Diagnostics.Process.Start(Fnc_LF_GetAppDataPath(True) & "\" & "DbOptimaiz.exe", grStrApricationName & "|" & pObjDbConnPara.StrMdbName & "|" & pObjDbConnPara.StrMdbPassword)

            ' Blocks the calling thread until the tool exits.
            PrcDbOpt.WaitForExit()

            If PrcDbOpt.ExitCode = 0 Then
                Fnc_LD_DbOptimiz = True
            Else
                Fnc_LD_DbOptimiz = False
            End If

        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
        Finally
            ' The reconnect runs in Finally, so the connection is reopened whether the tool
            ' succeeded, failed or never started. Its result is not checked.
            Fnc_LD_DbConnLD(pObjDbConnPara, True)

            ' The result stays False after an exception, so that path shows E999.
            If Fnc_LD_DbOptimiz Then
                Sub_LM_Message("A002", "", "")
            Else
                Sub_LM_Message("E999", "", "")

            End If

            If PrcDbOpt IsNot Nothing Then
                PrcDbOpt.Dispose()
            End If
            PrcDbOpt = Nothing
        End Try

    End Function

    '------------------------------------------------------------------------------------------
    '機能：Accessファイルにパスワードを設定する
    'pObjDbConnPara(in)接続DB設定
    'pBlnDelete(in)True:パスワードを削除する
    '戻り値：True/False　正常/エラー
    '------------------------------------------------------------------------------------------
    Public Function Fnc_LD_AddPassword(ByRef pObjDbConnPara As grObjDbConn_Para, Optional pBlnDelete As Boolean = False) As Boolean
        ' Starts True, and only an exception changes the result to False.
        Fnc_LD_AddPassword = True

        Dim StrDbConnection As String = ""
        Try

            ' The connection is closed and not reopened here. The caller must reconnect with
            ' Fnc_LD_DbConnLD afterwards, using the password now held in pObjDbConnPara.
            Fnc_LD_DbConnDispose(pObjDbConnPara)

            'Build connection string using the builder
            Dim ObjBuilder As New OleDbConnectionStringBuilder() With {
                .Provider = pObjDbConnPara.OleNameVersion,
                .DataSource = pObjDbConnPara.StrPath
            }
            ' Access changes a database password only over a connection opened in exclusive mode.
            ObjBuilder("Mode") = "Share Exclusive"
            ' The file is opened with the password currently held in the settings.
            ObjBuilder("Jet OLEDB:Database Password") = pObjDbConnPara.StrMdbPassword
            StrDbConnection = ObjBuilder.ConnectionString

            'Open database
            Using database As OleDbConnection = New OleDbConnection(StrDbConnection)
                database.Open()

                Dim StrQueryPwd As String

                If Not pBlnDelete Then
                    ' ALTER DATABASE PASSWORD takes the new password first and the old one second.
                    ' Here the new one is StrMdbPassword and the old one is NULL, which sets a
                    ' password on an unprotected file.
                    StrQueryPwd = "ALTER DATABASE PASSWORD" & " " & pObjDbConnPara.StrMdbPassword & " " & "NULL"
                Else
                    ' The order is reversed: the new password is NULL and the old one is the
                    ' stored password, which removes it. The stored password is then cleared so
                    ' the next connect leaves out the password clause.
                    StrQueryPwd = "ALTER DATABASE PASSWORD" & " " & "NULL" & " " & pObjDbConnPara.StrMdbPassword
                    pObjDbConnPara.StrMdbPassword = Nothing
                End If

                Using cmd As New OleDbCommand(StrQueryPwd, database)
                    cmd.ExecuteNonQuery()
                End Using

                database.Close()
            End Using


        Catch ex As Exception
            Sub_LF_LogOutPut(ex, "")
            Return False
        End Try


    End Function


End Class
