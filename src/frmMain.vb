Imports LibSpacejock
Imports LibSpacejockControls
Imports LibSpacejockWin
Imports LibSpacejockWin.Globals

Public Class frmMain

    Const ProgName As String = "yEdit2"
    Private RunOnExit As String
    ''' <summary>
    ''' Holds the editor's plain text as it was last loaded or saved. TryAndQuit and AllChangesSaved
    ''' compare it with txtMain.Text to detect unsaved edits, so a change that only alters
    ''' formatting does not count as unsaved.
    ''' </summary>
    Private strMainContent As String = ""
    ''' <summary>
    ''' Holds the text as of the last word count. UpdateWordCount skips the recount when the current
    ''' length equals this snapshot's length. For example, typing over one letter with another keeps
    ''' the length the same, so the count waits for a forced refresh.
    ''' </summary>
    Private strWCContent As String = ""
    ''' <summary>
    ''' An encrypted file is laid out as this marker, then the v2 marker, then the password hash,
    ''' then the XOR-encrypted RTF. SaveEncrypted writes it in that order and LoadNewFile strips it
    ''' in the same order.
    ''' </summary>
    Const yEdit2PwdString = "*PWD*"
    Const yEdit2v2String = "*V2*"
    ''' <summary>
    ''' Loaded from the "Words" setting. The target menus change it in memory, and the settings
    ''' dialog reloads it from the stored value.
    ''' </summary>
    Private mvarWordTarget As Long
    Private CurrentFilename As String = ""
    Private MostRecentPath As String = ""
    Private mvarTotalWordCount As Long
    ''' <summary>
    ''' The autobackup tick does its work only after this many seconds have passed since the last
    ''' keypress or text change.
    ''' </summary>
    Const MinSecondsInactive As Integer = 1
    ''' <summary>
    ''' Counts seconds gathered from autobackup ticks, capped at SaveEvery. The cap means that after
    ''' a long spell of typing, the backup fires at the first idle tick instead of waiting.
    ''' </summary>
    Private AutoSaveTimer As Integer
    Private SaveEvery As Integer
    Private LastAutoBackupContent As String = ""
    ''' <summary>
    ''' Stamped by KeyDown and TextChanged, and compared with Now on each autobackup tick.
    ''' </summary>
    Private LastActionTimer As DateTime
    ''' <summary>
    ''' When set, Save As suggests the .yedit2 extension and autobackups are written encrypted with
    ''' CurrentPassword.
    ''' </summary>
    Private SecureMode As Boolean
    Private CurrentPassword As String = ""
    Private CurrentPos As Integer
    Private CurrentSensitive As Boolean
    Private CurrentSearchString As String = ""

    ''' <summary>
    ''' Created in frmMain_Load. Its events are handled by the Updater_ handlers below.
    ''' </summary>
    Private WithEvents Updater As frmUpdater
    ''' <summary>
    ''' The find dialog raises FindEvent and ReplaceEvent. ShowFind replaces this instance if
    ''' showing it fails.
    ''' </summary>
    Private WithEvents Find As New frmFind
    Private cFind As New SJFind.clsFind
    ''' <summary>
    ''' Delegates to cFind, so the search engine and the handlers here share one set of options.
    ''' </summary>
    Private Property CurrentFind As SJFind.FindOptions
        Get
            Return cFind.CurrentFind
        End Get
        Set(value As SJFind.FindOptions)
            cFind.CurrentFind = value
        End Set
    End Property


    Private Sub QuitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuitToolStripMenuItem.Click
        If TryAndQuit() Then
            ExitProgram()
        End If
    End Sub

    ''' <summary>
    ''' Only a user-initiated close asks about saving. Any other close reason passes straight
    ''' through without a prompt or ExitProgram.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            If Not TryAndQuit() Then
                e.Cancel = True
            Else
                ' ExitProgram ends the process with End, so this handler does not return to
                ' complete the close normally.
                ExitProgram()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order matters: first the data folder, then the log path, then settings (which later sGet
    ''' calls depend on), then the document, window position, autobackup timer and update checker.
    ''' Each stage has its own Try, so a failure in one stage still lets the later stages run.
    ''' </summary>
    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Dim sf As New clsSpecialFolders()
            ' Defaults to the per-user application folder. If an ini file sits beside the
            ' executable, the program's own folder is used instead.
            DATAPATH = sf.LocalAppFolderNoVersion()
            If cFile.FileExists(IO.Path.Combine(App.Path, "yEdit2.ini")) Then
                DATAPATH = App.Path
            End If
            cFile.MkMissingDir(DATAPATH)
        Catch ex As Exception
            MsgBox("Unable to create or write to " & DATAPATH & ". Using " & App.Path & " instead")
            DATAPATH = App.Path
        End Try

        ' Redirected before any entries are added, so the whole session logs to the chosen data
        ' folder.
        cLog.OverrideLogFilename(IO.Path.Combine(DATAPATH, "log.txt"))
        Try
            SETTINGS_FILE = IO.Path.Combine(DATAPATH, "yEdit2.ini")
            cSettings.LoadSettings(SETTINGS_FILE)
            cLog.AddAction("yEdit2 startup", True)
            cLog.AddAction("Current settings file: " & SETTINGS_FILE)
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        Find.ResetControls(False, False)

        Try
            mvarWordTarget = cSettings.sGet("Words", DefaultWords)
            SaveEvery = cSettings.sGet("Seconds", DefaultSeconds)
            MostRecentPath = cSettings.sGet("RecentPath", DATAPATH)
            mvarTotalWordCount = 0
            If My.Application.CommandLineArgs.Count > 0 Then
                ' Only the first command-line argument is opened. Passing True means cancelling
                ' its password prompt shuts the program down.
                LoadNewFile(cText.StripDblQuotes(My.Application.CommandLineArgs(0)), True)
            Else
                ' Even with no file to open, this fills the status labels with the target and
                ' count.
                UpdateWordCount(False)
            End If
            ReformatText()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        Try
            cSettingsW.ReadWindowSettings("Main", Me, True)
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        StartWCTimer()
        Try
            ' The automatic check happens later, in the one-shot TimerUpdate tick, not here.
            Updater = New frmUpdater(SETTINGS_FILE, True)
            TimerUpdate.Enabled = True
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

    End Sub

    ''' <summary>
    ''' Saves window and settings state, flushes the log, then launches any installer queued by the
    ''' updater before End terminates the process. Nothing after End runs, so every write must come
    ''' first.
    ''' </summary>
    Private Sub ExitProgram()
        Try
            cSettingsW.StoreWindowSettings("Main", Me)
            cSettings.SaveSettings(SETTINGS_FILE)
            If RunOnExit <> "" Then
                cLog.AddAction("Running " & RunOnExit)
            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        ' The log is flushed before the installer starts and End stops everything.
        cLog.WriteActionsToLog(vbCrLf)
        If RunOnExit <> "" Then
            cFile.RunFile(RunOnExit)
            ' Pauses through cDelay after starting the installer and before End.
            cDelay.Delay(1)
        End If
        End
    End Sub

    ''' <summary>
    ''' Disables itself first, so the automatic update check runs at most once per launch.
    ''' </summary>
    Private Sub TimerUpdate_Tick(eventSender As Object, eventArgs As EventArgs) Handles TimerUpdate.Tick
        TimerUpdate.Enabled = False

        Try
            If Updater.NoAutoCheck Then
                Exit Sub
            End If
            If Updater.DoCheckNow() Then
                ' SuppressForm is True here, so an automatic check reports only through the status
                ' events.
                CheckForUpdate(True, False)
            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

    End Sub

    ''' <summary>
    ''' The beta flag selects both the links built from ProgName and the updater executable name.
    ''' </summary>
    Private Sub CheckForUpdate(SuppressForm As Boolean, Beta As Boolean)
        Dim cweb As New clsWww
        Dim VER_LINK As String = cweb.GenVersionLink(ProgName, Beta)
        Dim DETAILS_LINK As String = cweb.GenDetailsLink(ProgName, Beta)
        Dim UpdExeName As String
        If Beta Then
            UpdExeName = "yEdit2BetaUpd.exe"
        Else
            UpdExeName = "yEdit2Upd.exe"
        End If

        Updater.CheckForUpdate(SuppressForm, VER_LINK, DETAILS_LINK, UpdExeName, DATAPATH, My.Application.Info.Version.ToString(), My.Application.Info.ProductName)

    End Sub

    Private Sub Updater_NewVersionAvailable(VersionString As String) Handles Updater.NewVersionAvailable
        ' The status item is clickable. tsbStatus_Click runs a full update check with its form
        ' shown.
        tsbStatus.Text = VersionString & " is available. Click here for details."
    End Sub

    Public Sub Updater_Finished() Handles Updater.Finished
        cLog.AddAction("Updater has finished.")
    End Sub

    Public Sub Updater_Status(Message As String) Handles Updater.Status
        tsbStatus.Text = Message
    End Sub

    Public Sub Updater_InstallFile(SaveToFolder As String, UpdateFilename As String) Handles Updater.InstallFile
        ' Nothing installs now. ExitProgram runs this file when the program quits.
        RunOnExit = IO.Path.Combine(SaveToFolder, UpdateFilename)
    End Sub

    Private Sub ViewLogToolStripMenuItem_Click(sender As Object, e As EventArgs)
        cLog.WriteActionsToLog(vbCrLf)
        cFile.RunFile(cLog.CurrentLogFilename)
    End Sub

    ''' <summary>
    ''' Every key counts as activity for the autobackup idle check. Ctrl+Z and Ctrl+Y are routed
    ''' through Undo and Redo with the default keystroke suppressed. F3 repeats the last search,
    ''' Shift+F3 searches backwards, and F3 with no search string opens the find dialog.
    ''' </summary>
    Private Sub RichTextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMain.KeyDown, RichTextBox1.KeyDown
        LastActionTimer = Now
        If e.Control Then
            ' Ctrl+C and Ctrl+F return early, which leaves them to the control's default handling
            ' and the menu shortcuts.
            If e.KeyCode = Keys.C OrElse e.KeyCode = Keys.F Then
                Exit Sub
            ElseIf e.KeyCode = Keys.Z Then
                e.SuppressKeyPress = True
                Undo()
            ElseIf e.KeyCode = Keys.Y Then
                e.SuppressKeyPress = True
                Redo()
            End If
        End If
        If e.KeyCode = Keys.F3 Then
            e.Handled = True
            ' Exceptions from ShowFind and FindClicked are swallowed here, so F3 never raises an
            ' error to the user.
            If CurrentFind.EnteredSearchString = "" Then
                Try
                    ShowFind()
                Catch ex As Exception

                End Try
            Else
                If e.Shift Then
                    CurrentFind.Direction = SJFind.SearchDirection.Back
                Else
                    CurrentFind.Direction = SJFind.SearchDirection.Forward
                End If
                Try
                    FindClicked()
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Private Sub RichTextBox1_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles txtMain.LinkClicked, RichTextBox1.LinkClicked
        Dim cweb As New clsWww
        cweb.WebSiteVisit(e.LinkText)
    End Sub

    ''' <summary>
    ''' Any edit pushes back the next autobackup work until the user has been idle for
    ''' MinSecondsInactive.
    ''' </summary>
    Private Sub RichTextBox1_TextChanged(sender As Object, e As EventArgs) Handles txtMain.TextChanged, RichTextBox1.TextChanged
        LastActionTimer = Now
    End Sub

    ''' <summary>
    ''' The autobackup timer is stopped during the prompts and file dialog, so no backup runs
    ''' mid-dialog. AllChangesSaved may save or clear the current document first.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        StopWCTimer()
        If AllChangesSaved(False) Then
            Dim cfs As New clsFileSel
            Dim ofile As String = cfs.GetFile(MostRecentPath, "*.txt;*.rtf;*.yedit2")
            If ofile <> "" And cFile.FileExists(ofile) Then
                LoadNewFile(ofile, False)
            End If
        End If
        StartWCTimer()
    End Sub

    Private Sub StopWCTimer()
        TimerAutobackup.Stop()
    End Sub

    Private Sub StartWCTimer()
        TimerAutobackup.Start()
    End Sub

    ''' <summary>
    ''' Adds the interval in seconds on every tick, but saves only when the user is idle. For
    ''' example, with a 1000 ms interval and SaveEvery of 60, the counter reaches 60 after a minute
    ''' and stays there until a tick comes at least one second after the last keystroke.
    ''' </summary>
    Private Sub TimerSave_Tick(sender As Object, e As EventArgs) Handles TimerAutobackup.Tick
        AutoSaveTimer += TimerAutobackup.Interval / 1000
        If AutoSaveTimer > SaveEvery Then
            AutoSaveTimer = SaveEvery
        End If
        If Now.Subtract(LastActionTimer).TotalSeconds >= MinSecondsInactive Then
            ' The timer is stopped while the count and backup run, so a slow save cannot re-enter
            ' this handler.
            StopWCTimer()

            Try
                UpdateWordCount(False)
                CheckUndoMenus()
                If AutoSaveTimer >= SaveEvery Then
                    AutoSaveTimer = 0
                    SaveBackup()
                End If

            Catch ex As Exception
                cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
            End Try

            StartWCTimer()
        End If

    End Sub

    ''' <summary>
    ''' Returns True when nothing changed, when the user answers No, or when saving succeeds. It
    ''' returns False on Cancel, on a failed save, or when an exception is logged. On No or a
    ''' successful save the editor is cleared, so callers receive an empty document. SuppressAsk
    ''' skips the question and saves directly.
    ''' </summary>
    Private Function AllChangesSaved(ByVal SuppressAsk As Boolean) As Boolean
        Try

            If strMainContent <> txtMain.Text Then
                If Not SuppressAsk Then
                    Dim answer As MsgBoxResult = MsgBox("Save changes?", MsgBoxStyle.YesNoCancel)
                    If answer = MsgBoxResult.No Then
                        AllChangesSaved = True
                        ClearData()
                    ElseIf answer = MsgBoxResult.Cancel Then
                        AllChangesSaved = False
                        Exit Function
                    Else
                        If SaveCurrentOrRequestFilename() Then
                            AllChangesSaved = True
                            ClearData()
                        End If
                    End If
                Else
                    If SaveCurrentOrRequestFilename() Then
                        AllChangesSaved = True
                        ClearData()
                    End If
                End If
            Else : AllChangesSaved = True
            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Function

    ''' <summary>
    ''' Suggests a name and extension from SecureMode, falling back to My Documents when no name is
    ''' given. It returns SaveFile's result, or False if the dialog is cancelled.
    ''' </summary>
    Private Function FileSaveAs(ByVal DefaultFilename As String) As Boolean
        Dim cSpecialFolders As New clsSpecialFolders
        StopWCTimer()
        Dim DefaultFile As String = ""
        Dim DefaultFilter As String = ""
        Dim Extension As String = ""
        If SecureMode Then
            DefaultFile = "New File.yedit2"
            Extension = "yedit2"
        Else
            DefaultFile = "New File.rtf"
            Extension = "rtf"
        End If
        DefaultFilter = "*." & Extension

        Try
            If DefaultFilename = "" Then
                DefaultFilename = IO.Path.Combine(cSpecialFolders.MyDocsFolder, DefaultFile)
            End If

            Dim OutputFilename As String
            Dim cfs As New clsFileSel
            OutputFilename = cfs.GetOutputFilename("Please specify your output file", cFile.PathOnly(DefaultFilename), cFile.FileOnly(DefaultFilename), DefaultFilter)



            If OutputFilename <> "" Then
                ' A name typed without an extension gets the mode's extension, for example
                ' "chapter" becomes "chapter.yedit2" in secure mode.
                If Trim(cFile.ExtOnly(OutputFilename)) = "" Then
                    OutputFilename = OutputFilename & "." & Extension
                End If
                ' RTF is always passed here. SaveFile decides from the extension and password
                ' whether to encrypt it.
                FileSaveAs = SaveFile(OutputFilename, txtMain.Rtf)
                UpdateWordCount(False)
            End If

            StartWCTimer()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Function

    ''' <summary>
    ''' Resets the document, password, secure mode, save baselines, backup state and status labels,
    ''' so the next load or save starts from scratch.
    ''' </summary>
    Private Sub ClearData()
        Try
            CurrentPassword = ""
            SecureMode = False
            LastActionTimer = DateTime.FromOADate(0)
            AutoSaveTimer = 0
            txtMain.Text = ""
            strMainContent = ""
            strWCContent = ""
            LastAutoBackupContent = ""
            CurrentFilename = ""
            ' Forced because the empty snapshot and empty text have equal lengths, which would
            ' otherwise skip the refresh.
            UpdateWordCount(True)
            ' Blanks every status item, including the backup time and any update message.
            For i As Integer = 1 To StatusStrip1.Items.Count
                StatusStrip1.Items(i - 1).Text = ""
            Next
            ' Clearing undo stops Undo from bringing back the previous document's text.
            txtMain.ClearUndo()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' ClearData runs only after the file reads successfully, so a failed read keeps the current
    ''' document. For .yedit2 files it strips the markers, asks for the password in a loop and
    ''' decrypts the body. The content is then tried as RTF and falls back to plain text. Finally it
    ''' becomes the new saved baseline.
    ''' </summary>
    Private Sub LoadNewFile(ByVal NewFilename As String, ByVal ExitOnBadPassword As Boolean)
        StopWCTimer()
        Dim strContent As String = ""
        Try
            If cFile.LoadTextFile(NewFilename, strContent, False) Then
                ClearData()
                Dim bNewVersion As Boolean
                If cFile.ExtOnly(NewFilename).ToLower = "yedit2" Then
                    ' Only .yedit2 files that start with the password marker take the encrypted
                    ' path. Any other file is loaded as is.
                    If strContent.Substring(0, yEdit2PwdString.Length) = yEdit2PwdString Then
                        strContent = strContent.Substring(yEdit2PwdString.Length)
                        ' Only v2 files carry a password hash. Without the v2 marker, no check is
                        ' made and decryption proceeds with whatever password was entered.
                        If strContent.Substring(0, yEdit2v2String.Length) = yEdit2v2String Then
                            bNewVersion = True
                            strContent = strContent.Substring(yEdit2v2String.Length)
                        End If
                        SecureMode = True
                        Dim bPwdFailed As Boolean
                        Do
                            bPwdFailed = False
                            ' Cancelling at startup exits the program. Otherwise the method
                            ' returns with the editor already cleared by ClearData.
                            If Not GetPassword(False) Then
                                If ExitOnBadPassword Then
                                    ExitProgram()
                                Else
                                    StartWCTimer()
                                    Exit Sub
                                End If
                            End If
                            If bNewVersion Then
                                Dim hash As String = cText.CalculateMD5Hash(CurrentPassword)
                                ' The hash is searched for anywhere in the body. On a match, the
                                ' first hash.Length characters are removed, which matches
                                ' SaveEncrypted putting the hash at the start.
                                If Not strContent.Contains(hash) Then
                                    If MsgBox("Incorrect password", MsgBoxStyle.RetryCancel) = MsgBoxResult.Retry Then
                                        ' Each wrong entry waits two seconds before retrying or
                                        ' giving up.
                                        Threading.Thread.Sleep(2000)
                                        bPwdFailed = True
                                        ' Jumps to the loop condition, where bPwdFailed being True
                                        ' shows the password dialog again.
                                        GoTo TryPwdAgain
                                    Else
                                        Threading.Thread.Sleep(2000)
                                        txtMain.Clear()
                                        CurrentFilename = ""
                                        UpdateWordCount(False)
                                        If ExitOnBadPassword Then
                                            ExitProgram()
                                        Else
                                            StartWCTimer()
                                            Exit Sub
                                        End If
                                    End If
                                Else
                                    strContent = strContent.Substring(hash.Length)
                                    bPwdFailed = False
                                End If
                            End If
TryPwdAgain:
                        Loop While bPwdFailed
                        ' XOR is its own inverse, so the same CryptString that SaveEncrypted uses
                        ' also decrypts.
                        strContent = CryptString(strContent, CurrentPassword)
                    End If

                End If
                Try
                    ' The Rtf setter throws on content that is not RTF, such as a .txt file, so
                    ' the catch loads the content as plain text.
                    txtMain.Rtf = strContent
                Catch ex As Exception
                    txtMain.Text = strContent
                End Try
                ReformatText()
                ' Lets pending messages be processed before the text is read back as the baseline.
                cDelay.DoEvents()
                CurrentFilename = NewFilename
                MostRecentPath = cFile.PathOnly(CurrentFilename)
                ' The baseline is taken after ReformatText, so the font and indent applied on load
                ' do not count as unsaved changes.
                strMainContent = txtMain.Text
                strContent = ""
                UpdateWordCount(False)

            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        StartWCTimer()
    End Sub

    ''' <summary>
    ''' Keeps the previous file as .bak, writes either encrypted or plain text, then updates the
    ''' baseline, filename, recent path and title. It returns True on success. On failure it shows
    ''' the error and returns False.
    ''' </summary>
    Private Function SaveFile(ByVal SaveFilename As String, ByVal RTFText As String) As Boolean
        StopWCTimer()
        Try
            ' A name with no extension is saved as RTF.
            If cFile.ExtOnly(SaveFilename) = "" Then
                SaveFilename = SaveFilename & ".rtf"
            End If
            ' The rename error is ignored, which covers a first save where no earlier file exists.
            Try
                cFile.MoveFile(SaveFilename, SaveFilename & ".bak")
            Catch ex As Exception
            End Try
            ' Encryption needs both the .yedit2 extension and a password. A .yedit2 name with an
            ' empty password is written as plain RTF.
            If cFile.ExtOnly(SaveFilename).ToLower = "yedit2" And CurrentPassword <> "" Then
                SaveEncrypted(RTFText, SaveFilename, CurrentPassword)
            Else
                cFile.WriteTextFile(SaveFilename, RTFText, False)
            End If
            ' The baseline is always the plain Text, even when RTFText or plain text was written,
            ' because the unsaved-changes checks compare Text.
            strMainContent = txtMain.Text
            CurrentFilename = SaveFilename
            MostRecentPath = cFile.PathOnly(SaveFilename)
            cSettings.sSet("RecentPath", MostRecentPath)
            cSettingsW.StoreWindowSettings("Main", Me)

            UpdateWindowTitle()
            SaveFile = True
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
            MsgBox("Unable to save " & SaveFilename & ": " & ex.Message, MsgBoxStyle.Exclamation)
        End Try
        StartWCTimer()
    End Function

    ''' <summary>
    ''' Recounts only when the text length changed, unless Force is set. The "To do" label can go
    ''' negative, for example a target of 1000 with 1200 words shows "To do: -200".
    ''' </summary>
    Private Sub UpdateWordCount(ByVal Force As Boolean)
        If strWCContent.Length = txtMain.TextLength And Not Force Then
            Exit Sub
        End If
        strWCContent = txtMain.Text

        Try
            mvarTotalWordCount = cHtml.CalcWordCount(strWCContent)
            tsl1.Text = "Target: " & mvarWordTarget
            tsl2.Text = "Count: " & mvarTotalWordCount
            ' In VB, the & operator binds more loosely than subtraction, so the difference is
            ' computed before it is joined to the label.
            tsl3.Text = "To do: " & mvarWordTarget - mvarTotalWordCount
            UpdateWindowTitle()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub UpdateWindowTitle()
        Try
            If CurrentFilename = "" Then
                Me.Text = "yEdit - Unnamed"
            Else
                Me.Text = "yEdit - " & cFile.FileOnly(CurrentFilename)
            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the indent and the font from settings to the whole text. The control is hidden while
    ''' everything is selected, then shown again with the caret at the start. The indent values are
    ''' in pixels, and the font falls back to Segoe UI at size 12.
    ''' </summary>
    Private Sub ReformatText()
        Try
            txtMain.Visible = False
            txtMain.SelectionStart = 0
            txtMain.SelectionLength = Len(txtMain.Text)
            txtMain.SelectionIndent = 12
            txtMain.SelectionHangingIndent = -6
            txtMain.SelectionFont = New Font(cSettings.sGet("MainWindowFontName", "Segoe UI"), cSettings.sGet("MainWindowFontSize", 12))
            ' Collapsing the selection leaves the caret at position 0.
            txtMain.SelectionLength = 0
            txtMain.Visible = True
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' Works like AllChangesSaved but never clears the editor. The timer restarts only when the
    ''' program stays open, so no backup fires while it shuts down.
    ''' </summary>
    Private Function TryAndQuit() As Boolean
        StopWCTimer()
        Try
            If strMainContent <> txtMain.Text Then

                Dim answer As MsgBoxResult = MsgBox("Save changes?", MsgBoxStyle.YesNoCancel)

                If answer = MsgBoxResult.No Then
                    TryAndQuit = True
                ElseIf answer = MsgBoxResult.Cancel Then
                    TryAndQuit = False
                    StartWCTimer()
                Else
                    If SaveCurrentOrRequestFilename() Then
                        TryAndQuit = True
                    Else
                        StartWCTimer()
                        TryAndQuit = False
                    End If

                End If
            Else
                TryAndQuit = True
            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Function

    Private Sub Find_DoReplace(Options As SJFind.FindOptions) Handles Find.ReplaceEvent
        ' Copies the options into the shared CurrentFind, so a later F3 or Find Next reuses them.
        CurrentFind.CopyFrom(Options)
        If Options.FindType = SJFind.FindType.SingleReplace Then
            ' After a successful single replace, moves straight on to the next match.
            If modDoReplace.DoReplace(Find, cFind, txtMain, Options) Then
                DoFind()
            End If
        ElseIf Options.FindType = SJFind.FindType.AllReplace Then
            modDoReplace.DoReplaceAll(Find, cFind, txtMain, Options)
        End If

    End Sub

    Public Overloads Sub Undo()
        txtMain.Undo()
    End Sub

    Private Overloads Sub Redo()
        txtMain.Redo()
    End Sub

    Private Sub CheckUndoMenus()
        ' Called from the autobackup tick, so these menu states can lag behind edits until the
        ' next idle tick.
        UndoToolStripMenuItem.Enabled = txtMain.CanUndo()
        RedoToolStripMenuItem.Enabled = txtMain.CanRedo()
    End Sub

    ''' <summary>
    ''' Skips the write when the text matches the last backup. Each backup gets a new file named
    ''' with the date and time to the second in 24-hour form, encrypted with the current password in
    ''' secure mode.
    ''' </summary>
    Private Sub SaveBackup()
        Try
            If LastAutoBackupContent = txtMain.Text Then
                Exit Sub
            End If

            Dim BackupFName As String = IO.Path.Combine(AutobackupsFolder(), "AutoBackup-" & Format(Now, "yyyy-MM-dd HH-mm-ss"))
            If SecureMode Then
                BackupFName = BackupFName & ".yedit2"
            Else
                BackupFName = BackupFName & ".rtf"
            End If

            If SecureMode Then
                SaveEncrypted(txtMain.Rtf, BackupFName, CurrentPassword)
            Else
                cFile.WriteTextFile(BackupFName, txtMain.Rtf, False)
            End If

            LastAutoBackupContent = txtMain.Text
            ' The status time uses a 12-hour clock without AM or PM.
            tsl4.Text = "Backed up " & Format(Now, "hh:mm:ss")
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        Try
            SaveCurrentOrRequestFilename()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        ' Offers the current name as the default, or the mode's default name in My Documents when
        ' there is none.
        FileSaveAs(CurrentFilename)
    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CloseToolStripMenuItem.Click
        StopWCTimer()
        ' AllChangesSaved clears only after No or a save. When nothing changed it returns True
        ' without clearing, so ClearData here covers that case.
        If AllChangesSaved(False) Then
            ClearData()
        End If
        StartWCTimer()
    End Sub

    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click
        Undo()
    End Sub

    Private Sub RedoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedoToolStripMenuItem.Click
        Redo()
    End Sub

    Private Sub SetTargetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetTargetToolStripMenuItem.Click
        StopWCTimer()
        Try
            Dim intWordCount As Long
            ' Val reads a leading number, so "1500 words" gives 1500. Cancel or non-numeric input
            ' gives 0, which leaves the target unchanged.
            intWordCount = Val(InputBox("How many words do you want to write?"))
            If intWordCount > 0 Then
                mvarWordTarget = intWordCount
            End If
            UpdateWordCount(True)
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        StartWCTimer()
    End Sub

    Private Sub Add250ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Add250ToolStripMenuItem.Click
        ' Raises the current target by a fixed amount, whatever has been written so far.
        mvarWordTarget += 250
        UpdateWordCount(True)
    End Sub

    Private Sub Add500ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Add500ToolStripMenuItem.Click
        mvarWordTarget += 500
        UpdateWordCount(True)
    End Sub

    Private Sub Add1000ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Add1000ToolStripMenuItem.Click
        mvarWordTarget += 1000
        UpdateWordCount(True)
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click
        Dim f As New frmSettings
        f.ShowDialog()
        ' Both values are reloaded from settings, which replaces any target set through the menus
        ' in this session.
        SaveEvery = cSettings.sGet("Seconds", DefaultSeconds)
        mvarWordTarget = cSettings.sGet("Words", DefaultWords)
        UpdateWordCount(True)
    End Sub

    Private Sub CheckForUpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForUpdateToolStripMenuItem.Click
        CheckForUpdate(False, False)
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Dim f As New frmAbout
        f.ShowDialog()
    End Sub

    Private Sub OpenAutobackupsFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenAutobackupsFolderToolStripMenuItem.Click
        cFile.RunFile(AutobackupsFolder())
    End Sub

    ''' <summary>
    ''' The folder of the automatic backups, made if it is missing.
    ''' </summary>
    Private Function AutobackupsFolder() As String
        AutobackupsFolder = IO.Path.Combine(DATAPATH, "Autobackups")
        cFile.MkMissingDir(AutobackupsFolder)
    End Function

    Private Sub Count250ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Count250ToolStripMenuItem.Click
        ' The first forced count makes the total current. Then the target is set relative to it
        ' and the labels refresh. For example, at 1730 words the target becomes 1980 and "To do"
        ' shows 250.
        UpdateWordCount(True)
        mvarWordTarget = mvarTotalWordCount + 250
        UpdateWordCount(True)
    End Sub

    Private Sub Count500ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Count500ToolStripMenuItem.Click
        UpdateWordCount(True)
        mvarWordTarget = mvarTotalWordCount + 500
        UpdateWordCount(True)
    End Sub

    Private Sub Count1000ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Count1000ToolStripMenuItem.Click
        UpdateWordCount(True)
        mvarWordTarget = mvarTotalWordCount + 1000
        UpdateWordCount(True)
    End Sub

    Private Sub FileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileToolStripMenuItem.Click

    End Sub

    Private Sub FileToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles FileToolStripMenuItem.DropDownOpening
        ' Change Password is available only when there is non-blank text and the document has a
        ' filename.
        If txtMain.Text.Trim = "" Then
            ChangePasswordToolStripMenuItem.Enabled = False
        Else
            ChangePasswordToolStripMenuItem.Enabled = True
        End If
        ' In VB, comparing a String to Nothing treats Nothing as an empty string, so this also
        ' catches an empty filename.
        If CurrentFilename = Nothing Then
            ChangePasswordToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub ChangePasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChangePasswordToolStripMenuItem.Click
        ' The warning appears once, and a settings flag records that it has been shown.
        If Not cSettings.sGet("WarnedAboutPassword", False) Then
            MsgBox("If you forget your password you will not be able to recover the file contents. There is no backdoor, no admin password, nothing. If you're not sure about this, just cancel out of the next dialog box.", MsgBoxStyle.Exclamation)
            cSettings.sSet("WarnedAboutPassword", True)
        End If

        ' A confirmed password turns on secure mode, so the document is saved under the same path
        ' and base name with a .yedit2 extension, encrypted. The file under the old name is left
        ' in place.
        If GetPassword(True) Then
            If SecureMode Then
                CurrentFilename = cFile.FileWithoutExt(CurrentFilename) & ".yedit2"
            Else
                CurrentFilename = cFile.FileWithoutExt(CurrentFilename) & ".rtf"
            End If
            SaveFile(CurrentFilename, txtMain.Rtf)
        End If
    End Sub

    ''' <summary>
    ''' On cancel, the existing password is kept, and secure mode is turned off only if there was no
    ''' password. On success, the password is stored and secure mode turned on. A swallowed
    ''' exception returns False.
    ''' </summary>
    Private Function GetPassword(WithConfirmation As Boolean) As Boolean
        Try
            Dim frmPwd As frmPassword
            If WithConfirmation Then
                frmPwd = New frmPassword(False, "Password protected file", True)
            Else
                frmPwd = New frmPassword(False, "Password protected file")
            End If
            frmPwd.ShowDialog()
            If frmPwd.Cancelled Then
                frmPwd.Dispose()
                If CurrentPassword.Length = 0 Then
                    SecureMode = False
                End If
                GetPassword = False
                Exit Function
            Else
                CurrentPassword = frmPwd.Password
                frmPwd.Dispose()
                SecureMode = True
                GetPassword = True
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' XORs each character code with a password character, walking the password backwards and
    ''' wrapping around. With password "abc", the characters used are c, b, a, c, b, a and so on. An
    ''' empty password makes Substring throw, which is logged, and the result is an empty string.
    ''' </summary>
    Public Function CryptString(ByVal ptSource As String, ByVal ptPassword As String) As String
        Dim bText As Short
        Dim szAns As New System.Text.StringBuilder
        Dim i As Integer
        Dim p As Integer
        Try
            For i = 0 To ptSource.Length - 1
                p = p - 1
                If p < 0 Then
                    p = ptPassword.Length - 1
                End If
                ' Asc and Chr work through the ANSI code page, so the output is built character by
                ' character from those codes.
                bText = Asc(ptSource.Substring(i, 1)) Xor Asc(ptPassword.Substring(p, 1))
                szAns.Append(Chr(bText))
            Next
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        CryptString = szAns.ToString
    End Function

    Private Sub FindToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindToolStripMenuItem.Click
        ShowFind()

    End Sub

    ''' <summary>
    ''' Showing a find dialog that was closed and disposed throws, so the catch builds and resets a
    ''' fresh one.
    ''' </summary>
    Private Sub ShowFind()
        CurrentPos = txtMain.SelectionStart
        CurrentSearchString = ""
        CurrentSensitive = False
        Try
            Find.Show()
        Catch ex As Exception
            Find = New frmFind
            Find.ResetControls(False, False)
            Find.Show()

        End Try

    End Sub

    Private Sub Find_DoFind(FindOptions As SJFind.FindOptions) Handles Find.FindEvent
        Try
            ' A new search string, case setting or regex setting starts a fresh search. Forward
            ' searches also move the caret to the top.
            If FindOptions.EnteredSearchString <> CurrentFind.EnteredSearchString Or Not FindOptions.Sensitive = CurrentFind.Sensitive Or Not FindOptions.UseRegex = CurrentFind.UseRegex Then
                If FindOptions.Direction = SJFind.SearchDirection.Forward Then txtMain.Select(0, 0)
                ResetFind()
            End If
            CurrentFind.CopyFrom(FindOptions)
            FindClicked()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub FindClicked()
        Try
            ' With no search string, the dialog is opened instead of searching.
            If CurrentFind.EnteredSearchString = "" Then
                ShowFind()
            Else
                DoFind()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Gives cFind the full text and the selection start, then selects any match. With no match it
    ''' offers to wrap to the top or the end, which repeats the search by calling itself. If the
    ''' user declines, the original selection is restored.
    ''' </summary>
    Private Sub DoFind()
        Dim FullText As String = txtMain.Text

        If FullText.Length = 0 Then
            Exit Sub
        End If

        Dim Pos As Integer
        Dim SelStart As Integer
        Dim SelLen As Integer = txtMain.SelectionLength
        Dim bFail As Boolean

        SelStart = txtMain.SelectionStart


        If FullText.Length > 0 Then
            cFind.SetText(FullText)
            cFind.SetStartFrom(txtMain.SelectionStart)

            Pos = cFind.Find(False)
            If Pos <> -1 Then
                txtMain.SelectionStart = Pos
                txtMain.SelectionLength = cFind.MatchValue.Length
            Else
                'No more matches
                If CurrentFind.Direction = SJFind.SearchDirection.Forward Then
                    If MsgBox("No more matches. Start at top?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        bFail = True
                    Else
                        txtMain.SelectionLength = 0
                        txtMain.SelectionStart = 0
                        ' The recursion repeats the prompt on each Yes, so text with no match at
                        ' all keeps asking until the user answers No.
                        DoFind()
                    End If
                Else
                    'back from end
                    If MsgBox("No more matches. Start at end?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                        bFail = True
                    Else
                        txtMain.SelectionLength = 0
                        txtMain.SelectionStart = txtMain.TextLength
                        DoFind()
                    End If
                End If
                If bFail Then
                    txtMain.SelectionStart = SelStart
                    ' The old selection length is restored only if it still fits inside the
                    ' current text.
                    If (txtMain.SelectionStart + SelLen) <= txtMain.TextLength Then
                        txtMain.SelectionLength = SelLen
                    End If
                    Exit Sub
                End If
            End If
        End If
    End Sub

    Private Sub ResetFind()
        Try
            ' Only the plain Find type resets the dialog controls, so the replace fields are kept.
            If CurrentFind.FindType = SJFind.FindType.Find Then
                Find.ResetControls(False, False)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub FindNextToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindNextToolStripMenuItem.Click
        CurrentFind.Direction = SJFind.SearchDirection.Forward
        FindClicked()
    End Sub

    Private Sub ViewLogFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewLogFileToolStripMenuItem.Click
        cLog.WriteActionsToLog(vbCrLf)
        cFile.RunFile(cLog.CurrentLogFilename)
    End Sub

    Private Sub CheckForBetaVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckForBetaVersionToolStripMenuItem.Click
        CheckForUpdate(False, True)
    End Sub

    ''' <summary>
    ''' The parameter has the same name as the field, so the password passed in is the one written.
    ''' The markers and hash are placed ahead of the encrypted body, matching what LoadNewFile
    ''' strips.
    ''' </summary>
    Private Sub SaveEncrypted(ByVal RTFText As String, ByVal SaveFilename As String, ByVal CurrentPassword As String)
        Dim strContent As String = CryptString(RTFText, CurrentPassword)
        strContent = yEdit2PwdString & yEdit2v2String & cText.CalculateMD5Hash(CurrentPassword) & strContent
        cFile.WriteTextFile(SaveFilename, strContent, False)
    End Sub

    ''' <summary>
    ''' RTF and .yedit2 files get RTF markup. Any other extension, such as .txt, gets plain text, so
    ''' its formatting is dropped. With no filename it falls through to Save As.
    ''' </summary>
    Private Function SaveCurrentOrRequestFilename() As Boolean
        SaveCurrentOrRequestFilename = False
        If CurrentFilename <> "" Then
            If LCase(cFile.ExtOnly(CurrentFilename)) = "rtf" Or LCase(cFile.ExtOnly(CurrentFilename)) = "yedit2" Then
                SaveCurrentOrRequestFilename = SaveFile(CurrentFilename, txtMain.Rtf)
            Else
                SaveCurrentOrRequestFilename = SaveFile(CurrentFilename, txtMain.Text)
            End If
        Else
            If FileSaveAs(CurrentFilename) Then
                SaveCurrentOrRequestFilename = True
            End If
        End If

    End Function

    Private Sub SetFontToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetFontToolStripMenuItem.Click
        Dim fontdlg As New frmPickFont("MainWindowFontName", "MainWindowFontSize")
        ' Applies the chosen font to all text, using the same setting keys that ReformatText reads
        ' on load. The whole text is left selected afterwards.
        If fontdlg.ShowDialog() = DialogResult.OK Then
            txtMain.SelectAll()
            txtMain.SelectionFont = New Font(cSettings.sGet("MainWindowFontName", "Segoe UI"), cSettings.sGet("MainWindowFontSize", 12))

        End If
    End Sub


    Private Sub frmMain_InputLanguageChanging(sender As Object, e As InputLanguageChangingEventArgs) Handles Me.InputLanguageChanging

    End Sub

    Private Sub MenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles MenuStrip1.ItemClicked

    End Sub

    Private Sub FindPreviousToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FindPreviousToolStripMenuItem.Click
        CurrentFind.Direction = SJFind.SearchDirection.Back
        FindClicked()
    End Sub

    Private Sub tsbStatus_Click(sender As Object, e As EventArgs) Handles tsbStatus.Click
        ' Unlike the automatic check, this shows the updater form.
        CheckForUpdate(False, False)
    End Sub
End Class
