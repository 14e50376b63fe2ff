Imports System.IO
Imports Cls

''' <summary>The shared library's public calls (jobs 20-28).</summary>
Public Class ClsTests
    Inherits TestBase

    ''' <summary>
    ''' Every test here shares this one instance. Its application name "PBMS" places the error log
    ''' in AppData, and the "PBMS-new" case further down logs under AppData &amp; "-new".
    ''' </summary>
    Private ReadOnly prLib As New Lib_DB With {.grStrApricationName = "PBMS"}

    <Fact>
    Public Sub LogIsWrittenToTheAppDataFolder()
        ' Logging with no exception still writes an entry: the S002 text and the note joined by a
        ' line break, as the assertion below requires.
        prLib.Sub_LF_LogOutPut(Nothing, "plain note")
        Try
            Throw New InvalidOperationException("boom")
        Catch ex As Exception
            ' With an exception, both its message and the SQL passed in reach the log, so the file
            ' holds "boom" and "SELECT 1".
            prLib.Sub_LF_LogOutPut(ex, "SELECT 1")
        End Try
        Dim strLog As String = File.ReadAllText(Path.Combine(AppData, "ERR_LOG.txt"))
        Assert.Contains(prLib.Fnc_LM_Err("S002") & vbCrLf & "plain note", strLog)
        Assert.Contains("boom", strLog)
        Assert.Contains("SELECT 1", strLog)

        ' an application whose folder is not there yet gets it made
        Dim strNewFolder As String = AppData & "-new"
        ' Removing the folder first makes the next log call create it. A folder left from an
        ' earlier run would let the test pass without that.
        If Directory.Exists(strNewFolder) Then Directory.Delete(strNewFolder, True)
        Try
            Throw New InvalidOperationException("first")
        Catch ex As Exception
            ' Call New … With runs the method on an instance that is never stored.
            Call New Lib_DB With {.grStrApricationName = "PBMS-new"}.Sub_LF_LogOutPut(ex, "SELECT 2")
        End Try
        Assert.Contains("SELECT 2", File.ReadAllText(Path.Combine(strNewFolder, "ERR_LOG.txt")))
    End Sub

    <Fact>
    Public Sub IniValueIsWrittenAndReadBack()
        Dim strIni As String = AppData & "\Pbms.ini"
        ' Each write returns True. The third write changes a key that already exists.
        Assert.True(prLib.Fnc_LF_WritePrivateProfileString("DB", "Password", "ON", strIni))
        Assert.True(prLib.Fnc_LF_WritePrivateProfileString("DB", "Popup", "OFF", strIni))
        Assert.True(prLib.Fnc_LF_WritePrivateProfileString("DB", "Password", "OFF", strIni))
        ' The rewrite replaces the value in place: the file ends with one Password line, still
        ' ahead of Popup.
        Assert.Equal("OFF", prLib.Fnc_LF_GetPrivateProfileString("DB", "Password", "", strIni))
        ' Section and key names are matched without regard to letter case.
        Assert.Equal("OFF", prLib.Fnc_LF_GetPrivateProfileString("db", "popup", "", strIni))
        ' A missing key or a missing section both give back the default passed in.
        Assert.Equal("dflt", prLib.Fnc_LF_GetPrivateProfileString("DB", "Missing", "dflt", strIni))
        Assert.Equal("dflt", prLib.Fnc_LF_GetPrivateProfileString("Other", "Password", "dflt", strIni))
        Assert.Equal({"[DB]", "Password=OFF", "Popup=OFF"}, File.ReadAllLines(Path.Combine(AppData, "Pbms.ini")))
    End Sub

    <Fact>
    Public Sub TextFileIsAppendedAndReadBack()
        ' Each call appends one line, and the Japanese line comes back unchanged.
        prLib.Sub_LF_TextBakup(AppData, "memo.txt", "一行目")
        prLib.Sub_LF_TextBakup(AppData, "memo.txt", "2")
        Assert.Equal({"一行目", "2"}, prLib.Fnc_LF_TextRead(AppData, "memo.txt"))
        ' A file that does not exist reads as Nothing, not as an empty array.
        Assert.Null(prLib.Fnc_LF_TextRead(AppData, "none.txt"))
    End Sub

    <Fact>
    Public Sub MessageCodesGiveTheirTexts()
        Dim strCodes As String() = {"E002", "E003", "E004", "E005", "E006", "E007", "E008", "E009", "E011", "E012", "E013", "E999",
                                    "M001", "M002", "M003", "M004", "Q001", "Q002", "Q004", "Q006",
                                    "A001", "A002", "A003", "A004", "A005", "A006", "S003"}
        ' Every listed code must map to a non-empty text, and no two codes may share one.
        Dim strTexts As List(Of String) = strCodes.Select(Function(c) prLib.Fnc_LM_Err(c)).ToList()
        Assert.DoesNotContain("", strTexts)
        Assert.Equal(strCodes.Length, strTexts.Distinct().Count())
        Assert.Equal("データが選択されませんでした。", prLib.Fnc_LM_Err("E012"))
        ' S002 spans two lines, which is why the log entry above is the S002 text, a line break
        ' and then the note.
        Assert.Equal(2, prLib.Fnc_LM_Err("S002").Split({vbCrLf}, StringSplitOptions.None).Length)
        ' Codes are case-sensitive, and an unknown code yields an empty string rather than an
        ' error.
        Assert.Equal("", prLib.Fnc_LM_Err("e012"))
        Assert.Equal("", prLib.Fnc_LM_Err("X999"))
    End Sub

    <Fact>
    Public Sub TextBoxFiltersKeysPerMode()
        ' The mode is set after construction and changed mid-test, so each key press is judged by
        ' the mode in force at that moment: "a" gives False in half-ASCII mode but True in numeric
        ' mode.
        Using objBox As New CmpTextBox(New System.ComponentModel.Container)
            objBox.InputCheckValue = Lib_Base.grKeyPress.KEY_PRESS_HALF_ASCII
            Assert.False(Press(objBox, "a"c))
            Assert.False(Press(objBox, "7"c))
            Assert.True(Press(objBox, "-"c))
            Assert.True(Press(objBox, "あ"c))
            objBox.InputCheckValue = Lib_Base.grKeyPress.KEY_PRESS_NUM
            Assert.False(Press(objBox, "7"c))
            Assert.True(Press(objBox, "a"c))
            ' Chr(8) is backspace. In numeric mode it gives False, like a digit.
            Assert.False(Press(objBox, Chr(8)))
            objBox.InputCheckValue = Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
            Assert.False(Press(objBox, "あ"c))
            Assert.False(Press(objBox, "a"c))
            Assert.True(Press(objBox, "/"c))
        End Using
    End Sub

    <Fact>
    Public Sub PointControlLimitsIntegerAndDecimalDigits()
        ' InputInteger = 1 and InputPoint = 3 allow one digit before the point and three after.
        ' Each case below sets the text first and then presses the next key.
        Using objPoint As New CtlPoint With {.InputInteger = 1, .InputPoint = 3}
            Assert.False(Press(objPoint.TxtPoint, "2"c))
            objPoint.TxtPoint.Text = "2"
            ' Text "2" already fills the one integer digit, so the digit "3" gives True, while "."
            ' gives False.
            Assert.True(Press(objPoint.TxtPoint, "3"c))
            Assert.False(Press(objPoint.TxtPoint, "."c))
            objPoint.TxtPoint.Text = "2.12"
            ' In "2.12" a second point gives True, while a third decimal "5" gives False.
            Assert.True(Press(objPoint.TxtPoint, "."c))
            Assert.False(Press(objPoint.TxtPoint, "5"c))
            objPoint.TxtPoint.Text = "2.125"
            ' At "2.125" all three decimals are used, so "5" gives True, and so does the letter
            ' "x".
            Assert.True(Press(objPoint.TxtPoint, "5"c))
            Assert.True(Press(objPoint.TxtPoint, "x"c))
        End Using
    End Sub

    <Fact>
    Public Sub DateControlTakesDigitsPadsAndEscapesZero()
        Using objYmd As New CtlYMD
            Assert.Equal("年", objYmd.Controls("YearLabel").Text)
            Assert.False(Press(objYmd.TxtYYYY, "2"c))
            Assert.True(Press(objYmd.TxtYYYY, "a"c))
            ' At two digits the month box gives True for another digit.
            objYmd.TxtMM.Text = "12"
            Assert.True(Press(objYmd.TxtMM, "1"c))
            objYmd.TxtYYYY.Text = "25"
            objYmd.TxtMM.Text = "3"
            ' Leaving each box zero-pads it to its width: "25" becomes "0025", "3" becomes "03",
            ' and an empty day becomes "00".
            LeaveBox(objYmd.TxtYYYY)
            LeaveBox(objYmd.TxtMM)
            LeaveBox(objYmd.TxtDD)
            Assert.Equal({"0025", "03", "00"}, {objYmd.TxtYYYY.Text, objYmd.TxtMM.Text, objYmd.TxtDD.Text})
            ' With InputEscapeAllZero set, an empty day stays empty when left instead of becoming
            ' "00".
            objYmd.InputEscapeAllZero = True
            objYmd.TxtDD.Text = ""
            LeaveBox(objYmd.TxtDD)
            Assert.Equal("", objYmd.TxtDD.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DateHelpers()
        ' Both the slashed and the eight-digit form give the same #MM/dd/yyyy# literal.
        Assert.Equal("#03/05/2024#", prLib.Fnc_LB_ConvYMD("2024/03/05"))
        Assert.Equal("#03/05/2024#", prLib.Fnc_LB_ConvYMD("20240305"))
        ' GetYMD returns the part asked for, keeping its leading zero.
        Assert.Equal("2024", prLib.Fnc_LB_GetYMD("20240305", Lib_Base.grDatePara.Year))
        Assert.Equal("03", prLib.Fnc_LB_GetYMD("20240305", Lib_Base.grDatePara.Month))
        Assert.Equal("05", prLib.Fnc_LB_GetYMD("2024/03/05", Lib_Base.grDatePara.Day))
        Assert.Equal("#13/45/2024#", prLib.Fnc_LB_GetYMD("20241345", Lib_Base.grDatePara.Day))
        ' 2024-05-01 is a Wednesday: the second Thursday is the 9th, the first Sunday and Monday the 5th and 6th.
        Assert.Equal(New Date(2024, 5, 9), prLib.Fnc_LB_GetWeekToDate(2024, 5, 2, 5))
        Assert.Equal(New Date(2024, 5, 5), prLib.Fnc_LB_GetWeekToDate(2024, 5, 1, 1))
        Assert.Equal(New Date(2024, 5, 6), prLib.Fnc_LB_GetWeekToDate(2024, 5, 1, 2))
        ' Weekday 8 matches no day, so the result is Date.MinValue. The two lines above show 1 as
        ' Sunday and 2 as Monday.
        Assert.Equal(Date.MinValue, prLib.Fnc_LB_GetWeekToDate(2024, 5, 1, 8))
    End Sub

    <Fact>
    Public Sub GetNumberFindsByCodeOrName()
        Dim objData As Lib_DB.grObjValue1() = {New Lib_DB.grObjValue1 With {.StrData01 = "0001", .StrData02 = "単利"},
                                               New Lib_DB.grObjValue1 With {.StrData01 = "0007", .StrData02 = "複利"}}
        ' The code "7" finds "0007" at index 1, so codes compare as numbers. "3" and the
        ' non-number "abc" find nothing and give -1.
        Assert.Equal(1, prLib.Fnc_LB_GetNumber(objData, "7"))
        ' A third argument of 1 searches StrData02 by name, and the whole name must match: "単"
        ' does not find "単利".
        Assert.Equal(1, prLib.Fnc_LB_GetNumber(objData, "複利", 1))
        Assert.Equal(-1, prLib.Fnc_LB_GetNumber(objData, "3"))
        Assert.Equal(-1, prLib.Fnc_LB_GetNumber(objData, "abc"))
        Assert.Equal(-1, prLib.Fnc_LB_GetNumber(objData, "単", 1))
    End Sub

    <Fact>
    Public Sub GridSelectionByCellSelectionOrCheck()
        ' The form is shown before rows are added. ClearSelection then drops whatever the grid
        ' selected by itself, so mode 0 starts with nothing selected.
        Using objForm As New Form, objGrid As New DataGridView With {.AllowUserToAddRows = False}
            objForm.Controls.Add(objGrid)
            objGrid.Columns.Add(New DataGridViewCheckBoxColumn)
            objGrid.Columns.Add("c1", "c1")
            objForm.Show()
            objGrid.Rows.Add(False, "a")
            objGrid.Rows.Add(True, "b")
            objGrid.Rows.Add(True, "c")
            objGrid.ClearSelection()
            ' Mode 0 returns the selected rows and gives {-1} when there are none. Mode 1 returns
            ' the rows whose column 0 check is True.
            Assert.Equal({-1}, prLib.Fnc_LB_DgvSelectIndex(objGrid, 0))
            Assert.Equal({1, 2}, prLib.Fnc_LB_DgvSelectIndex(objGrid, 1))
            objGrid.Rows(2).Cells(0).Selected = True
            Assert.Equal({2}, prLib.Fnc_LB_DgvSelectIndex(objGrid, 0))
            objGrid.Rows(1).Cells(0).Value = "x"
            ' A check cell holding "x" instead of a Boolean makes mode 1 return Nothing.
            Assert.Null(prLib.Fnc_LB_DgvSelectIndex(objGrid, 1))
        End Using
    End Sub

    ''' <summary>Without a window manager (Xvfb) no window becomes active, so only the restore is seen.</summary>
    <Fact>
    Public Sub WakeupWindowRestoresAMinimizedWindow()
        Using objForm As New Form
            objForm.Show()
            objForm.WindowState = FormWindowState.Minimized
            ' The form is shown first so that it has a handle to pass, and it is minimized before
            ' the call so there is something to restore.
            Lib_Base.Sub_LB_WakeupWindow(objForm.Handle)
            Assert.Equal(FormWindowState.Normal, objForm.WindowState)
        End Using
    End Sub

End Class
