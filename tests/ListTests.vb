''' <summary>
''' Tests the list of long paths against a fresh temp folder. The folder holds a subfolder with a
''' 27-character name containing "a file.txt", plus a one-letter file "b". That gives three
''' candidate paths: the subfolder, the file inside it, and "b". With filter 0 all three are listed.
''' With the filter at the subfolder path's length, only the subfolder path and the file inside it
''' are listed.
''' </summary>
Public Class ListTests

    ReadOnly Folder As String = NewFolder()
    ReadOnly SubFolder As String = IO.Path.Combine(Folder, "a folder with a longer name")
    ReadOnly LongFile As String = IO.Path.Combine(SubFolder, "a file.txt")
    ReadOnly ShortFile As String = IO.Path.Combine(Folder, "b")
    ''' <summary>
    ''' Each test deletes this log in the constructor. The assertions then count only the lines the
    ''' test itself causes.
    ''' </summary>
    ReadOnly ExplorerLog As String = IO.Path.Combine(IO.Path.GetTempPath(), "explorer.exe.log")

    Public Sub New()
        IO.Directory.CreateDirectory(SubFolder)
        IO.File.WriteAllText(LongFile, "")
        IO.File.WriteAllText(ShortFile, "")
        IO.File.Delete(ExplorerLog)
    End Sub

    ''' <summary>
    ''' Each row becomes "length path". The rows are sorted so the assertions do not depend on the
    ''' order the list fills in.
    ''' </summary>
    Private Function Rows(ByVal Form As frmMain) As String()
        Return Form.lvFilePaths.Items.Cast(Of ListViewItem)().Select(Function(Row) Row.SubItems(0).Text & " " & Row.SubItems(1).Text).OrderBy(Function(Row) Row).ToArray()
    End Function

    <Fact>
    Public Sub UpdateListsThePathsAsLongAsTheFilter()
        Settings.SelectedFolder = Folder
        ' SubFolder is Folder plus 28 characters, and "b" only adds 2. So "b" is dropped, while
        ' SubFolder, exactly as long as the filter, is kept.
        Settings.LengthFilter = SubFolder.Length

        Using Form As frmMain = ShowForm()
            Form.btnUpdate.PerformClick()
            ' Read right after the click: the listing is still running, and the button shows its
            ' busy state until WaitFor has pumped messages enough.
            Assert.Equal("Updating...", Form.btnUpdate.Text)
            Assert.False(Form.btnUpdate.Enabled)
            WaitFor(Function() Form.btnUpdate.Enabled)

            Assert.Equal({SubFolder.Length & " " & SubFolder, LongFile.Length & " " & LongFile}, Rows(Form))
            Assert.Equal("File Count: 2", Form.lblFileCount.Text)
            Assert.Equal("Update", Form.btnUpdate.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RemoveItemAndDeleteKeyRemoveTheSelectedRows()
        Using Form As frmMain = ShowFormWithList(Folder, 0)
            ' The first and third rows are removed and the middle one is kept. The count label
            ' must follow the removal.
            Form.lvFilePaths.Items(0).Selected = True
            Form.lvFilePaths.Items(2).Selected = True
            Dim Kept As String = Form.lvFilePaths.Items(1).SubItems(1).Text
            Form.btnResolved.PerformClick()

            Assert.Equal({Kept.Length & " " & Kept}, Rows(Form))
            Assert.Equal("File Count: 1", Form.lblFileCount.Text)

            Form.lvFilePaths.Items(0).Selected = True
            ' OnKeyDown is protected, so it is raised by reflection, as a Delete key press would.
            Raise(Form.lvFilePaths, "OnKeyDown", New KeyEventArgs(Keys.Delete))

            Assert.Empty(Rows(Form))
            Assert.Equal("File Count: 0", Form.lblFileCount.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OpenLocationSelectsThePathInExplorerOnlyWithOneRowSelected()
        Using Form As frmMain = ShowFormWithList(Folder, SubFolder.Length)
            Form.lvFilePaths.Items(0).Selected = True
            Form.lvFilePaths.Items(1).Selected = True
            ' Two rows are selected here, so this click must add no line to the log. The final
            ' assertion expects exactly two lines, one each from the one-row click and the double
            ' click.
            Form.btnOpenLocation.PerformClick()
            Form.lvFilePaths.Items(0).Selected = False
            Dim Selected As String = Form.lvFilePaths.Items(1).SubItems(1).Text
            Form.btnOpenLocation.PerformClick()
            Raise(Form.lvFilePaths, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0))
            WaitFor(Function() IO.File.Exists(ExplorerLog) AndAlso IO.File.ReadAllLines(ExplorerLog).Length >= 2)

            Assert.Equal({"/select, " & Selected, "/select, " & Selected}, IO.File.ReadAllLines(ExplorerLog))
        End Using
    End Sub

    <Fact>
    Public Sub ExportWritesTheListToExportCsvAndOpensIt()
        Dim ExportFile As String = IO.Path.Combine(Application.StartupPath, "Export.csv")
        IO.File.Delete(ExportFile)

        Using Form As frmMain = ShowFormWithList(Folder, SubFolder.Length)
            ' The header ends with a comma. Each row adds its quoted path length and quoted path,
            ' also ending with a comma. The length is taken from the path text, not from the
            ' length column.
            Dim Expected As String = "File & Path Length,File Name & Path," & Environment.NewLine
            For Each Row As ListViewItem In Form.lvFilePaths.Items
                Expected &= """" & Row.SubItems(1).Text.Length & """,""" & Row.SubItems(1).Text & """," & Environment.NewLine
            Next
            Form.btnExport.PerformClick()
            WaitFor(Function() Form.btnExport.Enabled)
            ' Export finishes in the background: the test waits for the button, then for the log
            ' line showing the file was opened.
            WaitFor(Function() IO.File.Exists(ExplorerLog))

            Assert.Equal(Expected, IO.File.ReadAllText(ExportFile))
            Assert.Equal({Application.StartupPath & "\Export.csv"}, IO.File.ReadAllLines(ExplorerLog))
        End Using
    End Sub

    <Fact>
    Public Sub ExportOfAnEmptyListSaysSo()
        Dim Message As String = Nothing
        ' No update is run, so the list is empty when Export is pressed.
        Using Form As frmMain = ShowForm()
            AnswerDialogs(Sub(Box)
                             ' The message text is read from the dialog's non-public field
                             ' "msgbox_text", then the dialog is closed so the click can return.
                             Message = CStr(Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box))
                             Box.Close()
                         End Sub)
            Form.btnExport.PerformClick()
            WaitFor(Function() Form.btnExport.Enabled)

            Assert.Equal("No data to be exported.", Message)
        End Using
    End Sub

End Class
