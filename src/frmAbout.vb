Imports LibSpacejockWin.Globals

Public Class frmAbout

    ''' <summary>
    ''' Sets the caption and name label from the assembly's product info; a failure is logged rather
    ''' than raised, so the About window still opens with its designer defaults.
    ''' </summary>
    Private Sub frmAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = "About " & My.Application.Info.ProductName
            lblName.Text = My.Application.Info.ProductName & " " & My.Application.Info.Version.ToString()
        Catch ex As Exception
            cLog.AddAction(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
