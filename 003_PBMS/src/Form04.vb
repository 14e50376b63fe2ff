''' <summary>
''' Shows a list dialog filled from the caller's grObjValue1 array, in one of two modes chosen by
''' PpStrFormModeFlg. In maturity mode the grid gets four read-only columns from StrData01 to
''' StrData04, and double-clicks are ignored. In master mode each row shows StrData02, filtered by
''' the search text in PpStrInputParam, and a double-click copies that row's StrData01 into
''' OutputParam and closes the form. The caller must pass the library through frLib_DB and set the
''' data and mode before the form loads. It then reads OutputParam after the form closes.
''' </summary>
Public Class Form04


#Region "共通ライブラリーオブジェクト"

    Private prLib_PBMS As Lib_PBMS

    ''' <summary>
    ''' Load, the double-click handler and every error handler call through prLib_PBMS, so this must
    ''' run before the form is shown.
    ''' </summary>
    Friend Sub frLib_DB(objValue As Lib_PBMS)
        prLib_PBMS = objValue
    End Sub

    Private prStrInputParam As String = ""

    Public Property PpStrInputParam() As String
        Get
            Return prStrInputParam
        End Get
        Set(ByVal value As String)
            prStrInputParam = value
        End Set
    End Property


    Private prObjInputData() As Cls.Lib_DB.grObjValue1

    Public Property PpObjInputData() As Cls.Lib_DB.grObjValue1()
        Get
            Return prObjInputData
        End Get
        Set(ByVal value As Cls.Lib_DB.grObjValue1())
            prObjInputData = value
        End Set
    End Property

    ''' <summary>
    ''' Lib_PBMS.grcStrFormMankiFlg ("A") selects maturity mode, and any other value selects master mode.
    ''' </summary>
    Private prStrFormModeFlg As String

    Public Property PpStrFormModeFlg() As String
        Get
            Return prStrFormModeFlg
        End Get
        Set(ByVal value As String)
            prStrFormModeFlg = value
        End Set
    End Property

    ''' <summary>
    ''' This stays unset unless a master-mode row is double-clicked while a row is selected.
    ''' </summary>
    Public OutputParam As String

#End Region

    Public Sub New()
        ' この呼び出しはデザイナーで必要です。
        Call InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加してください。
    End Sub

    Private Sub Form04_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Half-width text is widened before full-width question marks are stripped, so "ab?"
            ' becomes "ａｂ" and matches full-width data.
            prStrInputParam = Replace(StrConv(prStrInputParam, VbStrConv.Wide), "？", "")

            With Me.DataGridView1

                If prStrFormModeFlg = Lib_PBMS.grcStrFormMankiFlg Then
                    Me.Text = "満期データ検索"

                    Me.Lbl_Message01.Text = prLib_PBMS.Fnc_LM_Err("PMM003")

                    .Columns.Clear()

                    .Columns.Add("columnName01", "氏名")
                    .Columns.Add("columnName02", "銀行名")
                    .Columns.Add("columnName03", "預金日")
                    .Columns.Add("columnName04", "備考")

                    ' This gives the remarks column 274 pixels, the base width that Form04_Resize
                    ' grows from.
                    .Columns(3).Width = 567 - 293

                    Dim cnt As Integer
                    For cnt = 0 To UBound(prObjInputData)

                        .Rows.Add(prObjInputData(cnt).StrData01, prObjInputData(cnt).StrData02, prObjInputData(cnt).StrData03, prObjInputData(cnt).StrData04)

                        ' These grid settings are set inside the loop, so they take effect only
                        ' when at least one row is added.
                        .AutoSize = False
                        .ReadOnly = True
                        .MultiSelect = False
                        .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    Next

                Else
                    Me.Text = "マスターデータ検索"

                    Me.Lbl_Message01.Text = prLib_PBMS.Fnc_LM_Err("PMM002")

                    ' Master mode keeps the designer's columns and widens the first one to 557
                    ' pixels.
                    .Columns(0).Width = 600 - 43

                    Dim cnt As Integer

                    If prStrInputParam = "？" Then
                        For cnt = 0 To UBound(prObjInputData)
                            .Rows.Add(prObjInputData(cnt).StrData02)
                            ' The Tag holds the code that the double-click returns through
                            ' OutputParam.
                            .Item(0, DataGridView1.Rows.Count - 1).Tag = prObjInputData(cnt).StrData01
                        Next
                    Else
                        For cnt = 0 To UBound(prObjInputData)
                            ' InStr returns 0 when the cleaned search text does not occur in the
                            ' name, so only names containing it are kept.
                            If InStr(prObjInputData(cnt).StrData02, prStrInputParam) <> 0 Then
                                .Rows.Add(prObjInputData(cnt).StrData02)
                                .Item(0, DataGridView1.Rows.Count - 1).Tag = prObjInputData(cnt).StrData01
                            End If
                        Next
                    End If

                End If

                .Refresh()

            End With

        Catch ex As Exception
            ' Errors are logged and not rethrown, so the form can open with a partly filled grid.
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try

    End Sub

    Private Sub Form04_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' This runs on every close path, including closes that set no OutputParam.
        Me.Tag = "1"
    End Sub

    Private Sub DataGridView1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDoubleClick
        Try

            If prStrFormModeFlg = Lib_PBMS.grcStrFormMankiFlg Then
                'OK,cancel入力
                Return
            End If

            ' A first index of -1 means no row is selected, so OutputParam is left unchanged but
            ' the form still closes.
            Dim iIdx() As Integer = prLib_PBMS.Fnc_LB_DgvSelectIndex(Me.DataGridView1, 0)

            If iIdx(0) <> -1 Then

                OutputParam = Me.DataGridView1.Item(0, iIdx(0)).Tag.ToString

            End If

            Me.Close()

        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

    Private Sub Form04_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try

            With Me.DataGridView1

                ' At a 442 x 360 form this gives a 419 x 198 grid, and the grid grows one pixel
                ' for each pixel the form grows.
                .SetBounds(5, 80, Me.Width - 442 + 419, Me.Height - 360 + 198)

                If prStrFormModeFlg = Lib_PBMS.grcStrFormMankiFlg Then
                    ' The stretching column absorbs the width change, so a 542-wide form gives 274
                    ' + 100 = 374 pixels.
                    .Columns(3).Width = 567 - 293 + (Me.Width - 442)
                Else
                    .Columns(0).Width = 600 - 43 + (Me.Width - 442)
                End If

            End With

            Me.Refresh()
        Catch ex As Exception
            prLib_PBMS.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub
End Class
