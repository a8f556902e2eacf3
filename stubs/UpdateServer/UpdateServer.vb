' Stand-in for the maker's update server (http://updates.example/downloads/...), which is not reachable here.
' It answers on this machine, on the port it is given, for every file in the downloads folder it is given:
' a request for .../downloads/<name> gets that file, any other name gets 404.
' File Length Checker reaches it through the standard http_proxy environment variable.
Module UpdateServer

    Sub Main(ByVal args As String())
        Dim Port As String = args(0)
        Dim DownloadsFolder As String = args(1)

        Using Listener As New Net.HttpListener()
            Listener.Prefixes.Add("http://+:" & Port & "/")
            Listener.Start()
            Console.WriteLine("Update server stand-in: serving " & DownloadsFolder & " on port " & Port)

            Do
                Dim Context As Net.HttpListenerContext = Listener.GetContext()
                Dim FileName As String = Uri.UnescapeDataString(Context.Request.Url.Segments.Last())
                Dim FilePath As String = IO.Path.Combine(DownloadsFolder, FileName)

                If IO.File.Exists(FilePath) Then
                    Dim Content As Byte() = IO.File.ReadAllBytes(FilePath)
                    Context.Response.ContentLength64 = Content.Length
                    Context.Response.OutputStream.Write(Content, 0, Content.Length)
                Else
                    Context.Response.StatusCode = 404
                End If
                Context.Response.Close()
            Loop
        End Using
    End Sub

End Module
