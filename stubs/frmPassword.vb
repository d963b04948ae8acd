' Stand-in for the maker's form frmPassword (LibSpacejockWin), which can't be had: asks for a
' password, twice when it is to be confirmed. Called members only.
Namespace LibSpacejockWin

    Public Class frmPassword
        Public Cancelled As Boolean = True
        Public Password As String = ""
        Private mvarAllowBlank As Boolean
        Private mvarConfirm As Boolean

        Public Sub New(ByVal AllowBlank As Boolean, ByVal Title As String, Optional ByVal Confirm As Boolean = False)
            InitializeComponent()
            mvarAllowBlank = AllowBlank
            mvarConfirm = Confirm
            Me.Text = Title
            lblConfirm.Visible = Confirm
            txtConfirm.Visible = Confirm
        End Sub

        ''' <summary>
        ''' Takes the password only when it may be used: not blank unless allowed, and confirmed when asked.
        ''' </summary>
        Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
            If txtPassword.Text = "" AndAlso Not mvarAllowBlank Then
                MsgBox("Please enter a password.", MsgBoxStyle.Exclamation)
            ElseIf mvarConfirm AndAlso txtConfirm.Text <> txtPassword.Text Then
                MsgBox("The two passwords don't match.", MsgBoxStyle.Exclamation)
            Else
                Password = txtPassword.Text
                Cancelled = False
                DialogResult = DialogResult.OK
            End If
        End Sub

        Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
            DialogResult = DialogResult.Cancel
        End Sub
    End Class

End Namespace
