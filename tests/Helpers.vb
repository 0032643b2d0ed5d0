''' <summary>
''' What the tests share: Form1 as the program builds it, its switches in the registry, its
''' Report folder, and the stand-in flash drive of stubs/usbdrive.sh.
''' </summary>
Module Helpers

    ''' <summary>
    ''' Folder beside the program's executable that holds the day reports the scans write and Report
    ''' Control lists.
    ''' </summary>
    Public ReadOnly ReportFolder As String = Global.ralriBex.My.Application.Info.DirectoryPath & "/Report"

    Public Function DayReport() As String
        ' The report name has day, month and year with no zero padding, joined by dashes, so day 5
        ' of month 3 gives a name starting 5-3-.
        Return ReportFolder & "/" & Today.Day & "-" & Today.Month & "-" & Today.Year
    End Function

    Public Function ShownForm1() As Form1
        Dim form As New Form1()
        form.Show()
        ' Processes pending window messages so the form's startup work is done before the test
        ' acts on it.
        Application.DoEvents()
        Return form
    End Function

    Public Sub Close(ByVal form As Form1)
        ' The tray icon is disposed before the form so no icon is left in the notification area.
        form.NotifyIcon1.Dispose()
        form.Dispose()
    End Sub

    Public Sub Click(ByVal control As Control)
        ' OnClick is protected, so it is called by reflection; it raises Click as a mouse click
        ' would, even on a PictureBox, which has no PerformClick, and on a CheckBox it also
        ' toggles Checked.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>Answers with the given result each prompt (MsgBox) shown until Dispose.</summary>
    Public Function Answer(ByVal result As DialogResult) As Timer
        Dim timer As New Timer With {.Interval = 100}
        ' Each tick sets the result on every open modal form, which closes it; the timer runs on
        ' the UI thread, so it still ticks while a modal loop pumps messages.
        AddHandler timer.Tick, Sub() Array.ForEach(Application.OpenForms.OfType(Of Form).Where(Function(f) f.Modal).ToArray(), Sub(prompt) prompt.DialogResult = result)
        timer.Start()
        Return timer
    End Function

    ''' <summary>Sets a switch of HKEY_LOCAL_MACHINE\Software\ralriBex; Nothing removes it.</summary>
    Public Sub Switch(ByVal name As String, ByVal value As String)
        ' Removing the value makes the program see the switch as never stored; with False, a
        ' missing key or value is not an error.
        If value Is Nothing Then
            Using key = Registry.LocalMachine.OpenSubKey("Software\ralriBex", True)
                If key IsNot Nothing Then key.DeleteValue(name, False)
            End Using
        Else
            Registry.SetValue("HKEY_LOCAL_MACHINE\Software\ralriBex", name, value)
        End If
    End Sub

    Public Function Stub(ByVal name As String) As String
        Dim folder = New FileInfo(GetType(FlashDrive).Assembly.Location).Directory
        ' Walks up from the test assembly's folder until one holds stubs/usbdrive.sh, the tree
        ' root.
        Do Until File.Exists(Path.Combine(folder.FullName, "stubs", "usbdrive.sh"))
            folder = folder.Parent
        Loop
        Return Path.Combine(folder.FullName, "stubs", name)
    End Function

    Public Sub Run(ByVal program As String, ByVal arguments As String)
        ' UseShellExecute False starts the program directly so its exit code can be read; any
        ' nonzero code throws and stops the test at setup.
        Using p = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False})
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException(program & " " & arguments & " failed")
        End Using
    End Sub
End Module

''' <summary>The stand-in flash drive /media/usb\ holding the given files, unplugged on Dispose.</summary>
Public Class FlashDrive
    Implements IDisposable

    ''' <summary>
    ''' A new folder per drive, so tests never share files.
    ''' </summary>
    Public ReadOnly Data As String = Path.Combine(Path.GetTempPath(), "ralriBex-usb-" & Guid.NewGuid().ToString("N"))

    Public Sub New(ByVal ParamArray files() As String)
        Directory.CreateDirectory(Data)
        For Each name In files
            ' Autorun.inf names virus.exe, virus.ico, install.exe and run.exe through open, icon,
            ' shell\install and shellexecute; every other file just holds its own name.
            File.WriteAllText(Path.Combine(Data, name), If(name = "Autorun.inf", "[autorun]" & vbCrLf & "open=virus.exe" & vbCrLf & "icon=virus.ico" & vbCrLf & "shell\install=install.exe" & vbCrLf & "shellexecute=run.exe" & vbCrLf, name))
        Next
        ' The drive is made only after the files exist, so it shows them from the start.
        Run("bash", """" & Stub("usbdrive.sh") & """ make """ & Data & """")
    End Sub

    Public Function Has(ByVal name As String) As Boolean
        Return File.Exists(Path.Combine(Data, name))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Unplugs before deleting the folder, then removes today's report so the next test starts
        ' without it.
        Run("bash", """" & Stub("usbdrive.sh") & """ remove")
        Directory.Delete(Data, True)
        File.Delete(DayReport())
    End Sub
End Class
