Public Class settings

    ''' <summary>
    ''' Each switch is the registry value HKEY_LOCAL_MACHINE\Software\ralriBex\&lt;Tag&gt;, "1" for on
    ''' and "0" for off; a value not stored yet shows off.
    ''' </summary>
    Private Sub settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim WSHShell = CreateObject("WScript.Shell")
        For Each box As CheckBox In New CheckBox() {CheckBox1, CheckBox2, CheckBox3}
            Try
                box.Checked = (WSHShell.RegRead("HKEY_LOCAL_MACHINE\Software\ralriBex\" & box.Tag) = "1")
            Catch
                box.Checked = False
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Click, not CheckedChanged, so that showing the stored values on Load writes nothing.
    ''' </summary>
    Private Sub CheckBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click, CheckBox2.Click, CheckBox3.Click
        Try
            CreateObject("WScript.Shell").RegWrite("HKEY_LOCAL_MACHINE\Software\ralriBex\" & sender.Tag, IIf(sender.Checked, "1", "0"))
        Catch
            MsgBox("Can't save " & sender.Text, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
