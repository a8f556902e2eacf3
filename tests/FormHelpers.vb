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

    ' Shows the form on the folder with the filter, and fills its list with the Update button.
    Function ShowFormWithList(ByVal folder As String, ByVal filter As Integer) As frmMain
        Settings.SelectedFolder = folder
        Settings.LengthFilter = filter
        Dim Form As frmMain = ShowForm()
        Form.btnUpdate.PerformClick()
        WaitFor(Function() Form.btnUpdate.Enabled)
        Return Form
    End Function

    ' Answers the modal dialogs that open next, one answer each in turn, from a Windows Forms timer, as a person would.
    Sub AnswerDialogs(ByVal ParamArray answers As Action(Of Form)())
        Dim Pending As New Queue(Of Action(Of Form))(answers)
        Dim DialogTimer As New Timer() With {.Interval = 100}
        AddHandler DialogTimer.Tick,
            Sub()
                Dim Dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(OpenForm) OpenForm.Modal AndAlso OpenForm.Visible)
                If Dialog IsNot Nothing Then
                    If Pending.Count = 1 Then DialogTimer.Stop()
                    Pending.Dequeue()(Dialog)
                End If
            End Sub
        DialogTimer.Start()
    End Sub

    ' Types the text into the dialog's text box, if it has one, and presses the button.
    Sub Answer(ByVal dialog As Form, ByVal text As String, ByVal button As String)
        For Each TextField As TextBox In dialog.Controls.OfType(Of TextBox)()
            TextField.Text = text
        Next
        dialog.Controls.OfType(Of Button)().First(Function(DialogButton) DialogButton.Text = button).PerformClick()
    End Sub

    ' Raises a protected event method of a control, as Windows Forms does for a key press or a mouse click.
    Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e})
    End Sub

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
