' Edits the Seconds and Words settings, filling them with defaults on Load and passing them
' through MakeSaneValues both after loading and before saving on OK.
Option Strict Off
Option Explicit On

Imports LibSpacejockWin.Globals

Public Class frmSettings
    Inherits System.Windows.Forms.Form
    Private Sub cmdOK_Click(sender As System.Object, e As System.EventArgs) Handles cmdOK.Click
        MakeSaneValues()

        cSettings.sSet("Seconds", Val(txtSeconds.Text))
        cSettings.sSet("Words", Val(txtWords.Text))

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
        cDelay.DoEvents()
    End Sub

    Private Sub frmSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        txtSeconds.Text = Format(cSettings.sGet("Seconds", DefaultSeconds))
        txtWords.Text = Format(cSettings.sGet("Words", DefaultWords))

        MakeSaneValues()
    End Sub

    Private Sub MakeSaneValues()
        ' Val of non-numeric text is 0, so text such as "abc" becomes 30 seconds; 10 also becomes
        ' 30.
        If Val(txtSeconds.Text) < MinSeconds Then
            txtSeconds.Text = Format(MinSeconds)
        End If

        ' Words at zero or below falls back to the default of 500, not to a minimum.
        If Val(txtWords.Text) <= 0 Then
            txtWords.Text = Format(DefaultWords)
        End If
    End Sub
End Class
