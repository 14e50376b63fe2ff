' Builds a printable passbook ledger by filling the work table W_DatPassBook from Q_DatPassBook
' and handing it to an external Print.exe. Form06_Load fills prUserName and the name combo from
' T_MstShimei. The combo, its text box and the Form04 lookup keep the typed ID and the shown name
' in step. On the print button the table is cleared, then Sub_Insert refills it with masking and
' filters taken from the three check boxes and pads it to a multiple of CprPageMax rows; it is
' then printed and cleared again. frLib_DB must be called before the form loads, since every
' method reaches the database, messages and logging through prLib_PBMS.
Option Explicit On
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class Form06

#Region "メンバー定数"
    ''' <summary>
    ''' Set only through frLib_DB; the form creates no instance of its own, so this stays Nothing
    ''' until a caller passes one in.
    ''' </summary>
    Private prLib_PBMS As Lib_PBMS                                      'インスタンス保持用 

    ''' <summary>
    ''' Sub_Insert appends blank rows until the W_DatPassBook row count is a multiple of this value.
    ''' </summary>
    Private Const CprPageMax As Integer = 7

    ''' <summary>
    ''' The combo's SelectedIndex and the index from Fnc_LB_GetNumber are both used directly into
    ''' this array, so its entries are assumed to line up with the combo items; StrData02 of an
    ''' entry is what Txt_Disp01 shows.
    ''' </summary>
    Private prUserName() As Cls.Lib_DB.grObjValue1                       'ユーザー名保持 
#End Region

    '------------------------------------------------------------------------------------------
    'メソッド 内容：インスタンス保持用 
    '変数　　内容：prLib_PBMS:インスタンス
    '＜返り値＞  ：なし
    '------------------------------------------------------------------------------------------
    Friend Sub frLib_DB(ByVal objValue As Lib_PBMS)

        prLib_PBMS = objValue

    End Sub


    '------------------------------------------------------------------------------------------
    'メソッド 内容：コンストラクタ 
    '変数　　内容：
    '＜返り値＞  ：なし
    '------------------------------------------------------------------------------------------
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub


    '------------------------------------------------------------------------------------------
    'イベント 処理説明：初期処理
    '引数　　内容：
    '     Form_Load:sender:フォームオブジェクト
    '               e:フォームイベント
    '戻り値   内容：なし
    '------------------------------------------------------------------------------------------
    Private Sub Form06_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try


            Dim strSQL As String = String.Empty

            strSQL = strSQL & " SELECT * "
            strSQL = strSQL & " FROM T_MstShimei "
            strSQL = strSQL & " ORDER BY ShimeiId ASC"

            '氏名
            prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, strSQL, prUserName, Cbo_Disp01, 0)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub


    '------------------------------------------------------------------------------------------
    'プロシージャ 処理説明：W_DatPassBookへのINSERT
    '引数 I/O   内容：
    '戻り値   内容：なし
    '------------------------------------------------------------------------------------------
    Private Sub Sub_Insert()

        Try

            Dim strSQL As String = String.Empty
            Dim intCnt As Integer

            strSQL = String.Empty
            ' INSERT ... SELECT matches columns by position, so these ten target columns must keep
            ' the same order and count as the ten select expressions built below; the blank-row
            ' insert repeats this same list.
            strSQL = strSQL & " INSERT INTO "
            strSQL = strSQL & " W_DatPassBook ("
            strSQL = strSQL & "    SHIMEI, "
            strSQL = strSQL & "    GINKO, "
            strSQL = strSQL & "    KOUZA, "
            strSQL = strSQL & "    YOKIN, "
            strSQL = strSQL & "    KOUZABANGO, "
            strSQL = strSQL & "    YOKINYMD, "
            strSQL = strSQL & "    RIRITU, "
            strSQL = strSQL & "    FUKURI,"
            strSQL = strSQL & "    YOKINGAKU, "
            strSQL = strSQL & "    BIKOU "
            strSQL = strSQL & " )   "
            strSQL = strSQL & "SELECT "
            strSQL = strSQL & "    SHIMEI, "
            strSQL = strSQL & "    GINKO, "
            strSQL = strSQL & "    KOUZA, "
            strSQL = strSQL & "    YOKIN, "

            '口座番号を含める
            If Chk_Disp01.Checked = True Then
                strSQL = strSQL & "    KOUZABANGO, "
            Else
                ' With the box unchecked, the column is replaced by the literal 'XXXXX' under the
                ' same name, so printed rows keep their layout but hide the value; the deposit
                ' amount branch below does the same for YOKINGAKU.
                strSQL = strSQL & "    'XXXXX' AS KOUZABANGO, "
            End If

            strSQL = strSQL & "    YOKINYMD, "
            strSQL = strSQL & "    RIRITU, "
            strSQL = strSQL & "    FUKURI,"

            '預金額を含める
            If Chk_Disp02.Checked = True Then
                strSQL = strSQL & "    YOKINGAKU, "
            Else
                strSQL = strSQL & "    'XXXXX' AS YOKINGAKU, "
            End If

            strSQL = strSQL & "    BIKOU "
            strSQL = strSQL & " FROM Q_DatPassBook "
            ' Only rows whose SAKUJYOFLG is '0' are copied, and every later condition is appended
            ' to this WHERE with AND.
            strSQL = strSQL & " WHERE SAKUJYOFLG = '0'"

            '満期以外のデータも含める
            If Chk_Disp03.Checked = False Then

                ' When the box is unchecked, only rows with no MANKIYMD or a MANKIYMD on or before
                ' today are kept. Today is built as year, month and day with Format "00" padding,
                ' so month 3 becomes 03 and day 9 becomes 09.
                strSQL = strSQL & " AND (MANKIYMD Is Null OR MANKIYMD <= " & prLib_PBMS.Fnc_LD_IsNull_SQL(Now.Year & Format(Now.Month, "00") & Format(Now.Day, "00")) & ")"

            End If

            '氏名が指定された場合
            If Not prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp01.Text.ToString) Then

                ' The combo text itself is compared to SHIMEIID, so the combo holds the ID while
                ' Txt_Disp01 holds the looked-up name; an empty combo includes every name.
                strSQL = strSQL & " AND SHIMEIID = " & prLib_PBMS.Fnc_LD_IsNull_SQL(Cbo_Disp01.Text)

            End If

            strSQL = strSQL & " ORDER BY SHIMEIID ASC"
            'SQL実行 

            prLib_PBMS.Fnc_LD_Update(prLib_PBMS.PpObjDbConnPara, strSQL)

            'クエリー実行件数取得

            intCnt = prLib_PBMS.Fnc_LD_GetRecodeCount(prLib_PBMS.PpObjDbConnPara, "W_DatPassBook") Mod CprPageMax

            'データ取得数が0以外の場合空行を作成する
            If intCnt <> 0 Then

                ' intCnt holds the table's row count Mod CprPageMax, so the loop adds CprPageMax
                ' minus that many blank rows. For example, 10 rows gives 10 Mod 7 = 3, the loop
                ' runs from 4 to 7, four rows are added and the table ends at 14. A count that is
                ' already a multiple of 7, including 0, adds nothing, so an empty result stays
                ' empty for the print button to detect.
                For intCnt = intCnt + 1 To CprPageMax

                    strSQL = String.Empty
                    strSQL = strSQL & " INSERT INTO "
                    strSQL = strSQL & " W_DatPassBook ("
                    strSQL = strSQL & "    SHIMEI, "
                    strSQL = strSQL & "    GINKO, "
                    strSQL = strSQL & "    KOUZA, "
                    strSQL = strSQL & "    YOKIN, "
                    strSQL = strSQL & "    KOUZABANGO, "
                    strSQL = strSQL & "    YOKINYMD, "
                    strSQL = strSQL & "    RIRITU, "
                    strSQL = strSQL & "    FUKURI,"
                    strSQL = strSQL & "    YOKINGAKU, "
                    strSQL = strSQL & "    BIKOU "
                    strSQL = strSQL & " )   VALUES( "
                    ' One value per target column, ten in all, each from Fnc_LD_IsNull_SQL with an
                    ' empty string, so every padding row is the same blank row.
                    strSQL = strSQL & "    " & prLib_PBMS.Fnc_LD_IsNull_SQL("") & ", "
                    strSQL = strSQL & "    " & prLib_PBMS.Fnc_LD_IsNull_SQL("") & ", "
                    strSQL = strSQL & "    " & prLib_PBMS.Fnc_LD_IsNull_SQL("") & ", "
                    strSQL = strSQL & "    " & prLib_PBMS.Fnc_LD_IsNull_SQL("") & ", "
                    strSQL = strSQL & "    " & prLib_PBMS.Fnc_LD_IsNull_SQL("") & ", "
                    strSQL = strSQL & "    " & prLib_PBMS.Fnc_LD_IsNull_SQL("") & ", "
                    strSQL = strSQL & "    " & prLib_PBMS.Fnc_LD_IsNull_SQL("") & ", "
                    strSQL = strSQL & "    " & prLib_PBMS.Fnc_LD_IsNull_SQL("") & ", "
                    strSQL = strSQL & "    " & prLib_PBMS.Fnc_LD_IsNull_SQL("") & ", "
                    strSQL = strSQL & "    " & prLib_PBMS.Fnc_LD_IsNull_SQL("")
                    strSQL = strSQL & ") "

                    ' Each blank row is sent as its own statement, one call per loop pass.
                    prLib_PBMS.Fnc_LD_Update(prLib_PBMS.PpObjDbConnPara, strSQL)
                Next

            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    '------------------------------------------------------------------------------------------
    'プロシージャ 処理説明：W_DatPassBook削除
    '引数 I/O   内容：
    '戻り値   内容：なし
    '------------------------------------------------------------------------------------------
    Private Sub Sub_Delete()

        Try

            ' The delete statement text comes from S_DatPassBook.Fnc_SQLDelete and runs through
            ' the same Fnc_LD_Update call as the inserts. A failure is logged and not raised, so
            ' both calls in Btn_Enter01_Click carry on past it.
            Dim S_DatPassBook As New S_DatPassBook

            prLib_PBMS.Fnc_LD_Update(prLib_PBMS.PpObjDbConnPara, S_DatPassBook.Fnc_SQLDelete)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    '------------------------------------------------------------------------------------------
    '　イベント　処理説明：元帳の印刷 
    '  引数　　内容：
    ' Btn_Enter01_Click：	　　sender	：イベント発生オブジェクト
    '                           　e		：イベント
    '  ＜返り値＞　      :   なし
    '------------------------------------------------------------------------------------------
    Private Sub Btn_Enter01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Enter01.Click

        Dim Prcs As System.Diagnostics.Process

        ' Assigned before the Try so the Finally always has an object to dispose, even when the
        ' table is empty and Process.Start is never reached.
        Prcs = New System.Diagnostics.Process
        Try

            ' Sub_Insert only appends to W_DatPassBook, and the padding step counts every row in
            ' that table, so rows an earlier print left behind are deleted first. Sub_Insert logs
            ' its own exceptions, so this method continues even when that step failed.
            Sub_Delete()
            Sub_Insert()

            '印刷データの有無確認
            If prLib_PBMS.Fnc_LD_GetRecodeCount(prLib_PBMS.PpObjDbConnPara, "W_DatPassBook") = 0 Then
                ' With no matching source rows, the padding step adds none, so the count stays 0
                ' and the same E012 message used for an unknown name is shown.
                prLib_PBMS.Sub_LM_Message("E012", "", "")    '検索対象数が0件
            Else
                'Appフォルダに出力されたところを見る為に、待ち時間を入れる
                System.Threading.Thread.Sleep(1000)

                ' Print.exe is taken from the folder returned by Fnc_LF_GetAppDataPath(True). It
                ' gets one argument string: the application name, then the database file name and
                ' password from PpObjDbConnPara, joined with '|'.
                Prcs = System.Diagnostics.Process.Start(prLib_PBMS.Fnc_LF_GetAppDataPath(True) & "\Print.exe", prLib_PBMS.grStrApricationName & "|" & prLib_PBMS.PpObjDbConnPara.StrMdbName & "|" & prLib_PBMS.PpObjDbConnPara.StrMdbPassword)

                ' Blocks the UI thread until Print.exe exits, so the closing Sub_Delete never runs
                ' while that process is still open.
                Prcs.WaitForExit()
                '終了が正常かどうか
                Prcs.ExitCode.CompareTo(0)

                '印刷テーブルのデータの削除
                Sub_Delete()

            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        Finally
            ' Disposes either the placeholder Process created above or the one returned by
            ' Process.Start.
            Prcs.Dispose()
            Prcs = Nothing
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    '　イベント　処理説明：コンボボックスの選択が変更された時の処理
    '  引数　　内容：
    ' Cbo_Disp01_SelectedIndexChanged：	　　sender	：イベント発生オブジェクト
    '                           　e		：イベント
    '  ＜返り値＞　      :   なし
    '------------------------------------------------------------------------------------------
    Private Sub Cbo_Disp01_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_Disp01.SelectedIndexChanged

        Try
            ' SelectedIndex is used as the position in prUserName. A value of -1 (no selection)
            ' indexes outside the array, and that exception is caught and logged below.
            Txt_Disp01.Text = prUserName(Cbo_Disp01.SelectedIndex).StrData02

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    'イベント 処理説明：フォーカスが外れた時の処理
    '引数　　内容：
    '     Cbo_Disp01_LostFocus:sender:フォームオブジェクト
    '                          e:フォームイベント
    '戻り値   内容：なし
    '------------------------------------------------------------------------------------------
    Private Sub Cbo_Disp01_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_Disp01.LostFocus

        Dim intIndex As Integer

        Try
            ' An empty combo is allowed and means all names, so no lookup or message is made.
            If Cbo_Disp01.Text = "" Then
                Exit Sub
            End If
            ' Returns -1 when the typed text matches no entry of prUserName, which is what the
            ' next check tests.
            intIndex = prLib_PBMS.Fnc_LB_GetNumber(prUserName, Cbo_Disp01.Text, 0)

            If intIndex <> -1 Then
                Txt_Disp01.Text = prUserName(intIndex).StrData02
            Else
                ' The typed text stays in the combo after this message, so Sub_Insert would still
                ' filter on it.
                prLib_PBMS.Sub_LM_Message("E012", "", "")
            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    '------------------------------------------------------------------------------------------
    'イベント 処理説明：数値のみの入力
    '引数　　内容：
    '     Cbo_Disp01_KeyPress:sender:フォームオブジェクト
    '                         e:フォームイベント
    '戻り値   内容：なし
    '------------------------------------------------------------------------------------------
    Private Sub Cbo_Disp01_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Cbo_Disp01.KeyPress

        Try
            '数値の処理　
            prLib_PBMS.Sub_LB_CboNum_KeyPress(e)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub
    '------------------------------------------------------------------------------------------
    'イベント 処理説明：フォーカスが外れた時の処理
    '引数　　内容：
    '     Txt_Disp01.LostFocus:sender:フォームオブジェクト
    '                           e:フォームイベント
    '戻り値   内容：なし
    '------------------------------------------------------------------------------------------
    Private Sub Txt_Disp01_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt_Disp01.LostFocus

        Dim frmForm04 As Form04

        Try
            frmForm04 = New Form04

            ' Form04 gets the same prLib_PBMS instance before Sub_LB_GetSerchData receives it
            ' together with the text box, combo and prUserName, so the lookup form works through
            ' the same library instance as this form.
            frmForm04.frLib_DB(prLib_PBMS)
            '名称からコードの取得
            prLib_PBMS.Sub_LB_GetSerchData(Txt_Disp01, Cbo_Disp01, frmForm04, prUserName)

            ' A new lookup form is created and disposed on every LostFocus of Txt_Disp01.
            frmForm04.Dispose()

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    'イベント 処理説明：数値のみの入力
    '引数　　内容：
    '     Txt_Disp01_KeyPress:sender:フォームオブジェクト
    '                         e:フォームイベント
    '戻り値   内容：なし
    '------------------------------------------------------------------------------------------
    Private Sub Txt_Disp01_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_Disp01.KeyPress

        Try
            '半角数、大文字英字　
            prLib_PBMS.Sub_LB_Txt_KeyPress(e, 0, "")

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

End Class
