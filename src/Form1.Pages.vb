Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the protection page and hides the other four, so only the protection page stays
    ''' visible.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Toggles the five pages one at a time instead of calling ShowPage. The end state is the
        ' same: only the protection page is shown.
        Protection1.Show()
        Settings1.Hide()
        Tools1.Hide()
        About1.Hide()
        UserControl11.Hide()
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click
        ' Each remaining picture box passes the page it selects to ShowPage.
        ShowPage(Settings1)
    End Sub

    Private Sub PictureBox4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox4.Click
        ShowPage(Tools1)
    End Sub

    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        ShowPage(About1)
    End Sub

    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        ShowPage(UserControl11)
    End Sub

    ''' <summary>
    ''' Makes the given page visible and hides the other four. A control that is not one of the five
    ''' would leave all of them hidden.
    ''' </summary>
    Private Sub ShowPage(ByVal page As UserControl)
        For Each p As UserControl In New UserControl() {Protection1, Settings1, Tools1, About1, UserControl11}
            ' This is a reference comparison, so exactly one page matches when the argument is one
            ' of the five listed controls.
            p.Visible = p Is page
        Next
    End Sub

End Class
