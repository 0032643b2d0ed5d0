Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the protection page and hides the other four, so only the protection page stays
    ''' visible.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Protection1.Show()
        Settings1.Hide()
        Tools1.Hide()
        About1.Hide()
        UserControl11.Hide()
    End Sub

End Class
