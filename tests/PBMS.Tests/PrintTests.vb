Imports System.IO
Imports System.Reflection
Imports PBMS

''' <summary>Form06 filling W_DatPassBook, Print.exe's preview of it and its argument checks (jobs 13, 17, 18).</summary>
Public Class PrintTests
    Inherits TestBase

    Private ReadOnly prLib As TestLib
    Private ReadOnly prForm As Form06

    ''' <summary>
    ''' Four passbook rows: two live ones for holder 0001 (one with a NULL MANKIYMD), one live row
    ''' for 0002 and one flagged 0002 row.
    ''' </summary>
    Public Sub New()
        Sql("INSERT INTO T_MstShimei VALUES ('0001', '山田太郎', '0'), ('0002', '鈴木花子', '0')")
        Sql("INSERT INTO T_DatPassBook VALUES " &
            "('0001', '0001', '0001', '0006', '111', '20230101', '0.2', '0001', '1234567', 'a', '20240101', '0', NULL), " &
            "('0002', '0001', '0002', '0009', '222', '20240305', '0.3', '0002', '2000', 'b', '29990305', '0', NULL), " &
            "('0001', '0001', '0001', '0001', '333', '20200101', '0.1', '0001', '5', 'c', NULL, '0', NULL), " &
            "('0002', '0001', '0001', '0006', '444', '20200101', '0.1', '0001', '5', 'd', '20210101', '1', NULL)")
        prLib = Connected()
        prForm = New Form06
        prForm.frLib_DB(prLib)
        prForm.Show()
    End Sub

    Private Sub Insert()
        ' Sub_Insert is not public on Form06, so it is called through reflection to fill
        ' W_DatPassBook without printing.
        GetType(Form06).GetMethod("Sub_Insert", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(prForm, Nothing)
    End Sub

    Private Shared Function Printed() As List(Of String)
        ' Reads the work table in INDEX order, dropping the first column and turning NULL into "".
        Return Sql("SELECT * FROM W_DatPassBook ORDER BY [INDEX]").Select(
            Function(r) String.Join("|", r.Skip(1).Select(Function(v) If(IsDBNull(v), "", CStr(v))))).ToList()
    End Function

    <Fact>
    Public Sub OptionsChooseRowsAndMaskingAndPadToWholePages()
        ' Default options write only the two live 0001 rows, with account number and amount masked
        ' as XXXXX. Five empty rows follow, padding to a page of 7.
        Insert()
        Dim strRows As List(Of String) = Printed()
        Assert.Equal(7, strRows.Count)
        Assert.Equal({"山田太郎|ゆうちょ銀行|普通|1年定期|XXXXX|20230101|0.2|単利|XXXXX|a",
                      "山田太郎|ゆうちょ銀行|普通|普通預金|XXXXX|20200101|0.1|単利|XXXXX|c"}, strRows.Take(2))
        Assert.All(strRows.Skip(2), Sub(r) Assert.Equal("|||||||||", r))

        ' The work table is emptied so the next Insert's rows are read alone.
        Sql("DELETE FROM W_DatPassBook")
        prForm.Chk_Disp01.Checked = True
        prForm.Chk_Disp02.Checked = True
        prForm.Chk_Disp03.Checked = True
        ' With all three options checked and holder 0002, its one live row is written unmasked,
        ' still padded to 7.
        prForm.Cbo_Disp01.Text = "0002"
        Insert()
        Assert.Equal({"鈴木花子|ゆうちょ銀行|定期|5年定期|222|20240305|0.3|複利|2000|b"}, Printed().Take(1))
        Assert.Equal(7, Printed().Count)

        ' seven rows make a whole page and get no padding
        Sql("DELETE FROM W_DatPassBook")
        ' Six more live 0002 rows give seven rows, a whole page, so the count stays 7 with no
        ' blank rows.
        Sql("INSERT INTO T_DatPassBook (SHIMEIID, SAKUJYOFLG) VALUES ('0002', '0'), ('0002', '0'), ('0002', '0'), ('0002', '0'), ('0002', '0'), ('0002', '0')")
        Insert()
        Assert.Equal(7, Printed().Count)
    End Sub

    <Fact>
    Public Sub TypedNameFindsTheHolderCode()
        ' A partial name typed in the box finds the holder code when the box loses focus.
        prForm.Txt_Disp01.Text = "鈴木"
        Handler(prForm, "Txt_Disp01_LostFocus")
        Assert.Equal("0002", prForm.Cbo_Disp01.Text)
    End Sub

    <Fact>
    Public Sub PreviewShowsWhatForm06Wrote()
        prForm.Chk_Disp02.Checked = True
        prForm.Chk_Disp03.Checked = True
        ' With only the second and third options checked, all three live rows are written. The
        ' preview reads them through a separately connected library.
        Insert()
        Dim objLib As New Cls.Lib_DB With {.grStrApricationName = "PBMS"}
        objLib.Fnc_LD_DbConnLD(New Cls.Lib_DB.grObjDbConn_Para With {.StrMdbName = "Bankdat.mdb"})
        Using objPreview As New Print.Dialog3
            objPreview.frLib_DB(objLib)
            objPreview.Show()
            ' The viewer's surface is a DataGridView here, so its columns and cells can be read
            ' directly.
            Dim objGrid As DataGridView = DirectCast(objPreview.ReportViewer1.Surface, DataGridView)
            Assert.Equal({"氏名", "銀行名", "口座種別", "預金年数", "口座番号", "預金日", "利率", "複利", "預金額", "備考"},
                         objGrid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
            Dim strRows As List(Of String) = objGrid.Rows.Cast(Of DataGridViewRow).Select(
                Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))).ToList()
            ' The preview shows dates with slashes and amounts with separators. The name is blank
            ' when the holder repeats the row above, and the padding rows stay empty.
            Assert.Equal({"山田太郎|ゆうちょ銀行|普通|1年定期|XXXXX|2023/01/01|0.2|単利|1,234,567|a",
                          "|ゆうちょ銀行|普通|普通預金|XXXXX|2020/01/01|0.1|単利|5|c",
                          "鈴木花子|ゆうちょ銀行|定期|5年定期|XXXXX|2024/03/05|0.3|複利|2,000|b",
                          "|||||||||"}, strRows.Take(4))
            Assert.Equal(7, strRows.Count)
        End Using

        ' a database that does not open gives an empty preview
        Dim objNone As New Cls.Lib_DB With {.grStrApricationName = "PBMS"}
        ' The failed connection is not checked; the preview then shows no rows.
        objNone.Fnc_LD_DbConnLD(New Cls.Lib_DB.grObjDbConn_Para With {.StrMdbName = "None.mdb"})
        Using objPreview As New Print.Dialog3
            objPreview.frLib_DB(objNone)
            objPreview.Show()
            Assert.Equal(0, DirectCast(objPreview.ReportViewer1.Surface, DataGridView).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PrintRunsPrintExeAndEmptiesTheTable()
        ' a row left over from an earlier print that stopped short
        Sql("INSERT INTO W_DatPassBook (SHIMEI) VALUES ('前回')")
        Dim strPrinted As List(Of String) = Nothing
        ' A background watcher looks for Print.exe for up to 300 rounds of 100 ms each. While it
        ' runs, the watcher reads the work table, waits 2 s, then kills it.
        Dim objKiller As Threading.Tasks.Task = Threading.Tasks.Task.Run(
            Sub()
                For intWait As Integer = 1 To 300
                    ' a program that PBMS starts is named after mono here: look at its command line
                    For Each objProcess As Process In Process.GetProcesses()
                        Try
                            ' The command line is read from /proc because the process name does
                            ' not show Print.exe. Processes that end or cannot be read throw and
                            ' are skipped by the empty Catch.
                            If Not File.ReadAllText("/proc/" & objProcess.Id & "/cmdline").Contains("Print.exe") Then Continue For
                            strPrinted = Printed()
                            Threading.Thread.Sleep(2000)
                            objProcess.Kill()
                            Exit Sub
                        Catch ex As Exception
                        End Try
                    Next
                    Threading.Thread.Sleep(100)
                Next
            End Sub)
        ' The button is pressed on this thread while the watcher runs; afterwards the work table
        ' is empty and no message was shown.
        Handler(prForm, "Btn_Enter01_Click")
        objKiller.Wait()
        ' Seven rows with 山田太郎 first show that the leftover 前回 row was gone before the table was
        ' filled.
        Assert.Equal(7, strPrinted.Count)
        Assert.StartsWith("山田太郎|", strPrinted(0))
        Assert.Empty(Printed())
        Assert.Empty(prLib.Shown)

        ' Holder 0009 has no rows, so nothing is printed and E012 is shown.
        prForm.Cbo_Disp01.Text = "0009"
        Handler(prForm, "Btn_Enter01_Click")
        Assert.Equal({"E012"}, prLib.Shown)
    End Sub

    <Fact>
    Public Sub PrintExeRefusesMissingOrBadArgument()
        ' The first two refusals are logged to ERR_LOG.txt at the root of ApplicationData; the
        ' third is read from AppData.
        Dim strLog As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "ERR_LOG.txt")
        File.Delete(strLog)
        ' Print.exe exits with 100 for no argument, for an argument without "|", and for two parts
        ' with no trailing "|", which logs an IndexOutOfRange error.
        Assert.Equal(100, RunExe("Print.exe", ""))
        Assert.Contains(":Nothing DBName And Pass Command", File.ReadAllText(strLog))
        Assert.Equal(100, RunExe("Print.exe", "PBMS-Bankdat.mdb"))
        Assert.Contains("PBMS-Bankdat.mdb :Nothing DBName or Pass Command", File.ReadAllText(strLog))
        Assert.Equal(100, RunExe("Print.exe", "PBMS|Bankdat.mdb"))
        Assert.Contains("IndexOutOfRange", File.ReadAllText(Path.Combine(AppData, "ERR_LOG.txt")))
    End Sub

End Class
