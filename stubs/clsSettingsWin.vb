' Stand-in for the maker's LibSpacejockWin.clsSettingsWin, which can't be had: keeps a window's
' position, size and state in the shared settings. Called members only.
Imports LibSpacejockWin.Globals

Namespace LibSpacejockWin

    Public Class clsSettingsWin

        Public Sub StoreWindowSettings(ByVal WindowName As String, ByVal frm As Form)
            Dim rct As Rectangle = frm.Bounds
            If frm.WindowState <> FormWindowState.Normal Then
                rct = frm.RestoreBounds
            End If
            cSettings.sSet(WindowName & "Left", rct.Left)
            cSettings.sSet(WindowName & "Top", rct.Top)
            cSettings.sSet(WindowName & "Width", rct.Width)
            cSettings.sSet(WindowName & "Height", rct.Height)
            cSettings.sSet(WindowName & "Maximized", frm.WindowState = FormWindowState.Maximized)
        End Sub

        ''' <summary>
        ''' Puts the window back where it was stored; with RestoreState a maximised window comes back maximised.
        ''' </summary>
        Public Sub ReadWindowSettings(ByVal WindowName As String, ByVal frm As Form, ByVal RestoreState As Boolean)
            Dim intWidth As Integer = cSettings.sGet(WindowName & "Width", 0)
            Dim intHeight As Integer = cSettings.sGet(WindowName & "Height", 0)
            If intWidth <= 0 OrElse intHeight <= 0 Then
                Exit Sub
            End If
            frm.StartPosition = FormStartPosition.Manual
            frm.Bounds = New Rectangle(cSettings.sGet(WindowName & "Left", 0), cSettings.sGet(WindowName & "Top", 0), intWidth, intHeight)
            If RestoreState AndAlso cSettings.sGet(WindowName & "Maximized", False) Then
                frm.WindowState = FormWindowState.Maximized
            End If
        End Sub
    End Class

End Namespace
