<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form08
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''Windows フォーム デザイナーで必要です。
    '''</summary>
    Private components As System.ComponentModel.IContainer

    '''<summary>
    '''アプリケーションの残りのリソースをクリーンアップします。
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '''<summary>
    '''Windows フォーム デザイナーで必要です。
    '''このメソッドの内容は、コード エディターを使用して変更しないでください。
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Lbl_Message01 = New System.Windows.Forms.Label()
        Me.Btn_Enter01 = New System.Windows.Forms.Button()
        Me.Lbl_Name04 = New System.Windows.Forms.Label()
        Me.Lbl_Disp06 = New System.Windows.Forms.Label()
        Me.Lbl_Name02 = New System.Windows.Forms.Label()
        Me.Txt_Disp02 = New System.Windows.Forms.TextBox()
        Me.Cbo_Disp02 = New Cls.CmpComboBox(Me.components)
        Me.Lbl_Disp05 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Lbl_Name01 = New System.Windows.Forms.Label()
        Me.Lbl_Name03 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Lbl_GrafY02 = New System.Windows.Forms.Label()
        Me.Lbl_GrafY01 = New System.Windows.Forms.Label()
        Me.Lbl_GrafX02 = New System.Windows.Forms.Label()
        Me.Lbl_GrafX01 = New System.Windows.Forms.Label()
        Me.Txt_Disp01 = New Cls.CtlPoint()
        Me.Txt_Disp04 = New Cls.CtlPoint()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_Disp03 = New Cls.CmpTextBox(Me.components)
        Me.Cbo_Disp03 = New Cls.CmpComboBox(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Lbl_Message01
        '
        Me.Lbl_Message01.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Message01.Font = New System.Drawing.Font("MS UI Gothic", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Message01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Message01.Location = New System.Drawing.Point(30, 19)
        Me.Lbl_Message01.Name = "Lbl_Message01"
        Me.Lbl_Message01.Size = New System.Drawing.Size(449, 19)
        Me.Lbl_Message01.TabIndex = 55
        Me.Lbl_Message01.Text = "利率条件を指定してください。"
        Me.Lbl_Message01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Btn_Enter01
        '
        Me.Btn_Enter01.Location = New System.Drawing.Point(440, 389)
        Me.Btn_Enter01.Name = "Btn_Enter01"
        Me.Btn_Enter01.Size = New System.Drawing.Size(173, 29)
        Me.Btn_Enter01.TabIndex = 17
        Me.Btn_Enter01.Text = "実行"
        Me.Btn_Enter01.UseVisualStyleBackColor = True
        '
        'Lbl_Name04
        '
        Me.Lbl_Name04.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name04.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name04.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name04.Location = New System.Drawing.Point(28, 406)
        Me.Lbl_Name04.Name = "Lbl_Name04"
        Me.Lbl_Name04.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name04.TabIndex = 78
        Me.Lbl_Name04.Text = "メッセージ"
        Me.Lbl_Name04.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Disp06
        '
        Me.Lbl_Disp06.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Disp06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Disp06.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Disp06.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Disp06.Location = New System.Drawing.Point(28, 430)
        Me.Lbl_Disp06.Name = "Lbl_Disp06"
        Me.Lbl_Disp06.Size = New System.Drawing.Size(584, 58)
        Me.Lbl_Disp06.TabIndex = 77
        Me.Lbl_Disp06.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name02
        '
        Me.Lbl_Name02.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name02.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name02.Location = New System.Drawing.Point(28, 348)
        Me.Lbl_Name02.Name = "Lbl_Name02"
        Me.Lbl_Name02.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name02.TabIndex = 85
        Me.Lbl_Name02.Text = "福利"
        Me.Lbl_Name02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Txt_Disp02
        '
        Me.Txt_Disp02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt_Disp02.Location = New System.Drawing.Point(166, 348)
        Me.Txt_Disp02.MaxLength = 50
        Me.Txt_Disp02.Name = "Txt_Disp02"
        Me.Txt_Disp02.Size = New System.Drawing.Size(150, 21)
        Me.Txt_Disp02.TabIndex = 87
        '
        'Cbo_Disp02
        '
        Me.Cbo_Disp02.DropDownWidth = 50
        Me.Cbo_Disp02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cbo_Disp02.FormattingEnabled = True
        Me.Cbo_Disp02.IntegralHeight = False
        Me.Cbo_Disp02.Location = New System.Drawing.Point(114, 348)
        Me.Cbo_Disp02.MaxLength = 4
        Me.Cbo_Disp02.Name = "Cbo_Disp02"
        Me.Cbo_Disp02.Size = New System.Drawing.Size(50, 21)
        Me.Cbo_Disp02.TabIndex = 86
        '
        'Lbl_Disp05
        '
        Me.Lbl_Disp05.BackColor = System.Drawing.Color.White
        Me.Lbl_Disp05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Disp05.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Disp05.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Disp05.Location = New System.Drawing.Point(412, 351)
        Me.Lbl_Disp05.Name = "Lbl_Disp05"
        Me.Lbl_Disp05.Size = New System.Drawing.Size(166, 18)
        Me.Lbl_Disp05.TabIndex = 89
        Me.Lbl_Disp05.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(28, 54)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(585, 257)
        Me.PictureBox1.TabIndex = 90
        Me.PictureBox1.TabStop = False
        '
        'Lbl_Name01
        '
        Me.Lbl_Name01.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name01.Location = New System.Drawing.Point(28, 321)
        Me.Lbl_Name01.Name = "Lbl_Name01"
        Me.Lbl_Name01.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name01.TabIndex = 91
        Me.Lbl_Name01.Text = "利率"
        Me.Lbl_Name01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Name03
        '
        Me.Lbl_Name03.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name03.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name03.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name03.Location = New System.Drawing.Point(326, 350)
        Me.Lbl_Name03.Name = "Lbl_Name03"
        Me.Lbl_Name03.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name03.TabIndex = 92
        Me.Lbl_Name03.Text = "予測試算"
        Me.Lbl_Name03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(170, 322)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 18)
        Me.Label1.TabIndex = 93
        Me.Label1.Text = "％"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(584, 351)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 18)
        Me.Label2.TabIndex = 94
        Me.Label2.Text = "円"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_GrafY02
        '
        Me.Lbl_GrafY02.BackColor = System.Drawing.Color.White
        Me.Lbl_GrafY02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_GrafY02.ForeColor = System.Drawing.Color.Black
        Me.Lbl_GrafY02.Location = New System.Drawing.Point(29, 87)
        Me.Lbl_GrafY02.Name = "Lbl_GrafY02"
        Me.Lbl_GrafY02.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_GrafY02.TabIndex = 95
        Me.Lbl_GrafY02.Text = "利率"
        Me.Lbl_GrafY02.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_GrafY01
        '
        Me.Lbl_GrafY01.BackColor = System.Drawing.Color.White
        Me.Lbl_GrafY01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_GrafY01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_GrafY01.Location = New System.Drawing.Point(29, 270)
        Me.Lbl_GrafY01.Name = "Lbl_GrafY01"
        Me.Lbl_GrafY01.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_GrafY01.TabIndex = 96
        Me.Lbl_GrafY01.Text = "利率"
        Me.Lbl_GrafY01.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Lbl_GrafX02
        '
        Me.Lbl_GrafX02.BackColor = System.Drawing.Color.White
        Me.Lbl_GrafX02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_GrafX02.ForeColor = System.Drawing.Color.Black
        Me.Lbl_GrafX02.Location = New System.Drawing.Point(409, 290)
        Me.Lbl_GrafX02.Name = "Lbl_GrafX02"
        Me.Lbl_GrafX02.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_GrafX02.TabIndex = 97
        Me.Lbl_GrafX02.Text = "利率"
        Me.Lbl_GrafX02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_GrafX01
        '
        Me.Lbl_GrafX01.BackColor = System.Drawing.Color.White
        Me.Lbl_GrafX01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_GrafX01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_GrafX01.Location = New System.Drawing.Point(121, 290)
        Me.Lbl_GrafX01.Name = "Lbl_GrafX01"
        Me.Lbl_GrafX01.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_GrafX01.TabIndex = 98
        Me.Lbl_GrafX01.Text = "0"
        Me.Lbl_GrafX01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Txt_Disp01
        '
        Me.Txt_Disp01.InputInteger = 1
        Me.Txt_Disp01.InputPoint = 3
        Me.Txt_Disp01.Location = New System.Drawing.Point(114, 321)
        Me.Txt_Disp01.Name = "Txt_Disp01"
        Me.Txt_Disp01.Size = New System.Drawing.Size(51, 20)
        Me.Txt_Disp01.TabIndex = 85
        '
        'Txt_Disp04
        '
        Me.Txt_Disp04.InputInteger = 2
        Me.Txt_Disp04.InputPoint = 3
        Me.Txt_Disp04.Location = New System.Drawing.Point(412, 321)
        Me.Txt_Disp04.Name = "Txt_Disp04"
        Me.Txt_Disp04.Size = New System.Drawing.Size(51, 20)
        Me.Txt_Disp04.TabIndex = 88
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(468, 322)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 18)
        Me.Label3.TabIndex = 101
        Me.Label3.Text = "％"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.YellowGreen
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(326, 321)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 19)
        Me.Label4.TabIndex = 100
        Me.Label4.Text = "税率"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Txt_Disp03
        '
        Me.Txt_Disp03.Enabled = False
        Me.Txt_Disp03.InputCheckValue = Cls.Lib_Base.grKeyPress.KEY_PRESS_ALL_STR
        Me.Txt_Disp03.Location = New System.Drawing.Point(166, 376)
        Me.Txt_Disp03.Name = "Txt_Disp03"
        Me.Txt_Disp03.Size = New System.Drawing.Size(150, 19)
        Me.Txt_Disp03.TabIndex = 103
        '
        'Cbo_Disp03
        '
        Me.Cbo_Disp03.Font = New System.Drawing.Font("MS UI Gothic", 10.0!)
        Me.Cbo_Disp03.FormattingEnabled = True
        Me.Cbo_Disp03.Location = New System.Drawing.Point(114, 376)
        Me.Cbo_Disp03.Name = "Cbo_Disp03"
        Me.Cbo_Disp03.Size = New System.Drawing.Size(50, 21)
        Me.Cbo_Disp03.TabIndex = 102
        Me.Cbo_Disp03.Text = "9999"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.YellowGreen
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(28, 375)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 19)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "預金年数"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Form08
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Wheat
        Me.ClientSize = New System.Drawing.Size(649, 511)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Txt_Disp03)
        Me.Controls.Add(Me.Cbo_Disp03)
        Me.Controls.Add(Me.Txt_Disp04)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Txt_Disp01)
        Me.Controls.Add(Me.Lbl_GrafX01)
        Me.Controls.Add(Me.Lbl_GrafX02)
        Me.Controls.Add(Me.Lbl_GrafY01)
        Me.Controls.Add(Me.Lbl_GrafY02)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Lbl_Name03)
        Me.Controls.Add(Me.Lbl_Name01)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Lbl_Disp05)
        Me.Controls.Add(Me.Cbo_Disp02)
        Me.Controls.Add(Me.Txt_Disp02)
        Me.Controls.Add(Me.Lbl_Name02)
        Me.Controls.Add(Me.Lbl_Name04)
        Me.Controls.Add(Me.Lbl_Disp06)
        Me.Controls.Add(Me.Btn_Enter01)
        Me.Controls.Add(Me.Lbl_Message01)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form08"
        Me.Text = "利率試算"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Message01 As System.Windows.Forms.Label
    Friend WithEvents Btn_Enter01 As System.Windows.Forms.Button
    Friend WithEvents Lbl_Name04 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Disp06 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name02 As System.Windows.Forms.Label
    Friend WithEvents Txt_Disp02 As System.Windows.Forms.TextBox
    Friend WithEvents Cbo_Disp02 As Cls.CmpComboBox
    Friend WithEvents Lbl_Disp05 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Lbl_Name01 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Name03 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_GrafY02 As System.Windows.Forms.Label
    Friend WithEvents Lbl_GrafY01 As System.Windows.Forms.Label
    Friend WithEvents Lbl_GrafX02 As System.Windows.Forms.Label
    Friend WithEvents Lbl_GrafX01 As System.Windows.Forms.Label
    Friend WithEvents Txt_Disp01 As Cls.CtlPoint
    Friend WithEvents Txt_Disp04 As Cls.CtlPoint
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_Disp03 As Cls.CmpTextBox
    Friend WithEvents Cbo_Disp03 As Cls.CmpComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
