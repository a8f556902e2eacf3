''' <summary>
''' Checks what the form shows on opening from the shared settings. Those settings are set before
''' ShowForm, since the form reads them as it opens.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartRestoresSettingsAndShowsLabels()
        Dim Folder As String = NewFolder()
        Settings.frmSize = New Size(900, 500)
        Settings.frmLocation = New Point(40, 30)
        Settings.LengthFilter = 42
        Settings.SelectedFolder = Folder

        Using Form As frmMain = ShowForm()
            Assert.Equal(New Size(900, 500), Form.Size)
            Assert.Equal(New Point(40, 30), Form.Location)
            Assert.Equal("File Count: 0", Form.lblFileCount.Text)
            Assert.Equal("Minimum File Length Filter: 42", Form.lblFilter.Text)
            Assert.Equal("Currently Checking: " & Folder, Form.lblCurrentFolder.Text)
        End Using
    End Sub

    <Fact>
    Public Sub StartFallsBackToTheProgramFolderWhenTheFolderIsGone()
        Dim Folder As String = NewFolder()
        ' The folder no longer exists, so the form must show the program's start-up folder
        ' instead.
        IO.Directory.Delete(Folder)
        Settings.SelectedFolder = Folder

        Using Form As frmMain = ShowForm()
            Assert.Equal("Currently Checking: " & Application.StartupPath, Form.lblCurrentFolder.Text)
        End Using
    End Sub

End Class
