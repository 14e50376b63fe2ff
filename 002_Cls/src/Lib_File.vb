' Provides file helpers for the class hierarchy: it resolves the per-user AppData folder
' (optionally with an application subfolder) or the executing assembly's folder, appends error log
' records, appends and reads plain text lines, reads and writes INI entries, and checks the OS
' version. Most methods catch their own exceptions and hand them to Sub_LF_LogOutPut, which writes
' into the folder returned by Fnc_LF_GetAppDataPath. Because of that, grStrApricationName and
' grStrOutLogFileName should be set before the first log write to control where records land. The
' class inherits Lib_Message, whose Fnc_LM_Err supplies the default message text for log records.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Inherits Lib_Message so log records can take message text from Fnc_LM_Err without a separate
''' instance.
''' </summary>
Public Class Lib_File
    Inherits Lib_Message

#Region "LOGファイル　保存処理"

    '----------------------------------------------------------------------------------------------
    '   タイトル：ログファイル名
    '   概要　　：ログファイルに一意的な名称を設定される場合、本変数へ値を代入してください。
    '   備考　　：ログファイルの初期設定は、"ERR_LOG.txt"です。
    '----------------------------------------------------------------------------------------------
    Public grStrOutLogFileName As String = Nothing

    '----------------------------------------------------------------------------------------------
    '   タイトル：アプリケーション名称
    '   概要　　：アプリケーション名称を設定した場合、APPDataフォルダに同一名称のアプリケーション
    '           ：フォルダが作成されます
    '   備考　　：
    '----------------------------------------------------------------------------------------------
    Public grStrApricationName As String = Nothing

#End Region

#Region "PrivateProfileファイル　取得処理"

#End Region

#Region "アプリケーションバージョンファンクション"

    '----------------------------------------------------------------------------------------------
    '   機能　　　　：Windows OS バージョンチェック
    '               ：アプリケーション動作OSをチェックし、認証OSであれば、Trueで応答します。
    '   入力パラメータ ：なし
    '   返却値        ：True（アクセプト）、False(アクセプトNG)
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LF_IsVistaLater() As Boolean

        ' Environment.OSVersion reports both the platform family and the version number, and the
        ' check below needs both.
        Dim objOS As OperatingSystem = Environment.OSVersion

        ' Vista is NT 6.0, so any NT-family system with major version 6 or higher passes; for
        ' example 6.1 returns True and 5.1 returns False, and non-NT platforms fail whatever their
        ' version.
        If objOS.Platform = PlatformID.Win32NT And objOS.Version.Major >= 6 Then

            Return True
        Else

            Return False
        End If

    End Function

#End Region

#Region "ENVERONMENTクラス"
    '----------------------------------------------------------------------------------------------
    '   機能　　　：ディレクトリパス名を取得する　※1
    '               ：指定された列挙体のパスを応答します。
    '   入力パラメータ  ：pObjEnvironment  ディレクトリ名
    '   戻り値          ：文字列　パスを応答します。
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LF_GetEnvironmentFolderPath(ByVal pObjEnvironment As Environment.SpecialFolder) As String

        Dim strRtn As String = ""
        Try
            ' A failure such as an undefined enum value is logged and leaves the empty string as
            ' the result, so callers must treat "" as no path.
            strRtn = Environment.GetFolderPath(pObjEnvironment)
        Catch ex As Exception
            Sub_LF_LogOutPut(ex)
        End Try
        Return strRtn

    End Function

    '----------------------------------------------------------------------------------------------
    '   機能　　　　：カレントフォルダを取得する
    '               ：第一引数で指定された階層のカレントディレクトリ名を返します。
    '   入力パラメータ ：pIntValue　　階層を指定します。初期値0
    '   返却値        ：カレントディレクトリ名
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LF_GetCurrentDirectoryName(Optional ByVal pIntValue As Integer = 0) As String

        Dim strRtn As String = ""
        Try
            ' Splitting C:\Work\App\bin on the backslash gives C:, Work, App, bin, so UBound is 3
            ' and pIntValue counts upward from the last folder: 0 gives bin, 1 gives App, 3 gives
            ' C:.
            Dim strDirName As String() = Split(Environment.CurrentDirectory, "\")
            ' A level beyond the root makes the index negative; the resulting exception is logged
            ' and the method returns the empty string.
            strRtn = strDirName(UBound(strDirName) - pIntValue)

        Catch ex As Exception
            Sub_LF_LogOutPut(ex)
        End Try

        Return strRtn

    End Function

#End Region

#Region "パス名取得ファンクション"

    '----------------------------------------------------------------------------------------------
    '   機能　　　　：パス名取得処理
    '               ：指定された種別のパス名を応答します。
    '               ：アプリケーションパスとアプリケーションデータファイルのパス名を
    '               ：応答します
    '   入力パラメータ ：pBlnAppPath　　　　　　Trueの場合、アプリケーションパス名を応答します。
    '               ：　　　　　　　　　　　　Falseの場合、アプリケーションデータパス名を
    '               ：　　　　　　　　　　　　応答します
    '   返却値       ：アプリケーションに関するパス名、アプリケーションデータに関するパス名
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LF_GetAppDataPath(Optional ByVal pBlnAppPath As Boolean = False) As String

        Dim strRtn As String = ""
        ' When pBlnAppPath is True the assembly's folder is returned, otherwise the AppData path;
        ' any failure is logged and yields "".
        Try

            ''return value
            If pBlnAppPath = False Then

                'APPDATAディレクトリパス名を応答する
                If grStrApricationName = Nothing Then
                    ' Comparing a string with Nothing is also True for an empty string, so only a
                    ' non-empty application name adds a subfolder.
                    strRtn = Fnc_LF_GetEnvironmentFolderPath(Environment.SpecialFolder.ApplicationData)
                Else
                    ' For a name of Tool this gives <AppData>\Tool; the folder is only named here,
                    ' and Sub_LF_LogOutPut creates it before writing.
                    strRtn = Fnc_LF_GetEnvironmentFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & grStrApricationName
                End If

            Else

                'アプリケーションパスを応答
                strRtn = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)
            End If
        Catch ex As Exception
            Sub_LF_LogOutPut(ex)
        End Try

        Return strRtn

    End Function

#End Region

#Region "共通ログファイル　保存処理"
    '----------------------------------------------------------------------------------------------
    '   機能　　　　：LOGファイル出力処理
    '               ：第一引数はExceptionオブジェクト変数、第二引数はログ出力する内容を引き渡してください。
    '               ：【ログメッセージ】　システムより、第一引数のログ概要を説明するログメッセージが
    '               ：                     出力されます
    '               ：　　　　　　　　　　第二引数は出力情報となります。問合せ文やマスタ登録
    '               ：　　　　　　　　　　　時の登録する情報などの値を引き渡してください。
    '               ：出力後は、アプリケーションの環境依存パス内（ローカルユーザーでアプリケーションを
    '               ：認識したパス）へ保存されます
    '   入力パラメータ ：pStrFuncValueMes　　エラーメッセージ
    '   返却値        ：なし
    '   特記事項    ：---
    '----------------------------------------------------------------------------------------------
    Public Sub Sub_LF_LogOutPut(Optional ByRef pObjEx As Exception = Nothing, Optional ByVal pStrFuncValueMes As String = "")

        ' FreeFile reserves the next unused Visual Basic file number; it is taken before the
        ' record is built and released by FileClose at the end.
        Dim intFilehandle As Integer = FreeFile()
        Dim strExecutor As String = String.Empty


        ''ファイル内容作成
        strExecutor = strExecutor & "**************************************************" & vbCrLf
        ' Resource label strings are spliced into the custom date format between the year, month
        ' and day fields, followed by the 24-hour time.
        strExecutor = strExecutor & Now.ToString("yyyy" & My.Resources.Lbl_Yer & "MM" & My.Resources.Lbl_Month & "dd" & My.Resources.Lbl_Day & " HH:mm:ss") & vbCrLf
        ' Err is Visual Basic's global error object; inside a Catch block it holds the caught
        ' exception, so calls from this class's Catch handlers normally take the second branch,
        ' while a direct call with only a message takes the first.
        strExecutor = strExecutor & Err.Number & vbCrLf

        ' Err.Number = Nothing compares against 0, so this branch runs when no error is set and
        ' writes the S002 message text followed by the caller's detail.
        If Err.Number = Nothing Then

            strExecutor = strExecutor & Fnc_LM_Err("S002") & vbCrLf &
                          pStrFuncValueMes & vbCrLf

        Else

            ' GetCurrentMethod names the method running this line, so the record shows
            ' Sub_LF_LogOutPut itself; the failing location comes from pObjEx.ToString, which
            ' includes the stack trace.
            strExecutor = strExecutor & MethodBase.GetCurrentMethod.Name
            ' Method name, exception text and Err.Description are joined with no separator before
            ' the line break.
            strExecutor = strExecutor & pObjEx.ToString
            strExecutor = strExecutor & Err.Description & vbCrLf &
                          pStrFuncValueMes & vbCrLf
        End If
        ' Everything from here to the end runs outside any Try, so a failure to create the folder
        ' or open the file is thrown to the caller, even from inside the caller's Catch block.
        strExecutor = strExecutor & "**************************************************" & vbCrLf

        'ファイルオープン
        ' The application's folder is made first when it is not there yet.
        System.IO.Directory.CreateDirectory(Fnc_LF_GetAppDataPath())
        ' As with the application name, an empty grStrOutLogFileName counts as Nothing and falls
        ' back to ERR_LOG.txt.
        If grStrOutLogFileName = Nothing Then

            ' Append mode adds to the end of the file and creates it when absent, so records
            ' accumulate across runs.
            FileOpen(intFilehandle, Fnc_LF_GetAppDataPath() & "\ERR_LOG.txt", OpenMode.Append)
        Else

            FileOpen(intFilehandle, Fnc_LF_GetAppDataPath() & "\" & grStrOutLogFileName, OpenMode.Append)
        End If

        'ファイル書込
        PrintLine(intFilehandle, strExecutor)

        'ファイルクローズ
        FileClose(intFilehandle)

    End Sub

#End Region

#Region "テキストファイル　保存処理"
    '----------------------------------------------------------------------------------------------
    '   機能　　　　：テキストファイル出力処理
    '               ：テキストファイルへ指定されたデータを追記します。
    '   入力パラメータ ：pStrFilePass　　フォルダパス
    '               ：pStrFileName　　ファイル名
    '               ：pStrData　　　　出力データ
    '   返却値        ：なし
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Sub Sub_LF_TextBakup(ByVal pStrFilePass As String,
                                            ByVal pStrFileName As String,
                                            ByVal pStrData As String)
        ' The file number is taken before Try and is held only between FileOpen and FileClose.
        Dim intFilehandle As Integer = FreeFile()

        ' The path is joined with a single backslash, so pStrFilePass should not end in one;
        ' Append creates a missing file, but a missing folder makes the open fail, and the error
        ' is logged with nothing written.
        Try

            'ファイルオープン
            FileOpen(intFilehandle, pStrFilePass & "\" & pStrFileName, OpenMode.Append)

            ' PrintLine adds a line break after pStrData, so each call appends one line, or more
            ' if pStrData itself contains breaks.
            PrintLine(intFilehandle, pStrData)

            'ファイルクローズ
            FileClose(intFilehandle)

        Catch ex As Exception

            Sub_LF_LogOutPut(ex)
        End Try

    End Sub

#End Region

#Region "テキストファイル　読込処理"
    '----------------------------------------------------------------------------------------------
    '   機能　　　　：テキストファイル読込処理
    '               ：テキストファイルを1行ずつ読み
    '               ：配列に出力し、応答します　
    '   入力パラメータ ：pStrFilePass　　フォルダパス
    '               ：pStrFileName　　ファイル名
    '   返却値        ：strRtn()   読込行
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LF_TextRead(ByVal pStrFilePass As String,
                                                ByVal pStrFileName As String) As String()

        Dim intFuileHandle As Integer = FreeFile()
        Dim intCnt As Integer = 0
        ' Stays Nothing until the first line is read, so an empty file returns Nothing rather than
        ' an empty array.
        Dim strRtn() As String = Nothing

        Try
            FileOpen(intFuileHandle, pStrFilePass & "\" & pStrFileName, OpenMode.Input)

            While Not EOF(intFuileHandle)

                ' ReDim Preserve copies the array to grow it by one slot per line; a three-line
                ' file ends with indexes 0 to 2.
                ReDim Preserve strRtn(intCnt)

                ' LineInput returns the line without its line break.
                strRtn(intCnt) = LineInput(intFuileHandle)

                intCnt += 1

            End While

            FileClose(intFuileHandle)

            Return strRtn

        Catch ex As Exception
            ' After logging, the lines read so far, or Nothing, are returned.
            Sub_LF_LogOutPut(ex)

        End Try

        Return strRtn
    End Function

#End Region

#Region "ディクショナリ設定情報 read/write"

    '----------------------------------------------------------------------------------------------
    '   機能　　　：iniファイルの情報を取得する
    '               ：指定された項目情報をiniファイルから取得し返却する
    '   入力パラメータ  ：目的の項目情報が設定されているユーザーの名前
    '               ：取得したい項目のKey
    '               ：情報が取得できなかった場合、Defaultデータとして返却する情報
    '               ：ファイル名
    '   戻り値          ：項目データ
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LF_GetPrivateProfileString(ByVal pStrUser As String,
                                                               ByVal pStrKey As String,
                                                               ByVal pStrBaseData As String,
                                                               ByVal pStrFileName As String) As String


        Dim strRtn As String = ""
        ' Lib_Base is used only for its Fnc_LB_IsNull check on the text that was read.
        Dim objFunc As Lib_Base = New Lib_Base

        Try

            '読み込んだデータを代入する変数
            Dim data As StringBuilder
            ' The buffer's capacity of 1024 characters is passed as the size limit, so longer
            ' values come back truncated.
            data = New StringBuilder(1024)

            '設定ファイルからデータを読み込む
            GetPrivateProfileString(pStrUser, pStrKey,
                                    pStrBaseData, data, data.Capacity, pStrFileName)

            '対象の項目が存在しない場合、第三引数をデータとして返却する
            If objFunc.Fnc_LB_IsNull(data.ToString) = False _
            Or pStrBaseData.Equals(data.ToString) = False Then

                ' The read text is used when Fnc_LB_IsNull does not report it as null or when it
                ' differs from pStrBaseData; for a missing key the API copies the default into the
                ' buffer, so it matches pStrBaseData and the outcome rests on the null check.
                strRtn = data.ToString

            Else

                ' Reached only when the text is null according to Fnc_LB_IsNull and also equals
                ' pStrBaseData.
                strRtn = pStrBaseData

            End If

        Catch ex As Exception
            Sub_LF_LogOutPut(ex)
        End Try


        ' An exception leaves the empty string here, not pStrBaseData.
        Return strRtn
    End Function

    '----------------------------------------------------------------------------------------------
    '   機能　　　：iniファイル情報を設定する
    '               ：指定された項目情報をiniファイルに設定する
    '   入力パラメータ  ：目的の項目情報が設定されているユーザーの名前
    '               ：設定したい項目のKey
    '               ：情報を設定したい場合に設定する情報
    '               ：ファイル名
    '   戻り値          ：設定情報
    '   特記事項      ：---
    '----------------------------------------------------------------------------------------------
    Public Overridable Function Fnc_LF_WritePrivateProfileString(ByVal pStrUser As String,
                                                                 ByVal pStrKey As String,
                                                                 ByVal pStrBaseData As String,
                                                                 ByVal pStrFileName As String) As Boolean

        Try

            ' Assigning to the function name sets the return value, and starting at False makes
            ' both a zero API result and an exception report failure.
            Fnc_LF_WritePrivateProfileString = False

            'iniファイルからユーザー情報を設定する
            If WritePrivateProfileString(pStrUser, pStrKey, pStrBaseData, pStrFileName) <> 0 Then Fnc_LF_WritePrivateProfileString = True

        Catch ex As Exception
            Sub_LF_LogOutPut(ex)
        End Try

    End Function
#End Region

End Class
