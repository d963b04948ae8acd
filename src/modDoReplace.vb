Imports LibSpacejockControls
Imports LibSpacejockWin

Module modDoReplace

    ''' <summary>
    ''' Replaces the selection when it is a whole match of the search; True when the caller should
    ''' then select the next match, which it should whenever there is a search.
    ''' </summary>
    Public Function DoReplace(ByVal Find As frmFind, ByVal cFind As SJFind.clsFind, ByVal txtMain As RichTextBoxUndo, ByVal Options As SJFind.FindOptions) As Boolean
        If Options.EnteredSearchString = "" Then
            Return False
        End If
        Try
            Dim mtc As Text.RegularExpressions.Match = Options.GetRegex().Match(txtMain.SelectedText)
            If txtMain.SelectionLength > 0 AndAlso mtc.Success AndAlso mtc.Length = txtMain.SelectionLength Then
                txtMain.SelectedText = ReplacementFor(mtc, Options)
            End If
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Replaces every match in the text, from the end so earlier places stay put, and tells how many.
    ''' </summary>
    Public Sub DoReplaceAll(ByVal Find As frmFind, ByVal cFind As SJFind.clsFind, ByVal txtMain As RichTextBoxUndo, ByVal Options As SJFind.FindOptions)
        If Options.EnteredSearchString = "" Then
            Exit Sub
        End If
        Try
            Dim mtcs As Text.RegularExpressions.MatchCollection = Options.GetRegex().Matches(txtMain.Text)
            For i As Integer = mtcs.Count - 1 To 0 Step -1
                txtMain.Select(mtcs(i).Index, mtcs(i).Length)
                txtMain.SelectedText = ReplacementFor(mtcs(i), Options)
            Next
            MessageBox.Show(Find, mtcs.Count & " replaced.", "Replace All")
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    ''' <summary>
    ''' The replacement text; with a regular expression, $1 and the like name the match's groups.
    ''' </summary>
    Private Function ReplacementFor(ByVal mtc As Text.RegularExpressions.Match, ByVal Options As SJFind.FindOptions) As String
        If Options.UseRegex Then
            Return mtc.Result(Options.ReplacementString)
        End If
        Return Options.ReplacementString
    End Function
End Module
