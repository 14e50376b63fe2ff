Imports Cls

''' <summary>
''' Builds SQL text only and runs nothing. Each Fnc_SQL* function returns a string for the caller to
''' run. Reads come from Q_DatPassBook, inserts and updates go to T_DatPassBook, and the delete
''' clears W_DatPassBook.
''' </summary>
Public Class S_DatPassBook

#Region "Variable section"

    ''' <summary>
    ''' Helper that turns every value into SQL text and tests whether a filter is set. Each
    ''' S_DatPassBook has its own instance.
    ''' </summary>
    Dim Lib_DB As New Lib_DB

#End Region

#Region "Insert, Update, Select, Delete for table DatPassBook"

#Region "Select"

    ''' ////////////////////////////////////////////////////////////////////////////
    ''' <summary>
    ''' Get data from DatPassBook.
    ''' </summary>
    ''' <param name="pT_DatPassBook_S">Object that has been assigned from user.</param>
    ''' <param name="pStrYYYY">Year value.</param>
    ''' <param name="pStrMM">Month value.</param>
    ''' <param name="pStrDD">Day value.</param>
    ''' <returns>SQL query string to be used to get data from DatPassBook.</returns>
    ''' <remarks></remarks>
    ''' ////////////////////////////////////////////////////////////////////////////
    Public Function Fnc_SQLSelect(ByVal pT_DatPassBook_S As T_DatPassBook _
                                  , Optional pStrYYYY As String = "" _
                                  , Optional pStrMM As String = "" _
                                  , Optional pStrDD As String = "" _
                                  ) As String

        '//Return value
        Dim strSQL As String = String.Empty

        '//Make SQL string
        strSQL &= " SELECT * "
        strSQL &= "    FROM Q_DatPassBook "
        ' Only rows not marked deleted are searched. Every filter below is added to this with AND.
        strSQL &= " WHERE SAKUJYOFLG = " & Lib_DB.Fnc_LD_IsNull_SQL("0")

        Dim tmpSQL As String
        With pT_DatPassBook_S
            ' Each filter is added only when Fnc_LB_IsNull reports the value as set, so an unset
            ' or empty field leaves that column unfiltered.
            If Not (Lib_DB.Fnc_LB_IsNull(.SHIMEIID)) Then
                strSQL &= " AND    SHIMEIID   = " & Lib_DB.Fnc_LD_IsNull_SQL(.SHIMEIID)
            End If
            If Not (Lib_DB.Fnc_LB_IsNull(.GINKOID)) Then
                strSQL &= " AND    GINKOID    = " & Lib_DB.Fnc_LD_IsNull_SQL(.GINKOID)
            End If
            If Not (Lib_DB.Fnc_LB_IsNull(.KOUZAID)) Then
                strSQL &= " AND    KOUZAID    = " & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZAID)
            End If
            If Not (Lib_DB.Fnc_LB_IsNull(.YOKINID)) Then
                strSQL &= " AND    YOKINID    = " & Lib_DB.Fnc_LD_IsNull_SQL(.YOKINID)
            End If
            If Not (Lib_DB.Fnc_LB_IsNull(.KOUZABANGO)) Then
                strSQL &= " AND    KOUZABANGO = " & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZABANGO)
            End If
            ' The date filters narrow step by step. Each deeper level replaces the earlier
            ' condition instead of adding to it, so only one date condition is ever appended.
            If Not (Lib_DB.Fnc_LB_IsNull(pStrYYYY.ToString)) Then
                tmpSQL = String.Empty
                tmpSQL = " AND    LEFT([YOKINYMD],4)   = " & Lib_DB.Fnc_LD_IsNull_SQL(pStrYYYY)
                If Not (Lib_DB.Fnc_LB_IsNull(pStrMM.ToString)) Then
                    ' A four-digit year and a two-digit month make a six-character prefix, so the
                    ' month must be zero-padded. A one-digit month would make a five-character
                    ' value that never equals LEFT(...,6).
                    tmpSQL = " AND    LEFT([YOKINYMD],6)   = " & Lib_DB.Fnc_LD_IsNull_SQL(pStrYYYY & pStrMM)
                    If Not (Lib_DB.Fnc_LB_IsNull(pStrDD.ToString)) Then
                        ' Once a day is given, the match is on the whole YOKINYMD made of the
                        ' year, month and day arguments.
                        tmpSQL = " AND    YOKINYMD   = " & Lib_DB.Fnc_LD_IsNull_SQL(pStrYYYY & pStrMM & pStrDD)
                    End If
                End If
                strSQL &= tmpSQL
            End If
            If Not (Lib_DB.Fnc_LB_IsNull(.RIRITU)) Then
                strSQL &= " AND    RIRITU     = " & Lib_DB.Fnc_LD_IsNull_SQL(.RIRITU)
            End If
            If Not (Lib_DB.Fnc_LB_IsNull(.FUKURIID)) Then
                strSQL &= " AND    FUKURIID   = " & Lib_DB.Fnc_LD_IsNull_SQL(.FUKURIID)
            End If
            If Not (Lib_DB.Fnc_LB_IsNull(.YOKINGAKU)) Then
                ' Thousands separators are removed so that an amount typed as "1,000" is compared
                ' as "1000".
                strSQL &= " AND    YOKINGAKU  = " & Lib_DB.Fnc_LD_IsNull_SQL(Replace(.YOKINGAKU, ",", ""))
            End If
        End With

        ' Rows come back in ascending INDEX order.
        strSQL &= " ORDER BY INDEX ASC"

        Return strSQL
    End Function

    ''' ////////////////////////////////////////////////////////////////////////////
    ''' <summary>
    ''' Get data from DatPassBook.
    ''' </summary>
    ''' <returns>SQL query string to be used to get data from DatPassBook.</returns>
    ''' <remarks></remarks>
    ''' ////////////////////////////////////////////////////////////////////////////
    Public Function Fnc_SQLGetDatPassBook() As String

        '//Return value
        Dim strSQL As String = String.Empty

        '//Make SQL string
        strSQL &= "SELECT "
        strSQL &= "    SHIMEI, "
        strSQL &= "    GINKO, "
        strSQL &= "    KOUZA, "
        strSQL &= "    YOKIN, "
        strSQL &= "    KOUZABANGO, "
        strSQL &= "    YOKINYMD, "
        strSQL &= "    RIRITU, "
        strSQL &= "    FUKURI,"
        strSQL &= "    YOKINGAKU, "
        strSQL &= "    BIKOU "
        strSQL &= " FROM Q_DatPassBook "
        ' Lists only rows not marked deleted that have a maturity date on or before today.
        strSQL &= " WHERE SAKUJYOFLG = '0'"
        ' Rows without a maturity date are never listed.
        strSQL &= " AND MANKIYMD IS NOT NULL"
        strSQL &= " AND MANKIYMD <= " & _
            Lib_DB.Fnc_LD_IsNull_SQL(Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00"))
        strSQL &= " ORDER BY SHIMEIID ASC"

        Return strSQL

    End Function

    ''' ////////////////////////////////////////////////////////////////////////////
    ''' <summary>
    ''' Create data of copied table in DatPassBook.
    ''' </summary>
    ''' <param name="pStrDbName1">First parameter.</param>
    ''' <param name="pStrDbName2">Second parameter.</param>
    ''' <returns>SQL query string.</returns>
    ''' <remarks></remarks>
    ''' ////////////////////////////////////////////////////////////////////////////
    Public Function Fnc_SQLCopyInsert(pStrDbName1 As String, pStrDbName2 As String) As String
        '//Return value
        Dim strSQL As String = String.Empty

        '//Make SQL string
        strSQL &= "INSERT INTO " & pStrDbName2 & " ("
        ' Both column lists must name the same columns in the same order, because values are
        ' matched by position. INDEX is in neither list, so it is not carried over.
        strSQL &= "   SHIMEIID,"
        strSQL &= "   GINKOID,"
        strSQL &= "   KOUZAID,"
        strSQL &= "   YOKINID,"
        strSQL &= "   KOUZABANGO,"
        strSQL &= "   YOKINYMD,"
        strSQL &= "   RIRITU,"
        strSQL &= "   FUKURIID,"
        strSQL &= "   YOKINGAKU,"
        strSQL &= "   BIKOU,"
        strSQL &= "   MANKIYMD,"
        strSQL &= "   SAKUJYOFLG )"
        strSQL &= "SELECT "
        strSQL &= "   SHIMEIID,"
        strSQL &= "   GINKOID,"
        strSQL &= "   KOUZAID,"
        strSQL &= "   YOKINID,"
        strSQL &= "   KOUZABANGO,"
        strSQL &= "   YOKINYMD,"
        strSQL &= "   RIRITU,"
        strSQL &= "   FUKURIID,"
        strSQL &= "   YOKINGAKU,"
        strSQL &= "   BIKOU,"
        strSQL &= "   MANKIYMD,"
        strSQL &= "   SAKUJYOFLG "
        ' Both table names are written into the text exactly as passed, so they must be bare table
        ' names. Rows are copied in SHIMEIID, then GINKOID order.
        strSQL &= "FROM(" & pStrDbName1 & ") "
        strSQL &= "ORDER BY " & pStrDbName1 & ".SHIMEIID," & pStrDbName1 & ".GINKOID ;"

        Return strSQL
    End Function

#End Region

#Region "Insert"

    ''' ////////////////////////////////////////////////////////////////////////////
    ''' <summary>
    ''' Insert data into DatPassBook.
    ''' </summary>
    ''' <param name="pT_DatPassBook_S">Object that has been assigned from user.</param>
    ''' <returns>SQL query string to be used to insert data into DatPassBook.</returns>
    ''' <remarks></remarks>
    ''' ////////////////////////////////////////////////////////////////////////////
    Public Function Fnc_SQLInsert(ByVal pT_DatPassBook_S As T_DatPassBook) As String

        Dim strSQL As String

        '//Return value
        strSQL = String.Empty

        '//Make SQL string
        strSQL &= " INSERT INTO "
        ' INDEX is not supplied here.
        strSQL &= " T_DatPassBook ("
        strSQL &= "    [SHIMEIID], "
        strSQL &= "    [GINKOID], "
        strSQL &= "    [KOUZAID], "
        strSQL &= "    [YOKINID], "
        strSQL &= "    [KOUZABANGO], "
        strSQL &= "    [YOKINYMD], "
        strSQL &= "    [RIRITU], "
        strSQL &= "    [FUKURIID],"
        strSQL &= "    [YOKINGAKU], "
        strSQL &= "    [BIKOU], "
        strSQL &= "    [MANKIYMD], "
        strSQL &= "    [SAKUJYOFLG] "
        strSQL &= " ) "
        strSQL &= "VALUES("
        With pT_DatPassBook_S
            ' Values must follow the column order listed above. The amount has its commas removed
            ' first, so "1,000" is stored as "1000".
            strSQL &= _
                  Lib_DB.Fnc_LD_IsNull_SQL(.SHIMEIID) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(.GINKOID) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZAID) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(.YOKINID) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZABANGO) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(.YOKINYMD) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(.RIRITU) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(.FUKURIID) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(Replace(.YOKINGAKU, ",", "")) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(.BIKOU) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(.MANKIYMD) & "," _
                & Lib_DB.Fnc_LD_IsNull_SQL(.SAKUJYOFLG) _
                & " ) "
        End With

        Return strSQL

    End Function

#End Region

#Region "Update"

    ''' ////////////////////////////////////////////////////////////////////////////
    ''' <summary>
    ''' Update data of DatPassBook.
    ''' </summary>
    ''' <param name="pT_DatPassBook_S">Object that has been assigned from user.</param>
    ''' <param name="pT_DatPassBook_W">Object to describe update conditions.</param>
    ''' <returns>SQL query string to be used to update data of DatPassBook.</returns>
    ''' <remarks></remarks>
    ''' ////////////////////////////////////////////////////////////////////////////
    Public Function Fnc_SQLUpdate(pT_DatPassBook_S As T_DatPassBook, pT_DatPassBook_W As T_DatPassBook) As String

        Dim strSQL As String
        Dim strSQLSet As String

        '//Return value
        strSQL = String.Empty

        '//Make SQL SET statement
        With pT_DatPassBook_S
            strSQLSet = _
                "    [SHIMEIID]   = " & Lib_DB.Fnc_LD_IsNull_SQL(.SHIMEIID) & "," _
                & "    [GINKOID]    = " & Lib_DB.Fnc_LD_IsNull_SQL(.GINKOID) & "," _
                & "    [KOUZAID]    = " & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZAID) & "," _
                & "    [YOKINID]    = " & Lib_DB.Fnc_LD_IsNull_SQL(.YOKINID) & "," _
                & "    [KOUZABANGO] = " & Lib_DB.Fnc_LD_IsNull_SQL(.KOUZABANGO) & "," _
                & "    [YOKINYMD]   = " & Lib_DB.Fnc_LD_IsNull_SQL(.YOKINYMD) & "," _
                & "    [RIRITU]     = " & Lib_DB.Fnc_LD_IsNull_SQL(.RIRITU) & "," _
                & "    [FUKURIID]   = " & Lib_DB.Fnc_LD_IsNull_SQL(.FUKURIID) & "," _
                & "    [YOKINGAKU]  = " & Lib_DB.Fnc_LD_IsNull_SQL(Replace(.YOKINGAKU, ",", "")) & "," _
                & "    [BIKOU]      = " & Lib_DB.Fnc_LD_IsNull_SQL(.BIKOU) & "," _
                & "    [MANKIYMD]   = " & Lib_DB.Fnc_LD_IsNull_SQL(.MANKIYMD)
            ' When the flag is exactly "1", the SET clause is replaced by the flag alone, so
            ' marking a row deleted leaves every other column as it was. Any other flag value
            ' leaves SAKUJYOFLG out of the update, so an update never sets it back to "0".
            If .SAKUJYOFLG = "1" Then
                strSQLSet = "    [SAKUJYOFLG] = " & Lib_DB.Fnc_LD_IsNull_SQL("1")
            End If
        End With

        '//Make SQL string
        strSQL &= " UPDATE  "
        strSQL &= " T_DatPassBook SET "
        strSQL &= strSQLSet
        With pT_DatPassBook_W
            ' The row is picked by INDEX from the condition object. Val reads the leading number,
            ' so "12" gives 12, while an empty or non-numeric value gives 0.
            strSQL &= " WHERE INDEX = " & Val(.INDEX)
        End With

        Return strSQL
    End Function

#End Region

#Region "Delete"

    ''' ////////////////////////////////////////////////////////////////////////////
    ''' <summary>
    ''' Delete data from DatPassBook.
    ''' </summary>
    ''' <returns>SQL query string to be used to delete data from DatPassBook.</returns>
    ''' <remarks></remarks>
    ''' ////////////////////////////////////////////////////////////////////////////
    Public Function Fnc_SQLDelete() As String
        '//Return value
        Dim strSQL As String = String.Empty

        '//Make SQL string 
        strSQL &= " DELETE "
        strSQL &= " FROM "
        ' There is no WHERE clause, so every row of W_DatPassBook is removed.
        strSQL &= "    W_DatPassBook "

        Return strSQL
    End Function

#End Region

#End Region

End Class
