' Stand-in for the maker's LibSpacejockControls.RichTextBoxUndo, which can't be had: the editor
' control, a RichTextBox with undo and redo of its own, since Mono's own loses text across lines.
' Called members only.
Namespace LibSpacejockControls

    Public Class RichTextBoxUndo
        Inherits RichTextBox

        ''' <summary>
        ''' One edit: at Position, Removed gave way to Inserted.
        ''' </summary>
        Private Class UndoStep
            Public Position As Integer
            Public Removed As String
            Public Inserted As String
        End Class

        Private mvarUndo As New Stack(Of UndoStep)
        Private mvarRedo As New Stack(Of UndoStep)
        Private mvarText As String = ""
        Private mvarTyping As Boolean
        Private mvarLastChange As DateTime
        Private mvarRestoring As Boolean

        Public Sub New(ByVal Container As ComponentModel.IContainer)
            MyBase.New()
            Container.Add(Me)
        End Sub

        ''' <summary>
        ''' Records what changed; characters typed one after another, without a pause of a second, are one step.
        ''' </summary>
        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            If Not mvarRestoring Then
                Dim strNew As String = MyBase.Text
                Dim intStart As Integer = 0
                Do While intStart < Math.Min(mvarText.Length, strNew.Length) AndAlso mvarText(intStart) = strNew(intStart)
                    intStart += 1
                Loop
                Dim intEnd As Integer = 0
                Do While intEnd < Math.Min(mvarText.Length, strNew.Length) - intStart AndAlso mvarText(mvarText.Length - 1 - intEnd) = strNew(strNew.Length - 1 - intEnd)
                    intEnd += 1
                Loop
                Dim stp As New UndoStep With {.Position = intStart, .Removed = mvarText.Substring(intStart, mvarText.Length - intStart - intEnd), .Inserted = strNew.Substring(intStart, strNew.Length - intStart - intEnd)}
                Dim bTyping As Boolean = stp.Removed = "" AndAlso stp.Inserted.Length = 1
                If bTyping AndAlso mvarTyping AndAlso Now.Subtract(mvarLastChange).TotalSeconds < 1 AndAlso mvarUndo.Peek.Position + mvarUndo.Peek.Inserted.Length = intStart Then
                    mvarUndo.Peek.Inserted &= stp.Inserted
                Else
                    mvarUndo.Push(stp)
                End If
                mvarRedo.Clear()
                mvarTyping = bTyping
                mvarLastChange = Now
                mvarText = strNew
            End If
            MyBase.OnTextChanged(e)
        End Sub

        Public Shadows ReadOnly Property CanUndo As Boolean
            Get
                Return mvarUndo.Count > 0
            End Get
        End Property

        Public Shadows ReadOnly Property CanRedo As Boolean
            Get
                Return mvarRedo.Count > 0
            End Get
        End Property

        Public Shadows Sub Undo()
            If CanUndo Then
                Dim stp As UndoStep = mvarUndo.Pop()
                Replace(stp.Position, stp.Inserted.Length, stp.Removed)
                mvarRedo.Push(stp)
            End If
        End Sub

        Public Shadows Sub Redo()
            If CanRedo Then
                Dim stp As UndoStep = mvarRedo.Pop()
                Replace(stp.Position, stp.Removed.Length, stp.Inserted)
                mvarUndo.Push(stp)
            End If
        End Sub

        ''' <summary>
        ''' Forgets the steps: the text as it stands is where undo stops.
        ''' </summary>
        Public Shadows Sub ClearUndo()
            mvarUndo.Clear()
            mvarRedo.Clear()
            mvarText = MyBase.Text
            mvarTyping = False
        End Sub

        Private Sub Replace(ByVal Position As Integer, ByVal Length As Integer, ByVal NewText As String)
            mvarRestoring = True
            Me.Select(Position, Length)
            Me.SelectedText = NewText
            mvarRestoring = False
            mvarText = MyBase.Text
            mvarTyping = False
            Invalidate()
        End Sub

        ''' <summary>
        ''' Text set by the program starts a new history, as in Windows' RichTextBox.
        ''' </summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                ClearUndo()
            End Set
        End Property

        ''' <summary>
        ''' Refuses text that is not RTF, as Windows' RichTextBox does, so that the caller shows it as
        ''' plain text; RTF set by the program starts a new history.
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
                ClearUndo()
            End Set
        End Property
    End Class

End Namespace
