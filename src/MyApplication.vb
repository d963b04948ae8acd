Namespace My
    ''' <summary>
    ''' The start: frmMain is the main form, and the program ends when it closes.
    ''' </summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New frmMain
        End Sub
    End Class
End Namespace
