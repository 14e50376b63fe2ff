''' <summary>
''' Shows how a deposit grows under simple or compound interest, using values passed in by a parent
''' form. The parent must call frLib_DB and fill InputParam before the form loads. Load then fills
''' the two combos from master tables and copies the rate, interest type, term index and principal
''' from InputParam. Sub_GrafDrow turns the chosen term into years, computes interest with Fnc_Tanri
''' or Fnc_Fukuri, deducts the tax share in Txt_Disp04, and writes the after-tax total to the labels
''' and a fresh bitmap. Each handler catches its own exceptions and passes them to the library log.
''' </summary>
Public Class Form08

#Region "メンバー"
    ''' <summary>
    ''' DBのインスタンス
    ''' </summary>
    ''' <remarks></remarks>
    Private prLib_PBMS As Lib_PBMS

    '''<summary>FormName</summary>
    Private Const CprFrmName As String = "Form08" '自身のフォーム名称

    '''<summary>ページの総数</summary>
    Private Const CprPageMax As Integer = 6

    ''' <summary>親フォームから渡されるパラメータ</summary>
    Public InputParam() As String

    ''' <summary>福利の連番、内容、ＤＢが保持している値、未保持は空をセットする</summary>
    Private prFukri() As Cls.Lib_DB.grObjValue1 ' The combobox name and the internal value in DB

    ''' <summary>預金区分の連番、内容、全角半角名称</summary>
    Private prYokin() As Cls.Lib_DB.grObjValue1 ' The combobox name and the internal value in DB

    ''' <summary>グラフ描写用</summary>
    Private prGraphics As Graphics

#End Region

#Region "サブフォームに渡すDBのインスタンス"
    ''' <summary>
    ''' サブフォームに渡すDBのインスタンス
    ''' </summary>
    ''' <param name="objValue">DBインスタンス</param>
    ''' <remarks></remarks>
    Friend Sub frLib_DB(ByVal objValue As Lib_PBMS)
        ' Every handler uses this reference, including the logging in each Catch block, so it must
        ' be set before the form is shown.
        prLib_PBMS = objValue
    End Sub
#End Region

#Region "Form08_Load時の処理"
    ''' <summary>
    ''' Form08_Load時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form08_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Only rows with SAKUJYOFLG '0' are loaded, in id order. An item's position in each combo
        ' is therefore its index into prFukri or prYokin, and the selection handlers rely on that.
        Try
            '各コンボボックスにセットする
            prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, prLib_PBMS.Fnc_LD_SQLSelectFeeldAll("T_MstFukuri", "SAKUJYOFLG = '0'", "FUKURIID ASC"), prFukri, Cbo_Disp02, 0) '福利
            prLib_PBMS.Sub_LD_GetDataToSet(prLib_PBMS.PpObjDbConnPara, prLib_PBMS.Fnc_LD_SQLSelectFeeldAll("T_MstYokin", "SAKUJYOFLG = '0'", "YokinId ASC"), prYokin, Cbo_Disp03, 1) '預金

            Txt_Disp01.TxtPoint.Text = InputParam(prYokinPara.RIRITU) '内容のコピー

            Cbo_Disp02.Text = InputParam(prYokinPara.TANRIFKURI) '内容のコピー

            ' Setting the index raises Cbo_Disp03_SelectedIndexChanged, which fills Txt_Disp03. A
            ' value outside the loaded rows throws, and the rest of Load is skipped, including the
            ' tax default and the first graph.
            Cbo_Disp03.SelectedIndex = CInt(InputParam(prYokinPara.NEN)) '内容のコピー

            ' This is the default tax rate in percent; Sub_GrafDrow subtracts this share of the
            ' interest.
            Txt_Disp04.TxtPoint.Text = "20.000"


            ' Drawing runs last because it reads the combos and text boxes filled above.
            Sub_GrafDrow()

        Catch ex As Exception
            Call prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub
#End Region

#Region "グラフの描写"
    ''' <summary>
    ''' グラフの描写
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Sub_GrafDrow()
        Try

            ' StrData03 of the deposit row is a one-letter unit followed by a number. Mid from
            ' position 2 keeps only the number, so a code "M6" gives 6.
            Dim dblNen As Double = CDbl(Mid(prYokin(Cbo_Disp03.SelectedIndex).StrData03, 2))
            Dim intGaku As Integer
            Dim intRishi As Integer
            '縦軸
            'Y軸単位を決める
            Lbl_GrafY01.Text = Format(CInt(InputParam(prYokinPara.KINGAKU)), "###,###,###,##0")

            '横軸
            'X軸単位を決める
            If (Strings.Left(prYokin(Cbo_Disp03.SelectedIndex).StrData03, 1) = "M") Then
                Lbl_GrafX02.Text = dblNen.ToString & "ヶ月"
                ' Month terms are converted to years so both interest formulas take years: "M6" is
                ' labelled 6ヶ月 and passes 0.5.
                dblNen = dblNen / 12
            Else
                Lbl_GrafX02.Text = dblNen.ToString & "年"
            End If

            ' The combo text decides the interest type, not its index. Only "0001" selects simple
            ' interest; any other text, including an unmatched entry, falls through to compound.
            If "0001".Equals(Cbo_Disp02.Text) Then
                intRishi = Fnc_Tanri(InputParam(prYokinPara.KINGAKU), Txt_Disp01.TxtPoint.Text, dblNen)
            Else
                intRishi = Fnc_Fukuri(InputParam(prYokinPara.KINGAKU), Txt_Disp01.TxtPoint.Text, dblNen)
            End If

            ' Tax is taken on the interest only and rounded by CInt. Example: principal 1,000,000
            ' at rate 1 for one year simple gives interest 10,000; 20% tax is 2,000, so the total
            ' is 1,008,000. A total outside Integer range throws and is logged, and the result
            ' label is left unchanged.
            intGaku = CInt(InputParam(prYokinPara.KINGAKU)) + (intRishi - CInt(intRishi * CDbl(Txt_Disp04.TxtPoint.Text) / 100))
            Lbl_Disp05.Text = Format(intGaku, "###,###,###,##0")

            ' Lbl_GrafY01 carries the principal and Lbl_GrafY02 the after-tax total, so the Y axis
            ' spans from deposit to result.
            Lbl_GrafY02.Text = Lbl_Disp05.Text

            ' A fresh bitmap replaces the old image on every call, and prGraphics is rebound to
            ' it. The old ones are released first.
            If prGraphics IsNot Nothing Then prGraphics.Dispose()
            ' prGraphics stays bound to the current image after this method returns, so
            ' Btn_Enter01_Click can draw more onto the same picture.
            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = New Bitmap(PictureBox1.Width, PictureBox1.Height)
            prGraphics = Graphics.FromImage(PictureBox1.Image)

            'PictureBox1を白でクリア
            prGraphics.Clear(Color.White)

            '座標変換
            prGraphics.TranslateTransform(PictureBox1.Width \ 2, PictureBox1.Height \ 2)
            ' After these two steps the origin is the centre of the box and y grows upward. The
            ' lines below use fixed coordinates around that centre and do not change with the
            ' computed amounts; only the labels do.
            prGraphics.ScaleTransform(1, -1)

            '横軸
            prGraphics.DrawLine(Pens.Black, -200, -100, 100, -100)
            '縦軸
            prGraphics.DrawLine(Pens.Black, -200, 100, -200, -100)

            'グラフ上線
            prGraphics.DrawLine(Pens.Blue, 100, 100, -200, -100)


        Catch ex As Exception
            Call prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub
#End Region

#Region "単利計算を行う"
    ''' <summary>
    ''' 単利計算を行う
    ''' </summary>
    ''' <param name="pKingaku">金額</param>
    ''' <param name="pRiritu">利率</param>
    ''' <param name="pNen">年数</param>
    ''' <returns>利子の総計</returns>
    ''' <remarks></remarks>
    Private Function Fnc_Tanri(ByVal pKingaku As String, ByVal pRiritu As String, ByVal pNen As Double) As Integer
        ' Interest grows linearly with years. Example: 1,000,000 at rate 1 for 0.5 year gives
        ' CInt(1,000,000 × 0.005) = 5,000. CInt rounds halves to the even number.
        Fnc_Tanri = CInt(CInt(pKingaku) * ((CDbl(pRiritu) / 100) * pNen))

    End Function
#End Region

#Region "複利計算を行う"
    ''' <summary>
    ''' 複利計算を行う
    ''' </summary>
    ''' <param name="pKingaku">金額</param>
    ''' <param name="pRiritu">利率</param>
    ''' <param name="pNen">年数</param>
    ''' <returns>利子の総計</returns>
    ''' <remarks></remarks>
    Private Function Fnc_Fukuri(ByVal pKingaku As String, ByVal pRiritu As String, ByVal pNen As Double) As Integer
        ' Interest is the compounded balance minus the principal, each rounded by CInt. Example:
        ' 1,000,000 at rate 1 for 2 years gives 1,020,100 − 1,000,000 = 20,100. Non-numeric
        ' strings throw, and the caller's Catch logs the error.
        Fnc_Fukuri = (CInt(CInt(pKingaku) * (((CDbl(pRiritu) / 100) + 1) ^ pNen)) - CInt(pKingaku))

    End Function
#End Region

#Region "「実行」ボタンをクリック"
    ''' <summary>
    ''' 「実行」ボタンをクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Btn_Enter01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Enter01.Click
        Try
            ' Redrawing first replaces the image and prGraphics, so any earlier red line
            ' disappears. It must come before DrawLine, because on the first click it may be what
            ' creates prGraphics.
            Sub_GrafDrow()
            ' These coordinates are in the centred, y-up system set in Sub_GrafDrow, because the
            ' same Graphics object keeps that transform.
            prGraphics.DrawLine(Pens.Red, 0, 0, -250, -100)
            ' Drawing into a bitmap that is already assigned to the PictureBox does not repaint
            ' it; Refresh is what shows the red line.
            PictureBox1.Refresh()

        Catch ex As Exception
            Call prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub
#End Region

#Region "コンボボックス選択時に、メッセージをセット"
    ''' <summary>
    ''' コンボボックス選択時に、メッセージをセット
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cbo_Disp02_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Disp02.SelectedIndexChanged
        Try

            ' SelectedIndex is -1 when the typed text matches no item. Indexing prFukri then
            ' throws, and the error is only logged.
            Txt_Disp02.Text = prFukri(Cbo_Disp02.SelectedIndex).StrData02 'Set Message

        Catch ex As Exception
            Call prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub
#End Region

#Region "預金種類選択時に、メッセージをセット"
    ''' <summary>
    ''' 預金種類選択時に、メッセージをセット
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cbo_Disp03_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Disp03.SelectedIndexChanged
        Try
            ' This relies on the combo position matching the prYokin row, which holds because both
            ' are filled by the same load call.
            Txt_Disp03.Text = prYokin(Cbo_Disp03.SelectedIndex).StrData02 'Set Message

        Catch ex As Exception
            Call prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub
#End Region

#Region "コンボボックスからフォーカスアウト時の検索処理"
    ''' <summary>
    ''' コンボボックスからフォーカスアウト時の検索処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cbo_Disp02_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Disp02.LostFocus

        Try
            Dim cntRow As Integer

            ' Blank text is left alone without a message; Cbo_Disp03 makes the same check through
            ' Fnc_LB_IsNull.
            If Cbo_Disp02.Text = "" Then Exit Sub

            ' This searches prFukri by the typed text in column 0. Text typed by hand that matches
            ' a row still shows that row's description, even if it was never picked from the list.
            cntRow = prLib_PBMS.Fnc_LB_GetNumber(prFukri, Cbo_Disp02.Text, 0) 'ALｰDBから取得した情報から一致するテキスト箇所を確認

            If cntRow <> -1 Then '0～x行目にて一致する場合、行数を返
                Txt_Disp02.Text = prFukri(cntRow).StrData02 'Set Message
            Else
                ' When nothing matches, message E012 is shown and Txt_Disp02 keeps its previous
                ' text.
                Call prLib_PBMS.Sub_LM_Message("E012", "", "")
            End If

        Catch ex As Exception
            Call prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' コンボボックスからフォーカスアウト時の検索処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cbo_Disp03_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_Disp03.LostFocus

        Try
            Dim cntRow As Integer

            If prLib_PBMS.Fnc_LB_IsNull(Cbo_Disp03.Text.ToString) Then Exit Sub

            cntRow = prLib_PBMS.Fnc_LB_GetNumber(prYokin, Cbo_Disp03.Text, 0) 'ALｰDBから取得した情報から一致するテキスト箇所を確認

            If cntRow <> -1 Then '0～x行目にて一致する場合、行数を返
                Txt_Disp03.Text = prYokin(cntRow).StrData02 'Set Message
            Else
                ' When nothing matches, message E012 is shown and Txt_Disp03 keeps its previous
                ' text.
                Call prLib_PBMS.Sub_LM_Message("E012", "", "")
            End If

        Catch ex As Exception
            Call prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub
#End Region

#Region "Txt_Disp02_LostFocus"
    ''' <summary>
    ''' テキストボックスからフォーカスアウト時の検索処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Txt_Disp02_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txt_Disp02.LostFocus

        Try
            ' A new Form04 is created on each focus loss and disposed after the search, so no
            ' state carries over between searches. It receives the same DB instance as this form.
            Dim frmForm04 As New Form04

            frmForm04.frLib_DB(prLib_PBMS)
            prLib_PBMS.Sub_LB_GetSerchData(Txt_Disp02, Cbo_Disp02, frmForm04, prFukri)

            frmForm04.Dispose()

        Catch ex As Exception
            Call prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub
#End Region

#Region "KeyPress"
    ''' <summary>
    ''' KeyPress
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Cbo_Disp02_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Cbo_Disp02.KeyPress

        Try
            ' Key filtering for the combo is left entirely to the library; this form adds no rules
            ' of its own.
            prLib_PBMS.Sub_LB_CboNum_KeyPress(e)

        Catch ex As Exception
            Call prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' These are positions in InputParam as filled by the parent. NEN is the Cbo_Disp03 row index,
    ''' RIRITU the rate text, TANRIFKURI the Cbo_Disp02 text, and KINGAKU the principal, which is
    ''' parsed with CInt.
    ''' </summary>
    Public Enum prYokinPara As Integer
        NEN = 0
        RIRITU = 1
        TANRIFKURI = 2
        KINGAKU = 3
    End Enum

End Class
