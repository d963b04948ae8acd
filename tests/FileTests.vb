Imports LibSpacejockWin.Globals

''' <summary>
''' Start, open, save, close, word targets, settings, font, autobackup and log: the jobs that rest
''' on the core library.
''' </summary>
Public Class FileTests
    Private Function WriteFile(ByVal Name As String, ByVal Content As String) As String
        Dim strFile As String = IO.Path.Combine(NewFolder(), Name)
        IO.File.WriteAllText(strFile, Content)
        Return strFile
    End Function

    <Fact>
    Public Sub StartMakesTheDataFolderAndOpensTheQuotedCommandLineFile()
        ' The path holds a space, so the quotes must be stripped at start for this one argument to
        ' open the file.
        Dim strFile As String = WriteFile("story one.txt", "It was a dark night." & vbLf & "Rain fell.")
        Dim f As frmMain = StartMain("""" & strFile & """")
        ' The data folder should be the versionless local application folder, as reported after
        ' StartIn pointed XDG_DATA_HOME at a new folder, because no settings file sits beside the
        ' program.
        Assert.Equal(New LibSpacejockWin.clsSpecialFolders().LocalAppFolderNoVersion(), DATAPATH)
        Assert.True(IO.File.Exists(IO.Path.Combine(DATAPATH, "yEdit2.ini")))
        ' A first start writes both the settings file and a log that already holds the startup
        ' entry.
        Assert.Contains("yEdit2 startup", IO.File.ReadAllText(IO.Path.Combine(DATAPATH, "log.txt")))
        Assert.Equal("It was a dark night." & vbLf & "Rain fell.", f.txtMain.Text)
        ' The title shows only the file name, not its folder.
        Assert.Equal("yEdit - story one.txt", f.Text)
        ' The line break separates words, so "It was a dark night." plus "Rain fell." counts 5 + 2
        ' = 7.
        Assert.Equal("Count: 7", f.tsl2.Text)
        Finish(f)
    End Sub

    <Fact>
    Public Sub AnIniBesideTheProgramMakesItsFolderTheDataFolder()
        ' A settings file in the program's folder makes that folder the data folder, ahead of the
        ' per-user one.
        Dim strIni As String = IO.Path.Combine(LibSpacejock.App.Path, "yEdit2.ini")
        IO.File.WriteAllText(strIni, "Words=750")
        Try
            Dim f As frmMain = StartMain()
            Assert.Equal(LibSpacejock.App.Path, DATAPATH)
            ' Words=750 from that file becomes the word target; 750L is needed because Field
            ' returns a boxed value, and a boxed Long only equals a boxed Long.
            Assert.Equal(750L, Field(f, "mvarWordTarget"))
            Finish(f)
        Finally
            ' The settings file is outside the test's own folders, so it must go even when an
            ' assert fails, or every later start would use the program's folder.
            IO.File.Delete(strIni)
        End Try
    End Sub

    <Fact>
    Public Sub TheWindowComesBackWhereItWasLeft()
        ' One data folder serves both starts, so the second start finds the settings the first one
        ' saved.
        Dim strHome As String = NewFolder()
        Dim f As frmMain = StartIn(strHome)
        f.Bounds = New Rectangle(60, 70, 700, 480)
        cSettingsW.StoreWindowSettings("Main", f)
        ' The save is explicit because Finish only disposes the forms and runs none of the
        ' program's quit steps.
        cSettings.SaveSettings(SETTINGS_FILE)
        Finish(f)
        f = StartIn(strHome)
        Assert.Equal(New Rectangle(60, 70, 700, 480), f.Bounds)
        Finish(f)
    End Sub

    <Fact>
    Public Sub SaveKeepsRtfFormattingWritesTxtAsPlainTextAndKeepsTheOldVersion()
        ' A minimal RTF file whose first word is bold; loaded, its plain text is "Bold words
        ' here".
        Dim strRtf As String = WriteFile("b.rtf", "{\rtf1\ansi {\b Bold} words here\par}")
        Dim f As frmMain = StartMain()
        Run(f, "LoadNewFile", strRtf, False)
        Assert.Equal("Bold words here", f.txtMain.Text.Trim)
        Assert.Equal("yEdit - b.rtf", f.Text)
        f.txtMain.AppendText(" and more")
        f.SaveToolStripMenuItem.PerformClick()
        ' After saving, the file is still RTF (it keeps the \b control word) and holds the added
        ' words.
        Assert.Contains("\b", IO.File.ReadAllText(strRtf))
        Assert.Contains("and more", IO.File.ReadAllText(strRtf))
        ' The .bak copy holds the file as it was before this save, bold group included.
        Assert.Contains("{\b Bold}", IO.File.ReadAllText(strRtf & ".bak"))

        Dim strTxt As String = WriteFile("a.txt", "old text")
        Run(f, "LoadNewFile", strTxt, False)
        f.txtMain.Text = "new text"
        f.SaveToolStripMenuItem.PerformClick()
        ' A .txt file is saved as the bare text, with no RTF around it, and its .bak keeps the
        ' previous text.
        Assert.Equal("new text", IO.File.ReadAllText(strTxt))
        Assert.Equal("old text", IO.File.ReadAllText(strTxt & ".bak"))
        Finish(f)
    End Sub

    <Fact>
    Public Sub CloseAsksToSaveChangesAndDoesWhatTheAnswerSays()
        Dim strTxt As String = WriteFile("c.txt", "first")
        Dim f As frmMain = StartMain(strTxt)
        f.txtMain.Text = "changed"
        Dim lstAsked As New List(Of String)
        ' Cancel must come first: it leaves the text, while No closes the document and discards
        ' the text, which leaves nothing to ask about.
        For Each strAnswer As String In {"Cancel", "No"}
            WithDialogs(Sub(d)
                            lstAsked.Add(MessageOf(d))
                            Click(d, strAnswer)
                        End Sub, Sub() f.CloseToolStripMenuItem.PerformClick())
            ' Cancel keeps "changed"; No closes without saving, so the box is empty.
            Assert.Equal(If(strAnswer = "Cancel", "changed", ""), f.txtMain.Text)
        Next
        Assert.Equal({"Save changes?", "Save changes?"}, lstAsked)

        ' No closed the file, so it is loaded again before the quit test.
        Run(f, "LoadNewFile", strTxt, False)
        f.txtMain.Text = "saved on quit"
        Dim bQuit As Boolean
        ' Yes saves and then allows the quit, so TryAndQuit returns True.
        WithDialogs(Sub(d) Click(d, "Yes"), Sub() bQuit = CBool(Run(f, "TryAndQuit")))
        Assert.True(bQuit)
        Assert.Equal("saved on quit", IO.File.ReadAllText(strTxt))

        ' Removing the file's folder makes the next save fail.
        IO.Directory.Delete(IO.Path.GetDirectoryName(strTxt), True)
        f.txtMain.Text = "kept when the save fails"
        lstAsked.Clear()
        WithDialogs(Sub(d)
                        lstAsked.Add(MessageOf(d))
                        ' The first dialog is the save question, which gets Yes; the error that
                        ' follows gets OK.
                        Click(d, If(lstAsked.Count = 1, "Yes", "OK"))
                    End Sub, Sub() bQuit = CBool(Run(f, "TryAndQuit")))
        ' A failed save blocks the quit and leaves the text unsaved but still in the editor.
        Assert.False(bQuit)
        Assert.StartsWith("Unable to save " & strTxt, lstAsked.Last)
        Assert.Equal("kept when the save fails", f.txtMain.Text)
        Finish(f)
    End Sub

    <Fact>
    Public Sub WordTargetsFollowTheMenus()
        Dim f As frmMain = StartMain(WriteFile("w.txt", "one two three"))
        ' "1200" sets the target; "lots" is not a number, so the target must stay at 1200.
        For Each strTyped As String In {"1200", "lots"}
            WithDialogs(Sub(d)
                            AllControls(d).OfType(Of TextBox).First.Text = strTyped
                            Click(d, "OK")
                        End Sub, Sub() f.SetTargetToolStripMenuItem.PerformClick())
            Assert.Equal("Target: 1200", f.tsl1.Text)
        Next
        ' Adding 250 to 1200 gives 1450.
        f.Add250ToolStripMenuItem.PerformClick()
        Assert.Equal("Target: 1450", f.tsl1.Text)
        ' The target becomes the current count plus 500: 3 + 500 = 503, which leaves 500 to do.
        f.Count500ToolStripMenuItem.PerformClick()
        Assert.Equal({"Target: 503", "Count: 3", "To do: 500"}, {f.tsl1.Text, f.tsl2.Text, f.tsl3.Text})
        Finish(f)
    End Sub

    <Fact>
    Public Sub SettingsAreClampedSavedAndUsed()
        Dim f As frmMain = StartMain()
        WithDialogs(Sub(d)
                        ' Both values are below what the settings accept; the asserts show 10
                        ' seconds stored as 30 and 0 words stored as 500.
                        d.Controls("txtSeconds").Text = "10"
                        d.Controls("txtWords").Text = "0"
                        Click(d, "OK")
                    End Sub, Sub() f.SettingsToolStripMenuItem.PerformClick())
        Assert.Equal(30, cSettings.sGet("Seconds", 0))
        Assert.Equal(500, cSettings.sGet("Words", 0))
        ' The saving interval in use changes at once, not only in the stored settings.
        Assert.Equal(30, Field(f, "SaveEvery"))
        ' The main window must be enabled again once the dialog closes.
        Assert.True(f.Enabled)
        Finish(f)
    End Sub

    <Fact>
    Public Sub TheChosenFontIsSavedAndAppliedToTheWholeText()
        Dim f As frmMain = StartMain(WriteFile("f.txt", "some words"))
        Dim strFamily As String = ""
        WithDialogs(Sub(d)
                        Dim cmbFont As ComboBox = CType(d.Controls("cmbFont"), ComboBox)
                        Assert.True(cmbFont.Items.Count > 0)
                        ' The first listed family is taken so that the test does not depend on
                        ' which fonts are installed.
                        strFamily = CStr(cmbFont.Items(0))
                        cmbFont.Text = strFamily
                        d.Controls("cmbFontSize").Text = "20"
                        Click(d, "OK")
                    End Sub, Sub() f.SetFontToolStripMenuItem.PerformClick())
        Assert.Equal("20", cSettings.sGet("MainWindowFontSize", ""))
        Assert.Equal(strFamily, cSettings.sGet("MainWindowFontName", ""))
        ' SelectionFont over the whole text shows the size applies to all of it, not just to new
        ' typing.
        f.txtMain.SelectAll()
        Assert.Equal(20.0F, f.txtMain.SelectionFont.Size)
        Finish(f)
    End Sub

    <Fact>
    Public Sub AutobackupCopiesTheChangedTextOnceItHasWaited()
        Dim f As frmMain = StartMain()
        f.txtMain.Text = "a text to keep"
        ' SaveEvery of 5 with a last action at DateTime.MinValue makes the wait long past, so a
        ' single direct tick backs up.
        SetField(f, "SaveEvery", 5)
        SetField(f, "LastActionTimer", DateTime.MinValue)
        Run(f, "TimerSave_Tick", Nothing, Nothing)
        ' Single requires exactly one backup file.
        Dim strBackup As String = IO.Directory.GetFiles(IO.Path.Combine(DATAPATH, "Autobackups"), "*.rtf").Single
        Assert.Contains("a text to keep", IO.File.ReadAllText(strBackup))
        Assert.StartsWith("Backed up ", f.tsl4.Text)
        Finish(f)
    End Sub

    <Fact>
    Public Sub ViewLogWritesTheLogAndOpensItAndTheAutobackupsFolderOpens()
        ' The fake opener goes first on PATH before the start, so the program's later opens reach
        ' it.
        Dim strOpened As String = FakeOpener()
        Dim f As frmMain = StartMain()
        cLog.AddAction("a marked action")
        f.ViewLogFileToolStripMenuItem.PerformClick()
        ' The action must be in the file once the log is viewed, so viewing writes the log before
        ' opening it.
        Assert.Contains("a marked action", IO.File.ReadAllText(cLog.CurrentLogFilename))
        ' The opener runs as its own process, so the record file is polled rather than read at
        ' once.
        Assert.Equal({cLog.CurrentLogFilename}, WaitForLines(strOpened, 1))
        f.OpenAutobackupsFolderToolStripMenuItem.PerformClick()
        Assert.Equal({cLog.CurrentLogFilename, IO.Path.Combine(DATAPATH, "Autobackups")}, WaitForLines(strOpened, 2))
        Finish(f)
    End Sub
End Class
