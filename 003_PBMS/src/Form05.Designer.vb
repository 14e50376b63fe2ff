<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form05
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Lbl_Message01 = New System.Windows.Forms.Label()
        Me.Lbl_Name01 = New System.Windows.Forms.Label()
        Me.Btn_Enter01 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Lbl_Name03 = New System.Windows.Forms.Label()
        Me.Lbl_Name04 = New System.Windows.Forms.Label()
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.Mnu_MasterMentenans = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.Mnu_KinyuuKikanMaster = New System.Windows.Forms.MenuItem()
        Me.Grp_Name01 = New System.Windows.Forms.GroupBox()
        Me.Txt_Disp05 = New Cls.CmpTextBox(Me.components)
        Me.Txt_Disp04 = New Cls.CmpTextBox(Me.components)
        Me.Txt_Disp03 = New Cls.CmpTextBox(Me.components)
        Me.Cbo_Disp04 = New Cls.CmpComboBox(Me.components)
        Me.Cbo_Disp03 = New Cls.CmpComboBox(Me.components)
        Me.Txt_Disp08 = New System.Windows.Forms.TextBox()
        Me.Lbl_Name08 = New System.Windows.Forms.Label()
        Me.Txt_Disp07 = New System.Windows.Forms.TextBox()
        Me.Lbl_Name07 = New System.Windows.Forms.Label()
        Me.Txt_Disp06 = New System.Windows.Forms.TextBox()
        Me.Lbl_Name06 = New System.Windows.Forms.Label()
        Me.Lbl_Name05 = New System.Windows.Forms.Label()
        Me.Lbl_Name02 = New System.Windows.Forms.Label()
        Me.Lbl_Disp09 = New System.Windows.Forms.Label()
        Me.Lbl_Name09 = New System.Windows.Forms.Label()
        Me.Txt_Disp01 = New Cls.CmpTextBox(Me.components)
        Me.Cbo_Disp02 = New Cls.CmpComboBox(Me.components)
        Me.Cbo_Disp01 = New Cls.CmpComboBox(Me.components)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Grp_Name01.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lbl_Message01
        '
        Me.Lbl_Message01.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Message01.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Message01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Message01.Location = New System.Drawing.Point(8, 28)
        Me.Lbl_Message01.Name = "Lbl_Message01"
        Me.Lbl_Message01.Size = New System.Drawing.Size(562, 19)
        Me.Lbl_Message01.TabIndex = 57
        Me.Lbl_Message01.Text = "マスタ名を選択し、項目をチェックしてください。"
        Me.Lbl_Message01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name01
        '
        Me.Lbl_Name01.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name01.Location = New System.Drawing.Point(36, 63)
        Me.Lbl_Name01.Name = "Lbl_Name01"
        Me.Lbl_Name01.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name01.TabIndex = 59
        Me.Lbl_Name01.Text = "マスタ名"
        Me.Lbl_Name01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Btn_Enter01
        '
        Me.Btn_Enter01.Location = New System.Drawing.Point(447, 393)
        Me.Btn_Enter01.Name = "Btn_Enter01"
        Me.Btn_Enter01.Size = New System.Drawing.Size(173, 29)
        Me.Btn_Enter01.TabIndex = 12
        Me.Btn_Enter01.Text = "実行"
        Me.Btn_Enter01.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 220)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(608, 161)
        Me.DataGridView1.TabIndex = 11
        '
        'Lbl_Name03
        '
        Me.Lbl_Name03.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name03.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name03.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name03.Location = New System.Drawing.Point(8, 20)
        Me.Lbl_Name03.Name = "Lbl_Name03"
        Me.Lbl_Name03.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name03.TabIndex = 64
        Me.Lbl_Name03.Text = "銀行種別"
        Me.Lbl_Name03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name04
        '
        Me.Lbl_Name04.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name04.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name04.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name04.Location = New System.Drawing.Point(8, 50)
        Me.Lbl_Name04.Name = "Lbl_Name04"
        Me.Lbl_Name04.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name04.TabIndex = 70
        Me.Lbl_Name04.Text = "金融機関名"
        Me.Lbl_Name04.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Mnu_MasterMentenans, Me.MenuItem3, Me.Mnu_KinyuuKikanMaster})
        '
        'Mnu_MasterMentenans
        '
        Me.Mnu_MasterMentenans.Index = 0
        Me.Mnu_MasterMentenans.Text = "マスタメンテナンス"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'Mnu_KinyuuKikanMaster
        '
        Me.Mnu_KinyuuKikanMaster.Index = 2
        Me.Mnu_KinyuuKikanMaster.Text = "金融機関マスタ"
        '
        'Grp_Name01
        '
        Me.Grp_Name01.Controls.Add(Me.Txt_Disp05)
        Me.Grp_Name01.Controls.Add(Me.Txt_Disp04)
        Me.Grp_Name01.Controls.Add(Me.Txt_Disp03)
        Me.Grp_Name01.Controls.Add(Me.Cbo_Disp04)
        Me.Grp_Name01.Controls.Add(Me.Cbo_Disp03)
        Me.Grp_Name01.Controls.Add(Me.Txt_Disp08)
        Me.Grp_Name01.Controls.Add(Me.Lbl_Name08)
        Me.Grp_Name01.Controls.Add(Me.Txt_Disp07)
        Me.Grp_Name01.Controls.Add(Me.Lbl_Name07)
        Me.Grp_Name01.Controls.Add(Me.Txt_Disp06)
        Me.Grp_Name01.Controls.Add(Me.Lbl_Name06)
        Me.Grp_Name01.Controls.Add(Me.Lbl_Name05)
        Me.Grp_Name01.Controls.Add(Me.Lbl_Name04)
        Me.Grp_Name01.Controls.Add(Me.Lbl_Name03)
        Me.Grp_Name01.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Grp_Name01.Location = New System.Drawing.Point(26, 94)
        Me.Grp_Name01.Name = "Grp_Name01"
        Me.Grp_Name01.Size = New System.Drawing.Size(576, 109)
        Me.Grp_Name01.TabIndex = 4
        Me.Grp_Name01.TabStop = False
        Me.Grp_Name01.Text = "金融機関"
        '
        'Txt_Disp05
        '
        Me.Txt_Disp05.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Txt_Disp05.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_HALF_ASCII
        Me.Txt_Disp05.Location = New System.Drawing.Point(94, 79)
        Me.Txt_Disp05.Name = "Txt_Disp05"
        Me.Txt_Disp05.Size = New System.Drawing.Size(173, 21)
        Me.Txt_Disp05.TabIndex = 9
        '
        'Txt_Disp04
        '
        Me.Txt_Disp04.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Txt_Disp04.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
        Me.Txt_Disp04.Location = New System.Drawing.Point(146, 50)
        Me.Txt_Disp04.Name = "Txt_Disp04"
        Me.Txt_Disp04.Size = New System.Drawing.Size(121, 21)
        Me.Txt_Disp04.TabIndex = 8
        '
        'Txt_Disp03
        '
        Me.Txt_Disp03.Enabled = False
        Me.Txt_Disp03.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Txt_Disp03.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
        Me.Txt_Disp03.Location = New System.Drawing.Point(146, 21)
        Me.Txt_Disp03.Name = "Txt_Disp03"
        Me.Txt_Disp03.Size = New System.Drawing.Size(121, 21)
        Me.Txt_Disp03.TabIndex = 6
        '
        'Cbo_Disp04
        '
        Me.Cbo_Disp04.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Cbo_Disp04.FormattingEnabled = True
        Me.Cbo_Disp04.Location = New System.Drawing.Point(94, 50)
        Me.Cbo_Disp04.Name = "Cbo_Disp04"
        Me.Cbo_Disp04.Size = New System.Drawing.Size(51, 21)
        Me.Cbo_Disp04.TabIndex = 7
        '
        'Cbo_Disp03
        '
        Me.Cbo_Disp03.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Cbo_Disp03.FormattingEnabled = True
        Me.Cbo_Disp03.Location = New System.Drawing.Point(94, 21)
        Me.Cbo_Disp03.Name = "Cbo_Disp03"
        Me.Cbo_Disp03.Size = New System.Drawing.Size(51, 21)
        Me.Cbo_Disp03.TabIndex = 5
        '
        'Txt_Disp08
        '
        Me.Txt_Disp08.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt_Disp08.Location = New System.Drawing.Point(369, 79)
        Me.Txt_Disp08.Name = "Txt_Disp08"
        Me.Txt_Disp08.Size = New System.Drawing.Size(173, 21)
        Me.Txt_Disp08.TabIndex = 82
        '
        'Lbl_Name08
        '
        Me.Lbl_Name08.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name08.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name08.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name08.Location = New System.Drawing.Point(283, 80)
        Me.Lbl_Name08.Name = "Lbl_Name08"
        Me.Lbl_Name08.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name08.TabIndex = 83
        Me.Lbl_Name08.Text = "キーワード"
        Me.Lbl_Name08.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Txt_Disp07
        '
        Me.Txt_Disp07.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt_Disp07.Location = New System.Drawing.Point(369, 50)
        Me.Txt_Disp07.Name = "Txt_Disp07"
        Me.Txt_Disp07.Size = New System.Drawing.Size(173, 21)
        Me.Txt_Disp07.TabIndex = 77
        '
        'Lbl_Name07
        '
        Me.Lbl_Name07.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name07.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name07.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name07.Location = New System.Drawing.Point(283, 50)
        Me.Lbl_Name07.Name = "Lbl_Name07"
        Me.Lbl_Name07.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name07.TabIndex = 81
        Me.Lbl_Name07.Text = "キーワード"
        Me.Lbl_Name07.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Txt_Disp06
        '
        Me.Txt_Disp06.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt_Disp06.Location = New System.Drawing.Point(369, 21)
        Me.Txt_Disp06.Name = "Txt_Disp06"
        Me.Txt_Disp06.Size = New System.Drawing.Size(173, 21)
        Me.Txt_Disp06.TabIndex = 10
        '
        'Lbl_Name06
        '
        Me.Lbl_Name06.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name06.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name06.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name06.Location = New System.Drawing.Point(283, 20)
        Me.Lbl_Name06.Name = "Lbl_Name06"
        Me.Lbl_Name06.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name06.TabIndex = 80
        Me.Lbl_Name06.Text = "キーワード"
        Me.Lbl_Name06.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name05
        '
        Me.Lbl_Name05.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name05.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name05.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name05.Location = New System.Drawing.Point(8, 80)
        Me.Lbl_Name05.Name = "Lbl_Name05"
        Me.Lbl_Name05.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name05.TabIndex = 78
        Me.Lbl_Name05.Text = "URL"
        Me.Lbl_Name05.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name02
        '
        Me.Lbl_Name02.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name02.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name02.Location = New System.Drawing.Point(307, 63)
        Me.Lbl_Name02.Name = "Lbl_Name02"
        Me.Lbl_Name02.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name02.TabIndex = 73
        Me.Lbl_Name02.Text = "処理項目"
        Me.Lbl_Name02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Disp09
        '
        Me.Lbl_Disp09.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Disp09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Disp09.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Disp09.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Disp09.Location = New System.Drawing.Point(36, 428)
        Me.Lbl_Disp09.Name = "Lbl_Disp09"
        Me.Lbl_Disp09.Size = New System.Drawing.Size(584, 58)
        Me.Lbl_Disp09.TabIndex = 75
        '
        'Lbl_Name09
        '
        Me.Lbl_Name09.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name09.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name09.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name09.Location = New System.Drawing.Point(32, 397)
        Me.Lbl_Name09.Name = "Lbl_Name09"
        Me.Lbl_Name09.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name09.TabIndex = 76
        Me.Lbl_Name09.Text = "メッセージ"
        Me.Lbl_Name09.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Txt_Disp01
        '
        Me.Txt_Disp01.Enabled = False
        Me.Txt_Disp01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Txt_Disp01.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
        Me.Txt_Disp01.Location = New System.Drawing.Point(171, 63)
        Me.Txt_Disp01.Name = "Txt_Disp01"
        Me.Txt_Disp01.Size = New System.Drawing.Size(121, 21)
        Me.Txt_Disp01.TabIndex = 2
        '
        'Cbo_Disp02
        '
        Me.Cbo_Disp02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Cbo_Disp02.FormattingEnabled = True
        Me.Cbo_Disp02.Location = New System.Drawing.Point(393, 61)
        Me.Cbo_Disp02.Name = "Cbo_Disp02"
        Me.Cbo_Disp02.Size = New System.Drawing.Size(198, 21)
        Me.Cbo_Disp02.TabIndex = 3
        '
        'Cbo_Disp01
        '
        Me.Cbo_Disp01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Cbo_Disp01.FormattingEnabled = True
        Me.Cbo_Disp01.Location = New System.Drawing.Point(119, 63)
        Me.Cbo_Disp01.Name = "Cbo_Disp01"
        Me.Cbo_Disp01.Size = New System.Drawing.Size(51, 21)
        Me.Cbo_Disp01.TabIndex = 1
        '
        'Form05
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Wheat
        Me.ClientSize = New System.Drawing.Size(632, 495)
        Me.Controls.Add(Me.Txt_Disp01)
        Me.Controls.Add(Me.Cbo_Disp02)
        Me.Controls.Add(Me.Cbo_Disp01)
        Me.Controls.Add(Me.Lbl_Name09)
        Me.Controls.Add(Me.Lbl_Disp09)
        Me.Controls.Add(Me.Lbl_Name02)
        Me.Controls.Add(Me.Grp_Name01)
        Me.Controls.Add(Me.Btn_Enter01)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Lbl_Name01)
        Me.Controls.Add(Me.Lbl_Message01)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form05"
        Me.Text = "マスターメンテナンス"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Grp_Name01.ResumeLayout(False)
        Me.Grp_Name01.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Message01 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name01 As System.Windows.Forms.Label
    Friend WithEvents Btn_Enter01 As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Lbl_Name03 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name04 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents Mnu_MasterMentenans As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Mnu_KinyuuKikanMaster As System.Windows.Forms.MenuItem
    Friend WithEvents Grp_Name01 As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_Name02 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Disp09 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name09 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name05 As System.Windows.Forms.Label
    Friend WithEvents Txt_Disp06 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Name06 As System.Windows.Forms.Label
    Friend WithEvents Txt_Disp08 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Name08 As System.Windows.Forms.Label
    Friend WithEvents Txt_Disp07 As System.Windows.Forms.TextBox
    Friend WithEvents Lbl_Name07 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Disp01 As Cls.CmpComboBox
    Friend WithEvents Cbo_Disp02 As Cls.CmpComboBox
    Friend WithEvents Cbo_Disp03 As Cls.CmpComboBox
    Friend WithEvents Cbo_Disp04 As Cls.CmpComboBox
    Friend WithEvents Txt_Disp01 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp03 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp04 As Cls.CmpTextBox
    Friend WithEvents Txt_Disp05 As Cls.CmpTextBox
End Class
