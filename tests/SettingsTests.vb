''' <summary>
''' Tests how the folder and filter prompts handle answers, and that the form's settings outlast
''' closing it. Dialogs are answered from a timer that AnswerDialogs arms before the click. This is
''' needed because PerformClick does not return until the modal dialogs close.
''' </summary>
Public Class SettingsTests

    ReadOnly Folder As String = NewFolder()

    <Fact>
    Public Sub FolderDialogIsShownAgainUntilAFolderIsChosen()
        Using Form As frmMain = ShowForm()
            ' Cancel must lead to the dialog being shown again. The second answer sets the chosen
            ' path on the form's dialog before pressing OK.
            AnswerDialogs(Sub(Dialog) Answer(Dialog, "", "Cancel"),
                          Sub(Dialog)
                              Form.fbdChangeFolder.SelectedPath = Folder
                              Answer(Dialog, "", "OK")
                          End Sub)
            Form.btnChangeFolder.PerformClick()

            Assert.Equal("Currently Checking: " & Folder, Form.lblCurrentFolder.Text)
            Assert.Equal(Folder, Settings.SelectedFolder)
        End Using
    End Sub

    <Fact>
    Public Sub FilterIsAskedAgainUntilAWholeNumberOfOneToThreeDigitsAndTheNextUpdateUsesIt()
        Dim LongFile As String = IO.Path.Combine(Folder, "a longer file name")
        IO.File.WriteAllText(LongFile, "")
        IO.File.WriteAllText(IO.Path.Combine(Folder, "b"), "")

        Using Form As frmMain = ShowFormWithList(Folder, 0)
            ' Rejected in turn are a non-number, a fraction, four digits and an empty answer. The
            ' fifth answer, the long file's path length, is accepted and keeps "b" out.
            AnswerDialogs(Sub(Dialog) Answer(Dialog, "abc", "OK"),
                          Sub(Dialog) Answer(Dialog, "1.5", "OK"),
                          Sub(Dialog) Answer(Dialog, "1000", "OK"),
                          Sub(Dialog) Answer(Dialog, "", "OK"),
                          Sub(Dialog) Answer(Dialog, CStr(LongFile.Length), "OK"))
            Form.btnFilter.PerformClick()

            Assert.Equal("Minimum File Length Filter: " & LongFile.Length, Form.lblFilter.Text)
            Assert.Equal(LongFile.Length, Settings.LengthFilter)

            Form.btnUpdate.PerformClick()
            WaitFor(Function() Form.btnUpdate.Enabled)

            Assert.Equal("File Count: 1", Form.lblFileCount.Text)
            Assert.Equal(LongFile, Form.lvFilePaths.Items(0).SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheWindowSavesWhatTheNextStartRestores()
        ' Reset clears values left by earlier tests in the shared settings.
        Settings.Reset()
        Settings.SelectedFolder = Folder
        Settings.LengthFilter = 12

        Using Form As frmMain = ShowForm()
            Form.Size = New Size(800, 450)
            Form.Location = New Point(25, 35)
            Form.Close()
        End Using
        ' Reload rereads the stored settings, so the second form sees only what closing the first
        ' one saved.
        Settings.Reload()

        Using Form As frmMain = ShowForm()
            Assert.Equal(New Size(800, 450), Form.Size)
            Assert.Equal(New Point(25, 35), Form.Location)
            Assert.Equal("Currently Checking: " & Folder, Form.lblCurrentFolder.Text)
            Assert.Equal("Minimum File Length Filter: 12", Form.lblFilter.Text)
        End Using
    End Sub

End Class
