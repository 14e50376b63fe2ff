''' <summary>
''' Starts the application: it refuses to run a second copy, makes sure the ini file in the folder
''' from Fnc_LF_GetAppDataPath exists and points at the database, optionally asks for a password,
''' opens the database and shows the main form. One Lib_PBMS instance is shared by the main form and
''' the password form. The password form hands back an instance that replaces the shared one before
''' the database is opened. The ini keys DBPass, Password and Popup are read in that order after the
''' file check.
''' </summary>
Module Mdl_Main
    Public Const grCDbCountMax As Double = 100000      'DB一括処理時の件数
    ''' <summary>
    ''' Starts with a backslash so it can be appended straight to the folder path from
    ''' Fnc_LF_GetAppDataPath.
    ''' </summary>
    Public Const grCIniName As String = "\Pbms.ini"
    Public Const grCStrChekOn As String = "ON"         'はい
    Public Const grCStrChekOff As String = "OFF"       'いいえ

    Private prLib_PBMS As New PBMS.Lib_PBMS         'DBライブラリー
    Private prStrProcName As String                 'アプリケーションパス名称

    '''	<summary>
    '''	アプリケーションのメイン エントリ ポイントです。
    '''	</summary>
    Sub Main()
        Dim objForm As New Form01
        'DBライブラー設定
        objForm.frLib_DB(prLib_PBMS)
        Try
            '二重起動チェック処理
            prStrProcName = Process.GetCurrentProcess.ProcessName

            ' GetProcessesByName includes this process, so an upper bound above 0 means at least
            ' two processes with this name exist, and this one ends at once.
            If 0 < UBound(Process.GetProcessesByName(prStrProcName)) Then
                End
            End If

            'iniファイル存在チェック処理
            Dim strText As String
            ' Default ini contents: the database path under the app data folder, password check
            ' OFF and popups ON. They are written when the file is missing or when its DBPass
            ' entry cannot be rewritten.
            strText = "[DB]" & vbCrLf
            strText = strText & "DBPass=" & prLib_PBMS.Fnc_LF_GetAppDataPath(False) & "\" & prLib_PBMS.PpObjDbConnPara.StrMdbName & vbCrLf
            strText = strText & "Password=OFF" & vbCrLf
            strText = strText & "Popup=ON"
            If Not prLib_PBMS.Fnc_LB_IsDir(prLib_PBMS.Fnc_LF_GetAppDataPath(False) & grCIniName, 1) Then        'ファイルの有無確認処理
                prLib_PBMS.Sub_LF_TextBakup(prLib_PBMS.Fnc_LF_GetAppDataPath(False), grCIniName, strText)       'iniファイル作成処理
                ' On this first-run path the flags are not read and the database is not opened
                ' before the main form is shown.
                MsgBox(prLib_PBMS.Fnc_LM_Err("A006"))
            Else
                'パスワードiniファイル更新 
                If "".Equals(Dir(prLib_PBMS.Fnc_LF_GetPrivateProfileString("DB", "DBPass", "", prLib_PBMS.Fnc_LF_GetAppDataPath(False) & grCIniName), FileAttribute.Normal)) Then 'ファイルの有無確認処理
                    ' Dir returns an empty string when the DBPass path names no existing file. The
                    ' entry is then reset to the default database path, and if that write fails
                    ' the whole file is rewritten with the defaults.
                    If prLib_PBMS.Fnc_LF_WritePrivateProfileString("DB", "DBPass", prLib_PBMS.Fnc_LF_GetAppDataPath(False) & "\" & prLib_PBMS.PpObjDbConnPara.StrMdbName, prLib_PBMS.Fnc_LF_GetAppDataPath(False) & grCIniName) = False Then 'PASSS情報書込処理
                        prLib_PBMS.Sub_LF_TextBakup(prLib_PBMS.Fnc_LF_GetAppDataPath(False), grCIniName, strText)   'iniファイル作成処理
                    End If
                End If
                'パスワードの有無判定処理
                objForm.PpStrPasswordFlg = prLib_PBMS.Fnc_LF_GetPrivateProfileString("DB", "Password", "", prLib_PBMS.Fnc_LF_GetAppDataPath(False) & grCIniName)
                'POPUPの有無判定
                objForm.PpStrPopUpFlg = prLib_PBMS.Fnc_LF_GetPrivateProfileString("DB", "Popup", "", prLib_PBMS.Fnc_LF_GetAppDataPath(False) & grCIniName)
                ' Only the exact text ON shows the password form; a return of 1 from it, including
                ' after an error, ends the program.
                If grCStrChekOn.Equals(objForm.PpStrPasswordFlg) Then                                               '承認仕様判定が「ON」の場合
                    If Fnc_SetForm() = 1 Then Exit Sub                                                               'パスワード入力画面の設定処理
                End If

                'DBオープン処理
                If prLib_PBMS.Fnc_LD_DbConnLD(prLib_PBMS.PpObjDbConnPara, True) = False Then
                    MsgBox(prLib_PBMS.Fnc_LM_Err("E009"))
                    Exit Sub
                End If
            End If
            If Not FormWindowState.Minimized.Equals(Form01.WindowState) Then                                         'アプリケーション最小化判定処理
                'DBライブラー設定
                objForm.frLib_DB(prLib_PBMS)
                objForm.ShowDialog()
            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' パスワード入力画面処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Fnc_SetForm() As Integer
        ' Starts at 1 so that an exception before the form reports its flag counts as a failure
        ' and Main exits.
        Dim intFormFlg As Integer = 1
        Try
            Using objFormPR As New Form02
                objFormPR.PpLib_DB = prLib_PBMS
                objFormPR.ShowDialog()
                intFormFlg = objFormPR.PpErrFlg
                ' The library is taken back from the form, so the instance the password form holds
                ' is the one Main uses to open the database.
                prLib_PBMS = objFormPR.PpLib_DB
                objFormPR.Dispose()
            End Using
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
        Return intFormFlg
    End Function

End Module
