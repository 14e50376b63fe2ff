''' <summary>
''' DB処理に関連する関数群
''' </summary>
''' <remarks></remarks>
Public Class S_DatKinri
    ''' <summary>
    ''' Used only for Fnc_LD_IsNull_SQL, which turns each field value into the SQL text placed in
    ''' the INSERT, SET and WHERE parts below.
    ''' </summary>
    Private Lib_DB As New Cls.Lib_DB()

#Region "コピー情報構築処理関連　-----------------------------------------------------------------------"
    ''' <summary>
    ''' コピー用SQL文の作成
    ''' </summary>
    ''' <param name="pStrDbName1"></param>
    ''' <param name="pStrDbName2"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Fnc_SQLCopyInsert(ByVal pStrDbName1 As String, ByVal pStrDbName2 As String) As String
        ' Builds an INSERT ... SELECT that copies every row of pStrDbName1 into pStrDbName2. Both
        ' names are pasted into the text as they are, so they must be plain table names. The
        ' column list here and the SELECT list below must stay in the same order.
        Fnc_SQLCopyInsert = String.Empty
        ' The target table comes first in INSERT INTO and the source appears only in FROM and
        ' ORDER BY, so swapping the two arguments reverses the copy direction, as
        ' Sub_DbOptimiz_Insert does to restore from _TEMP.
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "INSERT INTO " & pStrDbName2 & " ("
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   GINKOID,"                               '銀行 ID
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   YYYYMMDD,"                              '日付
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   KOUZAID,"                               '口座キー
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   YOKINID,"                               '貯金種類のID
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   RIRITU,"                                '利率
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   SHIMEIID,"                              '名目
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   KOUZABANGO,"                            '口座番号
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   SAKUJYOFLG )"                           '削除フラグ

        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "SELECT "
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   GINKOID,"                               '銀行 ID
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   YYYYMMDD,"                              '日付
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   KOUZAID,"                               '口座キー
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   YOKINID,"                               '貯金種類のID
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   RIRITU,"                                '利率
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   SHIMEIID,"                              '名目
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   KOUZABANGO,"                            '口座番号
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "   SAKUJYOFLG "                            '削除フラグ
        ' The source name qualifies both ORDER BY columns, so rows are read in GINKOID then
        ' YYYYMMDD order. Example: for "T_DatKinri" and "T_DatKinri_TEMP" the text reads INSERT
        ' INTO T_DatKinri_TEMP (...) SELECT ... FROM(T_DatKinri) ORDER BY
        ' T_DatKinri.GINKOID,T_DatKinri.YYYYMMDD ;
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "FROM(" & pStrDbName1 & ") "
        Fnc_SQLCopyInsert = Fnc_SQLCopyInsert & "ORDER BY " & pStrDbName1 & ".GINKOID," & pStrDbName1 & ".YYYYMMDD ;"
    End Function
#End Region

#Region "更新情報構築処理関連　-----------------------------------------------------------------------"
    ''' <summary>
    ''' SQL文の作成
    ''' </summary>
    ''' <param name="pT_DatKinri_S"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Fnc_SQLInsert(ByVal pT_DatKinri_S As T_DatKinri) As String
        ' Builds a single-row INSERT into T_DatKinri from every field of pT_DatKinri_S, including
        ' SAKUJYOFLG. The VALUES order must match the bracketed column list, so a new column has
        ' to be added in both places. Each value goes through Fnc_LD_IsNull_SQL, which decides how
        ' empty or null fields appear in the SQL.
        Fnc_SQLInsert = String.Empty
        Fnc_SQLInsert = Fnc_SQLInsert & " INSERT INTO " & " T_DatKinri ("
        Fnc_SQLInsert = Fnc_SQLInsert & "    [GINKOID], "                           '銀行 ID
        Fnc_SQLInsert = Fnc_SQLInsert & "    [YYYYMMDD], "                          '日付
        Fnc_SQLInsert = Fnc_SQLInsert & "    [KOUZAID], "                           '口座キー
        Fnc_SQLInsert = Fnc_SQLInsert & "    [YOKINID], "                           '貯金種類のID
        Fnc_SQLInsert = Fnc_SQLInsert & "    [RIRITU], "                            '利率
        Fnc_SQLInsert = Fnc_SQLInsert & "    [SHIMEIID], "                          '名目キー
        Fnc_SQLInsert = Fnc_SQLInsert & "    [KOUZABANGO], "                        '口座番号
        Fnc_SQLInsert = Fnc_SQLInsert & "    [SAKUJYOFLG] "                         '削除フラグ
        Fnc_SQLInsert = Fnc_SQLInsert & " ) "
        Fnc_SQLInsert = Fnc_SQLInsert & "VALUES("
        With pT_DatKinri_S
                                                                    '変更履歴なし
            Fnc_SQLInsert = Fnc_SQLInsert & Lib_DB.Fnc_LD_IsNull_SQL(.GINKOID) & ","
            Fnc_SQLInsert = Fnc_SQLInsert & Lib_DB.Fnc_LD_IsNull_SQL(.YYYYMMDD) & ","
            Fnc_SQLInsert = Fnc_SQLInsert & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZAID) & ","
            Fnc_SQLInsert = Fnc_SQLInsert & Lib_DB.Fnc_LD_IsNull_SQL(.YOKINID) & ","
            Fnc_SQLInsert = Fnc_SQLInsert & Lib_DB.Fnc_LD_IsNull_SQL(.RIRITU) & ","
            Fnc_SQLInsert = Fnc_SQLInsert & Lib_DB.Fnc_LD_IsNull_SQL(.SHIMEIID) & ","
            Fnc_SQLInsert = Fnc_SQLInsert & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZABANGO) & ","
            Fnc_SQLInsert = Fnc_SQLInsert & Lib_DB.Fnc_LD_IsNull_SQL(.SAKUJYOFLG)       '削除フラグ
        End With
        Fnc_SQLInsert = Fnc_SQLInsert & " ) "

    End Function

    ''' <summary>
    ''' SQL文の作成
    ''' </summary>
    ''' <param name="pT_DatKinri_S"></param>
    ''' <param name="pT_DatKinri_W"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Fnc_SQLUpdate(ByVal pT_DatKinri_S As T_DatKinri, ByVal pT_DatKinri_W As T_DatKinri) As String
        ' Builds an UPDATE of T_DatKinri that writes the values of pT_DatKinri_S to the rows
        ' matching pT_DatKinri_W. The WHERE part compares seven columns but not SAKUJYOFLG.
        ' Passing the row as it was read therefore matches rows with those exact values whatever
        ' their deletion flag.
        Dim strSetString As String
        Fnc_SQLUpdate = String.Empty
        With pT_DatKinri_S
                                                                                '変更履歴なし
            strSetString = "     [GINKOID]      = " & Lib_DB.Fnc_LD_IsNull_SQL(.GINKOID) & ","           '銀行 ID
            strSetString = strSetString & "    [YYYYMMDD]     = " & Lib_DB.Fnc_LD_IsNull_SQL(.YYYYMMDD) & ","          '日付
            strSetString = strSetString & "    [KOUZAID]      = " & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZAID) & ","           '口座キー
            strSetString = strSetString & "    [YOKINID]      = " & Lib_DB.Fnc_LD_IsNull_SQL(.YOKINID) & ","           '貯金種類のID
            strSetString = strSetString & "    [RIRITU]       = " & Lib_DB.Fnc_LD_IsNull_SQL(.RIRITU) & ","            '利率
            strSetString = strSetString & "    [SHIMEIID]     = " & Lib_DB.Fnc_LD_IsNull_SQL(.SHIMEIID) & ","          '名目キー
            strSetString = strSetString & "    [KOUZABANGO]   = " & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZABANGO) '口座番号
            ' A deletion flag of "1" replaces the whole SET text instead of adding to it, so the
            ' statement then only marks the matched rows as deleted and leaves the other columns
            ' as they were. Example: with SAKUJYOFLG "1" the result is UPDATE T_DatKinri SET
            ' [SAKUJYOFLG] = ("1" as formatted) WHERE ... With any other value, the seven other
            ' columns are set and SAKUJYOFLG is not written.
            If .SAKUJYOFLG = "1" Then
                strSetString = "    [SAKUJYOFLG] = " & Lib_DB.Fnc_LD_IsNull_SQL("1")
            End If


        End With

        Fnc_SQLUpdate = Fnc_SQLUpdate & " UPDATE  " & " T_DatKinri SET "
        Fnc_SQLUpdate = Fnc_SQLUpdate & strSetString & " WHERE "
        With pT_DatKinri_W
            ' Every condition is joined by AND, so a single field in pT_DatKinri_W that differs
            ' from the stored row means that row is not updated.
            Fnc_SQLUpdate = Fnc_SQLUpdate & "    [GINKOID]      = " & Lib_DB.Fnc_LD_IsNull_SQL(.GINKOID) & " AND "
            Fnc_SQLUpdate = Fnc_SQLUpdate & "    [YYYYMMDD]     = " & Lib_DB.Fnc_LD_IsNull_SQL(.YYYYMMDD) & " AND "
            Fnc_SQLUpdate = Fnc_SQLUpdate & "    [KOUZAID]      = " & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZAID) & " AND "
            Fnc_SQLUpdate = Fnc_SQLUpdate & "    [YOKINID]      = " & Lib_DB.Fnc_LD_IsNull_SQL(.YOKINID) & " AND "
            Fnc_SQLUpdate = Fnc_SQLUpdate & "    [RIRITU]       = " & Lib_DB.Fnc_LD_IsNull_SQL(.RIRITU) & " AND "
            Fnc_SQLUpdate = Fnc_SQLUpdate & "    [SHIMEIID]     = " & Lib_DB.Fnc_LD_IsNull_SQL(.SHIMEIID) & " AND "
            Fnc_SQLUpdate = Fnc_SQLUpdate & "    [KOUZABANGO]   = " & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZABANGO) '口座番号


        End With

    End Function
#End Region

End Class
