Imports System.ComponentModel
Imports System.Text

Public Class frmMain

#Region "Form Resize / Moving"

    Private Sub btnMinimise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.WindowState = FormWindowState.Minimized
        Me.SendToBack()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set by a mouse-down on the menu bar or the title and cleared by mouse-up; while it is set,
    ''' mouse moves reposition the form.
    ''' </summary>
    Dim DragForm As Boolean
    Dim MouseX As Integer
    Dim MouseY As Integer

    Private Sub pbMenuBar_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        DragForm = True
        ' Stores the cursor's offset from the form's corner so the form keeps the same grip point.
        ' For example, with Left at 100 and the cursor at X 130, MouseX is 30; a later cursor X of
        ' 200 then moves Left to 170.
        MouseX = System.Windows.Forms.Cursor.Position.X - Me.Left
        MouseY = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub pbMenuBar_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If DragForm Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - MouseY
            Me.Left = System.Windows.Forms.Cursor.Position.X - MouseX
        End If
    End Sub

    Private Sub pbMenuBar_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        DragForm = False
    End Sub

    ''' <summary>
    ''' Starts the same drag as the menu bar, so dragging by the title text also moves the form.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        DragForm = True
        MouseX = System.Windows.Forms.Cursor.Position.X - Me.Left
        MouseY = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If DragForm Then
            Me.Top = System.Windows.Forms.Cursor.Position.Y - MouseY
            Me.Left = System.Windows.Forms.Cursor.Position.X - MouseX
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        DragForm = False
    End Sub

#End Region

#Region "Auto Update"

    ''' <summary>
    ''' Downloads a version text file next to the executable and compares it with the running
    ''' executable's file version. If the downloaded version is newer, it fetches an updater, starts
    ''' it with the program name and package address, and exits.
    ''' </summary>
    Private Sub AutoUpdate()
        Try
            Using WebClient As New Net.WebClient()
                WebClient.DownloadFile("http://updates.example/downloads/File%20Length%20Checker.txt",
                                       System.AppDomain.CurrentDomain.BaseDirectory & "File Length Checker.txt")

                Dim LocalVersion As Version = New Version(Diagnostics.FileVersionInfo.GetVersionInfo(System.AppDomain.CurrentDomain.BaseDirectory & "File Length Checker.exe").FileVersion)
                Dim LatestVersion As Version = New Version(IO.File.ReadAllText(System.AppDomain.CurrentDomain.BaseDirectory & "File Length Checker.txt"))

                If LocalVersion < LatestVersion Then
                    WebClient.DownloadFile("http://updates.example/downloads/Auto%20Update.exe",
                                           System.AppDomain.CurrentDomain.BaseDirectory & "Auto Update.exe")

                    Using AutoUpdateProcess As New Process()
                        AutoUpdateProcess.StartInfo.FileName = System.AppDomain.CurrentDomain.BaseDirectory & "Auto Update.exe"
                        AutoUpdateProcess.StartInfo.Arguments = """File Length Checker"" ""http://updates.example/downloads/File%20Length%20Checker.zip"""
                        AutoUpdateProcess.Start()
                        Application.Exit()
                    End Using
                End If
            End Using
        Catch ex As Exception
            ' Any failure, including a failed download, shows the message and requests application
            ' exit.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()
        End Try
    End Sub

#End Region

#Region "Form Load"

    ''' <summary>
    ''' Startup folder: the fallback when the saved folder no longer exists, and the place
    ''' Export.csv is written.
    ''' </summary>
    Dim strFileLocation As String = Application.StartupPath
    Dim UpdateThread As Threading.Thread
    ''' <summary>
    ''' Guard flags set on the UI thread before a worker starts and cleared when its work ends; a
    ''' click while a flag is set only shows a message.
    ''' </summary>
    Dim UpdateThreadRunning As Boolean
    Dim ExportThread As Threading.Thread
    Dim ExportThreadRunning As Boolean

    ''' <summary>
    ''' Raw output lines from the last DIR run; filled and emptied inside UpdateList.
    ''' </summary>
    Dim Results As ArrayList
    Dim SelectedFolder As String
    Dim FileCount As Integer

    ''' <summary>
    ''' Minimum full-path length, in characters, a result needs to be listed; kept in settings.
    ''' </summary>
    Dim LengthFilter As Integer

#Region "Form Open"

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Runs before any settings are applied; if it starts an updater or fails, the program is
        ' told to exit.
        Call AutoUpdate()

        UpdateThreadRunning = False
        ExportThreadRunning = False
        FileCount = 0

        Me.Size = My.Settings.frmSize
        Me.Location = My.Settings.frmLocation

        LengthFilter = My.Settings.LengthFilter

        SelectedFolder = My.Settings.SelectedFolder

        ' A saved folder that no longer exists falls back to the startup folder, but the fallback
        ' is not written back to settings here.
        If Not System.IO.Directory.Exists(SelectedFolder) Then
            SelectedFolder = strFileLocation
        End If

        FileCount = lvFilePaths.Items.Count

        lblFileCount.Text = "File Count: " & FileCount
        lblFilter.Text = "Minimum File Length Filter: " & LengthFilter
        lblCurrentFolder.Text = "Currently Checking: " & SelectedFolder
    End Sub

#End Region

#End Region

#Region "Update List"

    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUpdate.Click
        If UpdateThreadRunning Then
            MsgBox("An update is already in progress, please wait...", MsgBoxStyle.OkOnly, "Update In Progress")
            Exit Sub
        End If

        btnUpdate.Text = "Updating..."
        btnUpdate.Enabled = False
        btnUpdate.Update()

        UpdateThreadRunning = True
        ' The thread only calls InvokeUpdateList, which marshals onto the UI thread, so the
        ' listing itself runs on the UI thread while this thread waits in Invoke.
        UpdateThread = New Threading.Thread(AddressOf InvokeUpdateList)
        UpdateThread.IsBackground = True
        UpdateThread.Priority = Threading.ThreadPriority.Normal
        UpdateThread.Start()
    End Sub

    Private Sub InvokeUpdateList()
        If btnUpdate.InvokeRequired Then
            btnUpdate.Invoke(New MethodInvoker(AddressOf InvokeUpdateList))
            Exit Sub
        Else
            Call UpdateList()
        End If
    End Sub

    ''' <summary>
    ''' Lists everything under SelectedFolder through cmd's DIR and drops the lines that are not
    ''' results. It then refills the list with paths no shorter than LengthFilter, resets the Update
    ''' button and clears the running flag.
    ''' </summary>
    Private Sub UpdateList()
        Dim CmdProcess As New Process()
        With CmdProcess
            .StartInfo.FileName = "cmd.exe"
            .StartInfo.UseShellExecute = False
            .StartInfo.RedirectStandardInput = True
            .StartInfo.RedirectStandardOutput = True
            .StartInfo.CreateNoWindow = True
            .Start()
        End With

        Dim StreamIn = CmdProcess.StandardInput
        Dim StreamOut = CmdProcess.StandardOutput

        ' /S recurses into subfolders, /B prints bare full paths (folders as well as files), and
        ' /OG puts directories first. Quote characters are stripped from the folder so the path
        ' stays one quoted argument. The following exit ends cmd so the output stream reaches its
        ' end.
        StreamIn.WriteLine("DIR " & ControlChars.Quote & SelectedFolder.Replace(ControlChars.Quote, "") & ControlChars.Quote & " /S /B /OG")
        StreamIn.WriteLine("exit")

        CmdProcess.Close()

        Results = New ArrayList

        Do While Not StreamOut.EndOfStream
            Results.Add(StreamOut.ReadLine)
        Loop

        ' The first four and last two lines are cmd's own start-up text and echoed command lines
        ' rather than paths; with fewer than six lines in total these calls throw.
        Results.RemoveAt(0)
        Results.RemoveAt(0)
        Results.RemoveAt(0)
        Results.RemoveAt(0)
        Results.RemoveAt(Results.Count - 1)
        Results.RemoveAt(Results.Count - 1)

        If lvFilePaths.InvokeRequired Then
            lvFilePaths.Invoke(New MethodInvoker(AddressOf UpdateList))
            Exit Sub
        Else
            lvFilePaths.Items.Clear()
            Dim i As Integer = 0
            For Each Result In Results
                ' Len counts the characters of the full path. With a filter of 10, C:\a\b.txt (10
                ' characters) is kept and C:\a\b.c (8) is skipped.
                If Len(Result) >= LengthFilter Then
                    ' The item text holds the length and the added subitem holds the path. i
                    ' tracks the index of the row just added, because skipped results add no row.
                    lvFilePaths.Items.Add(Len(Result).ToString)
                    lvFilePaths.Items(i).SubItems.Add(Result)

                    i += 1
                End If
            Next

            ' Cleared here, on the UI thread, so a new Update click is accepted once the list is
            ' rebuilt.
            UpdateThreadRunning = False
            Results.Clear()
        End If

        FileCount = lvFilePaths.Items.Count

        lblFileCount.Text = "File Count: " & FileCount

        System.Threading.Thread.Sleep(100)
        btnUpdate.Text = "Update"
        btnUpdate.Enabled = True
        btnUpdate.Update()
    End Sub

#End Region

#Region "Change Folder"

    Private Sub btnChangeFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangeFolder.Click
        SelectedFolder = ""
        ' Cancelling or leaving the selection empty gives an empty SelectedPath, so the dialog
        ' reopens until a folder is picked.
        While Len(SelectedFolder) <= 0
            fbdChangeFolder.ShowDialog()
            SelectedFolder = fbdChangeFolder.SelectedPath
        End While
        ' Stored in settings, which are saved to disk when the form closes.
        My.Settings.SelectedFolder = SelectedFolder
        lblCurrentFolder.Text = "Currently Checking: " & SelectedFolder
    End Sub

#End Region

#Region "Remove Item"

    Private Sub btnResolved_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnResolved.Click
        ' Removes the selected rows by their current index, then refreshes the count label from
        ' what remains.
        For Each itm As ListViewItem In lvFilePaths.SelectedItems
            lvFilePaths.Items.RemoveAt(itm.Index)
        Next
        FileCount = lvFilePaths.Items.Count

        lblFileCount.Text = "File Count: " & FileCount
    End Sub

#End Region

#Region "Open File Location"

    Private Sub btnOpenLocation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenLocation.Click
        ' Acts only when exactly one row is selected. Explorer's /select opens the containing
        ' folder with the path highlighted; subitem 1 holds the path.
        If lvFilePaths.SelectedItems.Count = 1 Then
            For Each itm As ListViewItem In lvFilePaths.SelectedItems
                Dim PathToOpen As String = lvFilePaths.Items(itm.Index).SubItems(1).Text
                Dim OpenPathLocation As Process = New Process()
                OpenPathLocation.StartInfo.FileName = "explorer.exe"
                OpenPathLocation.StartInfo.Arguments = "/select, " & ControlChars.Quote & PathToOpen & ControlChars.Quote
                OpenPathLocation.Start()
                OpenPathLocation.Close()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking a row does the same as the Open Location button.
    ''' </summary>
    Private Sub lvFilePaths_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lvFilePaths.MouseDoubleClick
        If lvFilePaths.SelectedItems.Count = 1 Then
            For Each itm As ListViewItem In lvFilePaths.SelectedItems
                Dim PathToOpen As String = lvFilePaths.Items(itm.Index).SubItems(1).Text
                Dim OpenPathLocation As Process = New Process()
                OpenPathLocation.StartInfo.FileName = "explorer.exe"
                OpenPathLocation.StartInfo.Arguments = "/select, " & ControlChars.Quote & PathToOpen & ControlChars.Quote
                OpenPathLocation.Start()
                OpenPathLocation.Close()
            Next
        End If
    End Sub

#End Region

#Region "Filter List"

    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilter.Click
        Dim strFilter As String = ""
        ' Repeats until the text parses as an Integer and is at most three characters, so 999 is
        ' the largest accepted value. A cancelled prompt returns empty text and asks again. A
        ' short negative such as -5 also passes and then lets every path through.
        While Not Integer.TryParse(strFilter, Nothing) Or Len(strFilter) > 3
            strFilter = InputBox("Enter a minimum file length to search for (Must be an integer - 999 max)", "Filter", "0")
        End While

        LengthFilter = Convert.ToInt32(strFilter)
        My.Settings.LengthFilter = LengthFilter
        lblFilter.Text = "Minimum File Length Filter: " & LengthFilter
    End Sub

#End Region

#Region "Key Press"

    ''' <summary>
    ''' The Delete key removes the selected rows, just as the Resolved button does.
    ''' </summary>
    Private Sub lvFilePaths_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvFilePaths.KeyDown
        If e.KeyCode = Keys.Delete Then
            For Each itm As ListViewItem In lvFilePaths.SelectedItems
                lvFilePaths.Items.RemoveAt(itm.Index)
            Next
            FileCount = lvFilePaths.Items.Count

            lblFileCount.Text = "File Count: " & FileCount
        End If
    End Sub

#End Region

#Region "Export Data"

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        If ExportThreadRunning Then
            MsgBox("An export is already in progress, please wait...", MsgBoxStyle.OkOnly, "Export In Progress")
            Exit Sub
        End If

        btnExport.Text = "Exporting..."
        btnExport.Enabled = False
        btnExport.Update()

        ExportThreadRunning = True
        ' Same pattern as Update: the thread marshals straight back to the UI thread, and
        ' ExportThreadRunning blocks a second export until ExportList finishes.
        ExportThread = New Threading.Thread(AddressOf InvokeExportList)
        ExportThread.IsBackground = True
        ExportThread.Priority = Threading.ThreadPriority.Normal
        ExportThread.Start()
    End Sub

    Private Sub InvokeExportList()
        If btnExport.InvokeRequired Then
            btnExport.Invoke(New MethodInvoker(AddressOf InvokeExportList))
            Exit Sub
        Else
            Call ExportList()
        End If
    End Sub

    ''' <summary>
    ''' Writes every row as a quoted length and a quoted path into Export.csv in the startup folder,
    ''' replacing any earlier export, then has Explorer open the file. An empty list only shows a
    ''' message.
    ''' </summary>
    Private Sub ExportList()
        Dim TextToWrite As New StringBuilder
        Dim LengthString As String = ""
        Dim PathString As String = ""
        Dim StringFormatted As String

        If lvFilePaths.Items.Count > 0 Then
            ' The third placeholder takes the newline, so every line, header included, ends in a
            ' comma before the line break, e.g. "12","C:\x\y.txt", for a 12-character path.
            StringFormatted = String.Format("{0},{1},{2}", "File & Path Length", "File Name & Path", Environment.NewLine)
            TextToWrite.Append(StringFormatted)

            For Each itemRow As ListViewItem In lvFilePaths.Items
                LengthString = lvFilePaths.Items(itemRow.Index).SubItems(0).Text
                PathString = lvFilePaths.Items(itemRow.Index).SubItems(1).Text

                StringFormatted = String.Format("{0},{1},{2}", ControlChars.Quote & LengthString & ControlChars.Quote, ControlChars.Quote & PathString & ControlChars.Quote, Environment.NewLine)
                TextToWrite.Append(StringFormatted)
            Next

            System.IO.File.WriteAllText(strFileLocation & "\Export.csv", TextToWrite.ToString())

            Dim OpenPathLocation As Process = New Process()
            OpenPathLocation.StartInfo.FileName = "explorer.exe"
            OpenPathLocation.StartInfo.Arguments = ControlChars.Quote & strFileLocation & "\Export.csv" & ControlChars.Quote
            OpenPathLocation.Start()
        Else
            MsgBox("No data to be exported.")
        End If

        System.Threading.Thread.Sleep(100)
        btnExport.Text = "Export Data"
        btnExport.Enabled = True
        btnExport.Update()
        ' Cleared last, after the button is restored, all on the UI thread.
        ExportThreadRunning = False
    End Sub

#End Region

#Region "Form Closing"

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        ' While the form is minimised, Size and Location do not describe the normal window, so
        ' RestoreBounds supplies the size and position it will have when restored; Load reapplies
        ' these on the next start.
        My.Settings.frmSize = If(Me.WindowState = FormWindowState.Minimized, Me.RestoreBounds.Size, Me.Size)
        My.Settings.frmLocation = If(Me.WindowState = FormWindowState.Minimized, Me.RestoreBounds.Location, Me.Location)
        My.Settings.Save()
    End Sub

#End Region

End Class
