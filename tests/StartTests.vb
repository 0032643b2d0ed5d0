''' <summary>
''' Builds the main form the way startup does, by invoking the framework's protected
''' OnCreateMainForm and reading MainForm back by reflection. It then checks that the form is Form1,
''' that its tray icon is visible and uses ContextMenuStrip1, and that the menu has five items in
''' order, ampersands ignored. The icon is disposed at the end so it does not stay in the tray.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartMakesForm1TheMainFormWithItsTrayMenu()
        Dim app As New Global.ralriBex.My.MyApplication()
        GetType(ApplicationServices.WindowsFormsApplicationBase).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Dim form = Assert.IsType(Of Global.ralriBex.Form1)(GetType(ApplicationServices.WindowsFormsApplicationBase).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app))

        Assert.True(form.NotifyIcon1.Visible)
        Assert.Same(form.ContextMenuStrip1, form.NotifyIcon1.ContextMenuStrip)
        Assert.Equal({"Scan Autorun !", "Show Dialog", "Tools", "About", "Exit"}, form.ContextMenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text.Replace("&", "")))
        form.NotifyIcon1.Dispose()
    End Sub
End Class
