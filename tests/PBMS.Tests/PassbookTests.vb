Imports PBMS

''' <summary>Form03 (search, register, update, delete, date picker, name search) and Form08 (jobs 5-11).</summary>
Public Class PassbookTests
    Inherits TestBase

    ''' <summary>
    ''' The library and form are shared by every test in the class; the constructor connects them
    ''' and shows the form.
    ''' </summary>
    Private ReadOnly prLib As TestLib
    Private ReadOnly prForm As Form03

    ''' <summary>
    ''' Adds two holders and bank 0002. The grids also show ゆうちょ銀行 for bank 0001, which is not
    ''' inserted here. Form03 is shown so its load-time lists are filled before any handler runs.
    ''' </summary>
    Public Sub New()
        Sql("INSERT INTO T_MstShimei VALUES ('0001', '山田太郎', '0'), ('0002', '鈴木花子', '0')")
        Sql("INSERT INTO T_MstGinko (GINKOID, GINKO, SYUBETUID, SAKUJYOFLG) VALUES ('0002', 'みずほ銀行', '0001', '0')")
        prLib = Connected()
        prForm = New Form03
        prForm.frLib_DB(prLib)
        prForm.Show()
    End Sub

    ''' <summary>
    ''' Inserts one passbook row by column position and a matching live rate row. The trailing NULL
    ''' leaves INDEX to the database; the register test reads it back as 1 for the first row.
    ''' </summary>
    Private Sub AddPassBook(ByVal strShimei As String, ByVal strGinko As String, ByVal strYmd As String, ByVal strManki As String, ByVal strGaku As String)
        Sql("INSERT INTO T_DatPassBook VALUES ('" & strShimei & "', '" & strGinko & "', '0001', '0006', '111', '" & strYmd & "', '0.2', '0001', '" &
            strGaku & "', '', '" & strManki & "', '0', NULL)")
        Sql("INSERT INTO T_DatKinri VALUES ('" & strGinko & "', '" & strYmd & "', '0001', '0006', '0.2', '" & strShimei & "', '111', '0', NULL)")
    End Sub

    ''' <summary>
    ''' Turns each grid row into text joined by "|", skipping cell 0, which holds the row's delete
    ''' check box.
    ''' </summary>
    Private Function GridRows() As List(Of String)
        Return prForm.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(
            Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Skip(1).Select(Function(c) c.Value))).ToList()
    End Function

    ''' <summary>Clears the inputs (a search fills them from the first row found) and searches.</summary>
    Private Sub Search(Optional ByVal y As String = "", Optional ByVal m As String = "", Optional ByVal d As String = "",
                       Optional ByVal strGaku As String = "", Optional ByVal strGinko As String = "")
        Handler(prForm, "Mnu_Reflesh_Click")
        prForm.Txt_Disp09.Text = strGaku
        prForm.Cbo_Disp02.Text = strGinko
        prForm.Txt_Disp06.TxtYYYY.Text = y
        prForm.Txt_Disp06.TxtMM.Text = m
        prForm.Txt_Disp06.TxtDD.Text = d
        ' After Mnu_Reflesh, Btn_Enter01 searches, using the fields set above as filters; a blank
        ' field filters nothing.
        Handler(prForm, "Btn_Enter01_Click")
    End Sub

    <Fact>
    Public Sub SearchFiltersAndMarksDueRows()
        ' The first deposit matured on 20240101 and the other two mature in 2999, so only grid row
        ' 0 is expected in pink.
        AddPassBook("0001", "0001", "20230101", "20240101", "1000")
        AddPassBook("0002", "0002", "20240305", "29990305", "250000")
        AddPassBook("0002", "0001", "20240410", "29990410", "3000")
        Search()
        ' Amounts come back with thousands separators and codes as master names. The empty column
        ' is BIKOU, which AddPassBook leaves blank.
        Assert.Equal({"山田太郎|ゆうちょ銀行|普通|1年定期|111|20230101|0.2|単利|1,000||20240101",
                      "鈴木花子|みずほ銀行|普通|1年定期|111|20240305|0.2|単利|250,000||29990305",
                      "鈴木花子|ゆうちょ銀行|普通|1年定期|111|20240410|0.2|単利|3,000||29990410"}, GridRows())
        Assert.Equal(Color.Pink, prForm.DataGridView1.Rows(0).DefaultCellStyle.BackColor)
        Assert.NotEqual(Color.Pink, prForm.DataGridView1.Rows(1).DefaultCellStyle.BackColor)
        ' After this search the status label holds the PMM010 message.
        Assert.Equal(prLib.Fnc_LM_Err("PMM010"), prForm.Lbl_Disp10.Text)

        ' The year alone matches the two 2024 deposits, and adding month 04 leaves only 20240410.
        Search("2024")
        Assert.Equal(2, GridRows().Count)
        Search("2024", "04")
        Assert.Equal(1, GridRows().Count)
        ' "250,000" matches the stored 250000, so commas in the amount filter are ignored; "3,000"
        ' on that date finds nothing.
        Search("2024", "03", "05", "250,000")
        Assert.Equal(1, GridRows().Count)
        Search("2024", "03", "05", "3,000")
        Assert.Equal(0, GridRows().Count)
        ' Bank 0001 holds two of the three deposits.
        Search(strGinko:="0001")
        Assert.Equal(2, GridRows().Count)
        ' the remembered search is shown again with what the table holds now
        AddPassBook("0001", "0001", "20250101", "", "5")
        ' Mnu_RePreview reruns the last search, bank 0001, against the table as it is now. The row
        ' added after that search also shows, giving 3.
        Handler(prForm, "Mnu_RePreview_Click")
        Assert.Equal(3, GridRows().Count)
    End Sub

    ''' <summary>
    ''' Fills every register input with valid values; RegisterChecksEachInput then breaks them one
    ''' at a time.
    ''' </summary>
    Private Sub FillInputs(ByVal strName As String)
        prForm.Txt_Disp01.Text = strName
        prForm.Cbo_Disp02.Text = "0001"
        prForm.Txt_Disp02.Text = "ゆうちょ銀行"
        prForm.Cbo_Disp03.Text = "0002"
        prForm.Cbo_Disp04.Text = "0005"
        prForm.Txt_Disp05.Text = "7654321"
        prForm.Txt_Disp06.TxtYYYY.Text = "2024"
        prForm.Txt_Disp06.TxtMM.Text = "08"
        prForm.Txt_Disp06.TxtDD.Text = "31"
        prForm.Txt_Disp07.TxtPoint.Text = "0.3"
        prForm.Cbo_Disp08.Text = "0002"
        prForm.Txt_Disp09.Text = "1,500,000"
        prForm.Txt_Disp11.Text = "メモ"
    End Sub

    <Fact>
    Public Sub RegisterAddsHolderPassbookAndRate()
        ' a deleted holder stays in the master but not in the holder list
        Sql("UPDATE T_MstShimei SET SAKUJYOFLG = '1' WHERE SHIMEIID = '0001'")
        ' Mnu_Touroku_Set switches Btn_Enter01 from searching to registering.
        Handler(prForm, "Mnu_Touroku_Set_Click")
        FillInputs("佐藤 一郎")
        ' The queued No answers the PMQ003 confirmation, so nothing is written. The second press
        ' has no queued answer and goes through, which is why PMQ003 is recorded twice.
        prLib.Answers.Enqueue(MsgBoxResult.No)
        Handler(prForm, "Btn_Enter01_Click")
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM T_DatPassBook"))

        Handler(prForm, "Btn_Enter01_Click")
        Assert.Equal({"PMQ003", "PMQ003"}, prLib.Shown)
        ' The new name gets code 0003, the next after 0002, even though holder 0001 is flagged
        ' deleted.
        Assert.Equal({"0003", "佐藤 一郎", "0"}, Sql("SELECT * FROM T_MstShimei WHERE SHIMEIID = '0003'")(0))
        ' Commas are stripped from 1,500,000. MANKIYMD comes from the deposit date and Cbo_Disp04
        ' 0005, shown as 6ヶ月定期: 20240831 plus six months has no 31st day, so it becomes 20250228.
        Assert.Equal({"0003", "0001", "0002", "0005", "7654321", "20240831", "0.3", "0002", "1500000", "メモ", "20250228", "0", 1L},
                     Sql("SELECT * FROM T_DatPassBook")(0))
        ' The rate row repeats bank, deposit date, account type, deposit code, rate, holder and
        ' account number from the same inputs.
        Assert.Equal({"0001", "20240831", "0002", "0005", "0.3", "0003", "7654321", "0", 1L}, Sql("SELECT * FROM T_DatKinri")(0))
        Assert.Equal({"佐藤 一郎|ゆうちょ銀行|定期|6ヶ月定期|7654321|20240831|0.3|複利|1,500,000|メモ|20250228"}, GridRows())

        ' a holder who is known is not added again
        Handler(prForm, "Mnu_Touroku_ReNew_Click")
        FillInputs("佐藤 一郎")
        ' With Cbo_Disp04 0002 the stored maturity is 20240907, seven days after 20240831.
        prForm.Cbo_Disp04.Text = "0002"
        Handler(prForm, "Btn_Enter01_Click")
        ' There are still three holders, because 佐藤 一郎 is matched by name and reused.
        Assert.Equal("3", Scalar("SELECT COUNT(*) FROM T_MstShimei"))
        Assert.Equal("20240907", Scalar("SELECT MANKIYMD FROM T_DatPassBook WHERE [INDEX] = 2"))
    End Sub

    <Fact>
    Public Sub RegisterChecksEachInput()
        Handler(prForm, "Mnu_Touroku_Set_Click")
        ' Each pair breaks one input and gives the expected message code and field label. The MM
        ' "02" case keeps DD at 31, an impossible date, and gets E006 rather than E005.
        Dim objChecks As New List(Of KeyValuePair(Of Action, String)) From {
            New KeyValuePair(Of Action, String)(Sub() prForm.Txt_Disp01.Text = "", "E005|名前"),
            New KeyValuePair(Of Action, String)(Sub() prForm.Txt_Disp02.Text = "みずほ銀行", "E005|銀行名"),
            New KeyValuePair(Of Action, String)(Sub() prForm.Cbo_Disp03.Text = "0009", "E005|口座種別"),
            New KeyValuePair(Of Action, String)(Sub() prForm.Cbo_Disp04.Text = "", "E005|預金年数"),
            New KeyValuePair(Of Action, String)(Sub() prForm.Txt_Disp05.Text = " ", "E005|口座番号"),
            New KeyValuePair(Of Action, String)(Sub() prForm.Txt_Disp06.TxtDD.Text = "", "E006|預金日"),
            New KeyValuePair(Of Action, String)(Sub() prForm.Txt_Disp06.TxtMM.Text = "02", "E006|預金日"),
            New KeyValuePair(Of Action, String)(Sub() prForm.Txt_Disp07.TxtPoint.Text = "", "E005|利率"),
            New KeyValuePair(Of Action, String)(Sub() prForm.Cbo_Disp08.Text = "0003", "E005|複利"),
            New KeyValuePair(Of Action, String)(Sub() prForm.Txt_Disp09.Text = "", "E005|預金額")}
        For Each objCheck In objChecks
            ' Refilling every pass means only the one input changed by the check is wrong.
            FillInputs("山田太郎")
            prForm.Cbo_Disp01.Text = ""
            objCheck.Key.Invoke()
            Handler(prForm, "Btn_Enter01_Click")
            Dim strCode As String() = objCheck.Value.Split("|"c)
            ' The status label stacks three lines: the SAKANA heading, the message for the code,
            ' and the field's label.
            Assert.Equal("SAKANA" & vbCrLf & prLib.Fnc_LM_Err(strCode(0)) & vbCrLf & strCode(1), prForm.Lbl_Disp10.Text)
        Next
        ' No failed check opens a dialog or writes a row.
        Assert.Empty(prLib.Shown)
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM T_DatPassBook"))
    End Sub

    <Fact>
    Public Sub UpdateSavesTheLoadedRow()
        AddPassBook("0001", "0001", "20230101", "20240101", "1000")
        AddPassBook("0002", "0002", "20240305", "29990305", "250000")
        Search()
        ' Selecting a row loads it into the inputs and puts its INDEX, 1, in Txt_Disp11.Tag; the
        ' update then saves only that row.
        prForm.DataGridView1.Rows(0).Selected = True
        Assert.Equal("山田太郎", prForm.Txt_Disp01.Text)
        Assert.Equal("1", prForm.Txt_Disp11.Tag)
        Handler(prForm, "Mnu_Touroku_Set_Click")
        prForm.Txt_Disp09.Text = "2,000"
        prForm.Txt_Disp07.TxtPoint.Text = "0.5"
        ' Only the amount and rate change. MANKIYMD stays 20240101, INDEX 2 is untouched, the
        ' first rate row gets 0.5, and no row is added.
        Handler(prForm, "Btn_Enter01_Click")
        Assert.Equal({"2000", "0.5", "20240101"}, Sql("SELECT YOKINGAKU, RIRITU, MANKIYMD FROM T_DatPassBook WHERE [INDEX] = 1")(0))
        Assert.Equal("250000", Scalar("SELECT YOKINGAKU FROM T_DatPassBook WHERE [INDEX] = 2"))
        Assert.Equal("0.5,0.2", Scalar("SELECT GROUP_CONCAT(RIRITU) FROM T_DatKinri ORDER BY [INDEX]"))
        Assert.Equal("2", Scalar("SELECT COUNT(*) FROM T_DatPassBook"))
    End Sub

    <Fact>
    Public Sub DeleteFlagsCheckedRows()
        AddPassBook("0001", "0001", "20230101", "20240101", "1000")
        AddPassBook("0002", "0002", "20240305", "29990305", "250000")
        Search()
        Handler(prForm, "Mnu_Sakujyo_Click")
        ' With nothing checked, the press stops at E012.
        Handler(prForm, "Btn_Enter01_Click")
        Assert.Equal(prLib.Fnc_LM_Err("E012"), prForm.Lbl_Disp10.Text)
        prForm.DataGridView1.Rows(0).Cells(0).Value = True
        ' Answering No to Q006 leaves every flag at 0. The next press, unanswered, flags row 1 in
        ' both tables, shows PMM009 and refreshes the grid to the one live row.
        prLib.Answers.Enqueue(MsgBoxResult.No)
        Handler(prForm, "Btn_Enter01_Click")
        Assert.Equal("0,0", Scalar("SELECT GROUP_CONCAT(SAKUJYOFLG) FROM T_DatPassBook ORDER BY [INDEX]"))
        Handler(prForm, "Btn_Enter01_Click")
        Assert.Equal({"Q006", "Q006"}, prLib.Shown)
        Assert.Equal(prLib.Fnc_LM_Err("PMM009"), prForm.Lbl_Disp10.Text)
        Assert.Equal("1,0", Scalar("SELECT GROUP_CONCAT(SAKUJYOFLG) FROM T_DatPassBook ORDER BY [INDEX]"))
        Assert.Equal("1,0", Scalar("SELECT GROUP_CONCAT(SAKUJYOFLG) FROM T_DatKinri ORDER BY [INDEX]"))
        Assert.Equal(1, GridRows().Count)
    End Sub

    <Fact>
    Public Sub CalendarButtonTakesTheChosenDate()
        ' The day is left blank, and the dialog opens on the first of the typed month, 20240201.
        prForm.Txt_Disp06.TxtYYYY.Text = "2024"
        prForm.Txt_Disp06.TxtMM.Text = "02"
        Dim strStart As String = Nothing
        Using New ModalHandler(Sub(f)
                                   Dim objDialog As Dialog2 = DirectCast(f, Dialog2)
                                   strStart = objDialog.MonthCalendar1.SelectionStart.ToString("yyyyMMdd")
                                   ' 2024 is a leap year, so Feb 29 exists; OK writes it back into
                                   ' the three date boxes.
                                   objDialog.MonthCalendar1.SetDate(New Date(2024, 2, 29))
                                   Handler(objDialog, "OK_Button_Click")
                               End Sub)
            Handler(prForm, "Btn_Enter02_Click")
        End Using
        Assert.Equal("20240201", strStart)
        Assert.Equal({"2024", "02", "29"}, {prForm.Txt_Disp06.TxtYYYY.Text, prForm.Txt_Disp06.TxtMM.Text, prForm.Txt_Disp06.TxtDD.Text})
        ' Cancel leaves the date boxes as they were, so DD stays 29.
        Using New ModalHandler(Sub(f) Handler(f, "Cancel_Button_Click"))
            Handler(prForm, "Btn_Enter02_Click")
        End Using
        Assert.Equal("29", prForm.Txt_Disp06.TxtDD.Text)
    End Sub

    <Fact>
    Public Sub QuestionMarkOpensNameSearch()
        Dim strListed As New List(Of String)
        Using New ModalHandler(Sub(f)
                                   Dim objSearch As Form04 = DirectCast(f, Form04)
                                   ' The handler records the listed names, makes the last row
                                   ' current and double-clicks it, which returns that row to
                                   ' Form03.
                                   strListed.AddRange(objSearch.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
                                   objSearch.DataGridView1.CurrentCell = objSearch.DataGridView1.Rows(strListed.Count - 1).Cells(0)
                                   Handler(objSearch, "DataGridView1_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
                               End Sub)
            ' "?" alone lists every holder, while "み？" with the full-width mark lists only banks
            ' beginning with み.
            prForm.Txt_Disp01.Text = "?"
            Handler(prForm, "Txt_Disp01_LostFocus")
            Assert.Equal({"山田太郎", "鈴木花子"}, strListed)
            Assert.Equal({"0002", "鈴木花子"}, {prForm.Cbo_Disp01.Text, prForm.Txt_Disp01.Text})
            strListed.Clear()
            prForm.Txt_Disp02.Text = "み？"
            Handler(prForm, "Txt_Disp02_LostFocus")
            Assert.Equal({"みずほ銀行"}, strListed)
            ' The choice fills the code combo. A second lookup in the same box opens the search
            ' again instead of keeping the first result.
            Assert.Equal("0002", prForm.Cbo_Disp02.Text)
            ' the same box searches again
            strListed.Clear()
            prForm.Txt_Disp02.Text = "ゆ？"
            Handler(prForm, "Txt_Disp02_LostFocus")
            Assert.Equal({"ゆうちょ銀行"}, strListed)
            Assert.Equal("0001", prForm.Cbo_Disp02.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GridDoubleClickSimulatesInterest()
        AddPassBook("0001", "0001", "20230101", "20240101", "1000000")
        Search()
        ' Selecting loads the row, then the rate box is overwritten with 2. The simulation uses
        ' the typed rate, not the stored 0.2: 2% of 1,000,000 is 20,000, and 1,016,000 keeps
        ' 16,000 of it.
        prForm.DataGridView1.Rows(0).Selected = True
        prForm.Txt_Disp07.TxtPoint.Text = "2"
        Dim strResult As String = Nothing
        Using New ModalHandler(Sub(f)
                                   strResult = DirectCast(f, Form08).Lbl_Disp05.Text
                                   f.Close()
                               End Sub)
            Handler(prForm, "DataGridView1_DoubleClick")
        End Using
        Assert.Equal("1,016,000", strResult)
    End Sub

    Private Function Simulate(ByVal intYokin As Integer, ByVal strFukuri As String) As Form08
        ' InputParam is positional: the deposit code given, rate 2, the compounding code and
        ' amount 1,000,000.
        Dim objForm As New Form08 With {.InputParam = {intYokin.ToString(), "2", strFukuri, "1000000"}}
        objForm.frLib_DB(prLib)
        objForm.Show()
        Return objForm
    End Function

    <Fact>
    Public Sub SimulationSimpleCompoundMonthsAndTax()
        ' 1,016,000 is 1,000,000 plus 80% of one year's 20,000 at 2%.
        Assert.Equal("1,016,000", Simulate(5, "0001").Lbl_Disp05.Text)
        ' With 0002 the figure matches two compounded years: 1,000,000 × 1.02² gives 40,400
        ' interest, and 80% of that is 32,320.
        Assert.Equal("1,032,320", Simulate(6, "0002").Lbl_Disp05.Text)
        Using objForm As Form08 = Simulate(4, "0001")
            ' 1,008,000 matches half a year, labelled 6ヶ月: 10,000 interest, of which 8,000 is
            ' kept; a graph image is also drawn.
            Assert.Equal("1,008,000", objForm.Lbl_Disp05.Text)
            Assert.Equal("6ヶ月", objForm.Lbl_GrafX02.Text)
            Assert.NotNull(objForm.PictureBox1.Image)
            ' With Txt_Disp04 at 0 the recalculation keeps the whole 10,000, so that box holds the
            ' deduction applied in the figures above.
            objForm.Txt_Disp04.TxtPoint.Text = "0"
            Handler(objForm, "Btn_Enter01_Click")
            Assert.Equal("1,010,000", objForm.Lbl_Disp05.Text)
        End Using
    End Sub

End Class
