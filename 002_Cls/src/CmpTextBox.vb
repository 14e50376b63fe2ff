''' <summary>
''' Text box whose keys are filtered by Lib_Base.Sub_LB_Txt_KeyPress in the mode InputCheckValue
''' names (Lib_Base.grKeyPress), against its own text.
''' </summary>
Public Class CmpTextBox
    Inherits TextBox

    Private prLib_Base As New Lib_Base

    ''' <summary>入力チェック区分</summary>
    Public Property InputCheckValue As Integer

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyBase.New()
        container.Add(Me)
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        prLib_Base.Sub_LB_Txt_KeyPress(e, Me.InputCheckValue, Me.Text)
        MyBase.OnKeyPress(e)
    End Sub

End Class
