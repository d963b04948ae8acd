' Stand-in for the maker's LibSpacejockControls.RichTextBoxUndo, which can't be had: the editor
' control, whose undo and redo are the RichTextBox's own. Called members only.
Namespace LibSpacejockControls

    Public Class RichTextBoxUndo
        Inherits RichTextBox

        Public Sub New(ByVal Container As ComponentModel.IContainer)
            MyBase.New()
            Container.Add(Me)
        End Sub

        ''' <summary>
        ''' Refuses text that is not RTF, as Windows' RichTextBox does, so that the caller shows it as plain text.
        ''' </summary>
        Public Shadows Property Rtf As String
            Get
                Return MyBase.Rtf
            End Get
            Set(value As String)
                If Not value.StartsWith("{\rtf") Then
                    Throw New ArgumentException("File format is not valid.")
                End If
                MyBase.Rtf = value
            End Set
        End Property
    End Class

End Namespace
