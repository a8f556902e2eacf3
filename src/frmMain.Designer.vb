<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lvFilePaths = New System.Windows.Forms.ListView()
        Me.FileLength = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.FileNamePath = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnChangeFolder = New System.Windows.Forms.Button()
        Me.fbdChangeFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.lblCurrentFolder = New System.Windows.Forms.Label()
        Me.lblFileCount = New System.Windows.Forms.Label()
        Me.btnResolved = New System.Windows.Forms.Button()
        Me.btnOpenLocation = New System.Windows.Forms.Button()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.lblFilter = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lvFilePaths
        '
        Me.lvFilePaths.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvFilePaths.BackColor = System.Drawing.Color.White
        Me.lvFilePaths.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvFilePaths.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.FileLength, Me.FileNamePath})
        Me.lvFilePaths.FullRowSelect = True
        Me.lvFilePaths.GridLines = True
        Me.lvFilePaths.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvFilePaths.Location = New System.Drawing.Point(12, 25)
        Me.lvFilePaths.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lvFilePaths.Name = "lvFilePaths"
        Me.lvFilePaths.Size = New System.Drawing.Size(1240, 522)
        Me.lvFilePaths.TabIndex = 0
        Me.lvFilePaths.UseCompatibleStateImageBehavior = False
        Me.lvFilePaths.View = System.Windows.Forms.View.Details
        '
        'FileLength
        '
        Me.FileLength.Text = "File & Path Length"
        Me.FileLength.Width = 98
        '
        'FileNamePath
        '
        Me.FileNamePath.Text = "File Name & Path"
        Me.FileNamePath.Width = 829
        '
        'btnUpdate
        '
        Me.btnUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdate.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnUpdate.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnUpdate.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnUpdate.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUpdate.Location = New System.Drawing.Point(12, 553)
        Me.btnUpdate.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(139, 47)
        Me.btnUpdate.TabIndex = 1
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = False
        '
        'btnChangeFolder
        '
        Me.btnChangeFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnChangeFolder.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnChangeFolder.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnChangeFolder.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnChangeFolder.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnChangeFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChangeFolder.Location = New System.Drawing.Point(157, 553)
        Me.btnChangeFolder.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnChangeFolder.Name = "btnChangeFolder"
        Me.btnChangeFolder.Size = New System.Drawing.Size(139, 47)
        Me.btnChangeFolder.TabIndex = 2
        Me.btnChangeFolder.Text = "Set / Change Folder"
        Me.btnChangeFolder.UseVisualStyleBackColor = False
        '
        'fbdChangeFolder
        '
        Me.fbdChangeFolder.Description = "Select a folder to check file lengths for..."
        Me.fbdChangeFolder.ShowNewFolderButton = False
        '
        'lblCurrentFolder
        '
        Me.lblCurrentFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCurrentFolder.AutoSize = True
        Me.lblCurrentFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblCurrentFolder.Location = New System.Drawing.Point(11, 9)
        Me.lblCurrentFolder.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCurrentFolder.Name = "lblCurrentFolder"
        Me.lblCurrentFolder.Size = New System.Drawing.Size(99, 13)
        Me.lblCurrentFolder.TabIndex = 3
        Me.lblCurrentFolder.Text = "Currently Checking:"
        '
        'lblFileCount
        '
        Me.lblFileCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblFileCount.AutoSize = True
        Me.lblFileCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFileCount.Location = New System.Drawing.Point(12, 660)
        Me.lblFileCount.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFileCount.Name = "lblFileCount"
        Me.lblFileCount.Size = New System.Drawing.Size(57, 13)
        Me.lblFileCount.TabIndex = 4
        Me.lblFileCount.Text = "File Count:"
        '
        'btnResolved
        '
        Me.btnResolved.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResolved.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnResolved.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnResolved.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnResolved.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnResolved.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnResolved.Location = New System.Drawing.Point(302, 606)
        Me.btnResolved.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnResolved.Name = "btnResolved"
        Me.btnResolved.Size = New System.Drawing.Size(139, 47)
        Me.btnResolved.TabIndex = 5
        Me.btnResolved.Text = "Remove Item"
        Me.btnResolved.UseVisualStyleBackColor = False
        '
        'btnOpenLocation
        '
        Me.btnOpenLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOpenLocation.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnOpenLocation.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnOpenLocation.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnOpenLocation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnOpenLocation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpenLocation.Location = New System.Drawing.Point(156, 606)
        Me.btnOpenLocation.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnOpenLocation.Name = "btnOpenLocation"
        Me.btnOpenLocation.Size = New System.Drawing.Size(139, 47)
        Me.btnOpenLocation.TabIndex = 6
        Me.btnOpenLocation.Text = "Open Location"
        Me.btnOpenLocation.UseVisualStyleBackColor = False
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFilter.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnFilter.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnFilter.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnFilter.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFilter.Location = New System.Drawing.Point(302, 553)
        Me.btnFilter.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(139, 47)
        Me.btnFilter.TabIndex = 7
        Me.btnFilter.Text = "Set / Change Filter"
        Me.btnFilter.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnExport.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnExport.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnExport.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gray
        Me.btnExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExport.Location = New System.Drawing.Point(12, 606)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(139, 47)
        Me.btnExport.TabIndex = 8
        Me.btnExport.Text = "Export Data"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'lblFilter
        '
        Me.lblFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilter.AutoSize = True
        Me.lblFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblFilter.Location = New System.Drawing.Point(1098, 9)
        Me.lblFilter.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFilter.Name = "lblFilter"
        Me.lblFilter.Size = New System.Drawing.Size(131, 13)
        Me.lblFilter.TabIndex = 9
        Me.lblFilter.Text = "Minimum File Length Filter:"
        Me.lblFilter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1264, 681)
        Me.Controls.Add(Me.lblFilter)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnFilter)
        Me.Controls.Add(Me.btnOpenLocation)
        Me.Controls.Add(Me.btnResolved)
        Me.Controls.Add(Me.lblFileCount)
        Me.Controls.Add(Me.lblCurrentFolder)
        Me.Controls.Add(Me.btnChangeFolder)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.lvFilePaths)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", Global.File_Length_Checker.My.MySettings.Default, "frmLocation", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = Global.File_Length_Checker.My.MySettings.Default.frmLocation
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "File Length Checker - Northwind Tools"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvFilePaths As System.Windows.Forms.ListView
    Friend WithEvents FileLength As System.Windows.Forms.ColumnHeader
    Friend WithEvents FileNamePath As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnChangeFolder As System.Windows.Forms.Button
    Friend WithEvents fbdChangeFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblCurrentFolder As System.Windows.Forms.Label
    Friend WithEvents lblFileCount As System.Windows.Forms.Label
    Friend WithEvents btnResolved As System.Windows.Forms.Button
    Friend WithEvents btnOpenLocation As System.Windows.Forms.Button
    Friend WithEvents btnFilter As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents lblFilter As System.Windows.Forms.Label

End Class
