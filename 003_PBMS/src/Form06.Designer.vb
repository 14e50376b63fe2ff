<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form06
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
        Me.Lbl_Message01 = New System.Windows.Forms.Label()
        Me.Btn_Enter01 = New System.Windows.Forms.Button()
        Me.Lbl_Name02 = New System.Windows.Forms.Label()
        Me.Lbl_Disp02 = New System.Windows.Forms.Label()
        Me.Chk_Disp01 = New System.Windows.Forms.CheckBox()
        Me.Chk_Disp02 = New System.Windows.Forms.CheckBox()
        Me.Chk_Disp03 = New System.Windows.Forms.CheckBox()
        Me.Lbl_Name01 = New System.Windows.Forms.Label()
        Me.Cbo_Disp01 = New System.Windows.Forms.ComboBox()
        Me.Txt_Disp01 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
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
        Me.Lbl_Message01.Text = "印刷条件を指定してください。"
        Me.Lbl_Message01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Btn_Enter01
        '
        Me.Btn_Enter01.Location = New System.Drawing.Point(441, 162)
        Me.Btn_Enter01.Name = "Btn_Enter01"
        Me.Btn_Enter01.Size = New System.Drawing.Size(173, 29)
        Me.Btn_Enter01.TabIndex = 17
        Me.Btn_Enter01.Text = "実行"
        Me.Btn_Enter01.UseVisualStyleBackColor = True
        '
        'Lbl_Name02
        '
        Me.Lbl_Name02.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name02.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name02.Location = New System.Drawing.Point(26, 172)
        Me.Lbl_Name02.Name = "Lbl_Name02"
        Me.Lbl_Name02.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name02.TabIndex = 78
        Me.Lbl_Name02.Text = "メッセージ"
        Me.Lbl_Name02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_Disp02
        '
        Me.Lbl_Disp02.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_Disp02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_Disp02.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Disp02.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Disp02.Location = New System.Drawing.Point(30, 203)
        Me.Lbl_Disp02.Name = "Lbl_Disp02"
        Me.Lbl_Disp02.Size = New System.Drawing.Size(584, 58)
        Me.Lbl_Disp02.TabIndex = 77
        Me.Lbl_Disp02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Chk_Disp01
        '
        Me.Chk_Disp01.BackColor = System.Drawing.Color.YellowGreen
        Me.Chk_Disp01.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chk_Disp01.Location = New System.Drawing.Point(29, 70)
        Me.Chk_Disp01.Name = "Chk_Disp01"
        Me.Chk_Disp01.Size = New System.Drawing.Size(210, 20)
        Me.Chk_Disp01.TabIndex = 81
        Me.Chk_Disp01.Text = "口座番号を含める"
        Me.Chk_Disp01.UseVisualStyleBackColor = False
        '
        'Chk_Disp02
        '
        Me.Chk_Disp02.BackColor = System.Drawing.Color.YellowGreen
        Me.Chk_Disp02.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chk_Disp02.Location = New System.Drawing.Point(29, 96)
        Me.Chk_Disp02.Name = "Chk_Disp02"
        Me.Chk_Disp02.Size = New System.Drawing.Size(210, 20)
        Me.Chk_Disp02.TabIndex = 82
        Me.Chk_Disp02.Text = "預金額を含める"
        Me.Chk_Disp02.UseVisualStyleBackColor = False
        '
        'Chk_Disp03
        '
        Me.Chk_Disp03.BackColor = System.Drawing.Color.YellowGreen
        Me.Chk_Disp03.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chk_Disp03.Location = New System.Drawing.Point(29, 122)
        Me.Chk_Disp03.Name = "Chk_Disp03"
        Me.Chk_Disp03.Size = New System.Drawing.Size(210, 20)
        Me.Chk_Disp03.TabIndex = 83
        Me.Chk_Disp03.Text = "満期以外のデータも含める"
        Me.Chk_Disp03.UseVisualStyleBackColor = False
        '
        'Lbl_Name01
        '
        Me.Lbl_Name01.BackColor = System.Drawing.Color.YellowGreen
        Me.Lbl_Name01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Name01.ForeColor = System.Drawing.Color.Black
        Me.Lbl_Name01.Location = New System.Drawing.Point(291, 70)
        Me.Lbl_Name01.Name = "Lbl_Name01"
        Me.Lbl_Name01.Size = New System.Drawing.Size(80, 19)
        Me.Lbl_Name01.TabIndex = 85
        Me.Lbl_Name01.Text = "氏名"
        Me.Lbl_Name01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cbo_Disp01
        '
        Me.Cbo_Disp01.DropDownWidth = 50
        Me.Cbo_Disp01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Cbo_Disp01.FormattingEnabled = True
        Me.Cbo_Disp01.IntegralHeight = False
        Me.Cbo_Disp01.Location = New System.Drawing.Point(377, 69)
        Me.Cbo_Disp01.MaxLength = 4
        Me.Cbo_Disp01.Name = "Cbo_Disp01"
        Me.Cbo_Disp01.Size = New System.Drawing.Size(50, 21)
        Me.Cbo_Disp01.TabIndex = 86
        '
        'Txt_Disp01
        '
        Me.Txt_Disp01.Font = New System.Drawing.Font("MS UI Gothic", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Txt_Disp01.Location = New System.Drawing.Point(427, 69)
        Me.Txt_Disp01.MaxLength = 50
        Me.Txt_Disp01.Name = "Txt_Disp01"
        Me.Txt_Disp01.Size = New System.Drawing.Size(150, 21)
        Me.Txt_Disp01.TabIndex = 87
        '
        'Form06
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Wheat
        Me.ClientSize = New System.Drawing.Size(632, 298)
        Me.Controls.Add(Me.Cbo_Disp01)
        Me.Controls.Add(Me.Txt_Disp01)
        Me.Controls.Add(Me.Lbl_Name01)
        Me.Controls.Add(Me.Chk_Disp03)
        Me.Controls.Add(Me.Chk_Disp02)
        Me.Controls.Add(Me.Chk_Disp01)
        Me.Controls.Add(Me.Lbl_Name02)
        Me.Controls.Add(Me.Lbl_Disp02)
        Me.Controls.Add(Me.Btn_Enter01)
        Me.Controls.Add(Me.Lbl_Message01)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "Form06"
        Me.Text = "印刷"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Lbl_Message01 As System.Windows.Forms.Label
    Friend WithEvents Btn_Enter01 As System.Windows.Forms.Button
    Friend WithEvents Lbl_Name02 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Disp02 As System.Windows.Forms.Label
    Friend WithEvents Chk_Disp01 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Disp02 As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Disp03 As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_Name01 As System.Windows.Forms.Label
    Friend WithEvents Cbo_Disp01 As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_Disp01 As System.Windows.Forms.TextBox
End Class
