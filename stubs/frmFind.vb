' Stand-in for the maker's form frmFind (SJFind's Find window), which can't be had: the modeless
' Find and Replace window. Called members only.
Namespace LibSpacejockWin

    Public Class frmFind
        Public Event FindEvent(ByVal Options As SJFind.FindOptions)
        Public Event ReplaceEvent(ByVal Options As SJFind.FindOptions)

        ''' <summary>
        ''' Readies the window for a new search: the search text is selected, so typing replaces it.
        ''' The flags clear the search or the replacement text.
        ''' </summary>
        Public Sub ResetControls(ByVal ClearSearch As Boolean, ByVal ClearReplace As Boolean)
            If ClearSearch Then
                txtFind.Text = ""
            End If
            If ClearReplace Then
                txtReplace.Text = ""
            End If
            txtFind.SelectAll()
            txtFind.Focus()
        End Sub

        Private Function GetOptions(ByVal Type As SJFind.FindType) As SJFind.FindOptions
            Dim opt As New SJFind.FindOptions
            opt.EnteredSearchString = txtFind.Text
            opt.ReplacementString = txtReplace.Text
            opt.Sensitive = chkMatchCase.Checked
            opt.UseRegex = chkRegex.Checked
            opt.Direction = If(optBack.Checked, SJFind.SearchDirection.Back, SJFind.SearchDirection.Forward)
            opt.FindType = Type
            Return opt
        End Function

        Private Sub cmdFindNext_Click(sender As Object, e As EventArgs) Handles cmdFindNext.Click
            RaiseEvent FindEvent(GetOptions(SJFind.FindType.Find))
        End Sub

        Private Sub cmdReplace_Click(sender As Object, e As EventArgs) Handles cmdReplace.Click
            RaiseEvent ReplaceEvent(GetOptions(SJFind.FindType.SingleReplace))
        End Sub

        Private Sub cmdReplaceAll_Click(sender As Object, e As EventArgs) Handles cmdReplaceAll.Click
            RaiseEvent ReplaceEvent(GetOptions(SJFind.FindType.AllReplace))
        End Sub

        Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
            Me.Hide()
        End Sub

        ''' <summary>
        ''' Hides instead of closing, so Edit > Find shows the same window again.
        ''' </summary>
        Private Sub frmFind_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                Me.Hide()
            End If
        End Sub
    End Class

End Namespace
