<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZip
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZip))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileInDefaultAppToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenSelectedFileUsingChosenAppToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteSelectedFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuQuit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopySelectedFilenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyresultToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayMatchedFilesOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditConfigurationFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHow = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lvFiles = New System.Windows.Forms.ListView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtFilePattern = New System.Windows.Forms.TextBox()
        Me.pgb = New System.Windows.Forms.ProgressBar()
        Me.chkSubFolders = New System.Windows.Forms.CheckBox()
        Me.cboFolder = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbAll = New System.Windows.Forms.RadioButton()
        Me.rbAny = New System.Windows.Forms.RadioButton()
        Me.chkMatchCase = New System.Windows.Forms.CheckBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.chkWordform = New System.Windows.Forms.CheckBox()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(584, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenFileInDefaultAppToolStripMenuItem, Me.OpenSelectedFileUsingChosenAppToolStripMenuItem, Me.DeleteSelectedFileToolStripMenuItem, Me.mnuQuit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'OpenFileInDefaultAppToolStripMenuItem
        '
        Me.OpenFileInDefaultAppToolStripMenuItem.Image = My.Resources.Resources.Scraps_File_Open
        Me.OpenFileInDefaultAppToolStripMenuItem.Name = "OpenFileInDefaultAppToolStripMenuItem"
        Me.OpenFileInDefaultAppToolStripMenuItem.Size = New System.Drawing.Size(233, 26)
        Me.OpenFileInDefaultAppToolStripMenuItem.Text = "Open file in default app..."
        '
        'OpenSelectedFileUsingChosenAppToolStripMenuItem
        '
        Me.OpenSelectedFileUsingChosenAppToolStripMenuItem.Image = My.Resources.Resources.cog
        Me.OpenSelectedFileUsingChosenAppToolStripMenuItem.Name = "OpenSelectedFileUsingChosenAppToolStripMenuItem"
        Me.OpenSelectedFileUsingChosenAppToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenSelectedFileUsingChosenAppToolStripMenuItem.Size = New System.Drawing.Size(233, 26)
        Me.OpenSelectedFileUsingChosenAppToolStripMenuItem.Text = "&Open file using app..."
        '
        'DeleteSelectedFileToolStripMenuItem
        '
        Me.DeleteSelectedFileToolStripMenuItem.Image = My.Resources.Resources.Delete
        Me.DeleteSelectedFileToolStripMenuItem.Name = "DeleteSelectedFileToolStripMenuItem"
        Me.DeleteSelectedFileToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.DeleteSelectedFileToolStripMenuItem.Size = New System.Drawing.Size(233, 26)
        Me.DeleteSelectedFileToolStripMenuItem.Text = "&Delete selected file..."
        '
        'mnuQuit
        '
        Me.mnuQuit.Image = My.Resources.Resources._exit
        Me.mnuQuit.Name = "mnuQuit"
        Me.mnuQuit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.mnuQuit.Size = New System.Drawing.Size(233, 26)
        Me.mnuQuit.Text = "&Quit"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopySelectedFilenameToolStripMenuItem, Me.CopyresultToClipboardToolStripMenuItem, Me.DisplayMatchedFilesOnlyToolStripMenuItem, Me.EditConfigurationFileToolStripMenuItem})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'CopySelectedFilenameToolStripMenuItem
        '
        Me.CopySelectedFilenameToolStripMenuItem.Image = My.Resources.Resources.copy
        Me.CopySelectedFilenameToolStripMenuItem.Name = "CopySelectedFilenameToolStripMenuItem"
        Me.CopySelectedFilenameToolStripMenuItem.Size = New System.Drawing.Size(235, 26)
        Me.CopySelectedFilenameToolStripMenuItem.Text = "&Copy selected filename"
        '
        'CopyresultToClipboardToolStripMenuItem
        '
        Me.CopyresultToClipboardToolStripMenuItem.Image = My.Resources.Resources.copy
        Me.CopyresultToClipboardToolStripMenuItem.Name = "CopyresultToClipboardToolStripMenuItem"
        Me.CopyresultToClipboardToolStripMenuItem.Size = New System.Drawing.Size(235, 26)
        Me.CopyresultToClipboardToolStripMenuItem.Text = "Copy &result to clipboard"
        '
        'DisplayMatchedFilesOnlyToolStripMenuItem
        '
        Me.DisplayMatchedFilesOnlyToolStripMenuItem.Image = My.Resources.Resources.filter
        Me.DisplayMatchedFilesOnlyToolStripMenuItem.Name = "DisplayMatchedFilesOnlyToolStripMenuItem"
        Me.DisplayMatchedFilesOnlyToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.DisplayMatchedFilesOnlyToolStripMenuItem.Size = New System.Drawing.Size(235, 26)
        Me.DisplayMatchedFilesOnlyToolStripMenuItem.Text = "Display matched files only"
        '
        'EditConfigurationFileToolStripMenuItem
        '
        Me.EditConfigurationFileToolStripMenuItem.Image = My.Resources.Resources.warning
        Me.EditConfigurationFileToolStripMenuItem.Name = "EditConfigurationFileToolStripMenuItem"
        Me.EditConfigurationFileToolStripMenuItem.Size = New System.Drawing.Size(235, 26)
        Me.EditConfigurationFileToolStripMenuItem.Text = "Edit configuration file..."
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAbout, Me.mnuHow})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'mnuAbout
        '
        Me.mnuAbout.Image = My.Resources.Resources.info
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(184, 26)
        Me.mnuAbout.Text = "A&bout"
        '
        'mnuHow
        '
        Me.mnuHow.Image = My.Resources.Resources.book
        Me.mnuHow.Name = "mnuHow"
        Me.mnuHow.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuHow.Size = New System.Drawing.Size(184, 26)
        Me.mnuHow.Text = "&How to"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "What to search"
        '
        'txtSearch
        '
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(124, 27)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(272, 22)
        Me.txtSearch.TabIndex = 0
        '
        'lvFiles
        '
        Me.lvFiles.AllowColumnReorder = True
        Me.lvFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvFiles.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvFiles.HideSelection = False
        Me.lvFiles.Location = New System.Drawing.Point(12, 177)
        Me.lvFiles.MultiSelect = False
        Me.lvFiles.Name = "lvFiles"
        Me.lvFiles.Size = New System.Drawing.Size(560, 272)
        Me.lvFiles.TabIndex = 3
        Me.lvFiles.UseCompatibleStateImageBehavior = False
        Me.lvFiles.View = System.Windows.Forms.View.Details
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Where?"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "File pattern"
        '
        'txtFilePattern
        '
        Me.txtFilePattern.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilePattern.Location = New System.Drawing.Point(124, 103)
        Me.txtFilePattern.Name = "txtFilePattern"
        Me.txtFilePattern.Size = New System.Drawing.Size(219, 24)
        Me.txtFilePattern.TabIndex = 3
        Me.txtFilePattern.Text = "*.*"
        '
        'pgb
        '
        Me.pgb.Location = New System.Drawing.Point(12, 160)
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(560, 12)
        Me.pgb.TabIndex = 10
        '
        'chkSubFolders
        '
        Me.chkSubFolders.AutoSize = True
        Me.chkSubFolders.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSubFolders.Location = New System.Drawing.Point(124, 81)
        Me.chkSubFolders.Name = "chkSubFolders"
        Me.chkSubFolders.Size = New System.Drawing.Size(140, 20)
        Me.chkSubFolders.TabIndex = 2
        Me.chkSubFolders.Text = "Include sub-folders"
        Me.chkSubFolders.UseVisualStyleBackColor = True
        '
        'cboFolder
        '
        Me.cboFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFolder.FormattingEnabled = True
        Me.cboFolder.Location = New System.Drawing.Point(124, 54)
        Me.cboFolder.Name = "cboFolder"
        Me.cboFolder.Size = New System.Drawing.Size(272, 24)
        Me.cboFolder.Sorted = True
        Me.cboFolder.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(417, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(151, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Separate words by ; semicolon"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbAll)
        Me.GroupBox1.Controls.Add(Me.rbAny)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 127)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(274, 29)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Condition"
        '
        'rbAll
        '
        Me.rbAll.AutoSize = True
        Me.rbAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAll.Location = New System.Drawing.Point(190, 10)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Size = New System.Drawing.Size(80, 20)
        Me.rbAll.TabIndex = 1
        Me.rbAll.Text = "All words"
        Me.rbAll.UseVisualStyleBackColor = True
        '
        'rbAny
        '
        Me.rbAny.AutoSize = True
        Me.rbAny.Checked = True
        Me.rbAny.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAny.Location = New System.Drawing.Point(110, 10)
        Me.rbAny.Name = "rbAny"
        Me.rbAny.Size = New System.Drawing.Size(81, 20)
        Me.rbAny.TabIndex = 0
        Me.rbAny.TabStop = True
        Me.rbAny.Text = "Any word"
        Me.rbAny.UseVisualStyleBackColor = True
        '
        'chkMatchCase
        '
        Me.chkMatchCase.AutoSize = True
        Me.chkMatchCase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMatchCase.Location = New System.Drawing.Point(292, 138)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.Size = New System.Drawing.Size(98, 20)
        Me.chkMatchCase.TabIndex = 13
        Me.chkMatchCase.Text = "Match Case"
        Me.chkMatchCase.UseVisualStyleBackColor = True
        '
        'btnBrowse
        '
        Me.btnBrowse.Image = My.Resources.Resources.open
        Me.btnBrowse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBrowse.Location = New System.Drawing.Point(420, 54)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(152, 25)
        Me.btnBrowse.TabIndex = 5
        Me.btnBrowse.Text = "&Browse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnSearch
        '
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Image = My.Resources.Resources.zoom
        Me.btnSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSearch.Location = New System.Drawing.Point(360, 85)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(212, 42)
        Me.btnSearch.TabIndex = 4
        Me.btnSearch.Text = "&Search"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'chkWordform
        '
        Me.chkWordform.AutoSize = True
        Me.chkWordform.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkWordform.Location = New System.Drawing.Point(420, 138)
        Me.chkWordform.Name = "chkWordform"
        Me.chkWordform.Size = New System.Drawing.Size(110, 20)
        Me.chkWordform.TabIndex = 14
        Me.chkWordform.Text = "All word forms"
        Me.chkWordform.UseVisualStyleBackColor = True
        '
        'frmZip
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 462)
        Me.Controls.Add(Me.chkWordform)
        Me.Controls.Add(Me.chkMatchCase)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboFolder)
        Me.Controls.Add(Me.chkSubFolders)
        Me.Controls.Add(Me.pgb)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtFilePattern)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.lvFiles)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmZip"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Office Search"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents mnuFile As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents lvFiles As ListView
    Friend WithEvents btnSearch As Button
    Friend WithEvents mnuQuit As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtFilePattern As TextBox
    Friend WithEvents btnBrowse As Button
    Friend WithEvents pgb As ProgressBar
    Friend WithEvents mnuHelp As ToolStripMenuItem
    Friend WithEvents mnuAbout As ToolStripMenuItem
    Friend WithEvents mnuHow As ToolStripMenuItem
    Friend WithEvents chkSubFolders As CheckBox
    Friend WithEvents mnuEdit As ToolStripMenuItem
    Friend WithEvents CopySelectedFilenameToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenSelectedFileUsingChosenAppToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cboFolder As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents CopyresultToClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteSelectedFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileInDefaultAppToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rbAll As RadioButton
    Friend WithEvents rbAny As RadioButton
    Friend WithEvents chkMatchCase As CheckBox
    Friend WithEvents DisplayMatchedFilesOnlyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EditConfigurationFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents chkWordform As CheckBox
End Class
