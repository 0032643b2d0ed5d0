''' <summary>
''' Its only handler opens Form2, the report list, without blocking this page.
''' </summary>
Public Class tools

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form2.Show()
    End Sub
End Class
