Imports SJFind

''' <summary>
''' Find, Find Next, Find Previous, Replace and Replace All through frmMain's own handlers.
''' </summary>
Public Class FindTests
    ''' <summary>
    ''' Builds the options the find dialog would send; the defaults give a plain, case-insensitive
    ''' Find.
    ''' </summary>
    Private Function Opts(ByVal Search As String, Optional ByVal Sensitive As Boolean = False, Optional ByVal UseRegex As Boolean = False, Optional ByVal Replacement As String = "", Optional ByVal Type As FindType = FindType.Find) As FindOptions
        Return New FindOptions With {.EnteredSearchString = Search, .Sensitive = Sensitive, .UseRegex = UseRegex, .ReplacementString = Replacement, .FindType = Type}
    End Function

    Private Function StartWith(ByVal strText As String) As frmMain
        Dim f As frmMain = StartMain()
        ' The caret is put at the top, so every search starts from the first character.
        f.txtMain.Text = strText
        f.txtMain.Select(0, 0)
        Return f
    End Function

    ''' <summary>
    ''' Answers the "No more matches" question and returns it.
    ''' </summary>
    Private Function Asked(ByVal Answer As String, ByVal Action As Action) As String
        ' The closure sets this from inside the dialog timer; it stays "" if no dialog opens.
        Dim strAsked As String = ""
        WithDialogs(Sub(d)
                        strAsked = MessageOf(d)
                        Click(d, Answer)
                    End Sub, Action)
        Return strAsked
    End Function

    <Fact>
    Public Sub FindNextAndPreviousWalkTheMatchesInOrderAndAskBeforeWrapping()
        Dim f As frmMain = StartWith("cat dog cat")
        ' F3 before any search opens the Find window rather than searching.
        Run(f, "RichTextBox1_KeyDown", f.txtMain, New KeyEventArgs(Keys.F3))
        Assert.True(CType(Field(f, "Find"), Form).Visible)
        Run(f, "Find_DoFind", Opts("cat"))
        ' The first "cat" lies at 0 with length 3.
        Assert.Equal({0, 3}, {f.txtMain.SelectionStart, f.txtMain.SelectionLength})
        f.FindNextToolStripMenuItem.PerformClick()
        Assert.Equal(8, f.txtMain.SelectionStart)
        ' With no match after 8, going on asks whether to wrap; Yes restarts from the top and
        ' finds 0.
        Assert.Equal("No more matches. Start at top?", Asked("Yes", Sub() f.FindNextToolStripMenuItem.PerformClick()))
        Assert.Equal(0, f.txtMain.SelectionStart)
        Run(f, "RichTextBox1_KeyDown", f.txtMain, New KeyEventArgs(Keys.F3))
        Assert.Equal(8, f.txtMain.SelectionStart)
        ' Shift+F3 searches backwards, from 8 back to 0.
        Run(f, "RichTextBox1_KeyDown", f.txtMain, New KeyEventArgs(Keys.F3 Or Keys.Shift))
        Assert.Equal(0, f.txtMain.SelectionStart)
        ' Searching back from the first match asks to wrap to the end; No leaves the selection at
        ' 0, 3.
        Assert.Equal("No more matches. Start at end?", Asked("No", Sub() f.FindPreviousToolStripMenuItem.PerformClick()))
        Assert.Equal({0, 3}, {f.txtMain.SelectionStart, f.txtMain.SelectionLength})
        Finish(f)
    End Sub

    <Fact>
    Public Sub MatchCaseAndRegularExpressionsChangeWhatMatches()
        Dim f As frmMain = StartWith("Cat cat c4t")
        ' Case-sensitive search skips "Cat" at 0 and finds "cat" at 4.
        Run(f, "Find_DoFind", Opts("cat", Sensitive:=True))
        Assert.Equal(4, f.txtMain.SelectionStart)
        ' The caret goes back to the top so the regex search doesn't start after the match at 4.
        f.txtMain.Select(0, 0)
        Run(f, "Find_DoFind", Opts("c\dt", UseRegex:=True))
        ' c\dt matches "c4t" at 8, three characters long.
        Assert.Equal({8, 3}, {f.txtMain.SelectionStart, f.txtMain.SelectionLength})
        Finish(f)
    End Sub

    <Fact>
    Public Sub ReplaceReplacesTheSelectedMatchThenSelectsTheNextAndReplaceAllReplacesEvery()
        Dim f As frmMain = StartWith("cat dog cat")
        Run(f, "Find_DoFind", Opts("cat"))
        ' The selected "cat" at 0 becomes "cow", and the next "cat", at 8, is selected.
        Run(f, "Find_DoReplace", Opts("cat", Replacement:="cow", Type:=FindType.SingleReplace))
        Assert.Equal("cow dog cat", f.txtMain.Text)
        Assert.Equal({8, 3}, {f.txtMain.SelectionStart, f.txtMain.SelectionLength})
        ' (\w)o(\w) swaps the letters around an o: "cow" becomes "woc" and "dog" becomes "god",
        ' two replacements, while "cat" has no o.
        Assert.Equal("2 replaced.", Asked("OK", Sub() Run(f, "Find_DoReplace", Opts("(\w)o(\w)", UseRegex:=True, Replacement:="$2o$1", Type:=FindType.AllReplace))))
        Assert.Equal("woc god cat", f.txtMain.Text)
        Finish(f)
    End Sub

    <Fact>
    Public Sub ReplaceLeavesASelectionThatIsNoMatchAndSelectsTheNextMatch()
        Dim f As frmMain = StartWith("dog cat")
        ' "dog" is selected, but it does not match "cat".
        f.txtMain.Select(0, 3)
        Run(f, "Find_DoReplace", Opts("cat", Replacement:="cow", Type:=FindType.SingleReplace))
        Assert.Equal("dog cat", f.txtMain.Text)
        ' The selection that did not match is left alone; the match at 4 is selected for the next
        ' Replace.
        Assert.Equal({4, 3}, {f.txtMain.SelectionStart, f.txtMain.SelectionLength})
        Finish(f)
    End Sub
End Class
