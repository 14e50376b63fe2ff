<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form03
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Lbl_Name02 = New System.Windows.Forms.Label()
        Me.Lbl_Name01 = New System.Windows.Forms.Label()
        Me.Lbl_Name03 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Lbl_Name04 = New System.Windows.Forms.Label()
        Me.Lbl_Message01 = New System.Windows.Forms.Label()
        Me.Btn_Enter01 = New System.Windows.Forms.Button()
        Me.Lbl_Name07 = New System.Windows.Forms.Label()
        Me.Lbl_Name06 = New System.Windows.Forms.Label()
        Me.Lbl_Name08 = New System.Windows.Forms.Label()
        Me.Lbl_Name05 = New System.Windows.Forms.Label()
        Me.Lbl_Name09 = New System.Windows.Forms.Label()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.Mnu_Syoukai = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.Mnu_Touroku = New System.Windows.Forms.MenuItem()
        Me.Mnu_Touroku_Set = New System.Windows.Forms.MenuItem()
        Me.Mnu_Touroku_ReNew = New System.Windows.Forms.MenuItem()
        Me.Mnu_Sakujyo = New System.Windows.Forms.MenuItem()
        Me.Mnu_Reflesh = New System.Windows.Forms.MenuItem()
        Me.Mnu_RePreview = New System.Windows.Forms.MenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Lbl_Name10 = New System.Windows.Forms.Label()
        Me.Lbl_Disp10 = New System.Windows.Forms.Label()
        Me.Lbl_Name11 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Btn_Enter02 = New System.Windows.Forms.Button()
        Me.Txt_Disp07 = New Cls.CtlPoint()
        Me.Txt_Disp06 = New Cls.CtlYMD()
        Me.Txt_Disp08 = New Cls.CmpTextBox(Me.components)
        Me.Txt_Disp11 = New Cls.CmpTextBox(Me.components)
        Me.Txt_Disp09 = New Cls.CmpTextBox(Me.components)
        Me.Txt_Disp05 = New Cls.CmpTextBox(Me.components)
        Me.Txt_Disp04 = New Cls.CmpTextBox(Me.components)
        Me.Txt_Disp03 = New Cls.CmpTextBox(Me.components)
        Me.Txt_Disp02 = New Cls.CmpTextBox(Me.components)
        Me.Txt_Disp01 = New Cls.CmpTextBox(Me.components)
        Me.Cbo_Disp08 = New Cls.CmpComboBox(Me.components)
        Me.Cbo_Disp04 = New Cls.CmpComboBox(Me.components)
        Me.Cbo_Disp03 = New Cls.CmpComboBox(Me.components)
        Me.Cbo_Disp02 = New Cls.CmpComboBox(Me.components)
        Me.Cbo_Disp01 = New Cls.CmpComboBox(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.照会ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Syoukai_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Touroku_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Sakujyo_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_Reflesh_ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnu_RePreview_ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_Name02
        '
        Me.Lbl_Name02.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name02.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name02.Location = New System.Drawing.Point(21, 91)
        Me.Lbl_Name02.Name = "Lbl_Name02"
        Me.Lbl_Name02.Size = New System.Drawing.Size(69, 19)
        Me.Lbl_Name02.TabIndex = 33
        Me.Lbl_Name02.Text = "銀行名"
        Me.Lbl_Name02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name01
        '
        Me.Lbl_Name01.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name01.Location = New System.Drawing.Point(21, 62)
        Me.Lbl_Name01.Name = "Lbl_Name01"
        Me.Lbl_Name01.Size = New System.Drawing.Size(69, 19)
        Me.Lbl_Name01.TabIndex = 32
        Me.Lbl_Name01.Text = "氏名"
        Me.Lbl_Name01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name03
        '
        Me.Lbl_Name03.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name03.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name03.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name03.Location = New System.Drawing.Point(21, 120)
        Me.Lbl_Name03.Name = "Lbl_Name03"
        Me.Lbl_Name03.Size = New System.Drawing.Size(69, 19)
        Me.Lbl_Name03.TabIndex = 40
        Me.Lbl_Name03.Text = "口座種別"
        Me.Lbl_Name03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 212)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(608, 196)
        Me.DataGridView1.TabIndex = 18
        '
        'Column1
        '
        Me.Column1.HeaderText = "選択"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "氏名"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "銀行名"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "口座種別"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "預金年数"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Column6
        '
        Me.Column6.HeaderText = "口座番号"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Column7
        '
        Me.Column7.HeaderText = "預金日"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        '
        'Column8
        '
        Me.Column8.HeaderText = "利率"
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        '
        'Column9
        '
        Me.Column9.HeaderText = "福利"
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        '
        'Column10
        '
        Me.Column10.HeaderText = "預金額"
        Me.Column10.Name = "Column10"
        Me.Column10.ReadOnly = True
        '
        'Column11
        '
        Me.Column11.HeaderText = "備考"
        Me.Column11.Name = "Column11"
        Me.Column11.ReadOnly = True
        '
        'Column12
        '
        Me.Column12.HeaderText = "満期日"
        Me.Column12.Name = "Column12"
        '
        'Lbl_Name04
        '
        Me.Lbl_Name04.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name04.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name04.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name04.Location = New System.Drawing.Point(21, 149)
        Me.Lbl_Name04.Name = "Lbl_Name04"
        Me.Lbl_Name04.Size = New System.Drawing.Size(69, 19)
        Me.Lbl_Name04.TabIndex = 53
        Me.Lbl_Name04.Text = "預金年数"
        Me.Lbl_Name04.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Message01
        '
        Me.Lbl_Message01.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Message01.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Message01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Message01.Location = New System.Drawing.Point(8, 28)
        Me.Lbl_Message01.Name = "Lbl_Message01"
        Me.Lbl_Message01.Size = New System.Drawing.Size(449, 19)
        Me.Lbl_Message01.TabIndex = 55
        Me.Lbl_Message01.Text = "検索条件を指定してください。"
        Me.Lbl_Message01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Btn_Enter01
        '
        Me.Btn_Enter01.Location = New System.Drawing.Point(447, 420)
        Me.Btn_Enter01.Name = "Btn_Enter01"
        Me.Btn_Enter01.Size = New System.Drawing.Size(173, 29)
        Me.Btn_Enter01.TabIndex = 19
        Me.Btn_Enter01.Text = "実行"
        Me.Btn_Enter01.UseVisualStyleBackColor = True
        '
        'Lbl_Name07
        '
        Me.Lbl_Name07.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name07.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name07.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name07.Location = New System.Drawing.Point(331, 120)
        Me.Lbl_Name07.Name = "Lbl_Name07"
        Me.Lbl_Name07.Size = New System.Drawing.Size(69, 19)
        Me.Lbl_Name07.TabIndex = 61
        Me.Lbl_Name07.Text = "利率"
        Me.Lbl_Name07.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name06
        '
        Me.Lbl_Name06.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name06.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name06.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name06.Location = New System.Drawing.Point(331, 91)
        Me.Lbl_Name06.Name = "Lbl_Name06"
        Me.Lbl_Name06.Size = New System.Drawing.Size(69, 19)
        Me.Lbl_Name06.TabIndex = 60
        Me.Lbl_Name06.Text = "預金日"
        Me.Lbl_Name06.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name08
        '
        Me.Lbl_Name08.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name08.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name08.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name08.Location = New System.Drawing.Point(331, 149)
        Me.Lbl_Name08.Name = "Lbl_Name08"
        Me.Lbl_Name08.Size = New System.Drawing.Size(69, 19)
        Me.Lbl_Name08.TabIndex = 58
        Me.Lbl_Name08.Text = "福利"
        Me.Lbl_Name08.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name05
        '
        Me.Lbl_Name05.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name05.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name05.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name05.Location = New System.Drawing.Point(331, 62)
        Me.Lbl_Name05.Name = "Lbl_Name05"
        Me.Lbl_Name05.Size = New System.Drawing.Size(69, 19)
        Me.Lbl_Name05.TabIndex = 65
        Me.Lbl_Name05.Text = "口座番号"
        Me.Lbl_Name05.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name09
        '
        Me.Lbl_Name09.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name09.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name09.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name09.Location = New System.Drawing.Point(331, 178)
        Me.Lbl_Name09.Name = "Lbl_Name09"
        Me.Lbl_Name09.Size = New System.Drawing.Size(69, 19)
        Me.Lbl_Name09.TabIndex = 67
        Me.Lbl_Name09.Text = "預金額"
        Me.Lbl_Name09.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mnu_Syoukai, Me.MenuItem3, Me.Mnu_Touroku, Me.Mnu_Sakujyo, Me.Mnu_Reflesh, Me.Mnu_RePreview})
        '
        'Mnu_Syoukai
        '
        Me.Mnu_Syoukai.Index = 0
        Me.Mnu_Syoukai.Text = "照会"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'Mnu_Touroku
        '
        Me.Mnu_Touroku.Index = 2
        Me.Mnu_Touroku.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mnu_Touroku_Set, Me.Mnu_Touroku_ReNew})
        Me.Mnu_Touroku.Text = "登録・変更"
        '
        'Mnu_Touroku_Set
        '
        Me.Mnu_Touroku_Set.Index = 0
        Me.Mnu_Touroku_Set.Text = "登録・変更"
        '
        'Mnu_Touroku_ReNew
        '
        Me.Mnu_Touroku_ReNew.Index = 1
        Me.Mnu_Touroku_ReNew.Text = "新規登録変更"
        '
        'Mnu_Sakujyo
        '
        Me.Mnu_Sakujyo.Index = 3
        Me.Mnu_Sakujyo.Text = "削除"
        '
        'Mnu_Reflesh
        '
        Me.Mnu_Reflesh.Index = 4
        Me.Mnu_Reflesh.Text = "入力項目リフレッシュ"
        '
        'Mnu_RePreview
        '
        Me.Mnu_RePreview.Index = 5
        Me.Mnu_RePreview.Text = "前の検索結果を再表示"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(460, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 19)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "％"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name10
        '
        Me.Lbl_Name10.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name10.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name10.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name10.Location = New System.Drawing.Point(20, 431)
        Me.Lbl_Name10.Name = "Lbl_Name10"
        Me.Lbl_Name10.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name10.TabIndex = 78
        Me.Lbl_Name10.Text = "メッセージ"
        Me.Lbl_Name10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Disp10
        '
        Me.Lbl_Disp10.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Disp10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Disp10.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Disp10.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Disp10.Location = New System.Drawing.Point(24, 462)
        Me.Lbl_Disp10.Name = "Lbl_Disp10"
        Me.Lbl_Disp10.Size = New System.Drawing.Size(584, 58)
        Me.Lbl_Disp10.TabIndex = 77
        '
        'Lbl_Name11
        '
        Me.Lbl_Name11.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name11.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name11.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name11.Location = New System.Drawing.Point(21, 178)
        Me.Lbl_Name11.Name = "Lbl_Name11"
        Me.Lbl_Name11.Size = New System.Drawing.Size(69, 19)
        Me.Lbl_Name11.TabIndex = 80
        Me.Lbl_Name11.Text = "備考"
        Me.Lbl_Name11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(550, 180)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 19)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "円"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Btn_Enter02
        '
        Me.Btn_Enter02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Btn_Enter02.Image = Global.PBMS.My.Resources.Resources.calendar
        Me.Btn_Enter02.Location = New System.Drawing.Point(586, 91)
        Me.Btn_Enter02.Name = "Btn_Enter02"
        Me.Btn_Enter02.Size = New System.Drawing.Size(21, 19)
        Me.Btn_Enter02.TabIndex = 13
        Me.Btn_Enter02.UseVisualStyleBackColor = True
        '
        'Txt_Disp07
        '
        Me.Txt_Disp07.InputInteger = 1
        Me.Txt_Disp07.InputPoint = 3
        Me.Txt_Disp07.Location = New System.Drawing.Point(406, 120)
        Me.Txt_Disp07.Name = "Txt_Disp07"
        Me.Txt_Disp07.Size = New System.Drawing.Size(54, 24)
        Me.Txt_Disp07.TabIndex = 14
        '
        'Txt_Disp06
        '
        Me.Txt_Disp06.InputEscapeAllZero = True
        Me.Txt_Disp06.Location = New System.Drawing.Point(406, 87)
        Me.Txt_Disp06.Name = "Txt_Disp06"
        Me.Txt_Disp06.Size = New System.Drawing.Size(181, 28)
        Me.Txt_Disp06.TabIndex = 11
        '
        'Txt_Disp08
        '
        Me.Txt_Disp08.Enabled = False
        Me.Txt_Disp08.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Txt_Disp08.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
        Me.Txt_Disp08.Location = New System.Drawing.Point(457, 150)
        Me.Txt_Disp08.Name = "Txt_Disp08"
        Me.Txt_Disp08.Size = New System.Drawing.Size(149, 21)
        Me.Txt_Disp08.TabIndex = 16
        '
        'Txt_Disp11
        '
        Me.Txt_Disp11.Enabled = False
        Me.Txt_Disp11.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Txt_Disp11.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
        Me.Txt_Disp11.Location = New System.Drawing.Point(96, 177)
        Me.Txt_Disp11.Name = "Txt_Disp11"
        Me.Txt_Disp11.Size = New System.Drawing.Size(200, 21)
        Me.Txt_Disp11.TabIndex = 9
        '
        'Txt_Disp09
        '
        Me.Txt_Disp09.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Bold)
        Me.Txt_Disp09.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_NUM
        Me.Txt_Disp09.Location = New System.Drawing.Point(406, 177)
        Me.Txt_Disp09.Name = "Txt_Disp09"
        Me.Txt_Disp09.Size = New System.Drawing.Size(140, 22)
        Me.Txt_Disp09.TabIndex = 17
        Me.Txt_Disp09.Text = "999,999,999,999"
        Me.Txt_Disp09.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Txt_Disp05
        '
        Me.Txt_Disp05.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_HALF_ASCII
        Me.Txt_Disp05.Location = New System.Drawing.Point(406, 61)
        Me.Txt_Disp05.Name = "Txt_Disp05"
        Me.Txt_Disp05.Size = New System.Drawing.Size(150, 19)
        Me.Txt_Disp05.TabIndex = 10
        '
        'Txt_Disp04
        '
        Me.Txt_Disp04.Enabled = False
        Me.Txt_Disp04.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
        Me.Txt_Disp04.Location = New System.Drawing.Point(146, 149)
        Me.Txt_Disp04.Name = "Txt_Disp04"
        Me.Txt_Disp04.Size = New System.Drawing.Size(150, 19)
        Me.Txt_Disp04.TabIndex = 8
        '
        'Txt_Disp03
        '
        Me.Txt_Disp03.Enabled = False
        Me.Txt_Disp03.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
        Me.Txt_Disp03.Location = New System.Drawing.Point(146, 120)
        Me.Txt_Disp03.Name = "Txt_Disp03"
        Me.Txt_Disp03.Size = New System.Drawing.Size(150, 19)
        Me.Txt_Disp03.TabIndex = 6
        '
        'Txt_Disp02
        '
        Me.Txt_Disp02.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
        Me.Txt_Disp02.Location = New System.Drawing.Point(146, 91)
        Me.Txt_Disp02.Name = "Txt_Disp02"
        Me.Txt_Disp02.Size = New System.Drawing.Size(150, 19)
        Me.Txt_Disp02.TabIndex = 4
        '
        'Txt_Disp01
        '
        Me.Txt_Disp01.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
        Me.Txt_Disp01.Location = New System.Drawing.Point(146, 62)
        Me.Txt_Disp01.Name = "Txt_Disp01"
        Me.Txt_Disp01.Size = New System.Drawing.Size(150, 19)
        Me.Txt_Disp01.TabIndex = 2
        '
        'Cbo_Disp08
        '
        Me.Cbo_Disp08.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Cbo_Disp08.FormattingEnabled = True
        Me.Cbo_Disp08.Location = New System.Drawing.Point(406, 150)
        Me.Cbo_Disp08.Name = "Cbo_Disp08"
        Me.Cbo_Disp08.Size = New System.Drawing.Size(50, 21)
        Me.Cbo_Disp08.TabIndex = 15
        Me.Cbo_Disp08.Text = "9999"
        '
        'Cbo_Disp04
        '
        Me.Cbo_Disp04.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Cbo_Disp04.FormattingEnabled = True
        Me.Cbo_Disp04.Location = New System.Drawing.Point(95, 149)
        Me.Cbo_Disp04.Name = "Cbo_Disp04"
        Me.Cbo_Disp04.Size = New System.Drawing.Size(50, 21)
        Me.Cbo_Disp04.TabIndex = 7
        Me.Cbo_Disp04.Text = "9999"
        '
        'Cbo_Disp03
        '
        Me.Cbo_Disp03.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Cbo_Disp03.FormattingEnabled = True
        Me.Cbo_Disp03.Location = New System.Drawing.Point(95, 120)
        Me.Cbo_Disp03.Name = "Cbo_Disp03"
        Me.Cbo_Disp03.Size = New System.Drawing.Size(50, 21)
        Me.Cbo_Disp03.TabIndex = 5
        Me.Cbo_Disp03.Text = "9999"
        '
        'Cbo_Disp02
        '
        Me.Cbo_Disp02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Cbo_Disp02.FormattingEnabled = True
        Me.Cbo_Disp02.Location = New System.Drawing.Point(95, 91)
        Me.Cbo_Disp02.Name = "Cbo_Disp02"
        Me.Cbo_Disp02.Size = New System.Drawing.Size(50, 21)
        Me.Cbo_Disp02.TabIndex = 3
        Me.Cbo_Disp02.Text = "9999"
        '
        'Cbo_Disp01
        '
        Me.Cbo_Disp01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Cbo_Disp01.FormattingEnabled = True
        Me.Cbo_Disp01.Location = New System.Drawing.Point(95, 62)
        Me.Cbo_Disp01.Name = "Cbo_Disp01"
        Me.Cbo_Disp01.Size = New System.Drawing.Size(50, 21)
        Me.Cbo_Disp01.TabIndex = 1
        Me.Cbo_Disp01.Text = "9999"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.照会ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(632, 24)
        Me.MenuStrip1.TabIndex = 88
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '照会ToolStripMenuItem
        '
        Me.照会ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnu_Syoukai_ToolStripMenuItem, Me.Mnu_Touroku_ToolStripMenuItem, Me.Mnu_Sakujyo_ToolStripMenuItem, Me.Mnu_Reflesh_ToolStripMenuItem, Me.Mnu_RePreview_ToolStripMenuItem1})
        Me.照会ToolStripMenuItem.Name = "照会ToolStripMenuItem"
        Me.照会ToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.照会ToolStripMenuItem.Text = "編集"
        '
        'Mnu_Syoukai_ToolStripMenuItem
        '
        Me.Mnu_Syoukai_ToolStripMenuItem.Name = "Mnu_Syoukai_ToolStripMenuItem"
        Me.Mnu_Syoukai_ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.Mnu_Syoukai_ToolStripMenuItem.Text = "照会"
        '
        'Mnu_Touroku_ToolStripMenuItem
        '
        Me.Mnu_Touroku_ToolStripMenuItem.Name = "Mnu_Touroku_ToolStripMenuItem"
        Me.Mnu_Touroku_ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.Mnu_Touroku_ToolStripMenuItem.Text = "登録・変更"
        '
        'Mnu_Sakujyo_ToolStripMenuItem
        '
        Me.Mnu_Sakujyo_ToolStripMenuItem.Name = "Mnu_Sakujyo_ToolStripMenuItem"
        Me.Mnu_Sakujyo_ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.Mnu_Sakujyo_ToolStripMenuItem.Text = "削除"
        '
        'Mnu_Reflesh_ToolStripMenuItem
        '
        Me.Mnu_Reflesh_ToolStripMenuItem.Name = "Mnu_Reflesh_ToolStripMenuItem"
        Me.Mnu_Reflesh_ToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.Mnu_Reflesh_ToolStripMenuItem.Text = "入力項目リフレッシュ"
        '
        'Mnu_RePreview_ToolStripMenuItem1
        '
        Me.Mnu_RePreview_ToolStripMenuItem1.Name = "Mnu_RePreview_ToolStripMenuItem1"
        Me.Mnu_RePreview_ToolStripMenuItem1.Size = New System.Drawing.Size(180, 22)
        Me.Mnu_RePreview_ToolStripMenuItem1.Text = "前の検索結果を表示"
        '
        'Form03
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Wheat
        Me.ClientSize = New System.Drawing.Size(632, 529)
        Me.Controls.Add(Me.Txt_Disp07)
        Me.Controls.Add(Me.Txt_Disp06)
        Me.Controls.Add(Me.Txt_Disp08)
        Me.Controls.Add(Me.Txt_Disp11)
        Me.Controls.Add(Me.Txt_Disp09)
        Me.Controls.Add(Me.Txt_Disp05)
        Me.Controls.Add(Me.Txt_Disp04)
        Me.Controls.Add(Me.Txt_Disp03)
        Me.Controls.Add(Me.Txt_Disp02)
        Me.Controls.Add(Me.Txt_Disp01)
        Me.Controls.Add(Me.Cbo_Disp08)
        Me.Controls.Add(Me.Cbo_Disp04)
        Me.Controls.Add(Me.Cbo_Disp03)
        Me.Controls.Add(Me.Cbo_Disp02)
        Me.Controls.Add(Me.Cbo_Disp01)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Lbl_Name11)
        Me.Controls.Add(Me.Lbl_Name10)
        Me.Controls.Add(Me.Lbl_Disp10)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Lbl_Name09)
        Me.Controls.Add(Me.Lbl_Name05)
        Me.Controls.Add(Me.Btn_Enter02)
        Me.Controls.Add(Me.Lbl_Name07)
        Me.Controls.Add(Me.Lbl_Name06)
        Me.Controls.Add(Me.Lbl_Name08)
        Me.Controls.Add(Me.Btn_Enter01)
        Me.Controls.Add(Me.Lbl_Message01)
        Me.Controls.Add(Me.Lbl_Name04)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Lbl_Name03)
        Me.Controls.Add(Me.Lbl_Name02)
        Me.Controls.Add(Me.Lbl_Name01)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "Form03"
        Me.Text = "データ検索"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Name02 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name01 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name03 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Lbl_Name04 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Message01 As System.Windows.Forms.Label
    Friend WithEvents Btn_Enter01 As System.Windows.Forms.Button
    Friend WithEvents Btn_Enter02 As System.Windows.Forms.Button
    Friend WithEvents Lbl_Name07 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name06 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name08 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name05 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name09 As System.Windows.Forms.Label
    Public WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Mnu_Syoukai As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_Touroku As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_Sakujyo As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name10 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Disp10 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name11 As System.Windows.Forms.Label
    Friend WithEvents Mnu_Reflesh As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_RePreview As System.Windows.Forms.MenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Mnu_Touroku_ReNew As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_Touroku_Set As System.Windows.Forms.MenuItem
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cbo_Disp01 As Cls.CmpComboBox
    Friend WithEvents Cbo_Disp02 As Cls.CmpComboBox
    Friend WithEvents Cbo_Disp03 As Cls.CmpComboBox
    Friend WithEvents Cbo_Disp04 As Cls.CmpComboBox
    Friend WithEvents Cbo_Disp08 As Cls.CmpComboBox
    Friend WithEvents Txt_Disp01 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp02 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp03 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp04 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp05 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp09 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp11 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp08 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp06 As Cls.CtlYMD
    Friend WithEvents Txt_Disp07 As Cls.CtlPoint
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 照会ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Syoukai_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Reflesh_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_RePreview_ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Touroku_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnu_Sakujyo_ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
