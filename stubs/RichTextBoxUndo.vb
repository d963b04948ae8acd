' Stand-in for the maker's LibSpacejockControls.RichTextBoxUndo, which can't be had: the editor
' control, whose undo and redo are the RichTextBox's own. Called members only.
Namespace LibSpacejockControls

    Public Class RichTextBoxUndo
        Inherits RichTextBox

        Public Sub New(ByVal Container As ComponentModel.IContainer)
            MyBase.New()
            Container.Add(Me)
        End Sub
    End Class

End Namespace
