' Plugin contract: a name plus Run, which takes and returns a string.
Namespace Plugin
    Public Interface IPlugin

        ReadOnly Property Name() As String

        Function Run(str As String) As String

    End Interface

End Namespace
