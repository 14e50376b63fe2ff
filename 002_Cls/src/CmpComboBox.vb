''' <summary>
''' Combo box of the input screens, made by the designers with their component container.
''' </summary>
Public Class CmpComboBox
    Inherits ComboBox

    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyBase.New()
        container.Add(Me)
    End Sub

End Class
