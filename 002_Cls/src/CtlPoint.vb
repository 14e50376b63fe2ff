''' <summary>
''' 小数入力コントロール: one box (TxtPoint) taking at most InputInteger digits before the point and
''' InputPoint digits after it, keys filtered through Lib_Base.Fnc_LB_PointInputPress.
''' </summary>
Public Class CtlPoint
    Inherits UserControl

    ''' <summary>
    ''' Shared helper for the key filter and for the error message and log calls below.
    ''' </summary>
    Private prLib_Base As New Lib_Base

    Public WithEvents TxtPoint As TextBox

    ''' <summary>整数部の桁数</summary>
    Public Property InputInteger As Integer

    ''' <summary>小数部の桁数</summary>
    Public Property InputPoint As Integer

    Public Sub New()
        ' The inner box is built in code: it sits 3 pixels down, is 60 wide and right-aligned,
        ' inside a 66 by 28 control.
        Me.TxtPoint = New TextBox()
        Me.SuspendLayout()
        Me.TxtPoint.Location = New Point(0, 3)
        Me.TxtPoint.Name = "TxtPoint"
        Me.TxtPoint.Size = New Size(60, 19)
        Me.TxtPoint.TextAlign = HorizontalAlignment.Right
        Me.Controls.Add(Me.TxtPoint)
        Me.Name = "CtlPoint"
        Me.Size = New Size(66, 28)
        Me.ResumeLayout(False)
    End Sub

    Private Sub TxtPoint_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles TxtPoint.KeyPress
        Try
            ' Enter becomes a Tab key, which moves focus on, and returns before the digit filter
            ' runs.
            If e.KeyChar = Chr(13) Then
                SendKeys.Send("{TAB}")
                Exit Sub
            End If
            ' The digit limits are read on every key, so a change to InputInteger or InputPoint
            ' applies from the next key.
            prLib_Base.Fnc_LB_PointInputPress(Me.TxtPoint, e, Me.InputInteger, Me.InputPoint)
        Catch ex As Exception
            prLib_Base.Sub_LM_Message("E005", "", "")
            prLib_Base.Sub_LF_LogOutPut(ex, "")
        End Try
    End Sub

End Class
