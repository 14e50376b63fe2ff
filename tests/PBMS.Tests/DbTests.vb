Imports PBMS

''' <summary>Lib_DB on a database made from the shipped schema, through the OLE DB stand-in (job 24),
''' and the SQL of S_DatPassBook and S_DatKinri run against the schema.</summary>
Public Class DbTests
    Inherits TestBase

    <Fact>
    Public Sub ConnectsWithAndWithoutPassword()
        ' Connected() returns a library that is already attached, and the provider name it carries
        ' is checked first.
        Dim objLib As TestLib = Connected()
        Dim objPara As Cls.Lib_DB.grObjDbConn_Para = objLib.PpObjDbConnPara
        Assert.Equal("Microsoft.Jet.OLEDB.4.0", objPara.OleNameVersion)
        ' Setting the password on the parameters and calling Fnc_LD_AddPassword writes it into the
        ' database, where MSysPassword then returns "Secret1".
        objPara.StrMdbPassword = "Secret1"
        Assert.True(objLib.Fnc_LD_AddPassword(objPara))
        Assert.Equal("Secret1", Scalar("SELECT PWD FROM MSysPassword"))

        Dim objOther As New TestLib
        Dim objWrong As Cls.Lib_DB.grObjDbConn_Para = objOther.PpObjDbConnPara
        ' A second library with no password, and then with "secret1", is refused both times, so
        ' the password check is case-sensitive.
        Assert.False(objOther.Fnc_LD_DbConnLD(objWrong))
        objWrong.StrMdbPassword = "secret1"
        Assert.False(objOther.Fnc_LD_DbConnLD(objWrong))
        ' The original parameters, still carrying "Secret1", connect again and count the nine
        ' T_MstDbName rows. The count comes back as a Double.
        Assert.True(objLib.Fnc_LD_DbConnLD(objPara))
        Assert.Equal(9.0, objLib.Fnc_LD_GetRecodeCount(objPara, "T_MstDbName"))

        ' Passing True removes the password and clears StrMdbPassword on the parameters. After
        ' that, a bare file name opens the database.
        Assert.True(objLib.Fnc_LD_AddPassword(objPara, True))
        Assert.Null(objPara.StrMdbPassword)
        Assert.True(objOther.Fnc_LD_DbConnLD(New Cls.Lib_DB.grObjDbConn_Para With {.StrMdbName = "Bankdat.mdb"}))
        ' A file that is not there fails to connect rather than throwing.
        Assert.False(objOther.Fnc_LD_DbConnLD(New Cls.Lib_DB.grObjDbConn_Para With {.StrMdbName = "None.mdb"}))
    End Sub

    <Fact>
    Public Sub SelectReadsRowsAfterItsCommandIsGone()
        Dim objLib As TestLib = Connected()
        ' Fnc_LD_SQLSelectFeeldAll builds the SELECT from a table, a condition and an order. With
        ' FUKURIID DESC, the first row read is "0002".
        Dim objReader = objLib.Fnc_LD_Select(objLib.Fnc_LD_SQLSelectFeeldAll("T_MstFukuri", "SAKUJYOFLG = '0'", "FUKURIID DESC"))
        Assert.Equal(3, objReader.FieldCount)
        Assert.Equal("FUKURIID", objReader.GetName(0))
        Assert.True(objReader.Read())
        ' Fields can be read by name in any letter case, or by position.
        Assert.Equal("0002", objReader("fukuriid"))
        Assert.Equal("複利", objReader(1))
        Assert.True(objReader.Read())
        ' Exactly two rows have SAKUJYOFLG '0', so the third Read returns False.
        Assert.False(objReader.Read())
        ' A query that fails returns Nothing instead of throwing.
        Assert.Null(objLib.Fnc_LD_Select("SELECT * FROM NoTable"))
        Assert.Equal(3.0, objLib.Fnc_LD_GetRecodeCount(objLib.PpObjDbConnPara, "T_MstKouza"))
    End Sub

    <Fact>
    Public Sub UpdatesCommitOrRollBackWhole()
        Dim objLib As TestLib = Connected()
        ' One good INSERT commits, taking T_MstKouza from three rows to four.
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, "INSERT INTO T_MstKouza VALUES ('0004', '外貨', '0')"))
        ' A statement that fails returns False.
        Assert.False(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, "INSERT INTO T_MstKouza (NoColumn) VALUES ('x')"))
        ' UpdateAny runs its statements as one unit: the DELETE succeeds, the UPDATE fails, and
        ' the DELETE is undone, so the count below is still 4.
        Assert.False(objLib.Fnc_LD_UpdateAny(objLib.PpObjDbConnPara,
                                            {"DELETE FROM T_MstKouza", "UPDATE NoTable SET A = 1"}))
        Assert.Equal("4", Scalar("SELECT COUNT(*) FROM T_MstKouza"))
        ' When every statement succeeds, all are kept: 0004 is gone and 0003 is flagged, leaving
        ' three rows with only 0003 marked '1'.
        Assert.True(objLib.Fnc_LD_UpdateAny(objLib.PpObjDbConnPara,
                                           {"DELETE FROM T_MstKouza WHERE KOUZAID = '0004'", "UPDATE T_MstKouza SET SAKUJYOFLG = '1' WHERE KOUZAID = '0003'"}))
        Assert.Equal("0003", Scalar("SELECT GROUP_CONCAT(KOUZAID) FROM T_MstKouza WHERE SAKUJYOFLG = '1'"))
        Assert.Equal("3", Scalar("SELECT COUNT(*) FROM T_MstKouza"))
        ' the connection still takes a new transaction after a rollback
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, "DELETE FROM T_MstKouza WHERE KOUZAID = '0003'"))
    End Sub

    <Fact>
    Public Sub DataCheckCountsHitsAndLastId()
        ' Three names are inserted: one with a half-width space, one flagged as deleted, and one
        ' with a full-width space.
        Sql("INSERT INTO T_MstShimei VALUES ('0003', '山田 太郎', '0'), ('0007', '山田太郎', '1'), ('0004', '鈴木　花子', '0')")
        Dim objLib As TestLib = Connected()
        Dim strSql As String = objLib.Fnc_LD_SQLSelectFeeldAll("T_MstShimei", "", "ShimeiId ASC")
        ' The second element counts name matches with spaces of either width ignored, the deleted
        ' row included: 2 for 山田太郎 and 1 for 鈴木花子. The third is 7, the last ShimeiId in ascending
        ' order as a number. The first, 3, does not change with the name.
        Assert.Equal({3, 2, 7}, objLib.Fnc_LD_GetDataChek(objLib.PpObjDbConnPara, strSql, "山田太郎"))
        Assert.Equal({3, 1, 7}, objLib.Fnc_LD_GetDataChek(objLib.PpObjDbConnPara, strSql, "鈴木花子"))
        ' A query that fails gives Nothing.
        Assert.Null(objLib.Fnc_LD_GetDataChek(objLib.PpObjDbConnPara, "SELECT * FROM NoTable", "x"))
    End Sub

    <Fact>
    Public Sub DataToSetFillsArrayAndCombo()
        Dim objLib As TestLib = Connected()
        Dim objData As Cls.Lib_DB.grObjValue1() = Nothing
        Using objCombo As New ComboBox
            ' The array is passed in and replaced on each call. With 0, the combo lists the first
            ' column's values.
            objLib.Sub_LD_GetDataToSet(objLib.PpObjDbConnPara, "SELECT * FROM T_MstFukuri ORDER BY FUKURIID", objData, objCombo, 0)
            Assert.Equal({"0001", "0002"}, objCombo.Items.Cast(Of String)())
            Assert.Equal("単利", objData(0).StrData02)
            Assert.Null(objData(0).StrData03)
            ' The same array variable is reused, so each call must replace what the last one left:
            ' here each row fills StrData01 to StrData04.
            objLib.Sub_LD_GetDataToSet(objLib.PpObjDbConnPara, "SELECT * FROM T_MstYokin ORDER BY YOKINID", objData, objCombo, 1)
            Assert.Equal(9, objCombo.Items.Count)
            Assert.Equal({"0005", "6ヶ月定期", "M6", "1"}, {objData(4).StrData01, objData(4).StrData02, objData(4).StrData03, objData(4).StrData04})
            objLib.Sub_LD_GetDataToSet(objLib.PpObjDbConnPara, "SELECT DBID, DBNAME, UPDTABLE FROM T_MstDbName", objData, objCombo, 1)
            ' With three selected columns StrData04 stays Nothing, so fields past the query's
            ' columns are left empty.
            Assert.Equal("T_MstGinko", objData(4).StrData03)
            Assert.Null(objData(4).StrData04)
        End Using
    End Sub

    ''' <summary>Inserts a passbook row through S_DatPassBook and returns its INDEX.</summary>
    Private Shared Function InsertPassBook(ByVal objLib As TestLib, ByVal strShimei As String, ByVal strYmd As String, ByVal strManki As String) As String
        ' YOKINGAKU is given with thousands separators, and the queries below read it back as
        ' 1000000.
        Dim objRow As New T_DatPassBook With {.SHIMEIID = strShimei, .GINKOID = "0001", .KOUZAID = "0001", .YOKINID = "0006",
            .KOUZABANGO = "1234567", .YOKINYMD = strYmd, .RIRITU = "0.2", .FUKURIID = "0001", .YOKINGAKU = "1,000,000",
            .BIKOU = "", .MANKIYMD = strManki, .SAKUJYOFLG = "0"}
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, New S_DatPassBook().Fnc_SQLInsert(objRow)))
        ' MAX([INDEX]) is the row just inserted only because nothing else inserts between the two
        ' calls.
        Return Scalar("SELECT MAX([INDEX]) FROM T_DatPassBook")
    End Function

    Private Shared Function SelectCount(ByVal objLib As TestLib, ByVal objWhere As T_DatPassBook, ByVal y As String, ByVal m As String, ByVal d As String) As Integer
        ' Rows are only counted, by reading to the end.
        Dim objReader = objLib.Fnc_LD_Select(New S_DatPassBook().Fnc_SQLSelect(objWhere, y, m, d))
        Dim intCount As Integer = 0
        While objReader.Read()
            intCount += 1
        End While
        Return intCount
    End Function

    <Fact>
    Public Sub PassBookSqlRunsAgainstTheSchema()
        Sql("INSERT INTO T_MstShimei VALUES ('0001', '山田', '0')")
        Dim objLib As TestLib = Connected()
        Dim strIndex As String = InsertPassBook(objLib, "0001", "20240305", "20250305")
        InsertPassBook(objLib, "0001", "20240410", "20250410")
        ' Name 0002 with no maturity date. Every empty BIKOU is stored as NULL, which is checked
        ' on INDEX 3, the third row inserted here.
        InsertPassBook(objLib, "0002", "20230305", "")
        ' Q_DatPassBook joins the master names to the codes, and the amount comes back without
        ' commas.
        Assert.Equal({"1000000", "山田", "ゆうちょ銀行", "1年定期", "単利"},
                     Sql("SELECT YOKINGAKU, SHIMEI, GINKO, YOKIN, FUKURI FROM Q_DatPassBook WHERE [INDEX] = " & strIndex)(0))
        Assert.Equal(DBNull.Value, Sql("SELECT BIKOU FROM T_DatPassBook WHERE [INDEX] = 3")(0)(0))

        ' Empty strings impose no condition. YOKINYMD and YOKINGAKU are set, yet all three rows
        ' match, so date filtering comes only from the year, month and day arguments.
        Dim objWhere As New T_DatPassBook With {.SHIMEIID = "", .GINKOID = "", .KOUZAID = "", .YOKINID = "", .KOUZABANGO = "",
            .YOKINYMD = "20240305", .RIRITU = "", .FUKURIID = "", .YOKINGAKU = "1,000,000"}
        Assert.Equal(3, SelectCount(objLib, objWhere, "", "", ""))
        ' Year 2024 matches two rows. Adding month 04 leaves the 20240410 row, and 2024/03/05
        ' against 2024/03/06 gives one row and none.
        Assert.Equal(2, SelectCount(objLib, objWhere, "2024", "", ""))
        Assert.Equal(1, SelectCount(objLib, objWhere, "2024", "04", ""))
        Assert.Equal(1, SelectCount(objLib, objWhere, "2024", "03", "05"))
        Assert.Equal(0, SelectCount(objLib, objWhere, "2024", "03", "06"))
        objWhere.SHIMEIID = "0002"
        Assert.Equal(1, SelectCount(objLib, objWhere, "", "", ""))

        Dim objNew As New T_DatPassBook With {.SHIMEIID = "0001", .GINKOID = "0001", .KOUZAID = "0002", .YOKINID = "0006",
            .KOUZABANGO = "7654321", .YOKINYMD = "20240305", .RIRITU = "0.3", .FUKURIID = "0002", .YOKINGAKU = "2,000",
            .BIKOU = "更新", .MANKIYMD = "20250305", .SAKUJYOFLG = "0"}
        Dim objKey As New T_DatPassBook With {.INDEX = strIndex}
        ' The update is keyed by INDEX alone and rewrites the row's values, with the commas again
        ' removed from the amount.
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, New S_DatPassBook().Fnc_SQLUpdate(objNew, objKey)))
        Assert.Equal({"7654321", "2000", "更新", "0"}, Sql("SELECT KOUZABANGO, YOKINGAKU, BIKOU, SAKUJYOFLG FROM T_DatPassBook WHERE [INDEX] = " & strIndex)(0))
        ' A row object with only SAKUJYOFLG set changes that column and leaves the others, such as
        ' KOUZABANGO, as they were.
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, New S_DatPassBook().Fnc_SQLUpdate(New T_DatPassBook With {.SAKUJYOFLG = "1"}, objKey)))
        Assert.Equal({"7654321", "1"}, Sql("SELECT KOUZABANGO, SAKUJYOFLG FROM T_DatPassBook WHERE [INDEX] = " & strIndex)(0))
        objWhere.SHIMEIID = ""
        ' The flagged row no longer appears, dropping the count from three to two.
        Assert.Equal(2, SelectCount(objLib, objWhere, "", "", ""))

        ' The copy takes every row, the flagged one too, giving three SHIMEIIDs in INDEX order.
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, New S_DatPassBook().Fnc_SQLCopyInsert("T_DatPassBook", "T_DatPassBook_TEMP")))
        Assert.Equal("0001,0001,0002", Scalar("SELECT GROUP_CONCAT(SHIMEIID) FROM T_DatPassBook_TEMP ORDER BY [INDEX]"))
    End Sub

    <Fact>
    Public Sub KinriSqlRunsAgainstTheSchema()
        Dim objLib As TestLib = Connected()
        Dim objRate As New T_DatKinri With {.GINKOID = "0001", .YYYYMMDD = "20240305", .KOUZAID = "0001", .YOKINID = "0006",
            .RIRITU = "0.2", .SHIMEIID = "0001", .KOUZABANGO = "1234567", .SAKUJYOFLG = "0"}
        Dim objKinri As New S_DatKinri
        ' The two rates inserted differ only in GINKOID.
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, objKinri.Fnc_SQLInsert(objRate)))
        objRate.GINKOID = "0002"
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, objKinri.Fnc_SQLInsert(objRate)))
        Dim objNew As New T_DatKinri With {.GINKOID = "0002", .YYYYMMDD = "20240305", .KOUZAID = "0001", .YOKINID = "0006",
            .RIRITU = "0.5", .SHIMEIID = "0001", .KOUZABANGO = "1234567"}
        ' Keyed by objRate, which now has GINKOID 0002, only the second row's rate moves to 0.5.
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, objKinri.Fnc_SQLUpdate(objNew, objRate)))
        Assert.Equal("0.2,0.5", Scalar("SELECT GROUP_CONCAT(RIRITU) FROM T_DatKinri ORDER BY [INDEX]"))
        ' The key object is brought in line with the updated row before it is used again, and only
        ' that row is flagged.
        objRate.RIRITU = "0.5"
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, objKinri.Fnc_SQLUpdate(New T_DatKinri With {.SAKUJYOFLG = "1"}, objRate)))
        Assert.Equal("0,1", Scalar("SELECT GROUP_CONCAT(SAKUJYOFLG) FROM T_DatKinri ORDER BY [INDEX]"))
        ' Both rows are copied, giving a count of 2.
        Assert.True(objLib.Fnc_LD_Update(objLib.PpObjDbConnPara, objKinri.Fnc_SQLCopyInsert("T_DatKinri", "T_DatKinri_TEMP")))
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM T_DatKinri_TEMP"))
    End Sub

End Class
