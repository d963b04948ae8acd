Imports LibSpacejockWin.Globals

''' <summary>
''' Undo and redo, and password-protected .yedit2 files.
''' </summary>
Public Class PasswordTests
    ''' <summary>
    ''' Answers the warning with OK and each password dialog with the next of the passwords, and
    ''' "Incorrect password" with Retry while passwords are left, else Cancel.
    ''' </summary>
    Private Sub WithPasswords(ByVal Action As Action, ParamArray Passwords() As String)
        ' Counts the passwords used; the closure shares it across every dialog the action opens.
        Dim intNext As Integer
        WithDialogs(Sub(d)
                        If TypeOf d Is LibSpacejockWin.frmPassword Then
                            ' The same text goes into both boxes, so a set-password dialog sees a
                            ' matching confirmation.
                            d.Controls("txtPassword").Text = Passwords(intNext)
                            d.Controls("txtConfirm").Text = Passwords(intNext)
                            intNext += 1
                            Click(d, "OK")
                        ElseIf MessageOf(d) = "Incorrect password" Then
                            ' Retry only while a password is left, so a run out of passwords ends
                            ' with Cancel.
                            Click(d, If(intNext < Passwords.Length, "Retry", "Cancel"))
                        Else
                            ' Any other dialog, such as the one-time warning, is accepted.
                            Click(d, "OK")
                        End If
                    End Sub, Action)
    End Sub

    Private Function StartWithRtf(ByRef strFile As String) As frmMain
        ' The path is handed back ByRef so the test can derive the protected file's name from it.
        strFile = IO.Path.Combine(NewFolder(), "secret.rtf")
        IO.File.WriteAllText(strFile, "{\rtf1\ansi Hidden words\par}")
        Return StartMain(strFile)
    End Function

    <Fact>
    Public Sub UndoAndRedoFollowTheMenuTheKeysAndTheMenuItems()
        Dim f As frmMain = StartMain()
        f.txtMain.SelectedText = "one"
        f.txtMain.SelectedText = " two"
        f.UndoToolStripMenuItem.PerformClick()
        Assert.Equal("one", f.txtMain.Text)
        Run(f, "CheckUndoMenus")
        Assert.True(f.RedoToolStripMenuItem.Enabled)
        f.RedoToolStripMenuItem.PerformClick()
        Assert.Equal("one two", f.txtMain.Text)
        Run(f, "RichTextBox1_KeyDown", f.txtMain, New KeyEventArgs(Keys.Control Or Keys.Z))
        Assert.Equal("one", f.txtMain.Text)
        Run(f, "RichTextBox1_KeyDown", f.txtMain, New KeyEventArgs(Keys.Control Or Keys.Y))
        Assert.Equal("one two", f.txtMain.Text)
        f.txtMain.ClearUndo()
        Run(f, "CheckUndoMenus")
        Assert.False(f.UndoToolStripMenuItem.Enabled)
        Finish(f)
    End Sub

    <Fact>
    Public Sub APasswordSavesEncryptedAndOnlyTheRightOneOpensIt()
        Dim strRtf As String = ""
        Dim f As frmMain = StartWithRtf(strRtf)
        ' The drop-down handler decides whether the password item is enabled, so it has to run
        ' before the click.
        Run(f, "FileToolStripMenuItem_DropDownOpening", Nothing, Nothing)
        WithPasswords(Sub() f.ChangePasswordToolStripMenuItem.PerformClick(), "pw1")
        ' A password saves the text beside the RTF, under the same name with the .yedit2
        ' extension.
        Dim strYedit As String = IO.Path.ChangeExtension(strRtf, "yedit2")
        ' The file is read with the same encoding used to write old files in OpenOldFile.
        Dim strSaved As String = IO.File.ReadAllText(strYedit, Text.Encoding.GetEncoding(28591))
        ' The file starts with the V2 marker and then the MD5 hash of the password, and none of
        ' the text is readable in it.
        Assert.StartsWith("*PWD**V2*" & cText.CalculateMD5Hash("pw1"), strSaved)
        Assert.DoesNotContain("Hidden", strSaved)
        ' The warning is remembered, so it is shown once.
        Assert.True(cSettings.sGet("WarnedAboutPassword", False))

        ' "wrong" is refused, Retry is chosen because "pw1" is still left, and "pw1" opens it.
        WithPasswords(Sub() Run(f, "LoadNewFile", strYedit, False), "wrong", "pw1")
        Assert.Equal("Hidden words", f.txtMain.Text.Trim)
        ' With SaveEvery at 0 the tick backs up without waiting.
        SetField(f, "SaveEvery", 0)
        Run(f, "TimerSave_Tick", Nothing, Nothing)
        Dim strBackup As String = IO.Directory.GetFiles(IO.Path.Combine(DATAPATH, "Autobackups"), "*.yedit2").Single
        ' The backup of a protected file is a .yedit2 file and is encrypted too.
        Assert.StartsWith("*PWD**V2*", IO.File.ReadAllText(strBackup))

        ' With only a wrong password, Cancel follows, and nothing is loaded.
        WithPasswords(Sub() Run(f, "LoadNewFile", strYedit, False), "wrong")
        Assert.Equal("", f.txtMain.Text)
        ' The refused file must not become the current file.
        Assert.Equal("", Field(f, "CurrentFilename"))
        Finish(f)
    End Sub

    ''' <summary>
    ''' Opens a file protected by "pw" in the old format, without the V2 marker, from Folder.
    ''' </summary>
    Private Sub OpenOldFile(ByVal f As frmMain, ByVal Folder As String)
        Dim strFile As String = IO.Path.Combine(Folder, "old.yedit2")
        ' The old format has just "*PWD*" before the text that CryptString encrypts with "pw".
        IO.File.WriteAllText(strFile, "*PWD*" & f.CryptString("{\rtf1\ansi Old words\par}", "pw"), Text.Encoding.GetEncoding(28591))
        WithPasswords(Sub() Run(f, "LoadNewFile", strFile, False), "pw")
    End Sub

    <Fact>
    Public Sub AnOldFileWithoutTheV2MarkerStillOpens()
        Dim f As frmMain = StartMain()
        OpenOldFile(f, NewFolder())
        Assert.Equal("Old words", f.txtMain.Text.Trim)
        Finish(f)
    End Sub

    <Fact>
    Public Sub WithoutAPasswordSaveAsWritesTheTextAsRtf()
        Dim f As frmMain = StartMain()
        Dim strFolder As String = NewFolder()
        OpenOldFile(f, strFolder)
        ' "fresh" has no extension, so .rtf is added; "kept.yedit2" keeps its name but, with no
        ' password set, is written as readable RTF.
        For Each strName As String In {"fresh", "kept.yedit2"}
            ' Close first, so the text has no file name and Save As starts clean, which also drops
            ' the protected file opened above.
            f.CloseToolStripMenuItem.PerformClick()
            f.txtMain.Text = "Text for " & strName
            WithDialogs(Sub(d)
                            ' The file name box is found by its default text, which starts with
                            ' "New File".
                            AllControls(d).OfType(Of ComboBox).Single(Function(c) c.Text.StartsWith("New File")).Text = IO.Path.Combine(strFolder, strName)
                            Click(d, "Save")
                        End Sub, Sub() f.SaveAsToolStripMenuItem.PerformClick())
        Next
        Assert.Contains("Text for fresh", IO.File.ReadAllText(IO.Path.Combine(strFolder, "fresh.rtf")))
        Assert.Contains("Text for kept.yedit2", IO.File.ReadAllText(IO.Path.Combine(strFolder, "kept.yedit2")))
        Finish(f)
    End Sub

    <Fact>
    Public Sub SetPasswordIsOffUntilTheTextHasAFileName()
        Dim f As frmMain = StartMain()
        f.txtMain.Text = "typed but never saved"
        Run(f, "FileToolStripMenuItem_DropDownOpening", Nothing, Nothing)
        Assert.False(f.ChangePasswordToolStripMenuItem.Enabled)
        Dim strRtf As String = ""
        ' The first window is disposed before the next start, since each start makes a new main
        ' window.
        Finish(f)
        f = StartWithRtf(strRtf)
        Run(f, "FileToolStripMenuItem_DropDownOpening", Nothing, Nothing)
        ' Once the text comes from a named file, the item is enabled.
        Assert.True(f.ChangePasswordToolStripMenuItem.Enabled)
        Finish(f)
    End Sub
End Class
