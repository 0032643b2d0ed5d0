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

    ''' <summary>
    ''' Every scan writes its report into this folder, and Form2 lists it.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\Report")
    End Sub

    Private Sub ShowDialogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowDialogToolStripMenuItem.Click
        Me.Show()
    End Sub

    ''' <summary>
    ''' The window has no control box: PictureBox8 hides it back to the tray.
    ''' </summary>
    Private Sub PictureBox8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox8.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Ends the program. The tray icon is disposed first: Mono's finalizer of a live NotifyIcon
    ''' fails or hangs once the program is ending.
    ''' </summary>
    Private Sub Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.Click, ExitToolStripMenuItem.Click
        NotifyIcon1.Dispose()
        Application.Exit()
    End Sub

    Private Sub UserControl11_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserControl11.Load
        UserControl11.Button1.PerformClick()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
