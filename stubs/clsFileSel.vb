' Stand-in for the maker's LibSpacejockWin.clsFileSel, which can't be had: the open and save
' dialogs. Called members only.
Namespace LibSpacejockWin

    Public Class clsFileSel
        ''' <summary>
        ''' Asks for a file to open among the ;-separated patterns; "" when cancelled.
        ''' </summary>
        Public Function GetFile(ByVal Folder As String, ByVal Patterns As String) As String
            Using dlg As New OpenFileDialog
                dlg.InitialDirectory = Folder
                dlg.Filter = Patterns & "|" & Patterns
                If dlg.ShowDialog() = DialogResult.OK Then
                    Return dlg.FileName
                End If
            End Using
            Return ""
        End Function

        ''' <summary>
        ''' Asks for a file to save to; "" when cancelled.
        ''' </summary>
        Public Function GetOutputFilename(ByVal Title As String, ByVal Folder As String, ByVal Filename As String, ByVal Pattern As String) As String
            Using dlg As New SaveFileDialog
                dlg.Title = Title
                dlg.InitialDirectory = Folder
                dlg.FileName = Filename
                dlg.Filter = Pattern & "|" & Pattern
                If dlg.ShowDialog() = DialogResult.OK Then
                    Return dlg.FileName
                End If
            End Using
            Return ""
        End Function
    End Class

End Namespace
