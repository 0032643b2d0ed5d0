' Lists the report files in the application's Report folder, shows the selected report's text, and
' lets the user delete a report or reload the list. Load and Button2 fill ListBox1 with the full
' paths that Directory.GetFiles returns. Selecting a path reads that file into TextBox1, and
' Button1 deletes the file behind the selected path.
Imports System.IO

Public Class Form2

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each reportFile In Directory.GetFiles(My.Application.Info.DirectoryPath.ToString + "\Report")
            ListBox1.Items.Add(reportFile)
        Next reportFile
        Me.Opacity = 0.85
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim reportFile As String
            reportFile = ListBox1.SelectedItem
            ' The file is deleted before its entry is removed, so a delete that throws goes
            ' straight to the message and leaves the entry listed.
            File.Delete(reportFile)
            ListBox1.Items.Remove(reportFile)
            If File.Exists(reportFile) Then
                File.Delete(reportFile)
            End If
        Catch
            MsgBox("Can't delete file")
        End Try

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' This also runs when an item is removed. The text box is cleared first, so an error here
        ' leaves it empty rather than showing another file's text.
        On Error Resume Next
        TextBox1.Text = ""
        Dim myFile As String
        myFile = ListBox1.SelectedItem
        Dim myReader As New System.IO.StreamReader(myFile)
        TextBox1.Text = myReader.ReadToEnd()
        myReader.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Rebuilds the list so that report files created or deleted since Load show up.
        ListBox1.Items.Clear()
        TextBox1.Text = ""
        For Each reportFile In Directory.GetFiles(My.Application.Info.DirectoryPath.ToString + "\Report")
            ListBox1.Items.Add(reportFile)
        Next reportFile
    End Sub
End Class
