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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangePasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindNextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FindPreviousToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetFontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetTargetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Add250ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Add500ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Add1000ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Count250ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Count500ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Count1000ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DebugToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewLogFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckForBetaVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenAutobackupsFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsl1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsl2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsl3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsl4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsbStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAutobackup = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.txtMain = New LibSpacejockControls.RichTextBoxUndo(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.WordsToolStripMenuItem, Me.ToolsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(5, 3, 0, 3)
        Me.MenuStrip1.Size = New System.Drawing.Size(631, 31)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.ChangePasswordToolStripMenuItem, Me.ToolStripSeparator2, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator3, Me.CloseToolStripMenuItem, Me.QuitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(46, 25)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(248, 26)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'ChangePasswordToolStripMenuItem
        '
        Me.ChangePasswordToolStripMenuItem.Enabled = False
        Me.ChangePasswordToolStripMenuItem.Name = "ChangePasswordToolStripMenuItem"
        Me.ChangePasswordToolStripMenuItem.Size = New System.Drawing.Size(248, 26)
        Me.ChangePasswordToolStripMenuItem.Text = "Set or Change Password"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(245, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(248, 26)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(248, 26)
        Me.SaveAsToolStripMenuItem.Text = "Save As ..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(245, 6)
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(248, 26)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'QuitToolStripMenuItem
        '
        Me.QuitToolStripMenuItem.Name = "QuitToolStripMenuItem"
        Me.QuitToolStripMenuItem.Size = New System.Drawing.Size(248, 26)
        Me.QuitToolStripMenuItem.Text = "Quit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FindToolStripMenuItem, Me.FindNextToolStripMenuItem, Me.FindPreviousToolStripMenuItem, Me.ToolStripSeparator5, Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripSeparator6, Me.SetFontToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(48, 25)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'FindToolStripMenuItem
        '
        Me.FindToolStripMenuItem.Name = "FindToolStripMenuItem"
        Me.FindToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.FindToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.FindToolStripMenuItem.Text = "Find"
        '
        'FindNextToolStripMenuItem
        '
        Me.FindNextToolStripMenuItem.Name = "FindNextToolStripMenuItem"
        Me.FindNextToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.FindNextToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.FindNextToolStripMenuItem.Text = "Find Next"
        '
        'FindPreviousToolStripMenuItem
        '
        Me.FindPreviousToolStripMenuItem.Name = "FindPreviousToolStripMenuItem"
        Me.FindPreviousToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.FindPreviousToolStripMenuItem.Text = "Find Previous"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(174, 6)
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.UndoToolStripMenuItem.Text = "Undo (Ctrl+Z)"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.RedoToolStripMenuItem.Text = "Redo (Ctrl+Y)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(174, 6)
        '
        'SetFontToolStripMenuItem
        '
        Me.SetFontToolStripMenuItem.Name = "SetFontToolStripMenuItem"
        Me.SetFontToolStripMenuItem.Size = New System.Drawing.Size(177, 26)
        Me.SetFontToolStripMenuItem.Text = "Set font"
        '
        'WordsToolStripMenuItem
        '
        Me.WordsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetTargetToolStripMenuItem, Me.ToolStripSeparator1, Me.Add250ToolStripMenuItem, Me.Add500ToolStripMenuItem, Me.Add1000ToolStripMenuItem, Me.ToolStripSeparator4, Me.Count250ToolStripMenuItem, Me.Count500ToolStripMenuItem, Me.Count1000ToolStripMenuItem})
        Me.WordsToolStripMenuItem.Name = "WordsToolStripMenuItem"
        Me.WordsToolStripMenuItem.Size = New System.Drawing.Size(67, 25)
        Me.WordsToolStripMenuItem.Text = "Words"
        '
        'SetTargetToolStripMenuItem
        '
        Me.SetTargetToolStripMenuItem.Name = "SetTargetToolStripMenuItem"
        Me.SetTargetToolStripMenuItem.Size = New System.Drawing.Size(243, 26)
        Me.SetTargetToolStripMenuItem.Text = "Enter Target Wordcount"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(240, 6)
        '
        'Add250ToolStripMenuItem
        '
        Me.Add250ToolStripMenuItem.Name = "Add250ToolStripMenuItem"
        Me.Add250ToolStripMenuItem.Size = New System.Drawing.Size(243, 26)
        Me.Add250ToolStripMenuItem.Text = "Target + 250"
        '
        'Add500ToolStripMenuItem
        '
        Me.Add500ToolStripMenuItem.Name = "Add500ToolStripMenuItem"
        Me.Add500ToolStripMenuItem.Size = New System.Drawing.Size(243, 26)
        Me.Add500ToolStripMenuItem.Text = "Target + 500"
        '
        'Add1000ToolStripMenuItem
        '
        Me.Add1000ToolStripMenuItem.Name = "Add1000ToolStripMenuItem"
        Me.Add1000ToolStripMenuItem.Size = New System.Drawing.Size(243, 26)
        Me.Add1000ToolStripMenuItem.Text = "Target + 1000"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(240, 6)
        '
        'Count250ToolStripMenuItem
        '
        Me.Count250ToolStripMenuItem.Name = "Count250ToolStripMenuItem"
        Me.Count250ToolStripMenuItem.Size = New System.Drawing.Size(243, 26)
        Me.Count250ToolStripMenuItem.Text = "Count + 250"
        '
        'Count500ToolStripMenuItem
        '
        Me.Count500ToolStripMenuItem.Name = "Count500ToolStripMenuItem"
        Me.Count500ToolStripMenuItem.Size = New System.Drawing.Size(243, 26)
        Me.Count500ToolStripMenuItem.Text = "Count + 500"
        '
        'Count1000ToolStripMenuItem
        '
        Me.Count1000ToolStripMenuItem.Name = "Count1000ToolStripMenuItem"
        Me.Count1000ToolStripMenuItem.Size = New System.Drawing.Size(243, 26)
        Me.Count1000ToolStripMenuItem.Text = "Count + 1000"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SettingsToolStripMenuItem, Me.CheckForUpdateToolStripMenuItem, Me.DebugToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(57, 25)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'CheckForUpdateToolStripMenuItem
        '
        Me.CheckForUpdateToolStripMenuItem.Name = "CheckForUpdateToolStripMenuItem"
        Me.CheckForUpdateToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.CheckForUpdateToolStripMenuItem.Text = "Check For Update"
        '
        'DebugToolStripMenuItem
        '
        Me.DebugToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewLogFileToolStripMenuItem, Me.CheckForBetaVersionToolStripMenuItem})
        Me.DebugToolStripMenuItem.Name = "DebugToolStripMenuItem"
        Me.DebugToolStripMenuItem.Size = New System.Drawing.Size(203, 26)
        Me.DebugToolStripMenuItem.Text = "Debug"
        '
        'ViewLogFileToolStripMenuItem
        '
        Me.ViewLogFileToolStripMenuItem.Name = "ViewLogFileToolStripMenuItem"
        Me.ViewLogFileToolStripMenuItem.Size = New System.Drawing.Size(235, 26)
        Me.ViewLogFileToolStripMenuItem.Text = "View Log File"
        '
        'CheckForBetaVersionToolStripMenuItem
        '
        Me.CheckForBetaVersionToolStripMenuItem.Name = "CheckForBetaVersionToolStripMenuItem"
        Me.CheckForBetaVersionToolStripMenuItem.Size = New System.Drawing.Size(235, 26)
        Me.CheckForBetaVersionToolStripMenuItem.Text = "Check for Beta version"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem, Me.OpenAutobackupsFolderToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(54, 25)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(260, 26)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'OpenAutobackupsFolderToolStripMenuItem
        '
        Me.OpenAutobackupsFolderToolStripMenuItem.Name = "OpenAutobackupsFolderToolStripMenuItem"
        Me.OpenAutobackupsFolderToolStripMenuItem.Size = New System.Drawing.Size(260, 26)
        Me.OpenAutobackupsFolderToolStripMenuItem.Text = "Open Autobackups Folder"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsl1, Me.tsl2, Me.tsl3, Me.tsl4, Me.tsbStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 347)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(2, 0, 13, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(631, 26)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsl1
        '
        Me.tsl1.Name = "tsl1"
        Me.tsl1.Size = New System.Drawing.Size(18, 21)
        Me.tsl1.Text = "  "
        '
        'tsl2
        '
        Me.tsl2.Name = "tsl2"
        Me.tsl2.Size = New System.Drawing.Size(22, 21)
        Me.tsl2.Text = "   "
        '
        'tsl3
        '
        Me.tsl3.Name = "tsl3"
        Me.tsl3.Size = New System.Drawing.Size(22, 21)
        Me.tsl3.Text = "   "
        '
        'tsl4
        '
        Me.tsl4.Name = "tsl4"
        Me.tsl4.Size = New System.Drawing.Size(22, 21)
        Me.tsl4.Text = "   "
        '
        'tsbStatus
        '
        Me.tsbStatus.Name = "tsbStatus"
        Me.tsbStatus.Size = New System.Drawing.Size(532, 21)
        Me.tsbStatus.Spring = True
        Me.tsbStatus.Text = "   "
        Me.tsbStatus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 5000
        '
        'TimerAutobackup
        '
        Me.TimerAutobackup.Interval = 5000
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtMain)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 31)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Size = New System.Drawing.Size(631, 316)
        Me.Panel1.TabIndex = 6
        '
        'RichTextBox1
        '
        Me.RichTextBox1.AcceptsTab = True
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.HideSelection = False
        Me.RichTextBox1.Location = New System.Drawing.Point(4, 5)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(623, 308)
        Me.RichTextBox1.TabIndex = 5
        Me.RichTextBox1.Text = ""
        '
        'txtMain
        '
        Me.txtMain.AcceptsTab = True
        Me.txtMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMain.HideSelection = False
        Me.txtMain.Location = New System.Drawing.Point(4, 5)
        Me.txtMain.Name = "txtMain"
        Me.txtMain.Size = New System.Drawing.Size(623, 306)
        Me.txtMain.TabIndex = 5
        Me.txtMain.Text = ""
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(631, 373)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 11.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = "yEdit2 - Contoso Labs"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer
    Friend WithEvents txtMain As LibSpacejockControls.RichTextBoxUndo
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WordsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetTargetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Add250ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Add500ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Add1000ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenAutobackupsFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerAutobackup As System.Windows.Forms.Timer
    Friend WithEvents tsl1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsl2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsl3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsl4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Count250ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Count500ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Count1000ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangePasswordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindNextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FindPreviousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DebugToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ViewLogFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForBetaVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetFontToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RichTextBox1 As RichTextBox
End Class
