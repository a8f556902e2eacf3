<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module FormHelpers

    ReadOnly Property Settings As File_Length_Checker.My.MySettings
        Get
            Return File_Length_Checker.My.MySettings.Default
        End Get
    End Property

    Function ShowForm() As frmMain
        Dim Form As New frmMain()
        Form.Show()
        Return Form
    End Function

    ' Pumps the form's messages until the condition holds, as the program's message loop would.
    Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim Deadline As Date = Date.Now.AddSeconds(30)
        While Not condition()
            If Date.Now > Deadline Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Function NewFolder() As String
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(Folder)
        Return Folder
    End Function

End Module
