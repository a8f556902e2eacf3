' Stand-in for "Auto Update.exe", the maker's updater, which File Length Checker downloads and starts
' when a newer version is served. It updates nothing: it prints what it was asked to update and exits.
Module AutoUpdate

    Sub Main(ByVal args As String())
        Console.WriteLine("Auto Update stand-in: would update """ & args(0) & """ from """ & args(1) & """")
    End Sub

End Module
