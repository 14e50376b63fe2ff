<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form01
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_Enter01 = New System.Windows.Forms.Button()
        Me.Btn_Enter02 = New System.Windows.Forms.Button()
        Me.Btn_Enter03 = New System.Windows.Forms.Button()
        Me.Btn_Enter04 = New System.Windows.Forms.Button()
        Me.Btn_Enter05 = New System.Windows.Forms.Button()
        Me.Btn_Enter06 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Btn_Enter01
        '
        Me.Btn_Enter01.Location = New System.Drawing.Point(20, 20)
        Me.Btn_Enter01.Name = "Btn_Enter01"
        Me.Btn_Enter01.Size = New System.Drawing.Size(200, 32)
        Me.Btn_Enter01.TabIndex = 0
        Me.Btn_Enter01.Text = "通帳管理"
        '
        'Btn_Enter02
        '
        Me.Btn_Enter02.Location = New System.Drawing.Point(20, 60)
        Me.Btn_Enter02.Name = "Btn_Enter02"
        Me.Btn_Enter02.Size = New System.Drawing.Size(200, 32)
        Me.Btn_Enter02.TabIndex = 1
        Me.Btn_Enter02.Text = "マスタメンテナンス"
        '
        'Btn_Enter03
        '
        Me.Btn_Enter03.Location = New System.Drawing.Point(20, 100)
        Me.Btn_Enter03.Name = "Btn_Enter03"
        Me.Btn_Enter03.Size = New System.Drawing.Size(200, 32)
        Me.Btn_Enter03.TabIndex = 2
        Me.Btn_Enter03.Text = "印刷"
        '
        'Btn_Enter04
        '
        Me.Btn_Enter04.Location = New System.Drawing.Point(20, 140)
        Me.Btn_Enter04.Name = "Btn_Enter04"
        Me.Btn_Enter04.Size = New System.Drawing.Size(200, 32)
        Me.Btn_Enter04.TabIndex = 3
        Me.Btn_Enter04.Text = "金利情報"
        '
        'Btn_Enter05
        '
        Me.Btn_Enter05.Location = New System.Drawing.Point(20, 180)
        Me.Btn_Enter05.Name = "Btn_Enter05"
        Me.Btn_Enter05.Size = New System.Drawing.Size(200, 32)
        Me.Btn_Enter05.TabIndex = 4
        Me.Btn_Enter05.Text = "パスワード設定"
        '
        'Btn_Enter06
        '
        Me.Btn_Enter06.Location = New System.Drawing.Point(20, 220)
        Me.Btn_Enter06.Name = "Btn_Enter06"
        Me.Btn_Enter06.Size = New System.Drawing.Size(200, 32)
        Me.Btn_Enter06.TabIndex = 5
        Me.Btn_Enter06.Text = "データベース最適化"
        '
        'Form01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(240, 272)
        Me.Controls.Add(Me.Btn_Enter01)
        Me.Controls.Add(Me.Btn_Enter02)
        Me.Controls.Add(Me.Btn_Enter03)
        Me.Controls.Add(Me.Btn_Enter04)
        Me.Controls.Add(Me.Btn_Enter05)
        Me.Controls.Add(Me.Btn_Enter06)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form01"
        Me.Text = "通帳管理システム"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Btn_Enter01 As System.Windows.Forms.Button
    Friend WithEvents Btn_Enter02 As System.Windows.Forms.Button
    Friend WithEvents Btn_Enter03 As System.Windows.Forms.Button
    Friend WithEvents Btn_Enter04 As System.Windows.Forms.Button
    Friend WithEvents Btn_Enter05 As System.Windows.Forms.Button
    Friend WithEvents Btn_Enter06 As System.Windows.Forms.Button
End Class
