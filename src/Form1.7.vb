Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each menu handler hides every other panel so that only one is visible at a time.
    ''' </summary>
    Private Sub ToolsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolsToolStripMenuItem.Click
        Protection1.Hide()
        Settings1.Hide()
        Tools1.Show()
        About1.Hide()
        UserControl11.Hide()
        Me.Show()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Protection1.Hide()
        Settings1.Hide()
        Tools1.Hide()
        About1.Show()
        UserControl11.Hide()
        Me.Show()
    End Sub
    ''' <summary>
    ''' Shown fires only once, so the window hides itself right after start-up. The menu handlers
    ''' call Me.Show() to bring it back.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Hide()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
