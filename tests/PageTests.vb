''' <summary>Form1's pages, its window and tray menu, the settings switches and Report Control.</summary>
Public Class PageTests

    <Fact>
    Public Sub EachPictureBoxAndMenuItemShowsItsPageAlone()
        Dim form = ShownForm1()
        ' PictureBox8 hides the window rather than closing it, and the tray's Show Dialog item
        ' brings it back.
        Click(form.PictureBox8)
        Assert.False(form.Visible)
        form.ShowDialogToolStripMenuItem.PerformClick()
        Assert.True(form.Visible)

        Dim pages As UserControl() = {form.Protection1, form.Settings1, form.Tools1, form.About1, form.UserControl11}
        Dim clicks As New Dictionary(Of Action, UserControl) From {
            {Sub() Click(form.PictureBox1), form.Protection1},
            {Sub() Click(form.PictureBox3), form.Settings1},
            {Sub() Click(form.PictureBox4), form.Tools1},
            {Sub() Click(form.PictureBox5), form.About1},
            {Sub() Click(form.PictureBox6), form.UserControl11},
            {Sub() form.ToolsToolStripMenuItem.PerformClick(), form.Tools1},
            {Sub() form.AboutToolStripMenuItem.PerformClick(), form.About1}}
        For Each pair In clicks
            pair.Key.Invoke()
            ' Compares visibility in page order, so exactly one page may be visible: after
            ' PictureBox4 the expected sequence is False, False, True, False, False.
            Assert.Equal(pages.Select(Function(p) p Is pair.Value), pages.Select(Function(p) p.Visible))
        Next
        Close(form)
    End Sub

    <Fact>
    Public Sub SettingsShowAndWriteTheSwitchesInTheRegistry()
        ' Covers each case of Load: "1" shows checked, while "0" and an absent value both show
        ' unchecked.
        Switch("realtime", "1")
        Switch("autokill", "0")
        Switch("killlnk", Nothing)
        Dim form = ShownForm1()
        Dim boxes = form.Settings1
        Assert.Equal({True, False, False}, {boxes.CheckBox1.Checked, boxes.CheckBox2.Checked, boxes.CheckBox3.Checked})

        ' Click toggles each box and raises its handler, so realtime goes from 1 to 0, killlnk
        ' from absent to 1, and the untouched autokill stays 0.
        Click(boxes.CheckBox1)
        Click(boxes.CheckBox3)
        Dim shell = CreateObject("WScript.Shell")
        Assert.Equal("0", shell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\realtime"))
        Assert.Equal("0", shell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\autokill"))
        Assert.Equal("1", shell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\killlnk"))
        Close(form)
    End Sub

    <Fact>
    Public Sub ReportControlListsShowsAndDeletesAReport()
        Dim form = ShownForm1()
        ' A report named for a day other than today, so it cannot collide with a scan's day
        ' report.
        Dim report = ReportFolder & "/1-1-2000"
        File.WriteAllText(report, "Deleted : 1/1/2000 - E:\VIRUS.EXE")
        Click(form.Tools1.Button1)
        Dim control = Application.OpenForms.OfType(Of Form2).Single()
        ' Single fails the test if the list shows this report twice or not at all.
        Dim listed = control.ListBox1.Items.Cast(Of String).Single(Function(item) item.EndsWith("1-1-2000"))

        control.ListBox1.SelectedItem = listed
        Assert.Equal("Deleted : 1/1/2000 - E:\VIRUS.EXE", control.TextBox1.Text)
        ' Button1 deletes the selected report's file and removes its entry from the list.
        control.Button1.PerformClick()
        Assert.False(File.Exists(report))
        Assert.DoesNotContain(listed, control.ListBox1.Items.Cast(Of String))

        File.WriteAllText(report, "")
        ' Button2 reads the folder again, so the rewritten file is listed once more.
        control.Button2.PerformClick()
        Assert.Contains(listed, control.ListBox1.Items.Cast(Of String))
        File.Delete(report)
        control.Close()
        Close(form)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgramWithItsTrayIcon()
        Dim form = ShownForm1()
        form.ExitToolStripMenuItem.PerformClick()
        ' A null Icon shows the tray icon was removed, and the form must also be gone from the
        ' open forms.
        Assert.Null(form.NotifyIcon1.Icon)
        Assert.DoesNotContain(form, Application.OpenForms.Cast(Of Form))
    End Sub
End Class
