' Stand-in for the browser IEXPLORE.EXE (a host program that can't be had here): prints the URL it is
' given and appends it to IEXPLORE.log in the temporary folder, so that a user or a test sees it opened.
Module Mdl_Main

    Sub Main(ByVal CmdArgs() As String)
        Dim strUrl As String = String.Join(" ", CmdArgs)
        Console.WriteLine(strUrl)
        IO.File.AppendAllText(IO.Path.Combine(IO.Path.GetTempPath(), "IEXPLORE.log"), strUrl & vbLf)
    End Sub

End Module
