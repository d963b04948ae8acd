''' <summary>
''' Starts the main window and checks that its menu bar shows File, Edit, Words, Tools and Help in
''' that order and that its status bar is visible.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowOpensWithItsMenus()
        Dim f As frmMain = StartMain()
        Assert.Equal({"File", "Edit", "Words", "Tools", "Help"}, f.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray)
        Assert.True(f.StatusStrip1.Visible)
        Finish(f)
    End Sub
End Class
