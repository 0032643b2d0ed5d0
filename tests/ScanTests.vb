''' <summary>
''' The scans on the stand-in flash drive /media/usb\, with autokill "1" so that no prompt waits unless
''' a test answers it.
''' </summary>
Public Class ScanTests

    ''' <summary>
    ''' Reported paths join this with the file name, so entries end in /media/usb\VIRUS.EXE.
    ''' </summary>
    Private Const Drive As String = "/media/usb\"

    Public Sub New()
        ' xUnit builds a new instance for each test, so every test starts with autokill on; the
        ' one test that needs prompts turns it off itself.
        Switch("autokill", "1")
    End Sub

    <Fact>
    Public Sub ScanDeletesEveryTargetAndReplacesAutorunInfByAFolder()
        Using usb As New FlashDrive("Autorun.inf", "VIRUS.EXE", "VIRUS.ICO", "INSTALL.EXE", "RUN.EXE", "KEEP.TXT")
            Dim form = ShownForm1()
            ' The assertions follow the click directly, so the scan has finished by the time Click
            ' returns.
            Click(form.PictureBox2)

            For Each target In {"VIRUS.EXE", "VIRUS.ICO", "INSTALL.EXE", "RUN.EXE", "Autorun.inf"}
                Assert.False(usb.Has(target), target)
                Assert.Contains(form.Protection1.ListBox1.Items.Cast(Of String), Function(line) line.StartsWith("Deleted : ") AndAlso line.EndsWith(" - " & Drive & target))
                ' Each target needs a Deleted line both on the page and in today's report; a
                ' leading byte order mark, which the first report line may carry, is stripped
                ' first.
                Assert.Contains(File.ReadAllLines(DayReport()), Function(line) line.TrimStart(ChrW(&HFEFF)).StartsWith("Deleted : ") AndAlso line.EndsWith(" - " & Drive & target))
            Next
            Assert.True(usb.Has("KEEP.TXT"))
            ' Autorun.inf is removed as a file and made again as a folder of the same name.
            Assert.True(Directory.Exists(Path.Combine(usb.Data, "Autorun.inf")))
            Assert.StartsWith("Scan Completed!", form.NotifyIcon1.BalloonTipText)
            Close(form)
        End Using
    End Sub

    <Fact>
    Public Sub ScanLeavesADriveWithoutAutorunInfAsItWas()
        Using usb As New FlashDrive("VIRUS.EXE")
            Dim form = ShownForm1()
            Click(form.PictureBox2)

            ' Without Autorun.inf nothing names VIRUS.EXE, so it stays, no folder is made, and the
            ' balloon says only that the scan finished.
            Assert.True(usb.Has("VIRUS.EXE"))
            Assert.False(Directory.Exists(Path.Combine(usb.Data, "Autorun.inf")))
            Assert.Empty(form.Protection1.ListBox1.Items)
            Assert.Equal("Scan Completed!" & Environment.NewLine, form.NotifyIcon1.BalloonTipText)
            Close(form)
        End Using
    End Sub

    <Fact>
    Public Sub ScanWithoutAutokillAsksForEachTargetAndAutorunInfAndReportsOnlyWhatItDeleted()
        Switch("autokill", "0")
        Using usb As New FlashDrive("Autorun.inf", "VIRUS.EXE")
            Dim form = ShownForm1()
            Using Answer(DialogResult.Yes)
                Click(form.PictureBox2)
            End Using

            Assert.False(usb.Has("VIRUS.EXE"))
            Assert.True(Directory.Exists(Path.Combine(usb.Data, "Autorun.inf")))
            ' Two entries, for VIRUS.EXE and for Autorun.inf, since the other three files that
            ' Autorun.inf names are not on the drive.
            Assert.Equal(2, form.Protection1.ListBox1.Items.Count)
            Assert.Equal(2, File.ReadAllLines(DayReport()).Length)
            Close(form)
        End Using
    End Sub

    <Fact>
    Public Sub TrayScanRunsOnlyWhileRealtimeIsOn()
        Using usb As New FlashDrive("Autorun.inf", "VIRUS.EXE")
            Dim form = ShownForm1()
            ' Realtime changes after the form is shown, so the tray scan has to read the switch on
            ' each click.
            Switch("realtime", "0")
            form.ScanAutorunToolStripMenuItem.PerformClick()
            Assert.True(usb.Has("VIRUS.EXE"))
            Assert.True(usb.Has("Autorun.inf"))

            Switch("realtime", "1")
            form.ScanAutorunToolStripMenuItem.PerformClick()
            Assert.False(usb.Has("VIRUS.EXE"))
            Assert.True(Directory.Exists(Path.Combine(usb.Data, "Autorun.inf")))
            Assert.StartsWith("Scan Completed!", form.NotifyIcon1.BalloonTipText)
            ' Autorun.inf names three more files that the drive lacks: none is reported deleted.
            Assert.Equal(2, form.Protection1.ListBox1.Items.Count)
            Assert.Equal(2, File.ReadAllLines(DayReport()).Length)
            Close(form)
        End Using
    End Sub

    <Fact>
    Public Sub DeviceArrivalRunsTheRealTimeScanAndOtherDeviceEventsNothing()
        Dim form = ShownForm1()
        Switch("realtime", "1")
        ' WndProc is protected, so it is invoked by reflection to hand the form messages the
        ' system would send.
        Dim wndProc = GetType(Form).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)

        ' 0x219 is WM_DEVICECHANGE; wParam 0x8004, DBT_DEVICEREMOVECOMPLETE, must leave the
        ' balloon empty, while 0x8000, DBT_DEVICEARRIVAL, runs the scan.
        wndProc.Invoke(form, {Message.Create(form.Handle, &H219, New IntPtr(&H8004), IntPtr.Zero)})
        Assert.Equal("", form.NotifyIcon1.BalloonTipText)

        wndProc.Invoke(form, {Message.Create(form.Handle, &H219, New IntPtr(&H8000), IntPtr.Zero)})
        Assert.StartsWith("Scan Completed!", form.NotifyIcon1.BalloonTipText)
        Close(form)
    End Sub
End Class
