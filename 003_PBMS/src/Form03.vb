' Maintains 通帳 (passbook) records and their matching 金利 (interest) records through a single form
' with three modes: view, register/update and delete. The menus pick the mode, and it is kept in
' Me.Tag. On load, five master tables are read into arrays and combos, and the
' SelectedIndexChanged and LostFocus handlers keep each code combo in step with its name box.
' Btn_Enter01_Click acts according to the mode. View builds and remembers a SELECT. Register
' validates the input, works out the 満期日 (maturity date) and writes the passbook and interest
' statements as one batch, adding a new name to the name master when needed. Delete flags the
' chosen rows and their interest rows. Each path ends by reloading the grid from a SQL string.
' Selecting a grid row copies it back into the inputs, and Txt_Disp11.Tag carries that row's
' INDEX, which decides between update and insert.
Imports Cls
Imports System.Data.OleDb

Public Class Form03
    ''メンバ変数
    Private prLib_PBMS As Lib_PBMS
    ''' <summary>
    ''' Master rows for the five lookup combos, each filled on load by Sub_LD_GetDataToSet together
    ''' with its combo. The SelectedIndexChanged handlers index these arrays with the combo's
    ''' SelectedIndex, so each array must stay in the same order as its combo's items; StrData02 is
    ''' the text copied into the matching Txt_Disp box.
    ''' </summary>
    Private prUserName() As Cls.Lib_DB.grObjValue1 = Nothing
    Private prGinko() As Cls.Lib_DB.grObjValue1 = Nothing
    Private prKouza() As Cls.Lib_DB.grObjValue1 = Nothing
    ''' <summary>
    ''' prYokin also supplies StrData03, which GetManki reads as a unit letter followed by a count
    ''' to derive the maturity date.
    ''' </summary>
    Private prYokin() As Cls.Lib_DB.grObjValue1 = Nothing
    Private prFukri() As Cls.Lib_DB.grObjValue1 = Nothing
    ''' <summary>
    ''' Holds the last query used to fill the grid. It is set by a View search and set again by
    ''' Sub_GetDgvData after a load that completes, and it is rerun by the re-display menus, after
    ''' registration and after deletion. Until the first search it is Nothing.
    ''' </summary>
    Private prStrTempSQL As String
    ''' <summary>
    ''' True while Sub_GetDgvData is adding rows, so DataGridView1_SelectionChanged does not copy
    ''' every intermediate selection into the inputs; Sub_GetDgvData resets it in its Finally block.
    ''' </summary>
    Private prBln_IvenntFlg As Boolean = False

    ''列挙体
    Private Enum prEnmStatus
        View = 1
        InsUpd = 2
        Delete = 3
    End Enum

    '#####################################################################
    '機能：public変数設定
    '引数：なし
    '戻値：なし
    '#####################################################################
    Friend Sub frLib_DB(ByVal objValue As Lib_PBMS)
        prLib_PBMS = objValue
    End Sub

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    '#####################################################################
    '機能：画面内のコントロールをクリアする
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Sub_ControleReflesh()
        Try
            Cbo_Disp01.Text = ""
            Txt_Disp01.Clear()
            Cbo_Disp02.Text = ""
            Txt_Disp02.Clear()
            Cbo_Disp03.Text = ""
            Txt_Disp03.Clear()
            Cbo_Disp04.Text = ""
            Txt_Disp04.Clear()
            Txt_Disp05.Clear()
            Txt_Disp06.TxtYYYY.Clear()
            Txt_Disp06.TxtMM.Clear()
            Txt_Disp06.TxtDD.Clear()
            Txt_Disp07.TxtPoint.Text = ""
            Cbo_Disp08.Text = ""
            Txt_Disp08.Clear()
            Txt_Disp09.Clear()
            Lbl_Disp10.Text = ""
            Txt_Disp11.Clear()
            ' Clearing the tag too means the next registration is an insert, because Sub_SetInsUpd
            ' inserts whenever Txt_Disp11.Tag is empty.
            Txt_Disp11.Tag = ""
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：フォームロードイベント
    '引数：ByVal sender As System.Object ：呼出し先またはコントロール
    '　　　ByVal e As System.EventArgs   ：イベント発生時の状況
    '戻値：なし
    '#####################################################################
    Private Sub Form03_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.Tag = "1"
            Me.ContextMenu = ContextMenu1
            ' The mode is set before the master loads, so the menus and hint text are already in
            ' View state even if a load below throws and the remaining loads are skipped.
            Call Sub_FormSet(prEnmStatus.View)
            Call Sub_ControleReflesh()
            ' Each call selects the undeleted rows (SAKUJYOFLG = '0') of one master table in id
            ' order and fills both the array and the combo. If one call throws, the Catch logs it
            ' and the masters after it are not loaded. Only the 預金年数 master passes 1 as the last
            ' argument; the others pass 0.
            prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, _
                                            prLib_PBMS.Fnc_LD_SQLSelectFeeldAll("T_MstShimei", "SAKUJYOFLG = '0'", _
                                                                             "ShimeiId ASC"), _
                                            prUserName, _
                                            Cbo_Disp01,
                                            0)
            prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, _
                                            prLib_PBMS.Fnc_LD_SQLSelectFeeldAll("T_MstGinko", "SAKUJYOFLG = '0'", _
                                                                             "GINKOID ASC"), _
                                            prGinko, _
                                            Cbo_Disp02,
                                            0)
            prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, _
                                            prLib_PBMS.Fnc_LD_SQLSelectFeeldAll("T_MstKouza", "SAKUJYOFLG = '0'", _
                                                                             "KouzaId ASC"), _
                                            prKouza, _
                                            Cbo_Disp03,
                                            0)
            prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, _
                                            prLib_PBMS.Fnc_LD_SQLSelectFeeldAll("T_MstYokin", "SAKUJYOFLG = '0'", _
                                                                           "YokinId ASC"), _
                                            prYokin, _
                                            Cbo_Disp04,
                                            1)
            prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, _
                                            prLib_PBMS.Fnc_LD_SQLSelectFeeldAll("T_MstFukuri", "SAKUJYOFLG = '0'", _
                                                                            "FUKURIID ASC"), _
                                            prFukri, _
                                            Cbo_Disp08,
                                            0)
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：実行ボタンクリックイベント
    '　　　ByVal sender As System.Object ：呼出し先またはコントロール
    '　　　ByVal e As System.EventArgs   ：イベント発生時の状況
    '戻値：なし
    '#####################################################################
    Private Sub Btn_Enter01_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Enter01.Click
        Dim strSQL As String = Nothing
        Dim objCls_PassBook As New S_DatPassBook

        Dim objTbl_PassBookNo As New T_DatPassBook
        Dim objTbl_PassBook As New T_DatPassBook

        Try
            ' The mode comes from Me.Tag. Each branch leaves in strSQL the query that reloads the
            ' grid at the end, and a strSQL of Nothing makes Sub_GetDgvData leave the grid as it
            ' is.
            Select Case CInt(Me.Tag.ToString)
                Case prEnmStatus.View
                    ' Every input becomes a criterion in a T_DatPassBook. The date is the year,
                    ' month and day boxes joined without separators, so blank parts give a shorter
                    ' string, and the three parts are also passed separately to Fnc_SQLSelect.
                    strSQL = String.Empty

                    ''Cls作成
                    objTbl_PassBookNo.SHIMEIID = Cbo_Disp01.Text
                    objTbl_PassBookNo.GINKOID = Cbo_Disp02.Text
                    objTbl_PassBookNo.KOUZAID = Cbo_Disp03.Text
                    objTbl_PassBookNo.YOKINID = Cbo_Disp04.Text
                    objTbl_PassBookNo.KOUZABANGO = Txt_Disp05.Text
                    objTbl_PassBookNo.YOKINYMD = Txt_Disp06.TxtYYYY.Text & Txt_Disp06.TxtMM.Text & Txt_Disp06.TxtDD.Text
                    objTbl_PassBookNo.RIRITU = Txt_Disp07.TxtPoint.Text
                    objTbl_PassBookNo.FUKURIID = Cbo_Disp08.Text
                    objTbl_PassBookNo.YOKINGAKU = Txt_Disp09.Text

                    strSQL = objCls_PassBook.Fnc_SQLSelect(objTbl_PassBookNo, Txt_Disp06.TxtYYYY.Text, Txt_Disp06.TxtMM.Text, Txt_Disp06.TxtDD.Text) ''SQL設定

                    prStrTempSQL = strSQL ''再表示用に記憶

                    Lbl_Disp10.Text = prLib_PBMS.Fnc_LM_Err("PMM010") ''メッセージ

                ' Registration runs only when Sub_InputChek passes and the answer to PMQ003 is
                ' anything but No. A failed check sets strSQL to Nothing, so the grid and its
                ' selection stay as they are while the user corrects the input.
                Case prEnmStatus.InsUpd ''更新
                    ''入力チェック
                    If Sub_InputChek() Then
                        ''確認メッセージ
                        If Not MsgBoxResult.No = prLib_PBMS.Fnc_LM_Message("PMQ003") Then
                            ''OK
                            Call Sub_SetInsUpd() ''登録・修正処理実行

                            ' After saving, the grid is reloaded with the last search if there is
                            ' one. Otherwise the fallback is a query built from a T_DatPassBook
                            ' with only SHIMEIID set from Cbo_Disp01 and empty date parts.
                            If Not prStrTempSQL Is Nothing Then
                                strSQL = prStrTempSQL '' SQL文字列
                            Else

                                objTbl_PassBookNo = New T_DatPassBook

                                ''Cls作成
                                objTbl_PassBookNo.SHIMEIID = Cbo_Disp01.Text
                                strSQL = objCls_PassBook.Fnc_SQLSelect(objTbl_PassBookNo, "", "", "") ''SQL設定


                            End If
                        Else
                            ' Answering No returns here before anything is written, leaving focus
                            ' on the name box and the grid unchanged.
                            Txt_Disp01.Focus()
                            Exit Sub
                        End If

                    Else
                        strSQL = Nothing ''再検索のSQL

                    End If

                Case prEnmStatus.Delete ''削除

                    Dim intRow As Integer()
                    Dim intCnt As Integer

                    ' Returns the indexes of the chosen rows; a -1 in the first element is treated
                    ' as nothing chosen. This call passes 1, while Sub_GetGrvToInputBox and
                    ' Sub_SetInsUpd pass 0.
                    intRow = prLib_PBMS.Fnc_LB_DgvSelectIndex(DataGridView1, 1)
                    If intRow(0) = -1 Then
                        Me.Lbl_Disp10.Text = prLib_PBMS.Fnc_LM_Err("E012") ''行が選択されていません
                        Exit Sub
                    End If

                    ' Only an explicit Yes to Q006 goes on to write; any other answer returns
                    ' without changes.
                    If Not prLib_PBMS.Fnc_LM_Message("Q006") = vbYes Then Exit Sub

                    ' Each chosen row is soft-deleted in two statements, each sent on its own
                    ' through Fnc_LD_Update. If one fails partway, the rows already handled stay
                    ' flagged, and control jumps to the Catch without reloading the grid.
                    For intCnt = 0 To UBound(intRow)

                        strSQL = String.Empty

                        ''削除フラグ
                        objTbl_PassBookNo.SAKUJYOFLG = "1"

                        ''Where条件:INDEX
                        objTbl_PassBook.INDEX = DataGridView1.Rows(intRow(intCnt)).Cells(10).Tag.ToString
                        ' The SET object carries only SAKUJYOFLG "1". The WHERE object matches the
                        ' INDEX kept in cell 10's Tag. Both objects are created once before the
                        ' loop, and only INDEX changes from row to row.
                        strSQL = objCls_PassBook.Fnc_SQLUpdate(objTbl_PassBookNo, objTbl_PassBook)
                        prLib_PBMS.Fnc_LD_Update(prLib_PBMS.PpObjDbConnPara, strSQL)

                    ''******************************************　金利のみの更新　****************************
                    Dim objCls_Kinri As New S_DatKinri
                    Dim objTbl_KinriInsUpd As New T_DatKinri
                    Dim objTbl_KinriWhere As New T_DatKinri
                    Dim objDataRow As DataGridViewRow
                    strSQL = String.Empty
                    objTbl_KinriInsUpd.SAKUJYOFLG = "1"
                    With DataGridView1
                        objDataRow = DataGridView1.Rows(intRow(intCnt))
                        objTbl_KinriWhere.GINKOID = objDataRow.Cells(2).Tag.ToString
                        ' The interest row is matched by the id Tags in cells 1 to 4 and by the
                        ' displayed Values in cells 5 to 7, so the account number, date and rate
                        ' are compared as the text the grid shows.
                        objTbl_KinriWhere.YYYYMMDD = objDataRow.Cells(6).Value.ToString
                        objTbl_KinriWhere.KOUZAID = objDataRow.Cells(3).Tag.ToString
                        objTbl_KinriWhere.YOKINID = objDataRow.Cells(4).Tag.ToString
                        objTbl_KinriWhere.RIRITU = objDataRow.Cells(7).Value.ToString
                        objTbl_KinriWhere.SHIMEIID = objDataRow.Cells(1).Tag.ToString
                        objTbl_KinriWhere.KOUZABANGO = objDataRow.Cells(5).Value.ToString
                    End With
                    strSQL = objCls_Kinri.Fnc_SQLUpdate(objTbl_KinriInsUpd, objTbl_KinriWhere)
                    prLib_PBMS.Fnc_LD_Update(prLib_PBMS.PpObjDbConnPara, strSQL)
                    ''*********************************************************************************************************
                    Next

                    ' After deleting, the last search is rerun and the grid is rebuilt from the
                    ' flagged data.
                    strSQL = prStrTempSQL
                    Lbl_Disp10.Text = prLib_PBMS.Fnc_LM_Err("PMM009") ''メッセージ

            End Select

            ''再表示
            Call Sub_GetDgvData(strSQL)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    '#####################################################################
    '機能：通帳・金利データの登録／更新
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Sub_SetInsUpd()

        ' Both paths build exactly two statements: the passbook write in slot 0 and the interest
        ' write in slot 1. Both are passed to Fnc_LD_UpdateAny in one call. There is no Try here,
        ' so an exception from any step reaches the Catch in Btn_Enter01_Click, which logs it and
        ' skips the grid reload.
        Dim strSQL As String = Nothing
        Dim strSQLArray(1) As String

        Dim objCls_PassBook As New S_DatPassBook
        Dim objTbl_PassBook As New T_DatPassBook
        Dim objTbl_PassBookWhere As New T_DatPassBook
        Dim objCls_Kinri As S_DatKinri
        Dim objTbl_KinriInsUpd As T_DatKinri

        Dim strManki As String = ""
        ' Computed once from the deposit date and the selected 預金年数 entry and written to MANKIYMD
        ' on both paths. It is "" when that entry has no usable term.
        strManki = GetManki()

        ' An empty tag means no grid row is being edited: the form was cleared, no row was
        ' selected, or the new-registration menu reset the tag. In that case this branch inserts;
        ' otherwise the tag holds the INDEX of the row to update.
        If prLib_PBMS.Fnc_LB_IsNull(Txt_Disp11.Tag) Then
            ''******************************マスタ追加処理******************************** 
            Call SetSimeiMst()
            strSQL = String.Empty
            objTbl_PassBook.SHIMEIID = Cbo_Disp01.Text
            objTbl_PassBook.GINKOID = Cbo_Disp02.Text
            objTbl_PassBook.KOUZAID = Cbo_Disp03.Text
            objTbl_PassBook.YOKINID = Cbo_Disp04.Text
            objTbl_PassBook.KOUZABANGO = Txt_Disp05.Text
            objTbl_PassBook.YOKINYMD = Txt_Disp06.TxtYYYY.Text & Txt_Disp06.TxtMM.Text & Txt_Disp06.TxtDD.Text
            objTbl_PassBook.RIRITU = Txt_Disp07.TxtPoint.Text
            objTbl_PassBook.FUKURIID = Cbo_Disp08.Text
            objTbl_PassBook.YOKINGAKU = Txt_Disp09.Text
            objTbl_PassBook.BIKOU = Txt_Disp11.Text
            objTbl_PassBook.MANKIYMD = strManki
            objTbl_PassBook.SAKUJYOFLG = "0"
            strSQL = objCls_PassBook.Fnc_SQLInsert(objTbl_PassBook)
            strSQLArray(0) = strSQL

            ''******************************金利のみの更新******************************** 
            objCls_Kinri = New S_DatKinri
            objTbl_KinriInsUpd = New T_DatKinri

            strSQL = String.Empty
            objTbl_KinriInsUpd.GINKOID = Cbo_Disp02.Text
            objTbl_KinriInsUpd.YYYYMMDD = Txt_Disp06.TxtYYYY.Text & Txt_Disp06.TxtMM.Text & Txt_Disp06.TxtDD.Text
            objTbl_KinriInsUpd.KOUZAID = Cbo_Disp03.Text
            objTbl_KinriInsUpd.YOKINID = Cbo_Disp04.Text
            objTbl_KinriInsUpd.RIRITU = Txt_Disp07.TxtPoint.Text
            objTbl_KinriInsUpd.SHIMEIID = Cbo_Disp01.Text
            objTbl_KinriInsUpd.KOUZABANGO = Txt_Disp05.Text
            objTbl_KinriInsUpd.SAKUJYOFLG = "0"
            strSQL = objCls_Kinri.Fnc_SQLInsert(objTbl_KinriInsUpd)
            strSQLArray(1) = strSQL

            Lbl_Disp10.Text = prLib_PBMS.Fnc_LM_Err("PMM007") ''メッセージ

            prLib_PBMS.Fnc_LD_UpdateAny(prLib_PBMS.PpObjDbConnPara, strSQLArray)

            Exit Sub
        End If

        ''******************************通帳更新処理********************************
        strSQL = String.Empty
        ' The field mapping is the same as on the insert path, but the row is matched by INDEX
        ' instead of being created.
        objTbl_PassBook.SHIMEIID = Cbo_Disp01.Text
        objTbl_PassBook.GINKOID = Cbo_Disp02.Text
        objTbl_PassBook.KOUZAID = Cbo_Disp03.Text
        objTbl_PassBook.YOKINID = Cbo_Disp04.Text
        objTbl_PassBook.KOUZABANGO = Txt_Disp05.Text
        objTbl_PassBook.YOKINYMD = Txt_Disp06.TxtYYYY.Text & Txt_Disp06.TxtMM.Text & Txt_Disp06.TxtDD.Text
        objTbl_PassBook.RIRITU = Txt_Disp07.TxtPoint.Text
        objTbl_PassBook.FUKURIID = Cbo_Disp08.Text
        objTbl_PassBook.YOKINGAKU = Txt_Disp09.Text
        objTbl_PassBook.BIKOU = Txt_Disp11.Text
        objTbl_PassBook.MANKIYMD = strManki

        ' Sub_GetGrvToInputBox set this tag from cell 10's Tag, so the update hits the grid row
        ' that was last copied into the inputs.
        objTbl_PassBookWhere.INDEX = Txt_Disp11.Tag.ToString

        strSQL = objCls_PassBook.Fnc_SQLUpdate(objTbl_PassBook, objTbl_PassBookWhere)
        strSQLArray(0) = strSQL

        ''******************************金利のみの更新******************************** 
        strSQL = String.Empty
        objCls_Kinri = New S_DatKinri
        objTbl_KinriInsUpd = New T_DatKinri
        Dim objTbl_KinriWhere As New T_DatKinri

        objTbl_KinriInsUpd.GINKOID = Cbo_Disp02.Text
        objTbl_KinriInsUpd.YYYYMMDD = Txt_Disp06.TxtYYYY.Text & Txt_Disp06.TxtMM.Text & Txt_Disp06.TxtDD.Text
        objTbl_KinriInsUpd.KOUZAID = Cbo_Disp03.Text
        objTbl_KinriInsUpd.YOKINID = Cbo_Disp04.Text
        objTbl_KinriInsUpd.RIRITU = Txt_Disp07.TxtPoint.Text
        objTbl_KinriInsUpd.SHIMEIID = Cbo_Disp01.Text
        objTbl_KinriInsUpd.KOUZABANGO = Txt_Disp05.Text

        Dim objDataRow As DataGridViewRow
        With DataGridView1
            ' The interest row to change is found from the values still shown in the selected grid
            ' row, which is the key as it was before editing. The new values come from the inputs
            ' above.
            objDataRow = DataGridView1.Rows(prLib_PBMS.Fnc_LB_DgvSelectIndex(DataGridView1, 0)(0))
            objTbl_KinriWhere.GINKOID = objDataRow.Cells(2).Tag.ToString
            objTbl_KinriWhere.YYYYMMDD = objDataRow.Cells(6).Value.ToString
            objTbl_KinriWhere.KOUZAID = objDataRow.Cells(3).Tag.ToString
            objTbl_KinriWhere.YOKINID = objDataRow.Cells(4).Tag.ToString
            objTbl_KinriWhere.RIRITU = objDataRow.Cells(7).Value.ToString
            objTbl_KinriWhere.SHIMEIID = objDataRow.Cells(1).Tag.ToString
            objTbl_KinriWhere.KOUZABANGO = objDataRow.Cells(5).Value.ToString
        End With
        strSQL = objCls_Kinri.Fnc_SQLUpdate(objTbl_KinriInsUpd, objTbl_KinriWhere)
        strSQLArray(1) = strSQL

        Lbl_Disp10.Text = prLib_PBMS.Fnc_LM_Err("PMM008") ''メッセージ

        prLib_PBMS.Fnc_LD_UpdateAny(prLib_PBMS.PpObjDbConnPara, strSQLArray)

    End Sub

    ''' <summary>
    ''' Adds the name typed in Txt_Disp01 to T_MstShimei with the next four-digit id and reloads the
    ''' name combo. It returns False when the count check hits 9999 (message PME001) or when the
    ''' check reports a name match, and True otherwise, including after a successful insert.
    ''' </summary>
    Private Function SetSimeiMst() As Boolean
        SetSimeiMst = True
        Dim strSQL As String = Nothing
        ' Fnc_LD_GetDataChek receives the whole name master and the typed name with every
        ' half-width (&H20) and full-width (&H3000) space removed. Element 0 of its result is
        ' compared with 0 and 9999, element 1 is tested for being above 0, and element 2 plus one
        ' becomes the new id.
        Dim intKensu() As Integer = prLib_PBMS.Fnc_LD_GetDataChek(prLib_PBMS.PpObjDbConnPara, _
                                                                    prLib_PBMS.Fnc_LD_SQLSelectFeeldAll("T_MstShimei", "", _
                                                                                                        "ShimeiId ASC"), _
                                                                    Replace(Replace(Txt_Disp01.Text, Chr(&H20), ""), ChrW(&H3000), ""))

        ' When element 0 is 0, the insert goes ahead and neither the limit nor the name-match test
        ' is applied.
        If intKensu(0) = 0 Then
            ''0件の場合
        ElseIf intKensu(0) >= 9999 Then
            ''マスタ件数がMAX
            prLib_PBMS.Sub_LB_MsgSakana("PME001", Lbl_Disp10)
            SetSimeiMst = False
            Exit Function
        ElseIf intKensu(1) > 0 Then
            ''名称重複
            SetSimeiMst = False
            Exit Function
        End If

        ''************更新************
        strSQL = String.Empty
        strSQL += " INSERT INTO "
        strSQL += " T_MstShimei ("
        strSQL += "    [SHIMEIID], "
        strSQL += "    [SHIMEI], "
        strSQL += "    [SAKUJYOFLG] "
        strSQL += " ) "
        strSQL += "VALUES("

        ' The new id is element 2 plus one, zero-padded to four digits: 41 gives "0042". The
        ' stored name keeps its spaces; only the check above used the stripped form.
        strSQL += prLib_PBMS.Fnc_LD_IsNull_SQL(Format(intKensu(2) + 1, "0000")) & ","
        strSQL += prLib_PBMS.Fnc_LD_IsNull_SQL(Txt_Disp01.Text) & ","
        strSQL += prLib_PBMS.Fnc_LD_IsNull_SQL("0")
        strSQL += " ) "
        ' This insert runs on its own, before and separately from the two-statement batch in
        ' Sub_SetInsUpd.
        prLib_PBMS.Fnc_LD_Update(prLib_PBMS.PpObjDbConnPara, strSQL)
        ''************更新************
        prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, _
                                        prLib_PBMS.Fnc_LD_SQLSelectFeeldAll("T_MstShimei", "SAKUJYOFLG = '0'", _
                                                                             "ShimeiId ASC"), _
                                        prUserName, _
                                        Cbo_Disp01,
                                        0)

        ' The new id is picked in the reloaded list, which holds undeleted holders only.
        ' Reselecting also fires SelectedIndexChanged, which refills Txt_Disp01 from the reloaded
        ' master.
        Cbo_Disp01.SelectedIndex = Cbo_Disp01.Items.IndexOf(Format(intKensu(2) + 1, "0000"))


    End Function

    ''' <summary>
    ''' Returns the maturity date as yyyyMMdd: the deposit date plus the term in the selected
    ''' prYokin entry's StrData03, read as a unit letter D, M or Y followed by a count. "M6" gives
    ''' the deposit date six months later, and "Y3" three years later. It indexes prYokin with
    ''' Cbo_Disp04.SelectedIndex, which Sub_InputChek sets before Sub_SetInsUpd calls this.
    ''' </summary>
    Private Function GetManki() As String
        GetManki = ""

        Dim dtmIndex As DateTime
        Dim intIndex As Integer = 0
        Dim strData As String = Microsoft.VisualBasic.Left(prYokin(Cbo_Disp04.SelectedIndex).StrData03, 1)

        ' The joined year, month and day text is converted by Fnc_LB_ConvYMD into the date that
        ' DateAdd works on.
        dtmIndex = prLib_PBMS.Fnc_LB_ConvYMD(Txt_Disp06.TxtYYYY.Text & Txt_Disp06.TxtMM.Text & Txt_Disp06.TxtDD.Text)

        '数値判定
        If IsNumeric(Mid(prYokin(Cbo_Disp04.SelectedIndex).StrData03, 2)) Then

            'Step数値判定
            intIndex = CInt(Mid(prYokin(Cbo_Disp04.SelectedIndex).StrData03, 2))
        End If

        If intIndex = 0 Then
            strData = ""
        End If


        Select Case strData
            Case "D"
                dtmIndex = DateAdd(DateInterval.Day, intIndex, dtmIndex)
                ' Zero-padded year, month and day with no separators. This is the same fixed-width
                ' form that Sub_GetDgvData compares with today for the pink highlight.
                GetManki = Format(dtmIndex.Year, "0000") & Format(dtmIndex.Month, "00") & Format(dtmIndex.Day, "00")
            Case "M"
                ' Adding months keeps the day when the target month has it; otherwise DateAdd
                ' moves to that month's last day, so day 31 plus one month in a 30-day month gives
                ' day 30.
                dtmIndex = DateAdd(DateInterval.Month, intIndex, dtmIndex)
                GetManki = Format(dtmIndex.Year, "0000") & Format(dtmIndex.Month, "00") & Format(dtmIndex.Day, "00")
            Case "Y"
                dtmIndex = DateAdd(DateInterval.Year, intIndex, dtmIndex)
                GetManki = Format(dtmIndex.Year, "0000") & Format(dtmIndex.Month, "00") & Format(dtmIndex.Day, "00")
            Case Else
                GetManki = ""
        End Select
        Exit Function

    End Function

    '#####################################################################
    '機能：日付選択ダイアログ表示
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Btn_Enter02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Enter02.Click
        Try

            Dim objFrm_Date As New Dialog2
            objFrm_Date.frLib_DB(prLib_PBMS)
            ' The dialog starts from the current year and month and day 1. Each part already typed
            ' in Txt_Disp06 replaces its default, and CInt throws on non-numeric text, which the
            ' Catch logs before the dialog opens.
            Dim intYYYY As Integer = Now.Year
            Dim intMM As Integer = Now.Month
            Dim intDD As Integer = 1
            If Not prLib_PBMS.Fnc_LB_IsNull(Txt_Disp06.TxtYYYY.Text.ToString) Then
                intYYYY = CInt(Txt_Disp06.TxtYYYY.Text) ''yyyy
            End If
            If Not prLib_PBMS.Fnc_LB_IsNull(Txt_Disp06.TxtMM.Text.ToString) Then
                intMM = CInt(Txt_Disp06.TxtMM.Text) ''mm
            End If
            If Not prLib_PBMS.Fnc_LB_IsNull(Txt_Disp06.TxtDD.Text.ToString) Then
                intDD = CInt(Txt_Disp06.TxtDD.Text) ''dd
            End If
            objFrm_Date.InputParam = Format(intYYYY, "0000") & "/" & Format(intMM, "00") & "/" & Format(intDD, "00") ''渡す時はyyyy/mm/dd
            objFrm_Date.SetDesktopLocation(Location.X + 572, Location.Y + 111)
            objFrm_Date.ShowDialog()

            ' The result is cut by position (Left 4, Mid from 6 for 2, Right 2), so it must come
            ' back as yyyy/mm/dd. An empty result leaves the date boxes as they were.
            If Not prLib_PBMS.Fnc_LB_IsNull(objFrm_Date.OutputParam.ToString) Then
                Txt_Disp06.TxtYYYY.Text = Microsoft.VisualBasic.Left(objFrm_Date.OutputParam.ToString, 4)
                Txt_Disp06.TxtMM.Text = Mid(objFrm_Date.OutputParam.ToString, 6, 2)
                Txt_Disp06.TxtDD.Text = Microsoft.VisualBasic.Right(objFrm_Date.OutputParam.ToString, 2)
            End If

            objFrm_Date.Dispose()
            SelectNextControl(ActiveControl, True, True, True, True)
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    '#####################################################################
    '機能：DataGridView表示
    '引数：pStrSQL
    '戻値：なし
    '#####################################################################
    Private Sub Sub_GetDgvData(ByVal pStrSQL As String)
        ' A Nothing query leaves the grid untouched. That is how Btn_Enter01_Click skips the
        ' reload after a failed check, and how the re-display menus behave before any search.
        If Not pStrSQL Is Nothing Then
            ' Rows are cleared before the read, so a query that fails leaves the grid empty.
            DataGridView1.Rows.Clear()
            Dim dr As OleDbDataReader = Nothing
            Try
                dr = prLib_PBMS.Fnc_LD_Select(pStrSQL)
                While dr.Read()
                    prBln_IvenntFlg = True
                    With DataGridView1
                        ' Column layout, which other methods rely on by number: 0 is the delete
                        ' checkbox (unticked); 1 to 8 are the 名前, 銀行名, 口座種別, 預金年数, 口座番号, 預金日, 利率
                        ' and 複利 texts; 9 is the 預金額 with thousands separators (1234567 shows as
                        ' 1,234,567); 10 is BIKOU; 11 is MANKIYMD. CLng throws on an empty or
                        ' non-numeric YOKINGAKU, in which case the Catch logs it and the rows
                        ' added so far remain.
                        .Rows.Add(New Object() { _
                                                False, _
                                                prLib_PBMS.Fnc_LD_NullToStrSQL(dr("SHIMEI")), _
                                                prLib_PBMS.Fnc_LD_NullToStrSQL(dr("GINKO")), _
                                                prLib_PBMS.Fnc_LD_NullToStrSQL(dr("KOUZA")), _
                                                prLib_PBMS.Fnc_LD_NullToStrSQL(dr("YOKIN")), _
                                                prLib_PBMS.Fnc_LD_NullToStrSQL(dr("KOUZABANGO")), _
                                                prLib_PBMS.Fnc_LD_NullToStrSQL(dr("YOKINYMD")), _
                                                prLib_PBMS.Fnc_LD_NullToStrSQL(dr("RIRITU")), _
                                                prLib_PBMS.Fnc_LD_NullToStrSQL(dr("FUKURI")), _
                                                Format(CLng(prLib_PBMS.Fnc_LD_NullToStrSQL(dr("YOKINGAKU"))), "###,###,###,##0"), _
                                                prLib_PBMS.Fnc_LD_NullToStrSQL(dr("BIKOU")), _
                                                prLib_PBMS.Fnc_LD_NullToStrSQL(dr("MANKIYMD")) _
                        })
                        ''Tagに値設定
                        .Rows(.RowCount - 1).Cells(1).Tag = dr("SHIMEIID")
                        .Rows(.RowCount - 1).Cells(2).Tag = dr("GINKOID")
                        .Rows(.RowCount - 1).Cells(3).Tag = dr("KOUZAID")
                        .Rows(.RowCount - 1).Cells(4).Tag = dr("YOKINID")
                        .Rows(.RowCount - 1).Cells(8).Tag = dr("FUKURIID")
                        ' Cell 10's Tag carries INDEX, the passbook key that the update path
                        ' (through Txt_Disp11.Tag) and the delete path match on. Cells 1 to 4 and
                        ' 8 carry the master ids that are put back into the combos.
                        .Rows(.RowCount - 1).Cells(10).Tag = dr("INDEX")

                        ''期間が満期日に達している場合
                        If Not "".Equals(prLib_PBMS.Fnc_LD_NullToStrSQL(dr("MANKIYMD"))) And _
                            prLib_PBMS.Fnc_LD_NullToStrSQL(dr("MANKIYMD")) <= Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00") Then
                            ' A row turns pink when its maturity date is set and not after today.
                            ' Both sides are 8-digit yyyyMMdd text, so string order equals date
                            ' order, and an empty maturity date never highlights.
                            .Rows(.RowCount - 1).DefaultCellStyle.BackColor = Color.Pink
                        End If

                    End With
                End While
                prBln_IvenntFlg = False
                dr.Close()
                ' Now that the flag is cleared, the inputs are filled once from whichever row is
                ' selected after the reload.
                Call Sub_GetGrvToInputBox()
                DataGridView1.Refresh()
                ' The query is remembered here only when the whole read completed without an
                ' exception.
                prStrTempSQL = pStrSQL
            Catch ex As Exception
                prLib_PBMS.Sub_LF_LogOutPut(ex)
            Finally
                ' A read that fails midway must not leave SelectionChanged silenced.
                prBln_IvenntFlg = False
                ''閉じる
                If dr IsNot Nothing Then
                    dr.Dispose()
                End If
                dr = Nothing
            End Try
        End If
    End Sub

    '#####################################################################
    '機能：DataGridViewダブルクリックイベント
    '引数：ByVal sender As System.Object ：呼出し先またはコントロール
    '　　　ByVal e As System.EventArgs   ：イベント発生時の状況
    '戻値：なし
    '#####################################################################
    Private Sub DataGridView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.DoubleClick
        Try
            ' Opens Form08 modally with Tag "0" and four inputs taken from the edit area: the 預金年数
            ' combo index, the rate, the 複利 text and the amount with commas removed. For example,
            ' 1,234,567 becomes 1234567, since Txt_Disp09 receives the formatted grid text.
            Dim objForm08 As New Form08
            objForm08.frLib_DB(prLib_PBMS)
            objForm08.Tag = "0"
            objForm08.InputParam = New String(3) {}
            objForm08.InputParam(0) = Cbo_Disp04.SelectedIndex.ToString
            objForm08.InputParam(1) = Txt_Disp07.TxtPoint.Text
            objForm08.InputParam(2) = Cbo_Disp08.Text
            objForm08.InputParam(3) = Replace(Txt_Disp09.Text, ",", "")
            objForm08.ShowDialog()
            objForm08.Dispose()
            GC.Collect()

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：DataGridView行選択変更イベント
    '引数：ByVal sender As System.Object ：呼出し先またはコントロール
    '　　　ByVal e As System.EventArgs   ：イベント発生時の状況
    '戻値：なし
    '#####################################################################
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        Try
            ' Skipped while Sub_GetDgvData is filling the grid, which makes one call itself at the
            ' end.
            If Not prBln_IvenntFlg Then
                Call Sub_GetGrvToInputBox()
            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：DataGridView行のコントロールへ表示
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Sub_GetGrvToInputBox()
        Try
            Dim intRow As Integer()
            ' Only the first selected row is used. A negative first element means no selection,
            ' and the inputs are left as they are.
            intRow = prLib_PBMS.Fnc_LB_DgvSelectIndex(DataGridView1, 0)
            If intRow(0) < 0 Then
                Exit Sub
            End If

            With DataGridView1.Rows(intRow(0))
                ' Display texts go into the Txt boxes and the ids from the cell Tags go into the
                ' combos. The deposit date is split back into year, month and day by
                ' Fnc_LB_GetYMD.
                Txt_Disp01.Text = .Cells(1).Value.ToString
                Txt_Disp02.Text = .Cells(2).Value.ToString
                Txt_Disp03.Text = .Cells(3).Value.ToString
                Txt_Disp04.Text = .Cells(4).Value.ToString
                Txt_Disp05.Text = .Cells(5).Value.ToString
                Txt_Disp06.TxtYYYY.Text = prLib_PBMS.Fnc_LB_GetYMD(.Cells(6).Value, Lib_Base.grDatePara.Year)
                Txt_Disp06.TxtMM.Text = prLib_PBMS.Fnc_LB_GetYMD(.Cells(6).Value, Lib_Base.grDatePara.Month)
                Txt_Disp06.TxtDD.Text = prLib_PBMS.Fnc_LB_GetYMD(.Cells(6).Value, Lib_Base.grDatePara.Day)
                Txt_Disp07.TxtPoint.Text = .Cells(7).Value.ToString
                Txt_Disp08.Text = .Cells(8).Value.ToString
                Txt_Disp09.Text = .Cells(9).Value.ToString
                Txt_Disp11.Text = .Cells(10).Value.ToString

                Cbo_Disp01.Text = .Cells(1).Tag.ToString
                Cbo_Disp02.Text = .Cells(2).Tag.ToString
                Cbo_Disp03.Text = .Cells(3).Tag.ToString
                Cbo_Disp04.Text = .Cells(4).Tag.ToString
                Cbo_Disp08.Text = .Cells(8).Tag.ToString
                ' Storing INDEX here is what makes the next registration update this row instead
                ' of inserting a new one.
                Txt_Disp11.Tag = .Cells(10).Tag.ToString
            End With

            ' In register mode, message A005 is shown after a row is loaded into the inputs.
            If Me.Tag.ToString = "2" Then
                Lbl_Disp10.Text = prLib_PBMS.Fnc_LM_Err("A005")
            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：入力チェック処理
    '引数：なし
    '戻値：True：OK
    '　　　False:NG
    '#####################################################################
    Private Function Sub_InputChek() As Boolean
        ' Checks run in screen order and stop at the first failure. A failure focuses the control
        ' concerned, shows E005 or E006 with the item label in Lbl_Disp10 and returns False. An
        ' exception is logged and also returns False, because the result starts as False.
        Try

            Dim intIndex As Integer = -1
            Sub_InputChek = False
            ''****************************
            ''名前
            Txt_Disp01.Tag = ""
            ' A name that is typed in but not found in prUserName is accepted as new and marked
            ' with Txt_Disp01.Tag "1"; on insert, SetSimeiMst adds it to the name master. The name
            ' is rejected only when both the combo and the text box are empty.
            intIndex = prLib_PBMS.Fnc_LB_GetNumber(prUserName, Txt_Disp01.Text, 1)
            If intIndex = -1 And Not prLib_PBMS.Fnc_LB_IsNull(Txt_Disp01.Text.ToString) Then
                '新規の場合は、テキストに戻り　登録処理でマスタも登録
                Txt_Disp01.Tag = "1"
            ElseIf prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp01.Text.ToString) And prLib_PBMS.Fnc_LB_IsNull(Txt_Disp01.Text.ToString) Then
                Cbo_Disp01.Focus()
                prLib_PBMS.Sub_LB_MsgSakana("E005", Lbl_Disp10, "名前")
                Exit Function
            Else
                ' Selecting a known name's row raises SelectedIndexChanged when the index changes,
                ' and that handler rewrites Txt_Disp01 with the master's name.
                Cbo_Disp01.SelectedIndex = intIndex
                Cbo_Disp01.Focus()
                Txt_Disp01.Focus()
            End If
            ''****************************
            ''銀行名
            intIndex = -1
            If Not prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp02.Text.ToString) Then
                intIndex = prLib_PBMS.Fnc_LB_GetNumber(prGinko, Cbo_Disp02.Text)
            End If
            If intIndex <> -1 Then

                ' For the bank, the code must exist and Txt_Disp02 must equal the master's
                ' StrData02 exactly, so a name that differs in spacing or case fails.
                If Not Txt_Disp02.Text.Equals(prGinko(intIndex).StrData02) Then
                    Txt_Disp02.Focus()
                    prLib_PBMS.Sub_LB_MsgSakana("E005", Lbl_Disp10, "銀行名")
                    Exit Function
                Else
                    Cbo_Disp02.SelectedIndex = intIndex
                    Txt_Disp02.Focus()
                End If
            Else
                Cbo_Disp02.Focus()
                prLib_PBMS.Sub_LB_MsgSakana("E005", Lbl_Disp10, "銀行名")
                Exit Function
            End If

            ''****************************
            ''口座種別
            intIndex = -1
            ' 口座種別, 預金年数 and 複利 only need a code that exists in their master. Selecting that code
            ' refills the matching name box through SelectedIndexChanged, and the selected 預金年数
            ' row is what GetManki later reads.
            If Not prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp03.Text.ToString) Then
                intIndex = prLib_PBMS.Fnc_LB_GetNumber(prKouza, Cbo_Disp03.Text)
            End If
            If intIndex = -1 Then
                Txt_Disp03.Focus()
                prLib_PBMS.Sub_LB_MsgSakana("E005", Lbl_Disp10, "口座種別")
                Exit Function
            Else
                Cbo_Disp03.SelectedIndex = intIndex
            End If

            ''****************************
            ''預金年数
            intIndex = -1
            If Not prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp04.Text.ToString) Then
                intIndex = prLib_PBMS.Fnc_LB_GetNumber(prYokin, Cbo_Disp04.Text)
            End If
            If intIndex = -1 Then
                Txt_Disp04.Focus()
                prLib_PBMS.Sub_LB_MsgSakana("E005", Lbl_Disp10, "預金年数")
                Exit Function
            Else
                Cbo_Disp04.SelectedIndex = intIndex
            End If

            ''****************************
            ''口座番号
            If prLib_PBMS.Fnc_LB_IsNull(Txt_Disp05.Text.ToString) Then
                Txt_Disp05.Focus()
                prLib_PBMS.Sub_LB_MsgSakana("E005", Lbl_Disp10, "口座番号")
                Exit Function
            End If

            ''****************************
            ''預金日
            If (prLib_PBMS.Fnc_LB_IsNull(Txt_Disp06.TxtYYYY.Text.ToString) Or _
                prLib_PBMS.Fnc_LB_IsNull(Txt_Disp06.TxtMM.Text.ToString) Or _
                prLib_PBMS.Fnc_LB_IsNull(Txt_Disp06.TxtDD.Text.ToString)) Then
                Btn_Enter02.Focus()
                prLib_PBMS.Sub_LB_MsgSakana("E006", Lbl_Disp10, "預金日")
                Exit Function
            End If

            ' Three filled boxes are not enough: the joined text, converted by Fnc_LB_ConvYMD,
            ' must also pass IsDate.
            If Not IsDate(prLib_PBMS.Fnc_LB_ConvYMD(Txt_Disp06.TxtYYYY.Text & Txt_Disp06.TxtMM.Text & Txt_Disp06.TxtDD.Text)) Then
                Btn_Enter02.Focus()
                prLib_PBMS.Sub_LB_MsgSakana("E006", Lbl_Disp10, "預金日")
                Exit Function
            End If

            ''****************************
            ''利率
            If prLib_PBMS.Fnc_LB_IsNull(Txt_Disp07.TxtPoint.Text.ToString) Then
                Txt_Disp07.TxtPoint.Focus()
                prLib_PBMS.Sub_LB_MsgSakana("E005", Lbl_Disp10, "利率")
                Exit Function
            End If

            ''****************************
            ''複利
            intIndex = -1
            If Not prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp08.Text.ToString) Then
                intIndex = prLib_PBMS.Fnc_LB_GetNumber(prFukri, Cbo_Disp08.Text)
            End If
            If intIndex = -1 Then
                Txt_Disp08.Focus()
                prLib_PBMS.Sub_LB_MsgSakana("E005", Lbl_Disp10, "複利")
                Exit Function
            Else
                Cbo_Disp08.SelectedIndex = intIndex
            End If

            ''****************************
            ''預金額
            If prLib_PBMS.Fnc_LB_IsNull(Txt_Disp09.Text.ToString) Then
                Txt_Disp09.Focus()
                prLib_PBMS.Sub_LB_MsgSakana("E005", Lbl_Disp10, "預金額")
                Exit Function
            End If


            ' The rate and the amount are only checked for being filled; this method does not test
            ' them as numbers.
            Sub_InputChek = True
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try

    End Function

    '#####################################################################
    '機能：名前ComboBox選択時に名称を表示する
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Cbo_Disp01_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Disp01.SelectedIndexChanged
        Try
            ' Copies the chosen master row's StrData02 into the name box. An index of -1 (no
            ' selection) is outside the array, and the Catch logs the resulting exception.
            Txt_Disp01.Text = prUserName(Cbo_Disp01.SelectedIndex).StrData02
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：銀行名ComboBox選択時に名称を表示する
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Cbo_Disp02_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Disp02.SelectedIndexChanged
        Try
            ' Same pattern for the bank combo and prGinko.
            Txt_Disp02.Text = prGinko(Cbo_Disp02.SelectedIndex).StrData02
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：口座種別ComboBox選択時に名称を表示する
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Cbo_Disp03_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Disp03.SelectedIndexChanged
        Try
            ' Same pattern for the 口座種別 combo and prKouza.
            Txt_Disp03.Text = prKouza(Cbo_Disp03.SelectedIndex).StrData02
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：預金年数ComboBox選択時に名称を表示する
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Cbo_Disp04_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Disp04.SelectedIndexChanged
        Try
            ' Same pattern for the 預金年数 combo and prYokin.
            Txt_Disp04.Text = prYokin(Cbo_Disp04.SelectedIndex).StrData02
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：複利ComboBox選択時に名称を表示する
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Cbo_Disp08_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Disp08.SelectedIndexChanged
        Try
            ' Same pattern for the 複利 combo and prFukri.
            Txt_Disp08.Text = prFukri(Cbo_Disp08.SelectedIndex).StrData02
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub


    '#####################################################################
    '機能：名前がコードで入力されている場合
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Cbo_Disp01_LostFocus(sender As Object, e As EventArgs) Handles Cbo_Disp01.LostFocus
        Try

            Dim intIndex As Integer
            ' An empty combo is left to Sub_InputChek. Otherwise the typed code is looked up in
            ' prUserName with a third argument of 0, whereas Sub_InputChek's name lookup passes 1.
            ' A match shows the master's name; no match raises message E012.
            If prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp01.Text.ToString) Then
                '未入力はチェック処理に任せる
                Exit Sub
            End If

            ''検索
            intIndex = prLib_PBMS.Fnc_LB_GetNumber(prUserName, Cbo_Disp01.Text, 0)
            If intIndex <> -1 Then
                Txt_Disp01.Text = prUserName(intIndex).StrData02
            Else
                prLib_PBMS.Sub_LM_Message("E012") ''データが選択されませんでした。
            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：銀行名がコードで入力されている場合
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Cbo_Disp02_LostFocus(sender As Object, e As EventArgs) Handles Cbo_Disp02.LostFocus
        Try

            Dim intIndex As Integer
            ' Same code lookup for the bank, against prGinko.
            If prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp02.Text.ToString) Then
                '未入力はチェック処理に任せる
                Exit Sub
            End If

            ''検索
            intIndex = prLib_PBMS.Fnc_LB_GetNumber(prGinko, Cbo_Disp02.Text, 0)
            If intIndex <> -1 Then
                Txt_Disp02.Text = prGinko(intIndex).StrData02
            Else
                prLib_PBMS.Sub_LM_Message("E012") ''データが選択されませんでした。
            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：口座種別がコードで入力されている場合
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Cbo_Disp03_LostFocus(sender As Object, e As EventArgs) Handles Cbo_Disp03.LostFocus
        Try

            Dim intIndex As Integer
            ' Same code lookup for 口座種別, against prKouza.
            If prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp03.Text.ToString) Then
                '未入力はチェック処理に任せる
                Exit Sub
            End If

            ''検索
            intIndex = prLib_PBMS.Fnc_LB_GetNumber(prKouza, Cbo_Disp03.Text, 0)
            If intIndex <> -1 Then
                Txt_Disp03.Text = prKouza(intIndex).StrData02
            Else
                prLib_PBMS.Sub_LM_Message("E012") ''データが選択されませんでした。
            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    '#####################################################################
    '機能：預金年数がコードで入力されている場合
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Cbo_Disp04_LostFocus(sender As Object, e As EventArgs) Handles Cbo_Disp04.LostFocus
        Try

            Dim intIndex As Integer
            ' Same code lookup for 預金年数, against prYokin.
            If prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp04.Text.ToString) Then
                '未入力はチェック処理に任せる
                Exit Sub
            End If

            ''検索
            intIndex = prLib_PBMS.Fnc_LB_GetNumber(prYokin, Cbo_Disp04.Text, 0)
            If intIndex <> -1 Then
                Txt_Disp04.Text = prYokin(intIndex).StrData02
            Else
                prLib_PBMS.Sub_LM_Message("E012") ''データが選択されませんでした。
            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    '#####################################################################
    '機能：複利がコードで入力されている場合
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Cbo_Disp08_LostFocus(sender As Object, e As EventArgs) Handles Cbo_Disp08.LostFocus
        Try

            Dim intIndex As Integer
            ' Same code lookup for 複利, against prFukri.
            If prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp08.Text.ToString) Then
                '未入力はチェック処理に任せる
                Exit Sub
            End If

            ''検索
            intIndex = prLib_PBMS.Fnc_LB_GetNumber(prFukri, Cbo_Disp08.Text, 0)
            If intIndex <> -1 Then
                Txt_Disp08.Text = prFukri(intIndex).StrData02
            Else
                prLib_PBMS.Sub_LM_Message("E012") ''データが選択されませんでした。
            End If

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub


    '#####################################################################
    '機能：名前が名称で入力されている場合の検索
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Txt_Disp01_LostFocus(sender As Object, e As EventArgs) Handles Txt_Disp01.LostFocus
        Try
            If prLib_PBMS.Fnc_LB_IsNull(Txt_Disp01.Text.ToString) Then
                '未入力はチェック処理に任せる
                Exit Sub
            End If

            ' A non-empty name passes the text box, the combo, a new Form04 and prUserName to
            ' Sub_LB_GetSerchData; this handler disposes the dialog after the call returns.
            Dim dlgSerch As Form04 = New Form04
            dlgSerch.frLib_DB(prLib_PBMS)
            prLib_PBMS.Sub_LB_GetSerchData(Txt_Disp01,
                                        Cbo_Disp01,
                                        dlgSerch,
                                        prUserName)
            dlgSerch.Dispose()

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub
    '#####################################################################
    '機能：銀行が名称で入力されている場合の検索
    '引数：なし
    '戻値：なし
    '#####################################################################
    Private Sub Txt_Disp02_LostFocus(sender As Object, e As EventArgs) Handles Txt_Disp02.LostFocus
        Try

            If prLib_PBMS.Fnc_LB_IsNull(Txt_Disp02.Text.ToString) Then
                '未入力はチェック処理に任せる
                Exit Sub
            End If

            ' Same search for the bank name, with prGinko and Cbo_Disp02.
            Dim dlgSerch As Form04 = New Form04
            dlgSerch.frLib_DB(prLib_PBMS)
            prLib_PBMS.Sub_LB_GetSerchData(Txt_Disp02,
                                            Cbo_Disp02,
                                            dlgSerch,
                                            prGinko)
            dlgSerch.Dispose()

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The menu handlers only switch the mode, clear the inputs or re-display. If that step throws,
    ''' the exception is logged and End stops the whole application.
    ''' </summary>
    Private Sub Mnu_Syoukai_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Mnu_Syoukai.Click
        Try
            Call Sub_FormSet(prEnmStatus.View)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub

    Private Sub Mnu_Touroku_Set_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Mnu_Touroku_Set.Click
        Try
            Call Sub_FormSet(prEnmStatus.InsUpd)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub
    ''' <summary>
    ''' Clearing Txt_Disp11.Tag makes the next registration an insert even though the inputs still
    ''' hold a loaded row, so that row's values can be saved as a new record.
    ''' </summary>
    Private Sub Mnu_Touroku_ReNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Mnu_Touroku_ReNew.Click
        Try
            ''新規登録扱いにする
            Txt_Disp11.Tag = ""
            Lbl_Disp10.Text = prLib_PBMS.Fnc_LM_Err("A004") ''情報
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub

    Private Sub Mnu_Sakujyo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Mnu_Sakujyo.Click
        Try
            Call Sub_FormSet(prEnmStatus.Delete)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub

    Private Sub Mnu_Reflesh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Mnu_Reflesh.Click
        Try
            Call Sub_ControleReflesh()

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Reruns prStrTempSQL; before any search it is Nothing, and nothing happens.
    ''' </summary>
    Private Sub Mnu_RePreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Mnu_RePreview.Click
        Try
            Call Sub_GetDgvData(prStrTempSQL)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Sets the menus, hint text and field states for one mode and records the mode as "1", "2" or
    ''' "3" in Me.Tag and Lbl_Message01.Tag. Each mode disables its own menu item, and the
    ''' new-registration item is enabled only in register mode. Any other number only clears
    ''' Lbl_Disp10.
    ''' </summary>
    Private Sub Sub_FormSet(ByVal pIntSetNo As Integer)
        Try
            Lbl_Disp10.Text = ""
            Select Case pIntSetNo
                Case prEnmStatus.View ''照会
                    Mnu_Syoukai.Enabled = False
                    Mnu_Touroku_Set.Enabled = True
                    Mnu_Touroku_ReNew.Enabled = False
                    Mnu_Sakujyo.Enabled = True

                    Lbl_Message01.Text = prLib_PBMS.Fnc_LM_Err("M001") ''検索条件を指定してください。
                    Lbl_Message01.Tag = "1"

                    DataGridView1.Columns(0).Visible = False

                    ' BIKOU (Txt_Disp11) is editable only in register mode. View mode also
                    ' re-enables the three date boxes, which no other mode changes.
                    Lbl_Name11.Enabled = False
                    Txt_Disp11.Enabled = False
                    Txt_Disp06.TxtYYYY.Enabled = True
                    Txt_Disp06.TxtMM.Enabled = True
                    Txt_Disp06.TxtDD.Enabled = True

                    Me.Tag = "1"

                Case prEnmStatus.InsUpd ''登録・修正
                    Mnu_Syoukai.Enabled = True
                    Mnu_Touroku_Set.Enabled = False
                    Mnu_Touroku_ReNew.Enabled = True
                    Mnu_Sakujyo.Enabled = True

                    Lbl_Message01.Text = prLib_PBMS.Fnc_LM_Err("M002")
                    Lbl_Message01.Tag = "2"

                    DataGridView1.Columns(0).Visible = False
                    ' Only register mode sets the grid's Enabled state; the other modes leave it
                    ' unchanged.
                    DataGridView1.Enabled = True

                    Lbl_Name11.Enabled = True
                    Txt_Disp11.Enabled = True

                    Me.Tag = "2"
                Case prEnmStatus.Delete
                    Mnu_Syoukai.Enabled = True
                    Mnu_Touroku_Set.Enabled = True
                    Mnu_Touroku_ReNew.Enabled = False
                    Mnu_Sakujyo.Enabled = False

                    Lbl_Message01.Text = prLib_PBMS.Fnc_LM_Err("M003") ''情報
                    Lbl_Message01.Tag = "3"

                    ' The checkbox column is shown only in Delete mode, where the chosen rows are
                    ' read with Fnc_LB_DgvSelectIndex(DataGridView1, 1).
                    DataGridView1.Columns(0).Visible = True
                    Lbl_Name11.Enabled = False
                    Txt_Disp11.Enabled = False
                    Me.Tag = "3"
            End Select

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try

    End Sub
    ''' <summary>
    ''' The ToolStrip items call the same routines as the context-menu items above.
    ''' </summary>
    Private Sub Mnu_Syoukai_ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Mnu_Syoukai_ToolStripMenuItem.Click
        Try
            Call Sub_FormSet(prEnmStatus.View)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub
    Private Sub Mnu_Touroku_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Mnu_Touroku_ToolStripMenuItem.Click
        Try
            Call Sub_FormSet(prEnmStatus.InsUpd)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub

    Private Sub Mnu_Sakujyo_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Mnu_Sakujyo_ToolStripMenuItem.Click
        Try
            Call Sub_FormSet(prEnmStatus.Delete)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub
    Private Sub Mnu_Reflesh_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Mnu_Reflesh_ToolStripMenuItem.Click
        Try
            Call Sub_ControleReflesh()

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub
    Private Sub Mnu_RePreview_ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles Mnu_RePreview_ToolStripMenuItem1.Click
        Try
            Call Sub_GetDgvData(prStrTempSQL)

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex)
            End
        End Try
    End Sub
End Class
