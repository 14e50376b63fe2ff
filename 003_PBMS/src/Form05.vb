' Maintains the program's master tables from one form: the user picks a master by its numeric code
' in Cbo_Disp01 and a mode in Cbo_Disp02, and the grid lists that master's rows with SAKUJYOFLG
' '1' in mode 0 or '0' in any other mode. Form05_Load fills the master, bank type and bank lookup
' arrays and their combos, then Sub_FormSet switches between the general master view (modes 0 and
' 1) and the bank master view, which adds insert (2) and update (3). Btn_Enter01_Click builds and
' runs the UPDATE or INSERT through prLib_PBMS and reloads the grid through setDgvList and
' Sub_GetDgvData. frLib_DB must supply prLib_PBMS before the form is shown, and prBln_IvenntFlg
' lets grid selection refill the input boxes only in update mode.
Option Explicit On

Imports System.Data.OleDb

Public Class Form05

#Region "変数定義"

    '共通クラス宣言------------------------------------------------------------------
    Private prLib_PBMS As Lib_PBMS       'ユーザー補助クラス

#Region "委譲"
    '関数呼び出し------------------------------------
    ''' ---------------------------------------------------------------------
    ''' <summary>
    '''     　委譲設定を行う </summary>
    ''' <param name="objValue">呼び出ししとなるインスタンス</param>
    ''' <remarks>
    ''' </remarks>
    ''' ---------------------------------------------------------------------
    Friend Sub frLib_DB(ByVal objValue As Lib_PBMS)

        ' Must be called before the form loads, since Form05_Load uses prLib_PBMS at once.
        prLib_PBMS = objValue

    End Sub
#End Region


    'DB名取得用構造体-------------------------------------------
    Private prDbName() As Cls.Lib_DB.grObjValue1

    '銀行取得用構造体-------------------------------------------
    Private prGinko() As Cls.Lib_DB.grObjValue1

    '銀行種別取得用構造体-------------------------------------------
    Private prGinkoSyubetu() As Cls.Lib_DB.grObjValue1

    'DgvList用変数----------------------------------------------
    Private prStrTempSQL As String
    ''' <summary>
    ''' Key column name for each master, indexed by the master code minus one: code 3 gives index 2,
    ''' USERKEY. Btn_Enter01_Click puts the entry into every WHERE it builds, so its order has to
    ''' match the codes listed from prDbName.
    ''' </summary>
    Private prStrDbId(8) As String

    'イベント
    Private prBln_IvenntFlg As Boolean = True

#End Region

#Region "初期処理"

    ' ------------------------------------------------------
    ''' <summary>
    '''     初期処理 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ------------------------------------------------------
    Private Sub Form05_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim StrSQL As String

        ' The input group stays hidden until Cbo_Disp02_SelectedIndexChanged selects insert or
        ' update mode.
        Me.ContextMenu = ContextMenu1
        Me.Grp_Name01.Visible = False

        'ID
        prStrDbId(0) = "GINKOID"
        prStrDbId(1) = "SHIMEIID"
        prStrDbId(2) = "USERKEY"
        prStrDbId(3) = "FUKURIID"
        prStrDbId(4) = "GINKOID"
        prStrDbId(5) = "KOUZAID"
        prStrDbId(6) = "SHIMEIID"
        prStrDbId(7) = "SYUBETUID"
        prStrDbId(8) = "YOKINID"

        'コンボリストDB名-------------------------------------------------------------
        StrSQL = String.Empty
        StrSQL &= " SELECT * "
        StrSQL &= " FROM T_MstDbName "
        StrSQL &= " ORDER BY DBID ASC"
        ' prDbName must be loaded before Sub_FormSet runs, because Sub_FormSet rebuilds
        ' Cbo_Disp01's items from it using UBound(prDbName).
        prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, _
                                       StrSQL, _
                                       prDbName, _
                                       Me.Cbo_Disp01, 1)

        '銀行種別-----------------------------------------------------------------
        StrSQL = String.Empty
        StrSQL &= " SELECT * "
        StrSQL &= " FROM T_MstSyubetu "
        StrSQL &= " WHERE SAKUJYOFLG = '0' "
        StrSQL &= " ORDER BY SYUBETUID ASC"
        ' Only bank types and banks with SAKUJYOFLG '0' are offered. The Cbo_Disp03 and Cbo_Disp04
        ' handlers index these arrays by the combo's SelectedIndex, so combo items and array
        ' entries are expected to stay in step from these calls.
        prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, _
                                       StrSQL, _
                                       prGinkoSyubetu, _
                                       Me.Cbo_Disp03, 0)

        '銀行名-----------------------------------------------------------------
        StrSQL = String.Empty
        StrSQL &= " SELECT * "
        StrSQL &= " FROM T_MstGinko "
        StrSQL &= " WHERE SAKUJYOFLG = '0' "
        StrSQL &= " ORDER BY GINKOID ASC"
        prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, _
                                       StrSQL, _
                                       prGinko, _
                                       Me.Cbo_Disp04, 0)

        ' Starts in the general master view. Sub_FormSet puts Cbo_Disp02 in delete mode, and the
        ' grid loads once a master is chosen.
        Call Sub_FormSet(1)

    End Sub


#End Region


#Region "ボタンイベント"
    ' ------------------------------------------------------
    ''' <summary>
    '''     選択ボタン 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ------------------------------------------------------
    Private Sub Btn_Enter01_Click(sender As Object, e As EventArgs) Handles Btn_Enter01.Click
        ' Applies the selected mode to the chosen master. Modes 0 and 1 flip SAKUJYOFLG on each
        ' selected row, mode 2 inserts one bank row and mode 3 updates one, both from the input
        ' boxes, and the grid is then reloaded. Exceptions, including a non-numeric master code in
        ' CInt, are logged rather than shown.
        Dim IntCnt1 As Integer
        Dim StrSQL As String

        Try

            Lbl_Disp09.Text = ""

            '事前調査
            If prLib_PBMS.Fnc_LB_IsNull(Me.Cbo_Disp01.Text.ToString) = True Then

                Call prLib_PBMS.Sub_LB_MsgSakana("E012", Me.Lbl_Disp09, "マスター名")
                Exit Sub
            End If

            'マスタ名
            If CInt(Me.Cbo_Disp01.Text) = 0 Then

                ' Code 0 has no prStrDbId entry, because NmsMst would be -1.
                Call prLib_PBMS.Sub_LB_MsgSakana("E012", Me.Lbl_Disp09, "マスター名")
                Exit Sub
            End If

            Dim IntDgvCnt As Integer()
            Dim NmsMst As Integer
            Dim IntMode As Integer

            '画面選択件数でモードを決定

            IntDgvCnt = prLib_PBMS.Fnc_LB_DgvSelectIndex(Me.DataGridView1, 0)
            ' Example: master text "0005" gives CInt 5 and NmsMst 4, which selects the GINKOID
            ' entry in prStrDbId and the fifth prDbName row.
            NmsMst = CInt(Me.Cbo_Disp01.Text) - 1

            If Me.Cbo_Disp02.SelectedIndex = -1 Then

                ' With no mode chosen, delete is assumed. Setting the index raises
                ' Cbo_Disp02_SelectedIndexChanged, which reloads the grid before IntMode is read.
                Me.Cbo_Disp02.SelectedIndex = 1


            End If

            IntMode = Me.Cbo_Disp02.SelectedIndex


            Select Case IntMode

                Case 0, 1

                    ' For these modes the selection is read again, this time with second argument
                    ' 1. The code treats a first element of -1 as no selection.
                    IntDgvCnt = prLib_PBMS.Fnc_LB_DgvSelectIndex(Me.DataGridView1, 1)

                    If IntDgvCnt(0) > -1 Then

                        For IntCnt1 = 0 To UBound(IntDgvCnt)

                            StrSQL = String.Empty
                            ' StrData03 of the chosen prDbName row supplies the table name to
                            ' update.
                            StrSQL &= " UPDATE  " & prDbName(NmsMst).StrData03
                            StrSQL &= "  SET "

                            Select Case Me.Cbo_Disp02.SelectedIndex

                                Case 0
                                    ' Mode 0 restores a row by clearing the flag, and mode 1 marks
                                    ' it deleted with '1'. No row is removed here.
                                    StrSQL &= "    [SAKUJYOFLG] = " & prLib_PBMS.Fnc_LD_IsNull_SQL("0")
                                Case 1
                                    StrSQL &= "    [SAKUJYOFLG] = " & prLib_PBMS.Fnc_LD_IsNull_SQL("1")
                                Case Else
                                    Exit For
                            End Select

                            'WHERE
                            StrSQL &= " WHERE " & prStrDbId(NmsMst) & " = " & prLib_PBMS.Fnc_LD_IsNull_SQL(Me.DataGridView1.Rows(IntDgvCnt(IntCnt1)).Cells(1).Value.ToString)

                            ' For masters 1 and 2, Sub_GetDgvData tagged the row with its INDEX
                            ' value, and it is added to the key so only that row matches.
                            If prLib_PBMS.Fnc_LB_IsNull(Me.DataGridView1.Rows(IntDgvCnt(IntCnt1)).Cells(0).Tag) = False Then
                                StrSQL &= " AND INDEX = " & Me.DataGridView1.Rows(IntDgvCnt(IntCnt1)).Cells(0).Tag.ToString
                            End If

                            Call prLib_PBMS.Fnc_LD_Update(prLib_PBMS.PpObjDbConnPara, StrSQL)

                        Next
                    End If
                Case 2


                    ' A grid selection is required even though every value comes from the input
                    ' boxes. IntDgvCnt here is the one read with argument 0 before the mode was
                    ' fixed.
                    If IntDgvCnt(0) > -1 Then

                        StrSQL = String.Empty
                        StrSQL &= " INSERT INTO "
                        StrSQL &= prDbName(NmsMst).StrData03 & "  ("
                        StrSQL &= "    [GINKOID]    , "

                        StrSQL &= "    [GINKO]      , "
                        StrSQL &= "    [SYUBETUID]  , "
                        StrSQL &= "    [URL]        , "
                        StrSQL &= "    [KEYWORD03]    , "

                        StrSQL &= "    [KEYWORD04]    , "
                        StrSQL &= "    [KEYWORD05]    , "
                        StrSQL &= "    [SAKUJYOFLG] "
                        StrSQL &= " ) "

                        'VALUE
                        StrSQL &= "VALUES("

                        ' Column order: Cbo_Disp04 gives GINKOID, Txt_Disp04 gives GINKO,
                        ' Cbo_Disp03 gives SYUBETUID, Txt_Disp05 gives URL, and Txt_Disp06 to
                        ' Txt_Disp08 give the three keywords. New rows start with flag '0'.
                        StrSQL &= prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Cbo_Disp04.Text) & " , "
                        StrSQL &= prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Txt_Disp04.Text) & " , "
                        StrSQL &= prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Cbo_Disp03.Text) & " , "
                        StrSQL &= prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Txt_Disp05.Text) & " , "
                        StrSQL &= prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Txt_Disp06.Text) & " , "
                        StrSQL &= prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Txt_Disp07.Text) & " , "
                        StrSQL &= prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Txt_Disp08.Text) & " , "
                        StrSQL &= prLib_PBMS.Fnc_LD_IsNull_SQL("0")
                        StrSQL &= " ) "

                        '更新処理
                        If prLib_PBMS.Fnc_LM_Message("PMQ003", "", "") = MsgBoxResult.No Then
                            ' Answering No to PMQ003 writes nothing and returns focus to the mode
                            ' combo, but the grid is still reloaded below.
                            Me.Cbo_Disp02.Focus()
                        Else
                            Call prLib_PBMS.Fnc_LD_Update(prLib_PBMS.PpObjDbConnPara, StrSQL)
                        End If

                    End If

                Case 3

                    If IntDgvCnt(0) > -1 Then

                        StrSQL = String.Empty
                        StrSQL &= " UPDATE  " & prDbName(NmsMst).StrData03
                        StrSQL &= "  SET "

                        ' Only the name, URL and keywords change. GINKOID and the type stay as
                        ' they are, matching the inputs that Cbo_Disp02_SelectedIndexChanged
                        ' disables in mode 3. IntCnt1 is not advanced on this path, so it is 0 and
                        ' the WHERE uses the first selected row.
                        StrSQL &= "    [GINKO]   = " & prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Txt_Disp04.Text) & " , "
                        StrSQL &= "    [URL]     = " & prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Txt_Disp05.Text) & " , "
                        StrSQL &= "    [KEYWORD03] = " & prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Txt_Disp06.Text) & " , "
                        StrSQL &= "    [KEYWORD04] = " & prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Txt_Disp07.Text) & " , "
                        StrSQL &= "    [KEYWORD05] = " & prLib_PBMS.Fnc_LD_IsNull_SQL(Me.Txt_Disp08.Text)

                        'WHERE
                        StrSQL &= " WHERE " & prStrDbId(NmsMst) & " = " & prLib_PBMS.Fnc_LD_IsNull_SQL(Me.DataGridView1.Rows(IntDgvCnt(IntCnt1)).Cells(1).Value.ToString)

                        '更新処理
                        If prLib_PBMS.Fnc_LM_Message("PMQ003", "", "") = MsgBoxResult.No Then
                            Me.Cbo_Disp02.Focus()
                        Else
                            Call prLib_PBMS.Fnc_LD_Update(prLib_PBMS.PpObjDbConnPara, StrSQL)
                        End If

                    End If

            End Select

            'データリスト

            Call setDgvList()

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try


    End Sub

#End Region


    ' ------------------------------------------------------
    ''' <summary>
    '''     dgvリスト表示 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ------------------------------------------------------
    Private Sub setDgvList()


        ' Reloads the grid for the chosen master. Mode 0 lists rows flagged '1' so they can be
        ' restored, and every other mode lists rows flagged '0'. With no master selected, nothing
        ' is loaded.
        Me.Lbl_Disp09.Text = ""

        Try

            If Me.Cbo_Disp01.SelectedIndex < 0 Then Exit Sub

            Dim StrWhere As String

            Select Case Me.Cbo_Disp02.SelectedIndex

                Case 0 '復活
                    StrWhere = "SAKUJYOFLG = '1'"

                Case Else
                    StrWhere = "SAKUJYOFLG = '0'"


            End Select

            ' StrData04 of the chosen master row is passed with the flag condition to
            ' Fnc_LD_SQLSelectFeeldAll, and Sub_GetDgvData runs the SQL it returns.
            Call Sub_GetDgvData(prLib_PBMS.Fnc_LD_SQLSelectFeeldAll(prDbName(CInt(Me.Cbo_Disp01.Text) - 1).StrData04, StrWhere, ""))


        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")

        End Try


    End Sub

    ' ------------------------------------------------------
    ''' <summary>
    '''     ＤＧＶデータ取得 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ------------------------------------------------------
    Private Sub Sub_GetDgvData(ByVal pStrSQL As String)

        ' Rebuilds the grid from scratch: a checkbox column at index 0, then one read-only column
        ' per field, so field n lands in cell n+1. Example: the first field, which
        ' Btn_Enter01_Click uses as the key, is in Cells(1).
        Me.DataGridView1.Rows.Clear()
        Dim DR As OleDbDataReader = Nothing

        Try
            DR = prLib_PBMS.Fnc_LD_Select(pStrSQL)

            Dim IntCnt As Integer
            Dim IntCntDgv As Integer = 0

            Dim cCheck As New DataGridViewCheckBoxColumn
            cCheck.Name = "選択"

            With Me.DataGridView1
                .Columns.Clear()
                .Columns.Add(cCheck)

                Do Until DR.Read = False

                    .Rows.Add()

                    For IntCnt = 0 To DR.FieldCount - 1


                        If IntCntDgv = 0 Then

                            ' Columns are added only while reading the first row. They are named
                            ' columnName01, columnName02 and so on, with the field name as the
                            ' header.
                            .Columns.Add("columnName" & Format(IntCnt + 1, "00"), DR.GetName(IntCnt))
                        End If

                        .Rows(IntCntDgv).Cells(IntCnt + 1).Value = prLib_PBMS.Fnc_LD_NullToStrSQL(DR.Item(IntCnt))
                        .Rows(IntCntDgv).Cells(IntCnt + 1).ReadOnly = True

                    Next

                    ' Masters 1 and 2 keep their INDEX value in the checkbox cell's Tag for the
                    ' AND INDEX condition in Btn_Enter01_Click. Other masters leave Tag empty.
                    Select Case CInt(Me.Cbo_Disp01.Text)

                        Case 1, 2
                            '区域タグ
                            .Rows(IntCntDgv).Cells(0).Tag = DR.Item("INDEX")

                    End Select


                    IntCntDgv += 1

                Loop

                ' The checkbox column is hidden in insert and update modes, where the first
                ' selected row is what counts.
                If Cbo_Disp02.SelectedIndex = 2 Or Cbo_Disp02.SelectedIndex = 3 Then
                    .Columns(0).Visible = False
                Else
                    .Columns(0).Visible = True
                End If

                ' An empty result leaves the grid with no columns at all and shows message E012 in
                ' Lbl_Disp09.
                If IntCntDgv = 0 Then .Columns.Clear() : Call prLib_PBMS.Sub_LB_MsgSakana("E012", Me.Lbl_Disp09, "")
            End With
            DR.Close()

            DataGridView1.Refresh()

            ' prStrTempSQL keeps the last query that loaded without error.
            prStrTempSQL = pStrSQL

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        Finally
            'オブジェクトの解放
            If DR IsNot Nothing Then DR.Dispose()
            DR = Nothing
        End Try

    End Sub

    ' ------------------------------------------------------
    ''' <summary>
    '''     選択行のURLを開く 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ------------------------------------------------------
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick

        ' Only insert and update modes open a link; in modes 0 and 1 a double-click does nothing.
        If Me.Cbo_Disp02.SelectedIndex <= 1 Then

            Exit Sub

        End If

        Try


            Dim IntDgvCnt As Integer()


            '画面選択件数でモードを決定
            IntDgvCnt = prLib_PBMS.Fnc_LB_DgvSelectIndex(Me.DataGridView1, 0)

            If IntDgvCnt(0) > -1 Then

                ' Cells(5) is the cell Sub_GetGrvToInputBox copies into Txt_Disp05, which
                ' Btn_Enter01_Click writes to [URL]. It is passed to IEXPLORE.EXE as its argument.
                System.Diagnostics.Process.Start("IEXPLORE.EXE", Me.DataGridView1.Rows(IntDgvCnt(0)).Cells(5).Value.ToString)

            End If

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    ' ------------------------------------------------------
    ''' <summary>
    '''     選択行を項目へセット 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ------------------------------------------------------
    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        Try

            ' prBln_IvenntFlg is False only after update mode is chosen, so the input boxes follow
            ' the grid selection in that mode alone.
            If prBln_IvenntFlg = False Then Call Sub_GetGrvToInputBox()


        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    ' ------------------------------------------------------
    ''' <summary>
    '''     項目へセット 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ------------------------------------------------------
    Private Sub Sub_GetGrvToInputBox()

        ' Copies the first selected row into the input boxes by fixed cell position: Cells(1) to
        ' Cbo_Disp04, Cells(2) to Txt_Disp04, Cells(3) to Cbo_Disp03, Cells(4) to Txt_Disp03, and
        ' Cells(5) to Cells(8) to Txt_Disp05 through Txt_Disp08.
        Try

            Dim IntDgvCnt As Integer()


            IntDgvCnt = prLib_PBMS.Fnc_LB_DgvSelectIndex(Me.DataGridView1, 0)

            If IntDgvCnt(0) < 0 Then Exit Sub

            Dim DgvRow As DataGridViewRow
            DgvRow = Me.DataGridView1.Rows(IntDgvCnt(0))

            ' A row with fewer than nine cells throws, and the Catch only logs it.
            Me.Cbo_Disp03.Text = DgvRow.Cells(3).Value.ToString
            Me.Txt_Disp03.Text = DgvRow.Cells(4).Value.ToString
            Me.Cbo_Disp04.Text = DgvRow.Cells(1).Value.ToString
            Me.Txt_Disp04.Text = DgvRow.Cells(2).Value.ToString
            Me.Txt_Disp05.Text = DgvRow.Cells(5).Value.ToString
            Me.Txt_Disp06.Text = DgvRow.Cells(6).Value.ToString
            Me.Txt_Disp07.Text = DgvRow.Cells(7).Value.ToString
            Me.Txt_Disp08.Text = DgvRow.Cells(8).Value.ToString

            DgvRow = Nothing

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    Private Sub Cbo_Disp01_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Disp01.SelectedIndexChanged

        Try
            ' The lookup uses the code minus one rather than SelectedIndex, because in the general
            ' view entry 0005 is left out of the list, which shifts the item positions after it.
            Me.Txt_Disp01.Text = prDbName(CInt(Me.Cbo_Disp01.Text) - 1).StrData02
            Call setDgvList()

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    Private Sub Cbo_Disp02_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Disp02.SelectedIndexChanged
        Try

            '■■■■■▼選択機能へ
            prBln_IvenntFlg = True
            Select Case Me.Cbo_Disp02.SelectedIndex

                Case 0 '復活
                    Me.Grp_Name01.Visible = False
                Case 1 '削除
                    Me.Grp_Name01.Visible = False

                Case 2 '登録
                    Me.Grp_Name01.Visible = True
                    ' Insert mode lets the user choose the bank type and bank. Update mode locks
                    ' them, since its UPDATE does not touch those columns.
                    Me.Cbo_Disp03.Enabled = True
                    Me.Txt_Disp03.Enabled = True
                    Me.Cbo_Disp04.Enabled = True
                    '■■■■■▼選択機能へ

                Case 3 '更新
                    Me.Grp_Name01.Visible = True
                    Me.Cbo_Disp03.Enabled = False
                    Me.Txt_Disp03.Enabled = False
                    Me.Cbo_Disp04.Enabled = False
                    prBln_IvenntFlg = False

                    '■■■■■▼選択機能へ

            End Select

            ' Reloads the grid so mode 0 shows deleted rows and the other modes show live ones.
            Call setDgvList()

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    Private Sub Cbo_Disp03_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Disp03.SelectedIndexChanged

        Try

            ' SelectedIndex indexes prGinkoSyubetu directly; an index of -1 throws and is only
            ' logged.
            Me.Txt_Disp03.Text = prGinkoSyubetu(Me.Cbo_Disp03.SelectedIndex).StrData02


        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    Private Sub Cbo_Disp04_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_Disp04.SelectedIndexChanged
        Try

            ' Same lookup as for the bank type, here into prGinko by the bank combo's
            ' SelectedIndex.
            Me.Txt_Disp04.Text = prGinko(Me.Cbo_Disp04.SelectedIndex).StrData02

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    Private Sub Cbo_Disp01_LostFocus(sender As Object, e As EventArgs) Handles Cbo_Disp01.LostFocus

        Dim IntCnt As Integer

        Try

            ' Checks a typed master code: Fnc_LB_GetNumber searches prDbName, and -1 means not
            ' found, which shows message E012.
            If prLib_PBMS.Fnc_LB_IsNull(Me.Cbo_Disp01.Text.ToString) = True Then Exit Sub

            ' Code 5 is skipped, since that master is reached only through the bank view.
            If CInt(Me.Cbo_Disp01.Text) = 5 Then Exit Sub

            IntCnt = prLib_PBMS.Fnc_LB_GetNumber(prDbName, Me.Cbo_Disp01.Text, 0)

            If IntCnt <> -1 Then

                Me.Txt_Disp01.Text = prDbName(IntCnt).StrData02

            Else

                Call prLib_PBMS.Sub_LM_Message("E012", "", "")

            End If

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    Private Sub Cbo_Disp03_LostFocus(sender As Object, e As EventArgs) Handles Cbo_Disp03.LostFocus
        Dim IntCnt As Integer

        Try

            ' A typed bank type is looked up in prGinkoSyubetu. A match shows its name in
            ' Txt_Disp03, and no match shows E012.
            If prLib_PBMS.Fnc_LB_IsNull(Me.Cbo_Disp03.Text.ToString) = True Then Exit Sub

            IntCnt = prLib_PBMS.Fnc_LB_GetNumber(prGinkoSyubetu, Me.Cbo_Disp03.Text, 0)

            If IntCnt <> -1 Then

                Me.Txt_Disp03.Text = prGinkoSyubetu(IntCnt).StrData02

            Else

                Call prLib_PBMS.Sub_LM_Message("E012", "", "")

            End If

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")

        End Try

    End Sub

    Private Sub Cbo_Disp04_LostFocus(sender As Object, e As EventArgs) Handles Cbo_Disp04.LostFocus

        Dim IntCnt As Integer

        Try

            ' A typed bank is looked up in prGinko. A match shows its name in Txt_Disp04, and no
            ' match shows E012.
            If prLib_PBMS.Fnc_LB_IsNull(Me.Cbo_Disp04.Text.ToString) = True Then Exit Sub

            IntCnt = prLib_PBMS.Fnc_LB_GetNumber(prGinko, Me.Cbo_Disp04.Text, 0)

            If IntCnt <> -1 Then

                Me.Txt_Disp04.Text = prGinko(IntCnt).StrData02

            Else

                Call prLib_PBMS.Sub_LM_Message("E012", "", "")

            End If

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")

        End Try

    End Sub


    Private Sub Txt_Disp03_LostFocus(sender As Object, e As EventArgs) Handles Txt_Disp03.LostFocus
        Dim FrmWk As Form04
        Try

            ' A non-empty text is passed with its combo and prGinkoSyubetu to Sub_LB_GetSerchData,
            ' along with a Form04 that first receives the same library through frLib_DB. The form
            ' is disposed right after the call.
            If prLib_PBMS.Fnc_LB_IsNull(Me.Txt_Disp03.Text.ToString) = True Then Exit Sub

            FrmWk = New Form04
            Call FrmWk.frLib_DB(prLib_PBMS)
            Call prLib_PBMS.Sub_LB_GetSerchData(Me.Txt_Disp03, Me.Cbo_Disp03, FrmWk, prGinkoSyubetu)
            FrmWk.Dispose()

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")

        End Try

    End Sub

    Private Sub Txt_Disp04_LostFocus(sender As Object, e As EventArgs) Handles Txt_Disp04.LostFocus
        Dim FrmWk As Form04
        Try

            ' Same search as for the bank type, using Cbo_Disp04 and prGinko.
            If prLib_PBMS.Fnc_LB_IsNull(Me.Txt_Disp04.Text.ToString) = True Then Exit Sub

            FrmWk = New Form04
            Call FrmWk.frLib_DB(prLib_PBMS)
            Call prLib_PBMS.Sub_LB_GetSerchData(Me.Txt_Disp04, Me.Cbo_Disp04, FrmWk, prGinko)
            FrmWk.Dispose()

        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")

        End Try

    End Sub


    Private Sub Txt_Disp06_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_Disp06.KeyPress
        Try

            ' Each key press is passed to Sub_LB_Txt_KeyPress with arguments 0 and an empty
            ' string.
            Call prLib_PBMS.Sub_LB_Txt_KeyPress(e, 0, "")
        Catch ex As Exception

            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    ' ------------------------------------------------------
    ''' <summary>
    '''     メニュー-マスタメンテナンス 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ------------------------------------------------------
    Private Sub Mnu_MasterMentenans_Click(sender As Object, e As EventArgs) Handles Mnu_MasterMentenans.Click
        ' Switches to the general master view. Sub_FormSet disables the menu item for the view
        ' that is already showing.
        Call Sub_FormSet(1)
    End Sub

    ' ------------------------------------------------------
    ''' <summary>
    '''     メニュー-金融機関マスタ
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ------------------------------------------------------
    Private Sub Mnu_KinyuuKikanMaster_Click(sender As Object, e As EventArgs) Handles Mnu_KinyuuKikanMaster.Click
        ' Switches to the bank master view, the only view that offers insert and update.
        Call Sub_FormSet(2)
    End Sub

    ' ------------------------------------------------------
    ''' <summary>
    '''     画面設定 
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' ------------------------------------------------------
    Private Sub Sub_FormSet(ByVal pIntSetNo As Integer)
        ' Rebuilds the header, menus, message and both combos for view 1 (general masters, restore
        ' and delete only) or view 2 (the bank master at prDbName(4), all four modes). Me.Tag
        ' records the current view.
        Dim IntCnt As Integer

        Select Case pIntSetNo


            Case 1

                Me.Lbl_Name01.Text = "マスタ名"
                Me.Mnu_MasterMentenans.Enabled = False
                Me.Mnu_KinyuuKikanMaster.Enabled = True
                Me.Lbl_Message01.Text = prLib_PBMS.Fnc_LM_Err("M004")
                Me.Tag = "1"


                Me.Cbo_Disp01.Items.Clear()
                Me.Cbo_Disp01.Text = ""
                Me.Txt_Disp01.Text = ""
                For IntCnt = 0 To UBound(prDbName)

                    ' Code 0005 is left out here because the bank view handles it.
                    If prDbName(IntCnt).StrData01 <> "0005" Then

                        Me.Cbo_Disp01.Items.Add(prDbName(IntCnt).StrData01)

                    End If

                Next

                Me.Cbo_Disp01.Enabled = True

                Me.Cbo_Disp02.Items.Clear()

                Me.Cbo_Disp02.Items.Add("復活")
                Me.Cbo_Disp02.Items.Add("削除")
                '■■■■■▼選択機能へ

                Me.Cbo_Disp01.Focus()

            Case 2

                Me.Lbl_Name01.Text = "金融機関名"
                Me.Mnu_MasterMentenans.Enabled = True
                Me.Mnu_KinyuuKikanMaster.Enabled = False
                Me.Lbl_Message01.Text = prLib_PBMS.Fnc_LM_Err("PMM001")
                Me.Tag = "2"

                Me.Cbo_Disp01.Items.Clear()
                ' prDbName(4) is the row that NmsMst 4 selects, keyed by GINKOID in prStrDbId.
                Me.Cbo_Disp01.Items.Add(prDbName(4).StrData01)
                ' Selecting it raises Cbo_Disp01_SelectedIndexChanged, which fills Txt_Disp01 and
                ' loads the grid before the combo is locked.
                Me.Cbo_Disp01.SelectedIndex = 0
                Me.Cbo_Disp01.Enabled = False

                Me.Cbo_Disp02.Items.Clear()
                Me.Cbo_Disp02.Items.Add("復活")
                Me.Cbo_Disp02.Items.Add("削除")
                '■■■■■▼選択機能へ
                Me.Cbo_Disp02.Items.Add("登録")
                Me.Cbo_Disp02.Items.Add("更新")
                '■■■■■▼選択機能へ

        End Select

        ' Both views start in delete mode. Items.Clear left no selection, so this raises
        ' Cbo_Disp02_SelectedIndexChanged, which hides the input group and reloads the grid.
        Me.Cbo_Disp02.SelectedIndex = 1

    End Sub


End Class
