Imports System.IO
Imports PBMS

''' <summary>DbOptimaiz.exe and PBMS's optimise command (jobs 16 and 19).</summary>
Public Class OptimiseTests
    Inherits TestBase

    ''' <summary>
    ''' Seeds three passbook rows and two rate rows, one of each with SAKUJYOFLG '1', so the later
    ''' steps have both live and flagged rows to tell apart.
    ''' </summary>
    Public Sub New()
        Sql("INSERT INTO T_DatPassBook (SHIMEIID, GINKOID, SAKUJYOFLG) VALUES ('0002', '0001', '0'), ('0001', '0002', '1'), ('0001', '0001', '0')")
        Sql("INSERT INTO T_DatKinri (GINKOID, YYYYMMDD, YOKINID, SAKUJYOFLG) VALUES ('0001', '20240101', '0006', '1'), ('0002', '20230101', '0009', '0')")
        ' free pages that a compaction gives back
        Sql("CREATE TABLE Pad (x); INSERT INTO Pad VALUES (zeroblob(400000)); DROP TABLE Pad")
    End Sub

    <Fact>
    Public Sub DbOptimaizCompactsInPlaceOrExits100()
        ' The size is taken first so the shrink can be measured: the 400,000-byte blob dropped in
        ' the constructor must come back as more than 300,000 bytes of file.
        Dim lngBefore As Long = New FileInfo(DbPath).Length
        ' The argument is pipe-separated: application, then database name, then a trailing empty
        ' part. Exit code 0 comes with the file shrunk, every row kept and no Optimize.mdb left in
        ' AppData.
        Assert.Equal(0, RunExe("DbOptimaiz.exe", "PBMS|Bankdat.mdb|"))
        Assert.True(New FileInfo(DbPath).Length < lngBefore - 300000)
        Assert.False(File.Exists(Path.Combine(AppData, "Optimize.mdb")))
        Assert.Equal("3", Scalar("SELECT COUNT(*) FROM T_DatPassBook"))

        ' Each of these inputs ends with exit code 100 and leaves the data as it was. They are no
        ' argument, only the application part, a database name that does not exist, and a correct
        ' argument while an Optimize.mdb already sits in AppData.
        Assert.Equal(100, RunExe("DbOptimaiz.exe", ""))
        Assert.Equal(100, RunExe("DbOptimaiz.exe", "PBMS"))
        Assert.Equal(100, RunExe("DbOptimaiz.exe", "PBMS|None.mdb|"))
        File.WriteAllText(Path.Combine(AppData, "Optimize.mdb"), "")
        Assert.Equal(100, RunExe("DbOptimaiz.exe", "PBMS|Bankdat.mdb|"))
        Assert.Equal("3", Scalar("SELECT COUNT(*) FROM T_DatPassBook"))
    End Sub

    <Fact>
    Public Sub DeleteMovesLiveRowsToTempAndInsertBringsThemBack()
        ' Delete and Insert are called directly on the connected library's command, so each half
        ' of the optimise step can be checked on its own.
        Dim objLib As TestLib = Connected()
        Dim objCmd = objLib.PpObjDbConnPara.OleConn.CreateCommand()
        ' With flag 0 only live rows move: two of the three passbook rows and one of the two rate
        ' rows land in the _TEMP tables, and both source tables end up empty.
        Assert.True(objLib.Sub_DbOptimiz_Delete(objCmd, 0))
        Assert.Equal({"0", "2", "0", "1"}, {Scalar("SELECT COUNT(*) FROM T_DatPassBook"), Scalar("SELECT COUNT(*) FROM T_DatPassBook_TEMP"),
                                            Scalar("SELECT COUNT(*) FROM T_DatKinri"), Scalar("SELECT COUNT(*) FROM T_DatKinri_TEMP")})
        ' Insert copies the rows back and empties both _TEMP tables. INDEX is renumbered from 1,
        ' and holder 0001 gets the first number although its live row was inserted after 0002's.
        Assert.True(objLib.Sub_DbOptimiz_Insert(objCmd))
        Assert.Equal("1:0001,2:0002", Scalar("SELECT GROUP_CONCAT([INDEX] || ':' || SHIMEIID) FROM T_DatPassBook"))
        Assert.Equal({"0", "0"}, {Scalar("SELECT COUNT(*) FROM T_DatPassBook_TEMP"), Scalar("SELECT COUNT(*) FROM T_DatKinri_TEMP")})

        ' any other flag carries the deleted rows along
        Sql("UPDATE T_DatPassBook SET SAKUJYOFLG = '1' WHERE SHIMEIID = '0002'")
        ' After the update only one passbook row is live, yet _TEMP receives 2 rows, the flagged
        ' one included.
        Assert.True(objLib.Sub_DbOptimiz_Delete(objCmd, 1))
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM T_DatPassBook_TEMP"))
    End Sub

    <Fact>
    Public Sub OptimiseCommandKeepsLiveRowsAndThePassword()
        ' The database is given a password first, so the run can show that the password survives
        ' the compaction.
        Dim objLib As TestLib = Connected()
        Dim objPara As Cls.Lib_DB.grObjDbConn_Para = objLib.PpObjDbConnPara
        objPara.StrMdbPassword = "Pass77"
        Assert.True(objLib.Fnc_LD_AddPassword(objPara))
        ' The library reconnects with the new password before the form runs.
        Assert.True(objLib.Fnc_LD_DbConnLD(objPara))
        ' The reconnected settings are put back into the library, because the form reads them
        ' through PpObjDbConnPara.
        objLib.PpObjDbConnPara = objPara
        Dim lngBefore As Long = New FileInfo(DbPath).Length
        Using objMain As New Form01
            objMain.frLib_DB(objLib)
            ' One press asks PMQ002 and ends with A002. Between them the file shrinks, the flagged
            ' rows disappear, INDEX is renumbered and both _TEMP tables are emptied, as the
            ' asserts below check.
            Handler(objMain, "Btn_Enter06_Click")
        End Using
        Assert.Equal({"PMQ002", "A002"}, objLib.Shown)
        Assert.True(New FileInfo(DbPath).Length < lngBefore - 300000)
        Assert.Equal("1:0001,2:0002", Scalar("SELECT GROUP_CONCAT([INDEX] || ':' || SHIMEIID) FROM T_DatPassBook"))
        Assert.Equal("0002:0009", Scalar("SELECT GROUP_CONCAT(GINKOID || ':' || YOKINID) FROM T_DatKinri"))
        Assert.Equal({"0", "0"}, {Scalar("SELECT COUNT(*) FROM T_DatPassBook_TEMP"), Scalar("SELECT COUNT(*) FROM T_DatKinri_TEMP")})
        ' The count is 2.0 because the flagged 0001 row was not brought back.
        Assert.Equal(2.0, objLib.Fnc_LD_GetRecodeCount(objLib.PpObjDbConnPara, "T_DatPassBook"))
        ' A fresh library connecting without the password fails, so the compacted file still needs
        ' Pass77.
        Assert.False(New TestLib().Fnc_LD_DbConnLD(New Cls.Lib_DB.grObjDbConn_Para With {.StrMdbName = "Bankdat.mdb"}))

        ' a compaction that fails shows E999 and the rows come back all the same
        File.WriteAllText(Path.Combine(AppData, "Optimize.mdb"), "")
        ' Shown is cleared so the second run's message codes are compared on their own.
        objLib.Shown.Clear()
        Using objMain As New Form01
            objMain.frLib_DB(objLib)
            Handler(objMain, "Btn_Enter06_Click")
        End Using
        ' With the scratch file already present, E999 takes the place of A002, yet both live rows
        ' are restored.
        Assert.Equal({"PMQ002", "E999"}, objLib.Shown)
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM T_DatPassBook"))
    End Sub

End Class
