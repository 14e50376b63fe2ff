' Shared helpers for Windows Forms screens: keystroke filters for text and combo boxes, string and
' date conversions, readers for ListView and DataGridView selections, file, process and window
' utilities, and a lookup from colour codes to named colours. Most methods catch their own
' exceptions, pass them to Sub_LF_LogOutPut and return a default, so callers get fallback values
' such as 0, False, "" or Nothing instead of an exception. The KeyPress helpers are meant to be
' called from a control's KeyPress event and work only by setting e.Handled. Fnc_LB_GetYMD builds
' on Fnc_LB_ConvYMD, and Sub_LB_Txt_KeyPress builds on Fnc_LB_IsHalf.
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.IO


Partial Public Class Lib_Base
    Inherits Lib_File

    ''' <summary>
    ''' Format patterns used by Fnc_LB_GetYMD to zero-pad its result: four digits for the year and
    ''' two for the month and day, so a month of 3 comes back as "03".
    ''' </summary>
    Public Const grcStrYYYY As String = "0000"
    Public Const grcStrMM As String = "00"
    Public Const grcStrDD As String = "00"
    ''' <summary>
    ''' Win32 ShowWindow command that restores a minimized window to its previous size and position.
    ''' </summary>
    Private Const SW_RESTORE As Int32 = 9
    ''' <summary>
    ''' Selects which part of a date Fnc_LB_GetYMD returns. Any other value reaches that method's
    ''' Case Else and yields an empty string.
    ''' </summary>
    Public Enum grDatePara
        Year = 1
        Month = 2
        Day = 3
    End Enum
    ''' <summary>
    ''' Modes of Sub_LB_Txt_KeyPress, chosen by CmpTextBox.InputCheckValue.
    ''' </summary>
    Public Enum grKeyPress
        KEY_PRESS_HALF_ASCII = 0        '半角英数字のみ
        KEY_PRESS_NUM = 1               '数値のみ
        ''' <summary>
        ''' Sub_LB_Txt_KeyPress has no case of its own for 5, so this value falls into its Case
        ''' Else. The literal modes 2, 3 and 4 there have no names in this enum.
        ''' </summary>
        KEY_PRESS_ALL_STR = 5           '全角可、半角記号不可
    End Enum
    ''' <summary>指定されたウィンドウをアクティブにする</summary>
    ''' <param name="hWnd">目的のプロセスのメインウィンドウハンドル</param>
    Public Shared Sub Sub_LB_WakeupWindow(ByVal hWnd As IntPtr)

        ' 最小化されている場合は元に戻す
        If IsIconic(hWnd) Then
            ' The window is restored before it is brought forward. ShowWindowAsync posts the
            ' request without waiting for the target window's thread, so a hung target does not
            ' block this call.
            ShowWindowAsync(hWnd, SW_RESTORE)
        End If

        ' アクティブにする
        SetForegroundWindow(hWnd)

    End Sub
    Public Sub Dispose()
    End Sub
    ''' <summary>
    ''' Returns the length in bytes under code page 932 and adds 2 for each line feed, so every LF
    ''' counts as three bytes in total. A null string makes GetByteCount throw; the exception is
    ''' logged and 0 is returned.
    ''' </summary>
    Public Function Fnc_LB_LenB(ByVal pStrValue As String) As Integer
        '***************************
        '*バイト変換
        '***************************
        Dim PintRet As Integer
        Try
            ' Worked example: "ab" & vbLf & "cd" is 5 single-byte characters, and Split gives two
            ' pieces, so UBound is 1. The result is 5 + 1 * 2 = 7.
            PintRet = System.Text.Encoding.GetEncoding(932).GetByteCount(pStrValue) + (UBound(Split(pStrValue, vbLf)) * 2)
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try
        Return PintRet
    End Function
    ''' <summary>
    ''' True for Nothing, DBNull, and any value whose text is empty or only whitespace. The argument
    ''' is passed ByRef but is never changed. If an exception is caught, the function returns the
    ''' Boolean default False.
    ''' </summary>
    Public Function Fnc_LB_IsNull(ByRef pObjValue As Object) As Boolean
        '***************************
        '*パラメータチェック
        '***************************
        'Null =空 : vbnullstring
        'Null =Null : vbnull
        Try
            ' Nothing and DBNull are tested first so that the ToString call further down always
            ' has an object to work on.
            If pObjValue Is Nothing Then
                Return True
            End If
            If IsDBNull(pObjValue) = True Then
                Return True
            End If
            If pObjValue Is String.Empty Then
                Return True
            End If
            If pObjValue.ToString.Trim = "" Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try

    End Function
    ''' <summary>
    ''' Returns True only when the text of the argument equals the name of a numeric-keypad key,
    ''' "NumPad0" to "NumPad9". Ordinary digit characters and the top-row key names do not match.
    ''' </summary>
    Public Function Fnc_LB_IsNumeric(ByVal pObjText As Object) As Boolean
        '***************************
        '*   数値チェック
        '***************************
        Dim PstrKey As String
        Try
            PstrKey = pObjText.ToString
            ' The Keys enum names are compared as strings, so a Keys value must be passed itself,
            ' not its character or key code.
            Select Case PstrKey
                Case Keys.NumPad0.ToString, Keys.NumPad1.ToString, Keys.NumPad2.ToString, Keys.NumPad3.ToString, Keys.NumPad4.ToString
                    Return True
                Case Keys.NumPad5.ToString, Keys.NumPad6.ToString, Keys.NumPad7.ToString, Keys.NumPad8.ToString, Keys.NumPad9.ToString
                    Return True
            End Select
            Return False
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' True when the value has a fractional part. Int rounds down, so negative values also work:
    ''' -2.5 minus Int(-2.5) = -3 gives 0.5, which is not 0.
    ''' </summary>
    Public Function Fnc_LB_IsDecimal(ByVal pDblValue As Double) As Boolean
        '***************************
        '*少数チェック
        '***************************
        Dim PblnRetVal As Boolean = False
        Try
            If pDblValue - Int(pDblValue) <> 0 Then
                PblnRetVal = True
            End If
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try
        Return PblnRetVal
    End Function
    ''' <summary>
    ''' Removes tab and carriage-return characters but keeps line feeds, so CrLf pairs become bare
    ''' LF. If the argument is Nothing, ToString throws, the exception is logged and "" is returned.
    ''' </summary>
    Public Function Fnc_LB_DelChrCode(ByVal pObjValue As Object) As String
        '***************************
        '*制御記号削除
        '***************************
        Dim StrValue As String = ""
        Try
            ' vbLf is deliberately left in place; only the CR half of a line break is dropped.
            StrValue = Replace(pObjValue.ToString, vbTab, "")  'タブ記号   
            StrValue = Replace(StrValue, vbCr, "")        'キャリッジリターン(Chr(13))

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try
        Return StrValue

    End Function
    ''' <summary>
    ''' Returns the year, month or day of a date given as text. The text is first reshaped by
    ''' Fnc_LB_ConvYMD. pDteValue.ToString runs outside the Try, so a Nothing argument throws to the
    ''' caller.
    ''' </summary>
    Public Function Fnc_LB_GetYMD(ByVal pDteValue As Object, ByVal pEnmValue As grDatePara) As String
        '***************************
        '*年、月、日取得
        '***************************
        Dim PStrValue As String
        '引数チェック
        PStrValue = Fnc_LB_ConvYMD(pDteValue.ToString)
        ' When the reshaped text is not a valid date, the reshaped string, with its # signs, is
        ' returned rather than the original input.
        If IsDate(PStrValue) = False Then
            Return PStrValue
        End If
        Try
            Dim PdteDate As Date = CDate(PStrValue)
            Select Case pEnmValue
                Case grDatePara.Year
                    ' The Format patterns pad the part to a fixed width, four digits for the year
                    ' and two for the month or day.
                    PStrValue = Format(PdteDate.Year, grcStrYYYY)
                Case grDatePara.Month
                    PStrValue = Format(PdteDate.Month, grcStrMM)
                Case grDatePara.Day
                    PStrValue = Format(PdteDate.Day, grcStrDD)
                Case Else
                    PStrValue = String.Empty
            End Select
        Catch ex As Exception
            PStrValue = ""
            Call Sub_LF_LogOutPut(ex, "")
        End Try
        Return PStrValue
    End Function
    ''' <summary>
    ''' Removes every "/" and then rebuilds the text in month/day/year order between # signs. It
    ''' does not check that the input has eight characters; Mid and Left simply return shorter
    ''' pieces when it does not.
    ''' </summary>
    Public Function Fnc_LB_ConvYMD(ByVal pStrValue As String) As String
        '***************************
        '*yyyymmdd→#mm/dd/yyyy#
        '***************************
        Dim PStrRet As String = ""
        Dim PStrSrc As String
        Try
            PStrSrc = Replace(pStrValue, "/", "")
            ' Worked example: "abcdefgh" gives "#ef/gh/abcd#". Characters 5–6 become the first
            ' part, 7–8 the second, and 1–4 the last.
            PStrRet = "#" & Mid(PStrSrc, 5, 2) & "/" & Mid(PStrSrc, 7, 2) & "/" & Left(PStrSrc, 4) & "#"

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try
        Return PStrRet
    End Function
    ''' <summary>
    ''' KeyPress filter for a text box that takes digits only, up to pIntValue bytes under the
    ''' default encoding. It returns 0 normally and 1 if an exception was logged. The text before
    ''' the key is stored in Tag so that callers can compare or restore it.
    ''' </summary>
    Public Function Fnc_LB_NumInputPress(ByRef pObjText As TextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs, ByVal pIntValue As Integer) As Integer
        '***************************
        '*数値入力イベント[KeyPress]
        '***************************
        Try
            Fnc_LB_NumInputPress = 0
            ' Tag is overwritten on every key press, so it always holds the text as it was just
            ' before the latest key.
            pObjText.Tag = pObjText.Text
            '入力文字数チェック
            If pObjText.SelectionLength = pIntValue Then
                ' When the selection covers exactly pIntValue characters, the box is cleared
                ' first. A digit is then typed into the empty box, and any other key, including
                ' Backspace, is swallowed.
                pObjText.Text = String.Empty
                If IsNumeric(e.KeyChar) = False Then
                    e.Handled = True
                End If
                Exit Function
            End If
            ' Enter and Backspace always pass, and no length check is made for them.
            If e.KeyChar = Chr(13) Or e.KeyChar = Chr(8) Then
                Exit Function
            End If
            '数値文字→Trueはpassで入力可能
            If IsNumeric(e.KeyChar.ToString) Then
                '選択文字がない場合
                If pObjText.SelectedText = "" Then
                    ' The length check runs only when nothing is selected; typing over a partial
                    ' selection is never limited here. Example with pIntValue = 3: "12" plus "3"
                    ' is 3 bytes and passes, while "123" plus "4" is 4 bytes and is blocked.
                    If System.Text.Encoding.Default.GetByteCount(pObjText.Text & e.KeyChar.ToString) > pIntValue Then
                        '入力不可
                        e.Handled = True
                    End If
                End If
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            Fnc_LB_NumInputPress = 1
            Call Sub_LF_LogOutPut(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' KeyPress filter for a decimal number with at most pIntInt digits before the point and
    ''' pIntPos after it. The return value and the Tag handling are the same as in
    ''' Fnc_LB_NumInputPress. Only digits and "." are accepted.
    ''' </summary>
    Public Function Fnc_LB_PointInputPress(ByRef pObjText As TextBox, ByRef e As System.Windows.Forms.KeyPressEventArgs, ByVal pIntInt As Integer, ByVal pIntPos As Integer) As Integer
        '***************************
        '*数値入力イベント[KeyPress]
        '***************************
        Try
            Fnc_LB_PointInputPress = 0
            pObjText.Tag = pObjText.Text

            ' The full width of a value is pIntInt + pIntPos + 1, counting the point. If a
            ' selection that size is typed over, the box is cleared first, and only a digit or "."
            ' is let through.
            If pObjText.SelectionLength = pIntInt + pIntPos + 1 Then
                pObjText.Text = String.Empty

                If IsNumeric(e.KeyChar) = False And Not ".".Equals(CType(e.KeyChar, String)) Then
                    e.Handled = True
                End If
                Exit Function
            End If
            If Chr(13).Equals(e.KeyChar) Or Chr(8).Equals(e.KeyChar) Then
                Exit Function
            End If
            '数値文字→Trueはpassで入力可能
            If IsNumeric(e.KeyChar.ToString) Or ".".Equals(CType(e.KeyChar, String)) Then
                '選択文字がない場合
                If pObjText.SelectedText = "" Then
                    ' Before a point exists, the text plus the key, with any "." removed, may not
                    ' exceed pIntInt. Typing "." never adds to that count, so with pIntInt = 3,
                    ' "123" still accepts ".". After a point exists, Substring(InStr(...)) takes
                    ' the characters after it, because InStr is 1-based and Substring is 0-based.
                    ' With pIntPos = 2, "123.45" plus "6" gives "456", which is 3 and is blocked.
                    ' All checks use the whole text, not the caret position.
                    If (System.Text.Encoding.Default.GetByteCount((pObjText.Text & e.KeyChar.ToString).Replace(".", "").Trim) > pIntInt) And (InStr(pObjText.Text, ".") = 0) Then
                        '入力不可
                        e.Handled = True
                    ElseIf (InStr(pObjText.Text, ".") > 0) And (".".Equals(CType(e.KeyChar, String))) Then
                        ' A second point is always rejected once the text contains one.
                        e.Handled = True
                    ElseIf (InStr(pObjText.Text, ".") > 0) And (System.Text.Encoding.Default.GetByteCount((pObjText.Text.Substring(InStr(pObjText.Text, ".")) & e.KeyChar.ToString)) > pIntPos) Then
                        '入力不可
                        e.Handled = True
                    End If
                End If
            Else
                e.Handled = True
            End If
        Catch ex As Exception
            Fnc_LB_PointInputPress = 1
            Call Sub_LF_LogOutPut(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Returns 1 and shows message E005 when the box's integer value is larger than pIntLimit;
    ''' otherwise it returns 0. A limit of 0 or less turns the check off. Text that CInt cannot
    ''' convert is logged and leaves the result at 0.
    ''' </summary>
    Public Function Fnc_LB_NumLimit(ByRef pObjText As TextBox, ByVal pIntLimit As Integer) As Integer
        '***************************
        '*数値リミットイベント
        '***************************
        Fnc_LB_NumLimit = 0
        Try
            If pIntLimit > 0 Then
                ' The comparison is strict, so a value equal to the limit is accepted.
                If pIntLimit < CInt(pObjText.Text) Then
                    Call Sub_LM_Message("E005", "", "")
                    Fnc_LB_NumLimit = 1
                End If
            End If
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try

    End Function
    ''' <summary>
    ''' With pIntFlg = 0 the path is tested as a directory; with any other flag it is tested as a
    ''' file. False is returned when the path does not exist or an exception is logged.
    ''' </summary>
    Public Function Fnc_LB_IsDir(ByVal pStrPassName As String, Optional ByVal pIntFlg As Integer = 0) As Boolean
        '***************************
        '*ディレクリ生存チェック
        '***************************
        Fnc_LB_IsDir = False
        Try
            Select Case pIntFlg
                Case 0

                    If Directory.Exists(pStrPassName) Then
                        Return True
                    End If
                Case Else
                    If File.Exists(pStrPassName) Then
                        Return True
                    End If
            End Select

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try

    End Function
    ''' <summary>
    ''' Maps a three-character code from "001" to "141" to a named Color. The codes follow the
    ''' alphabetical order of the names. The match is exact, so "1" or " 001" does not match "001".
    ''' </summary>
    Public Function Fnc_LB_SetColor(ByVal pStrColorNo As String) As Color
        '***************************
        '色設定 関数
        '***************************
        Try
            Select Case pStrColorNo
                ' Comparison is by string, so callers must zero-pad the code to three digits.
                Case "001"
                    Return Color.AliceBlue
                Case "002"
                    Return Color.AntiqueWhite
                Case "003"
                    Return Color.Aqua
                Case "004"
                    Return Color.Aquamarine
                Case "005"
                    Return Color.Azure
                Case "006"
                    Return Color.Beige
                Case "007"
                    Return Color.Bisque
                Case "008"
                    Return Color.Black
                Case "009"
                    Return Color.BlanchedAlmond
                Case "010"
                    Return Color.Blue
                Case "011"
                    Return Color.BlueViolet
                Case "012"
                    Return Color.Brown
                Case "013"
                    Return Color.BurlyWood

                Case "014"
                    Return Color.CadetBlue
                Case "015"
                    Return Color.Chartreuse
                Case "016"
                    Return Color.Chocolate
                Case "017"
                    Return Color.Coral
                Case "018"
                    Return Color.CornflowerBlue
                Case "019"
                    Return Color.Cornsilk
                Case "020"
                    Return Color.Crimson
                Case "021"
                    Return Color.Cyan
                Case "022"
                    Return Color.DarkBlue
                Case "023"
                    Return Color.DarkCyan
                Case "024"
                    Return Color.DarkGoldenrod
                Case "025"
                    Return Color.DarkGray
                Case "026"
                    Return Color.DarkGreen
                Case "027"
                    Return Color.DarkKhaki
                Case "028"
                    Return Color.DarkMagenta
                Case "029"
                    Return Color.DarkOliveGreen
                Case "030"
                    Return Color.DarkOrange
                Case "031"
                    Return Color.DarkOrchid
                Case "032"
                    Return Color.DarkRed
                Case "033"
                    Return Color.DarkSalmon
                Case "034"
                    Return Color.DarkSeaGreen
                Case "035"
                    Return Color.DarkSlateBlue
                Case "036"
                    Return Color.DarkSlateGray
                Case "037"
                    Return Color.DarkTurquoise
                Case "038"
                    Return Color.DarkViolet
                Case "039"
                    Return Color.DeepPink
                Case "040"
                    Return Color.DeepSkyBlue
                Case "041"
                    Return Color.DimGray
                Case "042"
                    Return Color.DodgerBlue
                Case "043"
                    Return Color.Firebrick
                Case "044"
                    Return Color.FloralWhite
                Case "045"
                    Return Color.ForestGreen
                Case "046"
                    Return Color.Fuchsia
                Case "047"
                    Return Color.Gainsboro
                Case "048"
                    Return Color.GhostWhite
                Case "049"
                    Return Color.Gold
                Case "050"
                    Return Color.Goldenrod
                Case "051"
                    Return Color.Gray
                Case "052"
                    Return Color.Green
                Case "053"
                    Return Color.GreenYellow
                Case "054"
                    Return Color.Honeydew
                Case "055"
                    Return Color.HotPink
                Case "056"
                    Return Color.IndianRed
                Case "057"
                    Return Color.Indigo
                Case "058"
                    Return Color.Ivory
                Case "059"
                    Return Color.Khaki
                Case "060"
                    Return Color.Lavender
                Case "061"
                    Return Color.LavenderBlush
                Case "062"
                    Return Color.LawnGreen
                Case "063"
                    Return Color.LemonChiffon
                Case "064"
                    Return Color.LightBlue
                Case "065"
                    Return Color.LightCoral
                Case "066"
                    Return Color.LightCyan
                Case "067"
                    Return Color.LightGoldenrodYellow
                Case "068"
                    Return Color.LightGray
                Case "069"
                    Return Color.LightGreen
                Case "070"
                    Return Color.LightPink
                Case "071"
                    Return Color.LightSalmon
                Case "072"
                    Return Color.LightSeaGreen
                Case "073"
                    Return Color.LightSkyBlue
                Case "074"
                    Return Color.LightSlateGray
                Case "075"
                    Return Color.LightSteelBlue
                Case "076"
                    Return Color.LightYellow
                Case "077"
                    Return Color.Lime
                Case "078"
                    Return Color.LimeGreen
                Case "079"
                    Return Color.Linen
                Case "080"
                    Return Color.Magenta
                Case "081"
                    Return Color.Maroon
                Case "082"
                    Return Color.MediumAquamarine
                Case "083"
                    Return Color.MediumBlue
                Case "084"
                    Return Color.MediumOrchid
                Case "085"
                    Return Color.MediumPurple
                Case "086"
                    Return Color.MediumSeaGreen
                Case "087"
                    Return Color.MediumSlateBlue
                Case "088"
                    Return Color.MediumSpringGreen
                Case "089"
                    Return Color.MediumTurquoise
                Case "090"
                    Return Color.MediumVioletRed
                Case "091"
                    Return Color.MidnightBlue
                Case "092"
                    Return Color.MintCream
                Case "093"
                    Return Color.MistyRose
                Case "094"
                    Return Color.Moccasin
                Case "095"
                    Return Color.NavajoWhite
                Case "096"
                    Return Color.Navy
                Case "097"
                    Return Color.OldLace
                Case "098"
                    Return Color.Olive
                Case "099"
                    Return Color.OliveDrab
                Case "100"
                    Return Color.Orange
                Case "101"
                    Return Color.OrangeRed
                Case "102"
                    Return Color.Orchid
                Case "103"
                    Return Color.PaleGoldenrod
                Case "104"
                    Return Color.PaleGreen
                Case "105"
                    Return Color.PaleTurquoise
                Case "106"
                    Return Color.PaleVioletRed
                Case "107"
                    Return Color.PapayaWhip
                Case "108"
                    Return Color.PeachPuff
                Case "109"
                    Return Color.Peru
                Case "110"
                    Return Color.Pink
                Case "111"
                    Return Color.Plum
                Case "112"
                    Return Color.PowderBlue
                Case "113"
                    Return Color.Purple
                Case "114"
                    Return Color.Red
                Case "115"
                    Return Color.RosyBrown
                Case "116"
                    Return Color.RoyalBlue
                Case "117"
                    Return Color.SaddleBrown
                Case "118"
                    Return Color.Salmon
                Case "119"
                    Return Color.SandyBrown
                Case "120"
                    Return Color.SeaGreen
                Case "121"
                    Return Color.SeaShell
                Case "122"
                    Return Color.Sienna
                Case "123"
                    Return Color.Silver
                Case "124"
                    Return Color.SkyBlue
                Case "125"
                    Return Color.SlateBlue
                Case "126"
                    Return Color.SlateGray
                Case "127"
                    Return Color.Snow
                Case "128"
                    Return Color.SpringGreen
                Case "129"
                    Return Color.SteelBlue
                Case "130"
                    Return Color.Tan
                Case "131"
                    Return Color.Teal
                Case "132"
                    Return Color.Thistle
                Case "133"
                    Return Color.Tomato
                Case "134"
                    ' Code "134" returns a fully transparent colour, not a visible one.
                    Return Color.Transparent
                Case "135"
                    Return Color.Turquoise
                Case "136"
                    Return Color.Violet
                Case "137"
                    Return Color.Wheat
                Case "138"
                    ' "138" and any unknown code both return White, so the returned colour cannot
                    ' tell them apart.
                    Return Color.White
                Case "139"
                    Return Color.WhiteSmoke
                Case "140"
                    Return Color.Yellow
                Case "141"
                    Return Color.YellowGreen
                Case Else
                    Return Color.White
            End Select

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Returns the date for occurrence pIntWeekDay (1 = first) of the weekday picked by pIntWeekNum
    ''' (1 = Sunday … 7 = Saturday). If the first day of the month falls on a Wednesday, pIntWeekNum
    ''' = 5 and pIntWeekDay = 2 give 7 + (4 - 3) = 8 days later, the 9th. When the target weekday
    ''' comes before the weekday of the 1st, its first occurrence is in the following week.
    ''' </summary>
    Public Function Fnc_LB_GetWeekToDate(ByVal pIntYear As Integer, _
                                         ByVal pIntMonth As Integer, _
                                         ByVal pIntWeekDay As Integer, _
                                         ByVal pIntWeekNum As Integer) _
    As Date

        '*************************************
        '* 機能　：　年月に対する、年月・第n・n曜日の日付を求める
        '*************************************

        Dim wAddValue As Integer
        Dim wDate As DateTime
        Dim wChkWeekDay As Integer

        Try
            wChkWeekDay = pIntWeekDay
            ' The date is built as the 1st of the given month by parsing the text "year/month/01".
            ' An invalid year or month makes the parse throw, and the exception is logged.
            wDate = DateTime.Parse(DateValue(pIntYear & "/" & pIntMonth & "/01").ToString)

            ' pIntWeekNum - 1 is the target weekday in DayOfWeek numbering, where Sunday is 0.
            ' wAddValue is then the number of days from the 1st to that weekday within the same
            ' week, and it can be negative.
            Select Case pIntWeekNum
                Case 1
                    wAddValue = 0 - CInt(wDate.DayOfWeek)
                Case 2
                    wAddValue = 1 - CInt(wDate.DayOfWeek)
                Case 3
                    wAddValue = 2 - CInt(wDate.DayOfWeek)
                Case 4
                    wAddValue = 3 - CInt(wDate.DayOfWeek)
                Case 5
                    wAddValue = 4 - CInt(wDate.DayOfWeek)
                Case 6
                    wAddValue = 5 - CInt(wDate.DayOfWeek)
                Case 7
                    wAddValue = 6 - CInt(wDate.DayOfWeek)
                Case Else
                    ' A weekday number outside 1–7 leaves the function without setting a result,
                    ' so the caller receives the default Date value.
                    Exit Function
            End Select

            ' A weekday earlier than the 1st's is first met in the following week.
            If wAddValue < 0 Then
                ' Worked example: the 1st is a Wednesday (3) and the target is Monday (pIntWeekNum
                ' = 2) with pIntWeekDay = 1. Then wAddValue = 1 - 3 = -2, wChkWeekDay becomes 2,
                ' and (2 - 1) * 7 - 2 = 5, giving the 6th, which is the first Monday.
                wChkWeekDay = wChkWeekDay + 1
            End If

            wAddValue = (wChkWeekDay - 1) * 7 + wAddValue

            ' An occurrence beyond the end of the month is not rejected; AddDays simply carries
            ' the date into the following month.
            Fnc_LB_GetWeekToDate = wDate.AddDays(wAddValue)

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")

            Exit Function
        End Try

    End Function
    ''' <summary>
    ''' Deletes pStrPath only when Dir finds at least one entry that matches it with the given
    ''' attributes. The same string goes to both Dir and Kill, so wildcard patterns are handled by
    ''' both. Errors such as a locked file are logged and swallowed.
    ''' </summary>
    Public Sub Sub_LB_FileKill(ByVal pStrPath As String, ByVal pIntFileAttribute As FileAttribute)
        '***************************
        '*Dir文を使ってKillする
        '***************************
        Try
            ' Dir returns "" when nothing matches, so a path that does not exist never reaches
            ' Kill.
            If Dir(pStrPath, pIntFileAttribute).CompareTo("") <> 0 Then
                Kill(pStrPath)
            End If
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub
    ''' <summary>
    ''' Asks every process with the given name to close through its main window, then waits up to 10
    ''' seconds for each one. Returns True when no such process is running or when at least one of
    ''' them exited. If an exception is logged, it returns False.
    ''' </summary>
    Public Function Fnc_LB_ProcessKill(ByVal pStrProcessName As String) As Boolean
        '***************************
        '*メモリー解放
        '***************************
        Try
            Fnc_LB_ProcessKill = False
            Dim ObjPs As Process() = System.Diagnostics.Process.GetProcessesByName(pStrProcessName)

            ' No running process counts as success, so the caller can treat True as "nothing left
            ' to close".
            If ObjPs.Length = 0 Then
                Return True
            Else
                For Each ps As Process In ObjPs
                    ' CloseMainWindow sends a close request rather than terminating the process. A
                    ' process that has no main window, or that ignores the request, keeps running
                    ' and counts as not exited.
                    ps.CloseMainWindow()
                    ps.WaitForExit(10000)
                    ' Any single exit sets the result to True, even if other processes with the
                    ' same name remain.
                    If ps.HasExited Then
                        Fnc_LB_ProcessKill = True
                    End If
                    ps.Dispose()
                Next
            End If
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Returns the index of the first selected item. If nothing is selected, or an exception is
    ''' logged, the result is the Integer default 0, the same value as when the first item is
    ''' selected.
    ''' </summary>
    Public Function Fnc_LB_GetListVewIndex(ByVal pObjList As ListView) As Integer
        '***************************
        '*ListViewIndex
        '***************************
        Try
            For Index As Integer = 0 To pObjList.Items.Count - 1
                If pObjList.Items(Index).Selected = True Then
                    Fnc_LB_GetListVewIndex = Index
                    Exit For
                End If
            Next
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try


    End Function
    ''' <summary>
    ''' Makes a label show its text as a shaped window: the label's Region is clipped to the outline
    ''' of the letters and filled with the fore colour. Only the glyph shapes are drawn, and
    ''' whatever lies behind the label shows through between them.
    ''' </summary>
    Public Sub Sub_LB_LblTransmission(ByRef pObjSender As Label, ByVal pStrMes As String)
        '***************************
        '*Label
        '***************************
        Dim grafpath As New System.Drawing.Drawing2D.GraphicsPath
        Try
            With pObjSender
                .Text = pStrMes
                ' AutoSize is switched on only to measure the text. It is then switched off so
                ' that the measured size stays fixed once Text is cleared.
                .AutoSize = True
                Dim iWidth As Integer = .Width
                Dim iHeight As Integer = .Height
                .AutoSize = False
                .Size = New Size(iWidth, iHeight)
                ' The outline is added at the font size scaled by 1.38, starting at the top-left
                ' corner of the label.
                grafpath.AddString(pStrMes, .Font.FontFamily, .Font.Style, _
                                        .Font.Size * 1.38F, New Point(0, 0), StringFormat.GenericTypographic)
                .Region = New Region(grafpath)
                ' With the Region cut to the glyph outlines, painting the background in the fore
                ' colour fills the letters. Clearing Text stops the normal text drawing from
                ' overlapping them.
                .BackColor = .ForeColor
                .Text = Nothing
            End With
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        Finally
            ' The Region keeps its own copy of the outline, so the path can go.
            grafpath.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Shows the message looked up for pStrErrNo in the label as three lines: the word SAKANA, the
    ''' message, and pStrValue. It makes the label visible and writes the same text to the log.
    ''' </summary>
    Public Sub Sub_LB_MsgSakana(ByVal pStrErrNo As String, _
                                    ByRef pObjControal As Label, _
                                    Optional ByVal pStrValue As String = "")
        '***************************
        '*SAKANA群
        '***************************
        Try
            Dim PstrMesCode As String = Fnc_LM_Err(pStrErrNo)

            pObjControal.Text = "SAKANA" & vbCrLf & PstrMesCode & vbCrLf & pStrValue
            pObjControal.Visible = True
            ' Nothing is passed as the exception, so the logger receives only the label text.
            Call Sub_LF_LogOutPut(Nothing, pObjControal.Text)

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Returns the indexes of the chosen rows. With pIntSelectFlg = 0, a row counts when its
    ''' column-0 cell is selected; with any other flag, a row counts when CBool of its column-0 cell
    ''' value is True. If no row is chosen, the array holds the single value -1.
    ''' </summary>
    Public Function Fnc_LB_DgvSelectIndex(ByVal pObjDataGridView As DataGridView, Optional ByVal pIntSelectFlg As Integer = 0) As Integer()
        '***************************
        '*Fnc_DgvSelectIndex
        '***************************
        Dim PintRowNo As Integer
        Dim PintSubNo As Integer
        Dim PintSelect() As Integer = Nothing
        Try
            ' The array starts with one slot set to -1. The first matching row overwrites that
            ' slot, so -1 survives only when nothing matches. Example: rows 1 and 3 chosen give
            ' {1, 3}.
            ReDim Preserve PintSelect(PintSubNo)

            PintSelect(PintSubNo) = -1
            Select Case pIntSelectFlg
                Case 0
                    For PintRowNo = 0 To pObjDataGridView.RowCount - 1
                        If pObjDataGridView.Item(0, PintRowNo).Selected = True Then
                            ReDim Preserve PintSelect(PintSubNo)
                            PintSelect(PintSubNo) = PintRowNo

                            PintSubNo = PintSubNo + 1
                        End If
                    Next
                Case Else
                    For PintRowNo = 0 To pObjDataGridView.RowCount - 1
                        ' A cell value that CBool cannot convert throws. The exception is logged,
                        ' and the function then returns Nothing instead of an array.
                        If CBool(pObjDataGridView.Item(0, PintRowNo).Value) Then
                            ReDim Preserve PintSelect(PintSubNo)
                            PintSelect(PintSubNo) = PintRowNo

                            PintSubNo = PintSubNo + 1
                        End If

                    Next
            End Select


            Fnc_LB_DgvSelectIndex = PintSelect

            ' The result was already assigned, so the caller still receives the array. Erase only
            ' releases this method's local variable.
            Erase PintSelect
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try

    End Function
    ''' <summary>
    ''' Same scheme as Fnc_LB_DgvSelectIndex for the selected items of a ListView. It returns an
    ''' Integer array typed as Object, holding {-1} when nothing is selected.
    ''' </summary>
    Public Function Fnc_LB_LsvSelectIndex(ByVal pObjListView As ListView)
        '***************************
        '*Fnc_LsvSelectIndex
        '***************************
        Dim PintRowNo As Integer
        Dim PintSubNo As Integer
        Dim PintSelect() As Integer = Nothing
        Try
            ReDim Preserve PintSelect(PintSubNo)

            PintSelect(PintSubNo) = -1

            For PintRowNo = 0 To pObjListView.Items.Count - 1
                If pObjListView.Items(PintRowNo).Selected = True Then
                    ReDim Preserve PintSelect(PintSubNo)
                    PintSelect(PintSubNo) = PintRowNo

                    PintSubNo = PintSubNo + 1
                End If
            Next

            Fnc_LB_LsvSelectIndex = PintSelect

            Erase PintSelect

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try

    End Function
    ''' <summary>
    ''' KeyPress filter for a combo box that takes digits only. Backspace is also allowed, and Enter
    ''' moves focus on.
    ''' </summary>
    Public Sub Sub_LB_CboNum_KeyPress(ByRef e As System.Windows.Forms.KeyPressEventArgs)
        'コンボボックス入力
        Try
            If e.KeyChar = ChrW(13) Then '改行コード=13の場合
                ' Enter queues a Tab key so that focus moves to the next control. e.Handled stays
                ' False, so the Enter key itself is not swallowed.
                SendKeys.Send("{TAB}")
                e.Handled = False '入力を許可
                Exit Sub
            End If

            If IsNumeric(e.KeyChar) = True Or e.KeyChar = Chr(8) Then
                e.Handled = False '入力を許可
            Else
                e.Handled = True  '入力を許可しない
            End If

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub
    ''' <summary>
    ''' KeyPress filter that picks its rule from pIntNumChekFlg. In every mode Enter moves focus
    ''' with a queued Tab and Backspace is allowed. For the modes with a limit, pStrInputData must
    ''' be the control's current text; otherwise the length and single-sign checks have nothing to
    ''' count.
    ''' </summary>
    Public Sub Sub_LB_Txt_KeyPress(ByRef e As System.Windows.Forms.KeyPressEventArgs, _
                                   Optional ByVal pIntNumChekFlg As Integer = 0, _
                                   Optional ByVal pStrInputData As String = "")
        '***************************
        '*数値入力イベント[KeyPress]
        '***************************

        'e.Handled = True   入力許可しない
        'e.Handled = False  入力許可する
        Try

            If e.KeyChar = ChrW(13) Then '改行コード=13の場合
                SendKeys.Send("{TAB}")
                e.Handled = False '入力を許可
                Exit Sub
            End If
            Select Case pIntNumChekFlg
                Case grKeyPress.KEY_PRESS_HALF_ASCII
                    If e.KeyChar = Chr(8) Then
                        e.Handled = False
                    Else


                        If Fnc_LB_IsHalf(e.KeyChar) = True Then
                            ' These four ranges are the ASCII symbols. Excluding them leaves
                            ' single-byte letters, digits, the space and control characters.
                            If (Asc(e.KeyChar) >= 33 AndAlso Asc(e.KeyChar) <= 47) Then
                                e.Handled = True
                            ElseIf (Asc(e.KeyChar) >= 58 AndAlso Asc(e.KeyChar) <= 64) Then
                                e.Handled = True
                            ElseIf (Asc(e.KeyChar) >= 91 AndAlso Asc(e.KeyChar) <= 96) Then
                                e.Handled = True
                            ElseIf (Asc(e.KeyChar) >= 123 AndAlso Asc(e.KeyChar) <= 126) Then
                                e.Handled = True
                            Else
                                e.Handled = False
                            End If
                        Else
                            ' In this mode any multi-byte character is blocked, full-width
                            ' characters included.
                            e.Handled = True
                        End If
                    End If
                    Exit Sub

                Case grKeyPress.KEY_PRESS_NUM
                    '数値のみ
                    If e.KeyChar = Chr(8) Then
                        e.Handled = False
                    Else
                        ' IsNumeric on a single character accepts only a digit here. Signs and
                        ' points are rejected in this mode.
                        If IsNumeric(e.KeyChar) Then
                            e.Handled = False
                        Else
                            e.Handled = True
                        End If
                    End If
                    Exit Sub

                Case 2
                    '小数点入力チェック
                    If e.KeyChar = Chr(8) Then '発生キー = Back Space の場合
                        e.Handled = False   '入力を許可

                    ElseIf ((InStr(pStrInputData, ".") = 0) And (CType(e.KeyChar, String) = ".")) Then
                        ' A point is accepted only while the current text has none.
                        e.Handled = False
                    ElseIf IsNumeric(e.KeyChar) Then
                        ' The limit test runs before the key is added, so at most four digits are
                        ' possible. "12.3" counts as 3 and accepts one more digit, while "12.34"
                        ' counts as 4 and is blocked.
                        If Len(Replace(pStrInputData, ".", "")) > 3 Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    Else
                        e.Handled = True
                    End If
                    Exit Sub

                Case 3
                    '数値のみ（","を除いた桁数をチェック）
                    If e.KeyChar = Chr(8) Then '発生キー = Back Space の場合
                        e.Handled = False   '入力を許可
                    ElseIf IsNumeric(e.KeyChar) Then
                        ' Commas are not counted, and a digit is blocked once 12 digits are
                        ' present, so at most 12 digits fit.
                        If Len(Replace(pStrInputData, ",", "")) > 11 Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    Else
                        e.Handled = True
                    End If
                    Exit Sub

                Case 4
                    '数値と"-"だけ対応する
                    If e.KeyChar = Chr(8) Then '発生キー = Back Space の場合
                        e.Handled = False   '入力を許可
                    ElseIf (InStr(pStrInputData, "-") = 0) And (CType(e.KeyChar, String) = "-") Then
                        ' A minus sign is accepted only while the text has none; its position is
                        ' not checked.
                        e.Handled = False
                    ElseIf IsNumeric(e.KeyChar) Then
                        ' Minus signs are not counted, so at most 10 digits fit.
                        If Len(Replace(pStrInputData, "-", "")) > 9 Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    Else
                        e.Handled = True
                    End If
                    Exit Sub

                ' Unlike mode 0, a character that is not single-byte leaves e.Handled as it
                ' arrived, so full-width characters pass while half-width ASCII symbols are
                ' blocked.
                Case Else
                    '半角記号非表示
                    If e.KeyChar = Chr(8) Then '発生キー = Back Space の場合
                        e.Handled = False   '入力を許可
                    ElseIf Fnc_LB_IsHalf(e.KeyChar) = True Then
                        If (Asc(e.KeyChar) >= 33 AndAlso Asc(e.KeyChar) <= 47) Then
                            e.Handled = True
                        ElseIf (Asc(e.KeyChar) >= 58 AndAlso Asc(e.KeyChar) <= 64) Then
                            e.Handled = True
                        ElseIf (Asc(e.KeyChar) >= 91 AndAlso Asc(e.KeyChar) <= 96) Then
                            e.Handled = True
                        ElseIf (Asc(e.KeyChar) >= 123 AndAlso Asc(e.KeyChar) <= 126) Then
                            e.Handled = True
                        Else
                            e.Handled = False
                        End If
                    End If
                    Exit Sub

            End Select

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub
    ''' <summary>
    ''' True when the string encodes to exactly one UTF-8 byte, which means a single ASCII
    ''' character. Half-width katakana take three bytes in UTF-8, so they count as not half-width
    ''' here, as does an empty string.
    ''' </summary>
    Public Function Fnc_LB_IsHalf(ByVal pStrSrc As String) As Boolean
        '***************************
        '*半角入力チェック発生
        '***************************
        Fnc_LB_IsHalf = False
        Try
            ' The byte count covers the whole string, so any string of two or more characters
            ' returns False.
            If System.Text.Encoding.UTF8.GetByteCount(pStrSrc) = 1 Then      ' 半角
                Return True
            Else         ' 全角
                Return False
            End If
        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Returns the index of the first element matching pStrGetData, or -1 when none matches. With
    ''' pIntGetFlg = 0 the StrData01 values are compared as integers; with any other flag the
    ''' StrData02 values are compared as exact strings.
    ''' </summary>
    Public Function Fnc_LB_GetNumber(ByVal pObjData() As Lib_DB.grObjValue1, _
                                     ByVal pStrGetData As String, _
                                     Optional ByVal pIntGetFlg As Integer = 0) As Integer
        '***************************
        '数値取得
        '***************************
        Dim PintNoCnt As Integer
        Try
            ' -1 is set before the search, so an exception from a non-numeric value or a Nothing
            ' array still leaves -1 as the result, unless a match was already found.
            Fnc_LB_GetNumber = -1
            '取得区分確認
            Select Case pIntGetFlg
                Case 0
                    For PintNoCnt = 0 To UBound(pObjData)
                        ' Both sides go through CInt, so "007" matches "7".
                        If CInt(pObjData(PintNoCnt).StrData01) = CInt(pStrGetData) Then
                            Fnc_LB_GetNumber = PintNoCnt
                            Exit For
                        End If
                    Next
                Case Else
                    For PintNoCnt = 0 To UBound(pObjData)
                        ' String comparison here is exact and case-sensitive, with no trimming.
                        If pObjData(PintNoCnt).StrData02 = pStrGetData Then
                            Fnc_LB_GetNumber = PintNoCnt
                            Exit For
                        End If
                    Next
            End Select

        Catch ex As Exception
            Call Sub_LF_LogOutPut(ex, "")
        End Try
    End Function


End Class
