' Entry point that parses a pipe-delimited argument, opens the database it names, and shows
' Dialog3 maximized as a modal report window. The argument yields an application name, a database
' file and an optional password; the same library object is passed to the dialog before it opens,
' and the connection is disposed after it closes. A second running copy of the process ends at
' once.
Imports Cls.Lib_Base
Imports Cls.Lib_File
Imports Cls.Lib_DB

Imports System
Imports System.Data.OleDb
Imports Microsoft.Reporting.WinForms
Imports System.Diagnostics

Module Mdl_Main
    '*****************************
    '*グローバル変数の定義
    '*****************************
    '---------------------------------------------------------------------------
    'カレンダコントロールindex用
    Public grObjCalendarIndex As Array

    '*****************************
    '*定数の定義
    '*****************************

    '*************************************************
    '*プライベート変数定義
    '*************************************************
    Dim prLib_Db As New Cls.Lib_DB     'DB用クラス
    Dim prStrProcName As String           'プロセス名

    '*************************************************
    '関数名：メイン
    '機能　：メイン関数
    '返り値：無し
    '引数　：
    '機能説明;
    '備考　：
    '- 作成 ------------------------------------------
    '*************************************************
    <STAThread()>
    Sub Main(ByVal CmdArgs() As String)

        Dim objGrLib_DB_ConnPara As New grObjDbConn_Para
        Dim blnSystemExit As Boolean

        Try

            Dim StrCmdArgs As String = Nothing
            prStrProcName = Process.GetCurrentProcess.ProcessName

            ' Every argument must be non-empty and contain a pipe; after the loop StrCmdArgs holds
            ' the last argument, which is the one parsed.
            If CmdArgs.Length > 0 Then
                For Each StrCmdArgs In CmdArgs
                    If StrCmdArgs = "" Or InStr(StrCmdArgs, "|") = 0 Then
                        prLib_Db.Sub_LF_LogOutPut(Nothing, StrCmdArgs & " :Nothing DBName or Pass Command")
                        Exit Sub
                    End If
                Next
            Else
                prLib_Db.Sub_LF_LogOutPut(Nothing, StrCmdArgs & " :Nothing DBName And Pass Command")
                Exit Sub
            End If

            'アプリケーション名の設定
            prLib_Db.grStrApricationName = Split(StrCmdArgs, "|")(0)

            ' For App|data.mdb|secret the fields are App, data.mdb and secret; with fewer than two
            ' pipes the index 2 lookup throws and is logged.
            objGrLib_DB_ConnPara.StrMdbName = Split(StrCmdArgs, "|")(1)
            If Split(StrCmdArgs, "|")(2).Trim.CompareTo("") <> 0 Then
                objGrLib_DB_ConnPara.StrMdbPassword = Split(StrCmdArgs, "|")(2).Trim
            End If

            ' The list includes this process, so an upper bound above zero means another copy is
            ' running.
            If UBound(Process.GetProcessesByName(prStrProcName)) > 0 Then
                End
            End If

            Call prLib_Db.Fnc_LD_DbConnLD(objGrLib_DB_ConnPara, True)

            'ヘルプ表示
            Dim myWinForm As New Dialog3

            Call myWinForm.frLib_DB(prLib_Db)   'ライブラリビューに渡す

            'フォームに返り値を設定
            myWinForm.Tag = "0"
            myWinForm.WindowState = FormWindowState.Maximized
            myWinForm.ShowDialog()

            myWinForm.Dispose()
            Call prLib_Db.Fnc_LD_DbConnDispose(objGrLib_DB_ConnPara)

        Catch ex As Exception
            Call prLib_Db.Sub_LF_LogOutPut(ex, "")

        Finally
            '**********************
            '*現在の処理終了
            '**********************
            If Not blnSystemExit Then
                Environment.ExitCode = 100

            End If

        End Try

    End Sub

End Module
