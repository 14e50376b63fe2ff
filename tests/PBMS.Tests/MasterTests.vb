Imports System.IO
Imports System.Net
Imports PBMS

''' <summary>Form05 master maintenance (job 12) and Form07 rate pages (job 14).</summary>
Public Class MasterTests
    Inherits TestBase

    Private ReadOnly prLib As TestLib
    Private ReadOnly prForm As Form05

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts from two passbook rows that
    ''' differ only in their INDEX, and from a Form05 that receives the library before it is shown.
    ''' </summary>
    Public Sub New()
        Sql("INSERT INTO T_DatPassBook (SHIMEIID, GINKOID, SAKUJYOFLG) VALUES ('0001', '0001', '0'), ('0001', '0001', '0')")
        prLib = Connected()
        prForm = New Form05
        prForm.frLib_DB(prLib)
        prForm.Show()
    End Sub

    Private Function Column(ByVal intCol As Integer) As List(Of String)
        Return prForm.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(intCol).Value)).ToList()
    End Function

    Private Sub Check(ByVal intRow As Integer)
        ' Ticks the check box in column 0 of a row; this is the mark the enter button acts on.
        prForm.DataGridView1.Rows(intRow).Cells(0).Value = True
    End Sub

    <Fact>
    Public Sub MastersAreListedDeletedAndRestored()
        ' Eight of the nine T_MstDbName ids are listed. 0005 is reached through the bank-master
        ' menu in the next test.
        Assert.Equal({"0001", "0002", "0003", "0004", "0006", "0007", "0008", "0009"}, prForm.Cbo_Disp01.Items.Cast(Of String))
        Dim strTables As New List(Of String)
        For intItem As Integer = 0 To prForm.Cbo_Disp01.Items.Count - 1
            prForm.Cbo_Disp01.SelectedIndex = intItem
            ' Records each table's name and the first column header after the check column. An
            ' empty header part means the grid has no column past the check column.
            strTables.Add(prForm.Txt_Disp01.Text & ":" & prForm.DataGridView1.Columns.Cast(Of DataGridViewColumn).Skip(1).Select(Function(c) c.HeaderText).FirstOrDefault())
        Next
        Assert.Equal({"金利データ:", "通帳データ:SHIMEIID", "ユーザーマスタ:", "複利マスタ:FUKURIID", "口座種別マスタ:KOUZAID",
                      "氏名マスタ:", "銀行種別マスタ:SYUBETUID", "預金年数マスタ:YOKINID"}, strTables)

        ' Index 4 is 0006, the account-type master, which holds accounts 0001 to 0003.
        prForm.Cbo_Disp01.SelectedIndex = 4
        Assert.Equal({"0001", "0002", "0003"}, Column(1))
        Check(1)
        ' Enter removes the ticked row, 0002, from the active list.
        Handler(prForm, "Btn_Enter01_Click")
        Assert.Equal({"0001", "0003"}, Column(1))
        ' Index 0 of Cbo_Disp02 lists only the flagged row, and ticking it and pressing Enter
        ' restores it.
        prForm.Cbo_Disp02.SelectedIndex = 0
        Assert.Equal({"0002"}, Column(1))
        Check(0)
        Handler(prForm, "Btn_Enter01_Click")
        ' After the restore, the second line of Lbl_Disp09 holds the E012 text, and all three
        ' accounts are active again.
        Assert.Equal(prLib.Fnc_LM_Err("E012"), prForm.Lbl_Disp09.Text.Split({vbCrLf}, StringSplitOptions.None)(1))
        Assert.Equal("0,0,0", Scalar("SELECT GROUP_CONCAT(SAKUJYOFLG) FROM T_MstKouza"))

        ' passbook rows are told apart by their INDEX
        prForm.Cbo_Disp01.SelectedIndex = 1
        prForm.Cbo_Disp02.SelectedIndex = 1
        ' Row 1 is the second passbook row, and only it is flagged, although both rows carry the
        ' same other values.
        Check(1)
        Handler(prForm, "Btn_Enter01_Click")
        Assert.Equal("0,1", Scalar("SELECT GROUP_CONCAT(SAKUJYOFLG) FROM T_DatPassBook ORDER BY [INDEX]"))
    End Sub

    <Fact>
    Public Sub BankMasterIsRegisteredUpdatedAndOpened()
        ' The menu handler selects master 0005, which has one bank, 0001.
        Handler(prForm, "Mnu_KinyuuKikanMaster_Click")
        Assert.Equal({"0005", "金融機関マスタ"}, {prForm.Cbo_Disp01.Text, prForm.Txt_Disp01.Text})
        Assert.Equal({"0001"}, Column(1))
        prForm.Cbo_Disp02.SelectedIndex = 2
        prForm.DataGridView1.Rows(0).Selected = True
        ' In this mode, selecting a row enables the edit boxes.
        Assert.True(prForm.Txt_Disp04.Enabled AndAlso prForm.Txt_Disp05.Enabled)
        prForm.Cbo_Disp04.Text = "0002"
        prForm.Txt_Disp04.Text = "りそな銀行"
        prForm.Cbo_Disp03.Text = "0001"
        prForm.Txt_Disp05.Text = "http://127.0.0.1/rate"
        prForm.Txt_Disp06.Text = "定期"
        Handler(prForm, "Btn_Enter01_Click")
        ' After registering, prLib.Shown holds exactly PMQ003.
        Assert.Equal({"PMQ003"}, prLib.Shown)
        ' The view joins bank type 0001 to 都市銀行, and DBNull values are turned into Nothing for the
        ' comparison.
        Assert.Equal({"0002", "りそな銀行", "0001", "都市銀行", "http://127.0.0.1/rate", "定期", Nothing, Nothing, "0"},
                     Sql("SELECT * FROM Q_MstGinko WHERE GINKOID = '0002'")(0).Select(Function(v) If(IsDBNull(v), Nothing, v)))

        ' Keywords 4 and 5 are written directly so the update can be seen to keep them.
        Sql("UPDATE T_MstGinko SET KEYWORD04 = 'kw4', KEYWORD05 = 'kw5' WHERE GINKOID = '0002'")
        prForm.Cbo_Disp02.SelectedIndex = 3
        ' Making a cell of row 1 current loads that bank into the boxes, keywords included.
        prForm.DataGridView1.CurrentCell = prForm.DataGridView1.Rows(1).Cells(2)
        Assert.True(prForm.Txt_Disp04.Enabled AndAlso prForm.Txt_Disp05.Enabled)
        Assert.Equal({"りそな銀行", "kw4", "kw5"}, {prForm.Txt_Disp04.Text, prForm.Txt_Disp07.Text, prForm.Txt_Disp08.Text})
        prForm.Txt_Disp04.Text = "りそな"
        prForm.Txt_Disp05.Text = "http://127.0.0.1/new"
        Handler(prForm, "Btn_Enter01_Click")
        ' The name and URL change, keywords 4 and 5 stay, and bank 0001 is untouched.
        Assert.Equal({"りそな", "http://127.0.0.1/new", "kw4", "kw5"}, Sql("SELECT GINKO, URL, KEYWORD04, KEYWORD05 FROM T_MstGinko WHERE GINKOID = '0002'")(0))
        Assert.Equal("ゆうちょ銀行", Scalar("SELECT GINKO FROM T_MstGinko WHERE GINKOID = '0001'"))

        Dim strLog As String = Path.Combine(Path.GetTempPath(), "IEXPLORE.log")
        File.Delete(strLog)
        prForm.DataGridView1.CurrentCell = prForm.DataGridView1.Rows(1).Cells(5)
        Handler(prForm, "DataGridView1_CellDoubleClick", New DataGridViewCellEventArgs(5, 1))
        ' Up to 100 waits of 100 ms, ten seconds in all, for the log to appear after the
        ' double-click.
        For intWait As Integer = 1 To 100
            If File.Exists(strLog) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal({"http://127.0.0.1/new"}, File.ReadAllLines(strLog))
    End Sub

    <Fact>
    Public Sub RatePagesAreFetchedOncePerKeyword()
        Dim objListener As New HttpListener
        ' Random.Next excludes its upper bound, so the port lies between 20000 and 39999.
        Dim intPort As Integer = New Random().Next(20000, 40000)
        objListener.Prefixes.Add("http://127.0.0.1:" & intPort & "/")
        objListener.Start()
        Dim intRequests As Integer = 0
        Dim objServer As Threading.Tasks.Task = Threading.Tasks.Task.Run(
            Sub()
                While objListener.IsListening
                    Try
                        ' GetContext blocks until a request arrives. The catch lets the loop go
                        ' round again and stop once IsListening is False.
                        Dim objContext As HttpListenerContext = objListener.GetContext()
                        intRequests += 1
                        Dim bytPage As Byte() = Text.Encoding.GetEncoding("shift_jis").GetBytes("定期預金 金利 0.25%")
                        objContext.Response.OutputStream.Write(bytPage, 0, bytPage.Length)
                        objContext.Response.Close()
                    Catch ex As HttpListenerException
                    End Try
                End While
            End Sub)
        ' Every bank then in the table, only 0001, gets the listener URL and two keywords. Bank
        ' 0002 is added afterwards, without a URL.
        Sql("UPDATE T_MstGinko SET URL = 'http://127.0.0.1:" & intPort & "/rate', KEYWORD01 = '定期', KEYWORD04 = '普通'")
        Sql("INSERT INTO T_MstGinko (GINKOID, GINKO, SAKUJYOFLG) VALUES ('0002', 'URLなし', '0')")
        Dim objOut As New StringWriter
        Dim objConsole As TextWriter = Console.Out
        ' Console output is captured and is restored in Finally, even if Form07 throws.
        Console.SetOut(objOut)
        Try
            Using objForm As New Form07
                objForm.frLib_DB(prLib)
                objForm.Show()
            End Using
        Finally
            Console.SetOut(objConsole)
            objListener.Close()
        End Try
        ' Two requests means one per keyword of the single bank with a URL; the bank without one
        ' is not fetched.
        Assert.Equal(2, intRequests)
        ' Splitting on the page text and subtracting one counts its occurrences in the output,
        ' which must be two.
        Assert.Equal(2, objOut.ToString().Split({"定期預金 金利 0.25%"}, StringSplitOptions.None).Length - 1)
    End Sub

End Class
